' Stand-in for Telerik Document Processing (Telerik.Windows.Documents): the flow document,
' spreadsheet and fixed (PDF) types and members that Doc2Archiv calls. The formats are read by
' served packages (NPOI for .docx, .xlsx and .xls, RtfPipe for .rtf, HtmlAgilityPack for HTML)
' and by Debian's catdoc for .doc; a flow document keeps the text, a workbook its cell values;
' PDF pages are split by PdfPig.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders

Namespace Telerik.Windows.Documents.Flow.Model

    ''' <summary>A document's text, a line for each paragraph.</summary>
    Public Class RadFlowDocument
        Friend Sub New(text As String)
            Me.Text = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        End Sub

        Friend ReadOnly Property Text As String
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.Model.Editing

    Public Class RadFlowDocumentEditor
        Private ReadOnly document As RadFlowDocument

        Public Sub New(document As RadFlowDocument)
            Me.document = document
        End Sub

        ''' <summary>Every place of the text in the document; as a whole word only where no letter or digit adjoins it.</summary>
        Public Function FindAll(text As String, Optional matchCase As Boolean = True, Optional matchWholeWord As Boolean = False) As ReadOnlyCollection(Of TextSearch.FindResult)
            Dim results As New List(Of TextSearch.FindResult)
            If text <> "" Then
                Dim pattern = Regex.Escape(text)
                If matchWholeWord Then pattern = "(?<![\p{L}\p{N}])" & pattern & "(?![\p{L}\p{N}])"
                For Each found As Match In Regex.Matches(document.Text, pattern, If(matchCase, RegexOptions.None, RegexOptions.IgnoreCase))
                    ' Each hit adds an empty FindResult, so callers can count hits but cannot tell
                    ' where they are; Telerik's results carry the matched runs and their position.
                    results.Add(New TextSearch.FindResult)
                Next
            End If
            Return results.AsReadOnly()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.TextSearch

    Public Class FindResult
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Txt

    Public Class TxtFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Using reader As New StreamReader(input, Text.Encoding.UTF8, True)
                Return New RadFlowDocument(reader.ReadToEnd())
            End Using
        End Function

        Public Function Export(document As RadFlowDocument) As String
            Return document.Text
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Docx

    Public Class DocxFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Return New RadFlowDocument(New NPOI.XWPF.Extractor.XWPFWordExtractor(New NPOI.XWPF.UserModel.XWPFDocument(input)).Text)
        End Function

        Public Function Import(input As Byte()) As RadFlowDocument
            Return Import(New MemoryStream(input))
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Doc

    Public Class DocFormatProvider
        Public Function Import(input As Byte()) As RadFlowDocument
            Return Import(New MemoryStream(input))
        End Function

        ''' <summary>Reads a Word 97-2003 document's text with Debian's catdoc.</summary>
        Public Function Import(input As Stream) As RadFlowDocument
            Dim file = Path.GetTempFileName()
            Try
                Using output = IO.File.Create(file)
                    input.CopyTo(output)
                End Using
                ' Depends on the catdoc program being found on the PATH, and a failing run throws
                ' IOException; Telerik's provider parses the Word binary format itself.
                Dim start As New Diagnostics.ProcessStartInfo("catdoc", "-d utf-8 -w """ & file & """") With {
                    .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8}
                Using catdoc = Diagnostics.Process.Start(start)
                    Dim text = catdoc.StandardOutput.ReadToEnd()
                    Dim errors = catdoc.StandardError.ReadToEnd()
                    catdoc.WaitForExit()
                    If catdoc.ExitCode <> 0 Then Throw New IOException("Kein Word-Dokument: " & errors)
                    Return New RadFlowDocument(text)
                End Using
            Finally
                IO.File.Delete(file)
            End Try
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Html

    Public Class HtmlFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Dim html As New HtmlAgilityPack.HtmlDocument
            html.Load(input, True)
            ' Only the plain text is kept, so formatting, tables, images and links are lost,
            ' whereas Telerik builds a full flow document from the HTML.
            Return New RadFlowDocument(TextOf(html))
        End Function

        ''' <summary>The text of a page without its scripts and styles, a line for each block.</summary>
        Friend Shared Function TextOf(html As HtmlAgilityPack.HtmlDocument) As String
            For Each node In html.DocumentNode.Descendants().Where(Function(n) n.Name = "script" OrElse n.Name = "style").ToList()
                node.Remove()
            Next
            For Each node In html.DocumentNode.Descendants().Where(Function(n) {"br", "p", "div", "tr", "li", "h1", "h2", "h3"}.Contains(n.Name)).ToList()
                node.ParentNode.InsertBefore(html.CreateTextNode(vbLf), node)
            Next
            Return HtmlAgilityPack.HtmlEntity.DeEntitize(html.DocumentNode.InnerText).Trim()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Rtf

    Public Class RtfFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Dim page As New HtmlAgilityPack.HtmlDocument
            page.LoadHtml(RtfPipe.Rtf.ToHtml(New RtfPipe.RtfSource(New StreamReader(input)), New RtfPipe.RtfHtmlSettings))
            Return New RadFlowDocument(Html.HtmlFormatProvider.TextOf(page))
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.PropertySystem

    Public Interface IPropertyDefinition
    End Interface

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.Model

    Public Enum CellValueType
        Empty
        Number
        [Boolean]
        Text
        Formula
        [Error]
    End Enum

    Public Enum FindBy
        Rows
        Columns
    End Enum

    Public Enum FindInContentType
        Formulas
        Values
    End Enum

    Public Enum FindWithin
        Sheet
        Workbook
    End Enum

    Public Class FindOptions
        Public Property FindBy As FindBy
        Public Property FindIn As FindInContentType
        Public Property MatchCase As Boolean
        Public Property FindWhat As String
        Public Property FindWithin As FindWithin
    End Class

    Public Class FindResult
    End Class

    Public NotInheritable Class CellPropertyDefinitions
        Public Shared ReadOnly ValueProperty As PropertySystem.IPropertyDefinition
    End Class

    Public Class CellIndex
        Friend Sub New(rowIndex As Integer, columnIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColumnIndex = columnIndex
        End Sub

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer
    End Class

    Public Class CellRange
        Friend Sub New(fromIndex As CellIndex, toIndex As CellIndex)
            Me.FromIndex = fromIndex
            Me.ToIndex = toIndex
        End Sub

        Public ReadOnly Property FromIndex As CellIndex
        Public ReadOnly Property ToIndex As CellIndex
    End Class

    Public Class CellValueFormat
    End Class

    Public Interface ICellValue
        ReadOnly Property ValueType As CellValueType
        ReadOnly Property RawValue As String
        Function GetValueAsString(format As CellValueFormat) As String
        Function GetResultValueAsString(format As CellValueFormat) As String
    End Interface

    ''' <summary>A cell's value: RawValue is what was typed (a formula with its "="), the result what the cell shows.</summary>
    Friend Class CellValue
        Implements ICellValue

        Private ReadOnly result As String

        Public Sub New(valueType As CellValueType, rawValue As String, result As String)
            Me.ValueType = valueType
            Me.RawValue = rawValue
            Me.result = result
        End Sub

        Public ReadOnly Property ValueType As CellValueType Implements ICellValue.ValueType
        Public ReadOnly Property RawValue As String Implements ICellValue.RawValue

        Public Function GetValueAsString(format As CellValueFormat) As String Implements ICellValue.GetValueAsString
            ' The format argument is ignored and numbers stay in the text made at import, so a
            ' date cell gives its serial number; Telerik formats the value by the cell's number
            ' format.
            Return If(ValueType = CellValueType.Formula, RawValue, result)
        End Function

        Public Function GetResultValueAsString(format As CellValueFormat) As String Implements ICellValue.GetResultValueAsString
            Return result
        End Function
    End Class

    Public Class RangePropertyValue(Of T)
        Friend Sub New(value As T)
            Me.Value = value
        End Sub

        Public ReadOnly Property Value As T
    End Class

    Public Class CellSelection
        Private ReadOnly value As ICellValue
        Private ReadOnly format As CellValueFormat

        Friend Sub New(value As ICellValue, format As CellValueFormat)
            Me.value = value
            Me.format = format
        End Sub

        Public Function GetValue() As RangePropertyValue(Of ICellValue)
            Return New RangePropertyValue(Of ICellValue)(value)
        End Function

        Public Function GetFormat() As RangePropertyValue(Of CellValueFormat)
            Return New RangePropertyValue(Of CellValueFormat)(format)
        End Function
    End Class

    Public Class Cells
        Private ReadOnly sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            Me.sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(rowIndex As Integer, columnIndex As Integer) As CellSelection
            Get
                Dim value As ICellValue = Nothing
                If Not sheet.Values.TryGetValue(Tuple.Create(rowIndex, columnIndex), value) Then value = New CellValue(CellValueType.Empty, "", "")
                Return New CellSelection(value, New CellValueFormat)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public Sub New()
            Cells = New Cells(Me)
        End Sub

        Public ReadOnly Property Cells As Cells
        Friend ReadOnly Property Values As New SortedDictionary(Of Tuple(Of Integer, Integer), ICellValue)

        ''' <summary>The range from the first to the last row and column that hold a value.</summary>
        Public Function GetUsedCellRange(propertyDefinitions As IEnumerable(Of PropertySystem.IPropertyDefinition)) As CellRange
            ' The property definitions are ignored: the range always covers the cells holding a
            ' value, whereas Telerik bounds the range by the properties passed in.
            If Values.Count = 0 Then Return New CellRange(New CellIndex(0, 0), New CellIndex(0, 0))
            Return New CellRange(New CellIndex(Values.Keys.Min(Function(k) k.Item1), Values.Keys.Min(Function(k) k.Item2)),
                                 New CellIndex(Values.Keys.Max(Function(k) k.Item1), Values.Keys.Max(Function(k) k.Item2)))
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        Public Function Find(options As FindOptions) As FindResult
            Return FindAll(options).FirstOrDefault()
        End Function

        ''' <summary>The cells whose value (or typed content, for formulas) holds the text, sheet by sheet.</summary>
        Public Function FindAll(options As FindOptions) As IEnumerable(Of FindResult)
            Dim results As New List(Of FindResult)
            If String.IsNullOrEmpty(options.FindWhat) Then Return results
            Dim comparison = If(options.MatchCase, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
            ' FindBy is ignored, Sheet scope always means the first worksheet here, and results
            ' name no cell, unlike Telerik's, which give the found cell.
            For Each sheet In If(options.FindWithin = FindWithin.Workbook, Worksheets, Worksheets.Take(1))
                For Each cell In sheet.Values
                    Dim content = If(options.FindIn = FindInContentType.Values, cell.Value.GetResultValueAsString(Nothing), cell.Value.RawValue)
                    If content.IndexOf(options.FindWhat, comparison) >= 0 Then results.Add(New FindResult)
                Next
            Next
            Return results
        End Function

        ''' <summary>Takes over the sheets and cell values of a workbook read by NPOI.</summary>
        Friend Shared Function From(book As NPOI.SS.UserModel.IWorkbook) As Workbook
            Dim workbook As New Workbook
            For i = 0 To book.NumberOfSheets - 1
                Dim sheet As New Worksheet
                For Each row As NPOI.SS.UserModel.IRow In book.GetSheetAt(i)
                    For Each cell In row.Cells
                        Dim value = ValueOf(cell, cell.CellType)
                        If value.ValueType <> CellValueType.Empty Then sheet.Values(Tuple.Create(cell.RowIndex, cell.ColumnIndex)) = value
                    Next
                Next
                workbook.Worksheets.Add(sheet)
            Next
            Return workbook
        End Function

        Private Shared Function ValueOf(cell As NPOI.SS.UserModel.ICell, type As NPOI.SS.UserModel.CellType) As ICellValue
            Select Case type
                Case NPOI.SS.UserModel.CellType.Numeric
                    ' Numbers are kept only as text in FormatHelper's culture, or in the current
                    ' one when none is set, so 1.5 becomes "1,5" under a German culture; Telerik
                    ' keeps the number itself.
                    Dim number = cell.NumericCellValue.ToString(If(Formatting.FormatHelper.CultureHelper?.Culture, CultureInfo.CurrentCulture))
                    Return New CellValue(CellValueType.Number, number, number)
                Case NPOI.SS.UserModel.CellType.String
                    Return New CellValue(CellValueType.Text, cell.StringCellValue, cell.StringCellValue)
                Case NPOI.SS.UserModel.CellType.Boolean
                    Dim text = If(cell.BooleanCellValue, "TRUE", "FALSE")
                    Return New CellValue(CellValueType.Boolean, text, text)
                Case NPOI.SS.UserModel.CellType.Formula
                    Return New CellValue(CellValueType.Formula, "=" & cell.CellFormula, ValueOf(cell, cell.CachedFormulaResultType).GetResultValueAsString(Nothing))
                Case NPOI.SS.UserModel.CellType.Error
                    Dim text = NPOI.SS.UserModel.FormulaError.ForInt(cell.ErrorCellValue).String
                    Return New CellValue(CellValueType.Error, text, text)
                Case Else
                    Return New CellValue(CellValueType.Empty, "", "")
            End Select
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.FormatProviders

    Public Interface IWorkbookFormatProvider
        Function Import(input As Stream) As Model.Workbook
    End Interface

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx

    Public Class XlsxFormatProvider
        Implements IWorkbookFormatProvider

        Public Function Import(input As Stream) As Model.Workbook Implements IWorkbookFormatProvider.Import
            Return Model.Workbook.From(New NPOI.XSSF.UserModel.XSSFWorkbook(input))
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.FormatProviders.Xls

    Public Class XlsFormatProvider
        Implements IWorkbookFormatProvider

        Public Function Import(input As Stream) As Model.Workbook Implements IWorkbookFormatProvider.Import
            Return Model.Workbook.From(New NPOI.HSSF.UserModel.HSSFWorkbook(input))
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.Formatting

    Public Class SpreadsheetCultureHelper
        Public Sub New(culture As CultureInfo)
            Me.Culture = culture
        End Sub

        Friend ReadOnly Property Culture As CultureInfo
    End Class

    Public NotInheritable Class FormatHelper
        Public Shared Property CultureHelper As SpreadsheetCultureHelper

        ''' <summary>The date of a spreadsheet date number (days since 1900, with 1900 counted as a leap year).</summary>
        Public Shared Function ConvertDoubleToDateTime(value As Double) As DateTime?
            Return DateTime.FromOADate(If(value < 61, value + 1, value))
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Fixed.FormatProviders.Pdf

    ''' <summary>
    ''' No members here; Telerik's PdfFormatProvider imports and exports whole fixed documents.
    ''' </summary>
    Public Class PdfFormatProvider
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Streaming

    Public Class PdfPageSource
        Friend Sub New(document As UglyToad.PdfPig.PdfDocument, number As Integer)
            Me.Document = document
            Me.Number = number
        End Sub

        Friend ReadOnly Property Document As UglyToad.PdfPig.PdfDocument
        Friend ReadOnly Property Number As Integer
    End Class

    ''' <summary>A PDF read from a stream, page by page.</summary>
    Public Class PdfFileSource
        Implements IDisposable

        Private ReadOnly document As UglyToad.PdfPig.PdfDocument

        Public Sub New(input As Stream)
            Using buffer As New MemoryStream
                input.CopyTo(buffer)
                document = UglyToad.PdfPig.PdfDocument.Open(buffer.ToArray())
            End Using
            input.Dispose()
            Pages = Enumerable.Range(1, document.NumberOfPages).Select(Function(n) New PdfPageSource(document, n)).ToArray()
        End Sub

        Public ReadOnly Property Pages As PdfPageSource()

        Public Sub Dispose() Implements IDisposable.Dispose
            document.Dispose()
        End Sub
    End Class

    ''' <summary>Writes the pages it is given as a new PDF into the stream when it is disposed.</summary>
    Public Class PdfStreamWriter
        Implements IDisposable

        Private ReadOnly output As Stream
        Private ReadOnly builder As New UglyToad.PdfPig.Writer.PdfDocumentBuilder

        Public Sub New(output As Stream)
            Me.output = output
        End Sub

        Public Sub WritePage(page As PdfPageSource)
            builder.AddPage(page.Document, page.Number)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Nothing is written before Dispose, which builds the whole PDF and closes the output
            ' stream; Telerik's streaming writer writes each page as it is added.
            Dim pdf = builder.Build()
            output.Write(pdf, 0, pdf.Length)
            output.Dispose()
        End Sub
    End Class

End Namespace
