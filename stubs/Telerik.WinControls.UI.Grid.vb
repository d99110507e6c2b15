' Stand-in for RadGridView of Telerik UI for WinForms, built on the WinForms DataGridView: bound to
' a BindingSource or DataTable, columns found by name, editable cells that write back into the
' bound rows, command columns with their CommandCellClick, and the grid's formatting events.
Imports System.ComponentModel
Imports Telerik.WinControls.Data

Namespace Telerik.WinControls.UI

    Public Enum GridViewAutoSizeColumnsMode
        None
        Fill
    End Enum

    Public Class TableViewDefinition
    End Class

    Public Class GridViewColumn
        Inherits DataGridViewColumn

        Protected Sub New(cellTemplate As DataGridViewCell)
            MyBase.New(cellTemplate)
            SortMode = DataGridViewColumnSortMode.Automatic
        End Sub

        Friend Property Generated As Boolean

        Public Property FieldName As String
            Get
                Return DataPropertyName
            End Get
            Set(value As String)
                DataPropertyName = value
            End Set
        End Property

        Public Property IsVisible As Boolean
            Get
                Return Visible
            End Get
            Set(value As Boolean)
                Visible = value
            End Set
        End Property

        ''' <summary>A composite format such as "{0:dd.MM.yyyy}" for the cell values.</summary>
        Public Property FormatString As String

        Public Shadows Property Width As Integer
            Get
                Return MyBase.Width
            End Get
            Set(value As Integer)
                MyBase.Width = value
                FillWeight = Math.Max(1, value)
            End Set
        End Property

        Public Property NullValue As Object
            Get
                Return DefaultCellStyle.NullValue
            End Get
            Set(value As Object)
                DefaultCellStyle.NullValue = value
            End Set
        End Property

        Public Property TextAlignment As ContentAlignment
            Get
                Return CType(DefaultCellStyle.Alignment, ContentAlignment)
            End Get
            Set(value As ContentAlignment)
                DefaultCellStyle.Alignment = CType(value, DataGridViewContentAlignment)
            End Set
        End Property

        Public Property HeaderTextAlignment As ContentAlignment
            Get
                Return CType(HeaderCell.Style.Alignment, ContentAlignment)
            End Get
            Set(value As ContentAlignment)
                HeaderCell.Style.Alignment = CType(value, DataGridViewContentAlignment)
            End Set
        End Property
    End Class

    Public Class GridViewDataColumn
        Inherits GridViewColumn

        Public Sub New()
            MyBase.New(New DataGridViewTextBoxCell)
        End Sub

        Protected Sub New(cellTemplate As DataGridViewCell)
            MyBase.New(cellTemplate)
        End Sub
    End Class

    Public Class GridViewCheckBoxColumn
        Inherits GridViewDataColumn

        Public Sub New()
            MyBase.New(New DataGridViewCheckBoxCell)
        End Sub
    End Class

    ''' <summary>A column of buttons; a click raises the grid's CommandCellClick with the cell's value.</summary>
    Public Class GridViewCommandColumn
        Inherits GridViewDataColumn

        Public Sub New()
            MyBase.New(New DataGridViewButtonCell)
        End Sub

        Public Property UseDefaultText As Boolean
        Public Property DefaultText As String
        ''' <summary>
        ''' Image and ImageAlignment are only kept, so the buttons show text alone, whereas
        ''' RadGridView draws the image on the command buttons.
        ''' </summary>
        Public Property Image As Image
        Public Property ImageAlignment As ContentAlignment
    End Class

    ''' <summary>The grid's columns, found by index or by name (ignoring case).</summary>
    Public Class GridViewColumnCollection
        Implements IEnumerable(Of GridViewColumn)

        Private ReadOnly grid As RadGridView

        Public Sub New(grid As RadGridView)
            Me.grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As GridViewColumn
            Get
                Return grid.BaseColumns(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As GridViewColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub Add(column As GridViewColumn)
            grid.BaseColumns.Add(column)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of GridViewColumn) Implements IEnumerable(Of GridViewColumn).GetEnumerator
            Return grid.BaseColumns.Cast(Of GridViewColumn).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GridViewTemplate
        Implements ISupportInitialize

        Private ReadOnly grid As RadGridView

        Public Sub New(grid As RadGridView)
            Me.grid = grid
        End Sub

        Public ReadOnly Property Columns As GridViewColumnCollection
            Get
                Return grid.Columns
            End Get
        End Property

        ''' <summary>
        ''' Descriptors added here are only stored and nothing reads them, so rows never sort by
        ''' them, whereas RadGridView sorts its rows by these descriptors.
        ''' </summary>
        Public ReadOnly Property SortDescriptors As New List(Of SortDescriptor)
        Public Property ViewDefinition As TableViewDefinition
        ''' <summary>
        ''' EnableGrouping, here and on the grid itself, is only kept: no group panel or grouped
        ''' rows appear, as they would in RadGridView.
        ''' </summary>
        Public Property EnableGrouping As Boolean
        Public Property CaseSensitive As Boolean

        Public Property AllowAddNewRow As Boolean
            Get
                Return grid.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                grid.AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowEditRow As Boolean
            Get
                Return Not grid.ReadOnly
            End Get
            Set(value As Boolean)
                grid.ReadOnly = Not value
            End Set
        End Property

        Public Property EnableAlternatingRowColor As Boolean
            Get
                Return Not grid.AlternatingRowsDefaultCellStyle.BackColor.IsEmpty
            End Get
            Set(value As Boolean)
                grid.AlternatingRowsDefaultCellStyle.BackColor = If(value, SystemColors.ControlLight, Color.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GridTableElement
        Private ReadOnly grid As RadGridView

        Public Sub New(grid As RadGridView)
            Me.grid = grid
        End Sub

        ''' <summary>
        ''' These three heights are only kept and size nothing on screen, unlike RadGridView, which
        ''' lays out its header, filter and group rows by them.
        ''' </summary>
        Public Property TableHeaderHeight As Integer
        Public Property FilterRowHeight As Integer
        Public Property GroupHeaderHeight As Integer

        Public Property RowHeight As Integer
            Get
                Return grid.RowTemplate.Height
            End Get
            Set(value As Integer)
                grid.RowTemplate.Height = value
            End Set
        End Property

        Public Sub ScrollToRow(rowIndex As Integer)
            If rowIndex < grid.RowCount Then grid.FirstDisplayedScrollingRowIndex = rowIndex
        End Sub
    End Class

    Public Class GridCellElement
        Inherits VisualElement

        Public Sub New(column As GridViewColumn)
            ColumnInfo = column
        End Sub

        Public ReadOnly Property ColumnInfo As GridViewColumn
        Public Property ToolTipText As String
    End Class

    Public Class GridDataCellElement
        Inherits GridCellElement

        Public Sub New(column As GridViewColumn)
            MyBase.New(column)
        End Sub
    End Class

    Public Class GridCommandCellElement
        Inherits GridDataCellElement

        Public Sub New(column As GridViewColumn)
            MyBase.New(column)
        End Sub
    End Class

    Public Class GridHeaderCellElement
        Inherits GridCellElement

        Public Sub New(column As GridViewColumn)
            MyBase.New(column)
        End Sub
    End Class

    Public Class GridGroupContentCellElement
        Inherits GridCellElement

        Public Sub New(column As GridViewColumn)
            MyBase.New(column)
        End Sub
    End Class

    Public Class CellFormattingEventArgs
        Inherits EventArgs

        Public Sub New(cellElement As GridCellElement)
            Me.CellElement = cellElement
        End Sub

        Public ReadOnly Property CellElement As GridCellElement
    End Class

    Public Class GridViewCellEventArgs
        Inherits EventArgs

        Public Sub New(row As DataGridViewRow, column As GridViewColumn, value As Object)
            Me.Row = row
            Me.Column = column
            Me.Value = value
        End Sub

        Public ReadOnly Property Row As DataGridViewRow
        Public ReadOnly Property Column As GridViewColumn
        Public ReadOnly Property Value As Object
    End Class

    ''' <summary>
    ''' Carries only Cancel, without the row and column that Telerik's class hands the handler;
    ''' RowValidatingEventArgs below likewise has no row.
    ''' </summary>
    Public Class GridViewCellCancelEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class RowValidatingEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class GridViewDataErrorEventArgs
        Inherits EventArgs

        Public Sub New(exception As Exception)
            Me.Exception = exception
        End Sub

        Public ReadOnly Property Exception As Exception
        Public Property ThrowException As Boolean
    End Class

    Public Class RadGridView
        Inherits DataGridView

        Public Event CommandCellClick As EventHandler(Of GridViewCellEventArgs)
        Public Shadows Event CellFormatting As EventHandler(Of CellFormattingEventArgs)
        Public Event ViewCellFormatting As EventHandler(Of CellFormattingEventArgs)
        Public Shadows Event CellBeginEdit As EventHandler(Of GridViewCellCancelEventArgs)
        Public Shadows Event DataError As EventHandler(Of GridViewDataErrorEventArgs)
        Public Shadows Event RowValidating As EventHandler(Of RowValidatingEventArgs)

        Public Sub New()
            MyBase.AutoGenerateColumns = False
            Columns = New GridViewColumnCollection(Me)
            MasterTemplate = New GridViewTemplate(Me)
            TableElement = New GridTableElement(Me)
        End Sub

        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property MasterTemplate As GridViewTemplate
        Public ReadOnly Property TableElement As GridTableElement
        Public Shadows ReadOnly Property Columns As GridViewColumnCollection
        Public Shadows Property AutoGenerateColumns As Boolean = True
        Public Property EnableGrouping As Boolean
        ''' <summary>
        ''' Only kept: rows stay at the template height, where RadGridView grows them to fit their
        ''' content.
        ''' </summary>
        Public Property AutoSizeRows As Boolean

        Friend ReadOnly Property BaseColumns As DataGridViewColumnCollection
            Get
                Return MyBase.Columns
            End Get
        End Property

        ''' <summary>Binding a new source makes a column for each of its fields, unless AutoGenerateColumns is off.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                If value Is MyBase.DataSource Then Return
                If AutoGenerateColumns Then
                    For Each column In Columns.Where(Function(c) c.Generated).ToList()
                        BaseColumns.Remove(column)
                    Next
                    Dim position = 0
                    If value IsNot Nothing Then
                        For Each field As PropertyDescriptor In ListBindingHelper.GetListItemProperties(value)
                            Dim column As GridViewColumn = If(field.PropertyType Is GetType(Boolean), New GridViewCheckBoxColumn, New GridViewDataColumn)
                            column.Name = field.Name
                            column.HeaderText = field.Name
                            column.FieldName = field.Name
                            column.Generated = True
                            BaseColumns.Insert(position, column)
                            position += 1
                        Next
                    End If
                End If
                MyBase.DataSource = value
            End Set
        End Property

        Public Property AllowAddNewRow As Boolean
            Get
                Return AllowUserToAddRows
            End Get
            Set(value As Boolean)
                AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowDeleteRow As Boolean
            Get
                Return AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                AllowUserToDeleteRows = value
            End Set
        End Property

        Public Property AllowEditRow As Boolean
            Get
                Return MasterTemplate.AllowEditRow
            End Get
            Set(value As Boolean)
                MasterTemplate.AllowEditRow = value
            End Set
        End Property

        Public Shadows Property AutoSizeColumnsMode As GridViewAutoSizeColumnsMode
            Get
                Return If(MyBase.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, GridViewAutoSizeColumnsMode.Fill, GridViewAutoSizeColumnsMode.None)
            End Get
            Set(value As GridViewAutoSizeColumnsMode)
                MyBase.AutoSizeColumnsMode = If(value = GridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        ''' <summary>The current row; setting Nothing leaves no row current.</summary>
        Public Shadows Property CurrentRow As DataGridViewRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(value As DataGridViewRow)
                CurrentCell = If(value Is Nothing, Nothing, value.Cells(0))
            End Set
        End Property

        ''' <summary>
        ''' Returns the WinForms editing control, or Nothing outside an edit, rather than one of
        ''' Telerik's editor objects such as RadTextBoxEditor, so code that casts it to those types
        ''' fails here.
        ''' </summary>
        Public ReadOnly Property ActiveEditor As Object
            Get
                Return EditingControl
            End Get
        End Property

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.ColumnIndex < 0 Then Return
            Dim column = Columns(e.ColumnIndex)
            Dim command = TryCast(column, GridViewCommandColumn)
            If e.RowIndex >= 0 AndAlso command IsNot Nothing AndAlso command.UseDefaultText Then
                e.Value = command.DefaultText
                e.FormattingApplied = True
            ElseIf e.RowIndex >= 0 AndAlso Not String.IsNullOrEmpty(column.FormatString) AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                e.Value = String.Format(column.FormatString, e.Value)
                e.FormattingApplied = True
            End If
            Dim element As GridCellElement
            If e.RowIndex < 0 Then
                element = New GridHeaderCellElement(column)
            ElseIf command IsNot Nothing Then
                element = New GridCommandCellElement(column)
            Else
                element = New GridDataCellElement(column)
            End If
            ' A fresh element is made for every formatting call, and only its BackColor and
            ' ToolTipText are read back afterwards. Any other setting a handler makes on it has no
            ' effect here, unlike RadGridView, which applies such settings to the drawn cell.
            Dim args As New CellFormattingEventArgs(element)
            RaiseEvent ViewCellFormatting(Me, args)
            If e.RowIndex >= 0 Then
                RaiseEvent CellFormatting(Me, args)
                Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = element.ToolTipText
            End If
            If Not element.BackColor.IsEmpty Then e.CellStyle.BackColor = element.BackColor
        End Sub

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not TypeOf Columns(e.ColumnIndex) Is GridViewCommandColumn Then Return
            Dim row = Rows(e.RowIndex)
            RaiseEvent CommandCellClick(Me, New GridViewCellEventArgs(row, Columns(e.ColumnIndex), row.Cells(e.ColumnIndex).Value))
        End Sub

        ''' <summary>A finished cell edit goes straight into the bound row, so its row state shows the change.</summary>
        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If e.RowIndex < 0 Then Return
            Dim item = TryCast(Rows(e.RowIndex).DataBoundItem, IEditableObject)
            If item IsNot Nothing Then item.EndEdit()
        End Sub

        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell Then CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            Dim args As New GridViewCellCancelEventArgs
            RaiseEvent CellBeginEdit(Me, args)
            e.Cancel = args.Cancel
        End Sub

        Protected Overrides Sub OnRowValidating(e As DataGridViewCellCancelEventArgs)
            MyBase.OnRowValidating(e)
            Dim args As New RowValidatingEventArgs
            RaiseEvent RowValidating(Me, args)
            e.Cancel = args.Cancel
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            Dim args As New GridViewDataErrorEventArgs(e.Exception) With {.ThrowException = e.ThrowException}
            RaiseEvent DataError(Me, args)
            e.ThrowException = args.ThrowException
        End Sub
    End Class

End Namespace

Namespace Telerik.WinControls.Data

    Public Class SortDescriptor
        Public Property PropertyName As String
        Public Property Direction As ListSortDirection
    End Class

End Namespace
