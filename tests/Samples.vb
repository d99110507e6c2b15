Imports System.IO
Imports NPOI.SS.UserModel

''' <summary>Small documents of every format the program reads.</summary>
Public Module Samples

    ''' <summary>
    ''' Writes name.txt, .xml, .html, .rtf, .docx, .xlsx and .xls holding the words into the folder,
    ''' and name.doc from tests/data (brief.doc holds "Kurzbrief Nummer 12 für Müller", notiz.doc
    ''' "Notiz zur Sitzung"). The spreadsheets also hold the date 15.03.2026 and the number 0.5.
    ''' </summary>
    Public Function Write(folder As String, name As String, words As String) As String()
        Dim file = Function(extension As String) Path.Combine(folder, name & extension)
        Directory.CreateDirectory(folder)
        IO.File.WriteAllText(file(".txt"), words)
        IO.File.WriteAllText(file(".xml"), "<?xml version=""1.0""?><Rechnung><Text>" & words & "</Text></Rechnung>")
        IO.File.WriteAllText(file(".html"), "<html><head><script>var x = 'SKRIPT';</script></head><body><p>" & words & "</p></body></html>")
        IO.File.WriteAllText(file(".rtf"), "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0 " & words & "\par}")
        Dim docx As New NPOI.XWPF.UserModel.XWPFDocument
        docx.CreateParagraph().CreateRun().SetText(words)
        Using output = IO.File.Create(file(".docx"))
            docx.Write(output)
        End Using
        For Each book As IWorkbook In {New NPOI.XSSF.UserModel.XSSFWorkbook, New NPOI.HSSF.UserModel.HSSFWorkbook}
            Dim sheet = book.CreateSheet("Tabelle1")
            sheet.CreateRow(0).CreateCell(0).SetCellValue(words)
            Dim dateCell = sheet.CreateRow(1).CreateCell(0)
            dateCell.SetCellValue(New Date(2026, 3, 15))
            dateCell.CellStyle = book.CreateCellStyle()
            dateCell.CellStyle.DataFormat = book.CreateDataFormat().GetFormat("dd.mm.yyyy")
            sheet.GetRow(1).CreateCell(1).SetCellValue(0.5)
            Using output = IO.File.Create(file(If(TypeOf book Is NPOI.HSSF.UserModel.HSSFWorkbook, ".xls", ".xlsx")))
                book.Write(output)
            End Using
        Next
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", If(name = "brief", "brief.doc", "notiz.doc")), file(".doc"), True)
        Return {".txt", ".xml", ".html", ".rtf", ".docx", ".doc", ".xlsx", ".xls"}.Select(file).ToArray()
    End Function

    ''' <summary>
    ''' A PDF of one page for each text: with a text layer, a line for each line feed, or scanned,
    ''' as an image only; a turned scan lies on its side, to be read after a quarter turn clockwise.
    ''' </summary>
    Public Sub WritePdf(file As String, scanned As Boolean, ParamArray pages As String())
        WritePdf(file, scanned, False, pages)
    End Sub

    Public Sub WritePdf(file As String, scanned As Boolean, turned As Boolean, pages As String())
        Dim builder As New UglyToad.PdfPig.Writer.PdfDocumentBuilder
        Dim font = builder.AddStandard14Font(UglyToad.PdfPig.Fonts.Standard14Fonts.Standard14Font.Helvetica)
        For Each line In pages
            Dim page = builder.AddPage(UglyToad.PdfPig.Content.PageSize.A4)
            If Not scanned Then
                Dim rows = line.Split(ControlChars.Lf)
                For i = 0 To rows.Length - 1
                    page.AddText(rows(i), 14, New UglyToad.PdfPig.Core.PdfPoint(50, 750 - 20 * i), font)
                Next
                Continue For
            End If
            Using image As New Drawing.Bitmap(1600, 200), png As New MemoryStream
                Using canvas = Drawing.Graphics.FromImage(image)
                    canvas.Clear(Drawing.Color.White)
                    canvas.DrawString(line, New Drawing.Font("DejaVu Sans", 40), Drawing.Brushes.Black, 20, 50)
                End Using
                If turned Then image.RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                image.Save(png, Drawing.Imaging.ImageFormat.Png)
                page.AddPng(png.ToArray(), If(turned, New UglyToad.PdfPig.Core.PdfRectangle(30, 100, 97, 635), New UglyToad.PdfPig.Core.PdfRectangle(30, 650, 565, 717)))
            End Using
        Next
        IO.File.WriteAllBytes(file, builder.Build())
    End Sub

End Module
