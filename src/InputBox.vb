Imports Telerik.WinControls

Public Class InputBox

    ' Leere Eingabe ist zulässig
    Protected m_BlankValid As Boolean = True

    ' Zurückzugebender Text
    Protected m_ReturnText As String = ""
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ' themes können auch direkt in den Form-Props oder als Applicationproperties festgelegt werden

        ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath + "\images\Office2019LightOrange.tssp")
        ' This name refers to the theme package loaded from the application's images folder just
        ' above.
        ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"
        But_OK.ButtonElement.Shape = New RoundRectShape(5)
        But_Cancel.ButtonElement.Shape = New RoundRectShape(5)
        VTextBox1.TextBoxElement.Shape = New RoundRectShape(5)

    End Sub

    Public Function ShowDialog(ByVal TitleText As String, ByVal PromptText As String, ByVal DefaultText As String, ByRef EnteredText As String, ByVal BlankValid As Boolean) As DialogResult
        m_BlankValid = BlankValid
        Lbl_Prompt.Text = PromptText
        Me.Text = TitleText
        ' TextChanged enables OK according to m_BlankValid, so m_BlankValid has to be set above
        ' first. It is called here as well, as an unchanged text raises no TextChanged.
        VTextBox1.Text = DefaultText
        VTextBox1_TextChanged(VTextBox1, EventArgs.Empty)
        ' Blocks until a button handler closes the form; m_ReturnText and DialogResult are only
        ' read afterwards.
        MyBase.ShowDialog()
        EnteredText = m_ReturnText
        ShowDialog = Me.DialogResult
    End Function

    Private Sub VTextBox1_TextChanged(sender As Object, e As EventArgs) Handles VTextBox1.TextChanged
        If VTextBox1.Text = "" Then
            But_OK.Enabled = m_BlankValid
        Else
            But_OK.Enabled = True
        End If
    End Sub

    Private Sub But_OK_Click(sender As Object, e As EventArgs) Handles But_OK.Click
        Me.DialogResult = DialogResult.OK
        m_ReturnText = VTextBox1.Text
        Me.Close()
    End Sub

    Private Sub But_Cancel_Click(sender As Object, e As EventArgs) Handles But_Cancel.Click
        VTextBox1.Focus()
        Me.DialogResult = DialogResult.Cancel
        m_ReturnText = ""
        Me.Close()
    End Sub


    Private Sub VTextBox1_KeyDown(sender As Object, e As KeyPressEventArgs) Handles VTextBox1.KeyPress
        ' Enter is swallowed and only moves focus to OK; the dialog stays open until OK is
        ' pressed.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            But_OK.Focus()
        End If
    End Sub

End Class
