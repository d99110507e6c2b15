' Stand-in for BitMiracle.Docotic.Pdf: a PDF's pages, their text and their rendering to PNG.
Namespace BitMiracle.Docotic

    Public NotInheritable Class LicenseManager
        Public Shared Sub AddLicenseData(data As String)
        End Sub
    End Class

End Namespace

Namespace BitMiracle.Docotic.Pdf

    Public Enum PdfRotation
        None
        Rotate90
        Rotate180
        Rotate270
    End Enum

    Public Class PdfRgbColor
        Public Sub New(red As Integer, green As Integer, blue As Integer)
            Me.Red = red
            Me.Green = green
            Me.Blue = blue
        End Sub

        Public ReadOnly Property Red As Integer
        Public ReadOnly Property Green As Integer
        Public ReadOnly Property Blue As Integer
    End Class

    Public Class PdfDrawOptions
        Public Property BackgroundColor As PdfRgbColor
        Public Property HorizontalResolution As Double
        Public Property VerticalResolution As Double

        Public Shared Function Create() As PdfDrawOptions
            Return New PdfDrawOptions
        End Function
    End Class

    Public Class PdfPage
        Public Property Rotation As PdfRotation

        Public Function GetText() As String
            Throw New NotSupportedException()
        End Function

        Public Sub Save(fileName As String, options As PdfDrawOptions)
            Throw New NotSupportedException()
        End Sub
    End Class

    Public Class PdfDocument
        Implements IDisposable

        Public Sub New(fileName As String)
        End Sub

        Public ReadOnly Property PageCount As Integer
        Public ReadOnly Property Pages As New List(Of PdfPage)

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
