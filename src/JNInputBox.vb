' A modal yes/no prompt with Telerik styling. The ShowDialog overload sets the title, prompt and
' button captions, then blocks until a button handler records a DialogResult and a one-letter
' code. That code is then handed back through the ByRef argument.
Imports Telerik.WinControls

Public Class JNInputBox

    Protected m_BlankValid As Boolean = True
    ''' <summary>
    ''' Set to "J", "N" or "A" by the button handlers; if the form closes some other way, it keeps
    ''' its earlier value, which starts out empty.
    ''' </summary>
    Protected m_ReturnText As String = ""

    Public Sub New()
        InitializeComponent()

        ' The package file must be loaded before the theme name is applied.
        ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath & "\images\Office2019LightOrange.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"
        RadButton1.ButtonElement.Shape = New Telerik.WinControls.RoundRectShape(5)
        But_OK.ButtonElement.Shape = New Telerik.WinControls.RoundRectShape(5)
        But_Cancel.ButtonElement.Shape = New Telerik.WinControls.RoundRectShape(5)
    End Sub

    Public Overloads Function ShowDialog(TitleText As String, PromptText As String, DefaultText As String, ByRef EnteredText As String, BlankValid As Boolean) As System.Windows.Forms.DialogResult
        Me.m_BlankValid = BlankValid

        Lbl_Prompt.Text = PromptText

        But_OK.Text = "Ja"
        But_Cancel.Text = "Nein"
        RadButton1.Visible = False
        Me.Text = TitleText

        ' Returns only after a click handler or window close ends the modal loop.
        Me.ShowDialog()

        ' The caller tells the buttons apart by this code, not by DialogResult alone.
        EnteredText = m_ReturnText
        PromptText = ""

        Return Me.DialogResult
    End Function

    Private Sub But_OK_Click(sender As Object, e As EventArgs) Handles But_OK.Click
        Me.DialogResult = DialogResult.OK
        Me.m_ReturnText = "J"
        Me.Close()
    End Sub

    Private Sub But_Cancel_Click(sender As Object, e As EventArgs) Handles But_Cancel.Click
        But_OK.Focus()
        Me.DialogResult = DialogResult.Cancel
        Me.m_ReturnText = "N"
        Me.Close()
    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        RadButton1.Focus()
        Me.DialogResult = DialogResult.Cancel
        ' Gives the same Cancel result as the No button, so only the code "A" sets it apart.
        Me.m_ReturnText = "A"
        Me.Close()
    End Sub
End Class
