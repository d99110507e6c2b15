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

End Module
