' Stand-in for the controls of Telerik UI for WinForms (Telerik.WinControls.UI) that Doc2Archiv
' uses. Each control is built on the WinForms control it resembles, so a window shows it and a
' user can type and click; its element objects only keep what is set.
Imports System.ComponentModel
Imports Telerik.WinControls.Primitives

Namespace Telerik.WinControls.UI

    Public Enum StripViewButtons
        None = 0
        All = -1
    End Enum

    Public Enum RotationAngle
        Degrees0
        Degrees90
        Degrees180
        Degrees270
    End Enum

    Public NotInheritable Class WindowsSettings
        Public Shared Property EnableRoundedCornersDefaultValue As Boolean
    End Class

    Public Class RadForm
        Inherits Form
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement

        ''' <summary>Kept only: a window is laid out as designed, not scaled to its font.</summary>
        Public Shadows Property AutoScaleMode As AutoScaleMode

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadButtonElement
        Inherits VisualElement

        Private ReadOnly owner As Control

        Public Sub New(owner As Control)
            Me.owner = owner
            ButtonFillElement = New FillPrimitive
            Children.Add(ButtonFillElement)
            Children.Add(New TextPrimitive)
            Children.Add(New BorderPrimitive)
        End Sub

        Public ReadOnly Property ButtonFillElement As FillPrimitive
        ''' <summary>
        ''' Image, ImageAlignment and DisplayStyle of the element are only kept and the button draws
        ''' none of them, whereas in Telerik they are the settings the button itself shows.
        ''' </summary>
        Public Property Image As Image
        Public Property ImageAlignment As ContentAlignment
        Public Property DisplayStyle As DisplayStyle

        Public Property Text As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return owner.Font
            End Get
            Set(value As Font)
                owner.Font = value
            End Set
        End Property
    End Class

    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize

        Public Sub New()
            ButtonElement = New RadButtonElement(Me)
            RootElement.Children.Add(ButtonElement)
        End Sub

        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property ButtonElement As RadButtonElement

        Private style As DisplayStyle

        ''' <summary>With Image, the button shows its image alone at its designed size.</summary>
        Public Property DisplayStyle As DisplayStyle
            Get
                Return style
            End Get
            Set(value As DisplayStyle)
                style = value
                If value = DisplayStyle.Image Then AutoSize = False
            End Set
        End Property

        ''' <summary>The theme's colours where the window asks for transparent ones: the fill element's, else the system's.</summary>
        Public Overrides Property BackColor As Color
            Get
                If MyBase.BackColor.A > 0 Then Return MyBase.BackColor
                Return If(ButtonElement.ButtonFillElement.BackColor.IsEmpty, SystemColors.Control, ButtonElement.ButtonFillElement.BackColor)
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                If style = DisplayStyle.Image Then Return Color.Transparent
                Return If(MyBase.ForeColor.A > 0, MyBase.ForeColor, SystemColors.ControlText)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property

        Public Property ImageAlignment As ContentAlignment
            Get
                Return ImageAlign
            End Get
            Set(value As ContentAlignment)
                ImageAlign = value
            End Set
        End Property

        Public Function GetChildAt(index As Integer) As RadElement
            Return RootElement.GetChildAt(index)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBoxElement
        Inherits VisualElement
        ''' <summary>
        ''' Settings on this element and its Fill reach no drawing, so the box keeps its own
        ''' colours, whereas in Telerik they restyle it.
        ''' </summary>
        Public ReadOnly Property Fill As New FillPrimitive
    End Class

    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property TextBoxElement As New RadTextBoxElement
        ''' <summary>
        ''' Only kept: an empty box shows no hint text, whereas RadTextBox shows NullText until the
        ''' user types.
        ''' </summary>
        Public Property NullText As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBoxControl
        Inherits RadTextBox
    End Class

    Public Class RadLabel
        Inherits Label
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement

        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadCheckBox
        Inherits CheckBox
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadRadioButton
        Inherits RadioButton
        Implements ISupportInitialize

        Public Event CheckStateChanged As EventHandler

        Public ReadOnly Property RootElement As New RootRadElement

        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Return If(Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                Checked = value = CheckState.Checked
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent CheckStateChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPanelElement
        Inherits VisualElement
        ''' <summary>
        ''' As with the text box element, colours set on PanelFill are only kept and never repaint
        ''' the panel.
        ''' </summary>
        Public ReadOnly Property PanelFill As New FillPrimitive
    End Class

    Public Class RadPanel
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property PanelElement As New RadPanelElement

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadProgressBar
        Inherits ProgressBar
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement

        ''' <summary>The bar's value, kept within Minimum and Maximum.</summary>
        Public Property Value1 As Integer
            Get
                Return Value
            End Get
            Set(value As Integer)
                Me.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPageViewStripElement
        Inherits VisualElement
        ''' <summary>
        ''' Only kept: the strip shows the TabControl's own buttons whatever is set, unlike
        ''' RadPageView, whose strip buttons follow this value.
        ''' </summary>
        Public Property StripButtons As StripViewButtons
    End Class

    Public Class RadPageViewPage
        Inherits TabPage
        Implements ISupportInitialize

        Public Property ItemSize As SizeF

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPageView
        Inherits TabControl
        Implements ISupportInitialize

        Public Sub New()
            RootElement.Children.Add(New RadPageViewStripElement)
        End Sub

        Public ReadOnly Property RootElement As New RootRadElement

        Public Property SelectedPage As RadPageViewPage
            Get
                Return SelectedTab
            End Get
            Set(value As RadPageViewPage)
                SelectedTab = value
            End Set
        End Property

        Public Function GetChildAt(index As Integer) As RadElement
            Return RootElement.GetChildAt(index)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadListDataItem
        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property Text As String
        Public Property Value As Object
        ''' <summary>
        ''' Read only at the moment the item is added to the list; setting it later selects nothing,
        ''' unlike Telerik, where it selects the item.
        ''' </summary>
        Public Property Selected As Boolean

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class DescriptionTextListDataItem
        Inherits RadListDataItem
    End Class

    ''' <summary>The items of a RadDropDownList; an item added with Selected set becomes the selection.</summary>
    Public Class RadListDataItemCollection
        Private ReadOnly owner As RadDropDownList

        Public Sub New(owner As RadDropDownList)
            Me.owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As RadListDataItem
            Get
                Return owner.ToItem(owner.BaseItems(index))
            End Get
        End Property

        Public Sub Add(item As RadListDataItem)
            owner.BaseItems.Add(item)
            If item.Selected Then owner.SelectedItem = item
        End Sub
    End Class

    Public Class RadDropDownList
        Inherits ComboBox
        Implements ISupportInitialize

        Public Shadows Event SelectedIndexChanged As Data.PositionChangedEventHandler

        Public Sub New()
            ' Fixed to a pick-only list, whereas RadDropDownList lets the user type by default.
            DropDownStyle = ComboBoxStyle.DropDownList
            Items = New RadListDataItemCollection(Me)
        End Sub

        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property ListElement As New VisualElement
        Public Shadows ReadOnly Property Items As RadListDataItemCollection

        Friend ReadOnly Property BaseItems As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        ''' <summary>The selected entry as a list item, also when the list is bound to a data source.</summary>
        Public Shadows Property SelectedItem As RadListDataItem
            Get
                Return ToItem(MyBase.SelectedItem)
            End Get
            Set(value As RadListDataItem)
                MyBase.SelectedItem = value
            End Set
        End Property

        ''' <summary>An entry as a list item; an entry of a data source is wrapped with its text and value.</summary>
        Friend Function ToItem(entry As Object) As RadListDataItem
            If entry Is Nothing OrElse TypeOf entry Is RadListDataItem Then Return entry
            ' A bound entry gets a new wrapper on each call, so changes made to it do not reach
            ' the list, unlike RadDropDownList, which keeps one item for each bound entry.
            Return New RadListDataItem(GetItemText(entry)) With {.Value = FilterItemOnProperty(entry, ValueMember)}
        End Function

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(SelectedIndex))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadDateTimePicker
        Inherits DateTimePicker
    End Class

    Public Class RadBindingNavigator
        Inherits BindingNavigator
    End Class

    Public Class CommandBarDropDownList
        ''' <summary>
        ''' Only kept: this class is no control, so no list is filled or shown from the source, as
        ''' the Telerik control would show.
        ''' </summary>
        Public Property DataSource As Object
        Public Property DisplayMember As String
        Public Property ValueMember As String
    End Class

    Public Class RadCalendar
        Public ReadOnly Property TodayButton As New RadButton
        Public ReadOnly Property ClearButton As New RadButton
    End Class

    Public Class RadDateTimePickerCalendar
        Public ReadOnly Property Calendar As New RadCalendar
    End Class

    Public Class RadDateTimeEditorElement
        Inherits VisualElement

        ''' <summary>
        ''' Each call gives a new calendar that no picker shows, so changes to its Today or Clear
        ''' button reach nothing on screen, unlike Telerik, where the behaviour belongs to the open
        ''' editor.
        ''' </summary>
        Public Function GetCurrentBehavior() As Object
            Return New RadDateTimePickerCalendar
        End Function
    End Class

    Public Class RadDateTimeEditor
        Public ReadOnly Property EditorElement As New RadDateTimeEditorElement
    End Class

End Namespace

Namespace Telerik.WinControls.UI.Data

    Public Delegate Sub PositionChangedEventHandler(sender As Object, e As PositionChangedEventArgs)

    Public Class PositionChangedEventArgs
        Inherits EventArgs

        Public Sub New(position As Integer)
            Me.Position = position
        End Sub

        Public ReadOnly Property Position As Integer
    End Class

End Namespace
