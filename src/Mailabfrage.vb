Imports Telerik.WinControls

Public Class Mailabfrage

    Protected m_BlankValid As Boolean = True
    Protected m_ReturnText As String = ""       ' Returns the edited message
    Protected m_ReturnText2 As String = ""       ' Returns the edited sender

    Public Sub New()
        InitializeComponent()

        ' The theme package is read from the images folder beside the executable each time a
        ' dialog is built, and the theme is then selected by the name set on the next line.
        ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath & "\images\Office2019LightOrange.tssp")
        ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"
        ' A radius of 5 rounds the corners of both buttons and both text boxes alike.
        But_OK.ButtonElement.Shape = New RoundRectShape(5)
        But_Cancel.ButtonElement.Shape = New RoundRectShape(5)
        VTextBox1.TextBoxElement.Shape = New RoundRectShape(5)
        VTextBox2.TextBoxElement.Shape = New RoundRectShape(5)
    End Sub

    ''' <summary>
    ''' Shows sender (DefaultText) and message (DefaultText2) for checking; OK returns the edited
    ''' message in EnteredText and the sender in EnteredText2.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal TitleText As String, ByVal PromptText As String, ByVal DefaultText As String, ByVal DefaultText2 As String, ByRef EnteredText As String, ByRef EnteredText2 As String, ByVal BlankValid As Boolean) As DialogResult
        m_BlankValid = BlankValid
        Me.Text = TitleText
        Lbl_Prompt.Text = PromptText
        ' VTextBox1 holds the sender and VTextBox2 the message, so m_ReturnText pairs with
        ' VTextBox2 and m_ReturnText2 with VTextBox1.
        VTextBox1.Text = DefaultText
        VTextBox2.Text = DefaultText2
        ' The return fields start out holding the defaults, so Cancel, or closing the window,
        ' hands back both texts unchanged.
        m_ReturnText = DefaultText2
        m_ReturnText2 = DefaultText

        ' The modal call blocks until the form closes, so the ByRef outputs are written only after
        ' a button handler has run or the window was closed.
        MyBase.ShowDialog()
        EnteredText = m_ReturnText
        EnteredText2 = m_ReturnText2
        Return Me.DialogResult
    End Function

    Private Sub But_OK_Click(sender As Object, e As EventArgs) Handles But_OK.Click
        Me.DialogResult = DialogResult.OK
        m_ReturnText = VTextBox2.Text
        m_ReturnText2 = VTextBox1.Text
        Me.Close()
    End Sub

    Private Sub But_Cancel_Click(sender As Object, e As EventArgs) Handles But_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
