' Stand-in for BitMiracle.Docotic.Pdf: a PDF's pages, their text (read by the served package
' PdfPig) and their rendering to PNG (by Debian's pdftoppm, poppler-utils).
Imports System.Drawing.Imaging
Imports System.IO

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
        ''' <summary>
        ''' The three components are dropped here, so a BackgroundColor holds no colour, unlike
        ''' Docotic, whose PdfRgbColor keeps its red, green and blue values.
        ''' </summary>
        Public Sub New(red As Integer, green As Integer, blue As Integer)
        End Sub
    End Class

    ''' <summary>How a page is drawn: the resolution in dots per inch on a white background.</summary>
    Public Class PdfDrawOptions
        Public Property BackgroundColor As PdfRgbColor
        Public Property HorizontalResolution As Double
        Public Property VerticalResolution As Double

        Public Shared Function Create() As PdfDrawOptions
            Return New PdfDrawOptions With {.HorizontalResolution = 72, .VerticalResolution = 72}
        End Function
    End Class

    Public Class PdfPage
        Private ReadOnly document As PdfDocument
        Private ReadOnly number As Integer

        Friend Sub New(document As PdfDocument, number As Integer)
            Me.document = document
            Me.number = number
        End Sub

        ''' <summary>A turn of the page, clockwise, on top of the one the file gives it.</summary>
        Public Property Rotation As PdfRotation

        Public Function GetText() As String
            Return UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor.ContentOrderTextExtractor.GetText(document.Content.GetPage(number))
        End Function

        ''' <summary>Draws the page into a PNG file.</summary>
        Public Sub Save(fileName As String, options As PdfDrawOptions)
            Dim target = Path.GetFullPath(fileName)
            ' BackgroundColor is never passed to pdftoppm, so the page is drawn on pdftoppm's own
            ' white paper rather than in the colour Docotic takes from the options.
            Dim start As New Diagnostics.ProcessStartInfo("pdftoppm", String.Format(Globalization.CultureInfo.InvariantCulture,
                "-png -singlefile -f {0} -l {0} -rx {1} -ry {2} ""{3}"" ""{4}""", number, options.HorizontalResolution, options.VerticalResolution,
                document.FileName.Replace("\"c, "/"c), Path.ChangeExtension(target, Nothing))) With {.UseShellExecute = False, .RedirectStandardError = True}
            Using pdftoppm = Diagnostics.Process.Start(start)
                Dim errors = pdftoppm.StandardError.ReadToEnd()
                pdftoppm.WaitForExit()
                If pdftoppm.ExitCode <> 0 Then Throw New IOException("Seite nicht gezeichnet: " & errors)
            End Using
            If Rotation = PdfRotation.None Then Return
            Using image As Bitmap = CType(Drawing.Image.FromFile(target), Bitmap).Clone()
                image.RotateFlip(CType(Rotation, RotateFlipType))
                image.Save(target, ImageFormat.Png)
            End Using
        End Sub
    End Class

    Public Class PdfDocument
        Implements IDisposable

        Public Sub New(fileName As String)
            Me.FileName = fileName
            Content = UglyToad.PdfPig.PdfDocument.Open(File.ReadAllBytes(fileName))
            Pages = Enumerable.Range(1, Content.NumberOfPages).Select(Function(n) New PdfPage(Me, n)).ToList()
        End Sub

        Friend ReadOnly Property FileName As String
        Friend ReadOnly Property Content As UglyToad.PdfPig.PdfDocument
        Public ReadOnly Property Pages As List(Of PdfPage)

        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Content.Dispose()
        End Sub
    End Class

End Namespace
