' Stand-in for RadPdfViewer and RadPdfViewerNavigator of Telerik UI for WinForms. A renderer is
' not rebuilt: the viewer shows the loaded document's file name and page count.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Public Class RadPdfViewer
        Inherits Label
        Implements ISupportInitialize

        Public Sub New()
            TextAlign = ContentAlignment.MiddleCenter
            BorderStyle = BorderStyle.FixedSingle
        End Sub

        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property RotationAngle As RotationAngle

        Public Sub LoadDocument(path As String)
            Using document As New BitMiracle.Docotic.Pdf.PdfDocument(path)
                Text = IO.Path.GetFileName(path) & Environment.NewLine & document.PageCount & " Seite(n)"
            End Using
            _RotationAngle = RotationAngle.Degrees0
        End Sub

        Public Sub UnloadDocument()
            Text = ""
        End Sub

        ''' <summary>
        ''' Only records the angle: nothing on screen turns, unlike RadPdfViewer, which rotates the
        ''' shown pages.
        ''' </summary>
        Public Sub Rotate(angle As RotationAngle)
            _RotationAngle = angle
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPdfViewerNavigator
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement
        Public Property AssociatedViewer As RadPdfViewer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
