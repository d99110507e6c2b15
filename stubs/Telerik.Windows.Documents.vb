' Stand-in for Telerik Document Processing (Telerik.Windows.Documents): the flow document,
' spreadsheet and fixed (PDF) types and members that Doc2Archiv calls.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders

Namespace Telerik.Windows.Documents.Flow.Model

    Public Class RadFlowDocument
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.Model.Editing

    Public Class RadFlowDocumentEditor
        Public Sub New(document As RadFlowDocument)
        End Sub

        Public Function FindAll(text As String) As ReadOnlyCollection(Of TextSearch.FindResult)
            Throw New NotSupportedException()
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
            Throw New NotSupportedException()
        End Function

        Public Function Export(document As RadFlowDocument) As String
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Docx

    Public Class DocxFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Throw New NotSupportedException()
        End Function

        Public Function Import(input As Byte()) As RadFlowDocument
            Return Import(New MemoryStream(input))
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Doc

    Public Class DocFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Rtf

    Public Class RtfFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Flow.FormatProviders.Html

    Public Class HtmlFormatProvider
        Public Function Import(input As Stream) As RadFlowDocument
            Throw New NotSupportedException()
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
        RichText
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

    Public Class CellPropertyDefinitions
        Public Shared ReadOnly ValueProperty As PropertySystem.IPropertyDefinition
    End Class

    Public Class CellIndex
        Public Property RowIndex As Integer
        Public Property ColumnIndex As Integer
    End Class

    Public Class CellRange
        Public Property FromIndex As CellIndex
        Public Property ToIndex As CellIndex
    End Class

    Public Class CellValueFormat
    End Class

    Public Interface ICellValue
        ReadOnly Property ValueType As CellValueType
        ReadOnly Property RawValue As String
        Function GetValueAsString(format As CellValueFormat) As String
        Function GetResultValueAsString(format As CellValueFormat) As String
    End Interface

    Public Class RangePropertyValue(Of T)
        Public Property Value As T
    End Class

    Public Class CellSelection
        Public Function GetValue() As RangePropertyValue(Of ICellValue)
            Throw New NotSupportedException()
        End Function

        Public Function GetFormat() As RangePropertyValue(Of CellValueFormat)
            Throw New NotSupportedException()
        End Function
    End Class

    Public Class Cells
        Default Public ReadOnly Property Item(rowIndex As Integer, columnIndex As Integer) As CellSelection
            Get
                Throw New NotSupportedException()
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public ReadOnly Property Cells As New Cells

        Public Function GetUsedCellRange(propertyDefinitions As IEnumerable(Of PropertySystem.IPropertyDefinition)) As CellRange
            Throw New NotSupportedException()
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        Public Function Find(options As FindOptions) As FindResult
            Throw New NotSupportedException()
        End Function

        Public Function FindAll(options As FindOptions) As IEnumerable(Of FindResult)
            Throw New NotSupportedException()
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
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.FormatProviders.Xls

    Public Class XlsFormatProvider
        Implements IWorkbookFormatProvider

        Public Function Import(input As Stream) As Model.Workbook Implements IWorkbookFormatProvider.Import
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Spreadsheet.Formatting

    Public Class SpreadsheetCultureHelper
        Public Sub New(culture As CultureInfo)
            Me.Culture = culture
        End Sub

        Public ReadOnly Property Culture As CultureInfo
    End Class

    Public NotInheritable Class FormatHelper
        Public Shared Property CultureHelper As SpreadsheetCultureHelper

        Public Shared Function ConvertDoubleToDateTime(value As Double) As DateTime?
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Fixed.FormatProviders.Pdf

    Public Class PdfFormatProvider
    End Class

End Namespace

Namespace Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Streaming

    Public Class PdfPageSource
    End Class

    Public Class PdfFileSource
        Implements IDisposable

        Public Sub New(input As Stream)
        End Sub

        Public ReadOnly Property Pages As PdfPageSource()

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PdfStreamWriter
        Implements IDisposable

        Public Sub New(output As Stream)
        End Sub

        Public Sub WritePage(page As PdfPageSource)
            Throw New NotSupportedException()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
