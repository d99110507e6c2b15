Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports System.Configuration


''' <summary>
''' Lets the logged-in user change their password. It checks the old password against the
''' Benutzerverwaltung table and then overwrites it, on SQL Server when LoginForm1.DBtyp is "MSSQL"
''' and on MySQL for any other value.
''' </summary>
Public Class Passwort
    Private oDBClasses As New DBClasses

    Protected m_BlankValid As Boolean = True ' Can the text be a ZLS String
    ''' <summary>
    ''' ShowDialog copies this field and m_ReturnText2 into the caller's ByRef arguments after the
    ''' form closes; the OK and Cancel handlers here only ever set them to an empty string.
    ''' </summary>
    Protected m_ReturnText As String = ""       ' Returns the entered text
    Protected m_ReturnText2 As String = ""       ' Returns the entered text

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Loading the package registers the theme so that the name set on the next line can
        ' resolve; ApplicationThemeName applies to every Telerik control in the application, not
        ' only this form.
        ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath + "\images\Office2019LightOrange.tssp")
        ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"
        ' Each button gets a transparent control background plus a 5-pixel rounded shape with a
        ' solid fill, so the corners outside the rounded shape show the form instead of a
        ' rectangle.
        Me.But_OK.BackColor = Color.Transparent
        Me.But_OK.ButtonElement.Shape = New RoundRectShape(5)
        Me.But_OK.ButtonElement.ButtonFillElement.GradientStyle = GradientStyles.Solid
        Me.But_OK.ButtonElement.ButtonFillElement.BackColor = Color.FromArgb(228, 215, 204)
        Me.But_Cancel.BackColor = Color.Transparent
        Me.But_Cancel.ButtonElement.Shape = New RoundRectShape(5)
        Me.But_Cancel.ButtonElement.ButtonFillElement.GradientStyle = GradientStyles.Solid
        Me.But_Cancel.ButtonElement.ButtonFillElement.BackColor = Color.FromArgb(228, 215, 204)
        ' The three password boxes get the same rounding, with a solid white fill instead of the
        ' beige button fill.
        Me.altes_PW.BackColor = Color.Transparent
        Me.altes_PW.TextBoxElement.Shape = New RoundRectShape(5)
        Me.altes_PW.TextBoxElement.Fill.GradientStyle = GradientStyles.Solid
        Me.altes_PW.TextBoxElement.Fill.BackColor = Color.FromArgb(255, 255, 255)
        Me.VTextBox1.BackColor = Color.Transparent
        Me.VTextBox1.TextBoxElement.Shape = New RoundRectShape(5)
        Me.VTextBox1.TextBoxElement.Fill.GradientStyle = GradientStyles.Solid
        Me.VTextBox1.TextBoxElement.Fill.BackColor = Color.FromArgb(255, 255, 255)
        Me.VTextBox2.BackColor = Color.Transparent
        Me.VTextBox2.TextBoxElement.Shape = New RoundRectShape(5)
        Me.VTextBox2.TextBoxElement.Fill.GradientStyle = GradientStyles.Solid
        Me.VTextBox2.TextBoxElement.Fill.BackColor = Color.FromArgb(255, 255, 255)

    End Sub

    ''' <summary>
    ''' The base ShowDialog blocks until a handler calls Close, so the ByRef outputs are filled only
    ''' after the dialog ends; the return value is whatever DialogResult the closing handler set, or
    ''' Cancel when the window is closed from its title bar.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal TitleText As String, ByVal PromptText As String, ByVal DefaultText As String, ByVal DefaultText2 As String, ByRef EnteredText As String, ByRef EnteredText2 As String, ByVal BlankValid As Boolean) As DialogResult

        ' default value for Text
        m_BlankValid = BlankValid
        Me.Text = TitleText

        ' explare results
        Me.ShowDialog()
        EnteredText = m_ReturnText
        EnteredText2 = m_ReturnText2
        Return MyBase.DialogResult

    End Function

    ''' <summary>
    ''' Both database branches run the same steps: check that the new password and its repeat match,
    ''' open a connection, select the row for the login user with the old password, and only if a
    ''' row exists open a fresh connection and update it, then return OK and close.
    ''' </summary>
    Private Sub But_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles But_OK.Click
        Dim SQLConnection1 As New System.Data.SqlClient.SqlConnection
        Dim SQLConnection2 As New MySql.Data.MySqlClient.MySqlConnection
        Dim cmdText As String
        Dim SQLcmd As System.Data.SqlClient.SqlCommand
        Dim SQLcmd2 As MySql.Data.MySqlClient.MySqlCommand
        '
        If LoginForm1.DBtyp = "MSSQL" Then
            ' With the default binary string comparison, "abc"/"abc" passes, "abc"/"ABC" fails,
            ' and ""/"" fails on the second test; on failure nothing touches the database and the
            ' dialog stays open.
            If VTextBox1.Text = VTextBox2.Text And VTextBox1.Text <> "" Then
                ' The connection string comes from the ARCHIVDBConnectionString app setting, and
                ' the nested Replace calls fill its placeholders XXX, YYY, ZZZ and PPP with
                ' server, archive database, port and password from LoginForm1.
                SQLConnection1 = New System.Data.SqlClient.SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                ' The user name matches without regard to case because both sides are upper-cased,
                ' so "Meier" finds "MEIER"; COLLATE Latin1_General_CS_AS keeps the password
                ' comparison case- and accent-sensitive whatever the database default collation;
                ' only rows with LKZ='N' qualify.
                SQLcmd = New System.Data.SqlClient.SqlCommand("SELECT * FROM Benutzerverwaltung WHERE UPPER(Benutzername) = @Benutzername AND Passwort = @Passwort COLLATE Latin1_General_CS_AS AND LKZ='N'", SQLConnection1)
                SQLcmd.Parameters.AddWithValue("@Benutzername", UCase(LoginForm1.VTextBox1.Text))
                SQLcmd.Parameters.AddWithValue("@Passwort", altes_PW.Text)

                ' Any failure to open is reported as a missing database and leaves the dialog open
                ' for another try.
                Try
                    SQLConnection1.Open()
                Catch ex As Exception
                    RadMessageBox.Show(Me, "Datenbank existiert nicht.", "Konfigurationsfehler")
                    Exit Sub
                End Try
                Dim datareader As System.Data.SqlClient.SqlDataReader
                datareader = SQLcmd.ExecuteReader

                ' Read returns True when at least one row matched, so the old password is verified
                ' before any update; this connection is closed and a new one is opened for the
                ' UPDATE.
                If datareader.Read Then
                    SQLConnection1.Close()
                    ' The UPDATE repeats the full SELECT condition, so it changes only rows that
                    ' still match user, old password and LKZ at the moment it runs.
                    cmdText = "UPDATE Benutzerverwaltung SET Passwort=@NeuesPasswort WHERE UPPER(Benutzername) = @Benutzername AND Passwort = @Passwort COLLATE Latin1_General_CS_AS AND LKZ='N'"
                    SQLConnection1 = New System.Data.SqlClient.SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                    SQLConnection1.Open()                                   ' Connection zur Datenbank aufbauen
                    SQLcmd = New System.Data.SqlClient.SqlCommand(cmdText, SQLConnection1)
                    SQLcmd.Parameters.AddWithValue("@NeuesPasswort", VTextBox1.Text)
                    SQLcmd.Parameters.AddWithValue("@Benutzername", UCase(LoginForm1.VTextBox1.Text))
                    SQLcmd.Parameters.AddWithValue("@Passwort", altes_PW.Text)
                    ' Only SqlException is caught here; its code, message and the SQL text are
                    ' shown, and the dialog stays open.
                    Try
                        SQLcmd.ExecuteNonQuery()
                    Catch ex As System.Data.SqlClient.SqlException
                        RadMessageBox.Show(Me, ex.ErrorCode & ": " & ex.Message & " SQL: " & cmdText, "Fehler")
                        SQLConnection1.Close()
                        Exit Sub
                    End Try
                    SQLcmd = Nothing
                    SQLConnection1.Close()
                    SQLConnection1 = Nothing

                    m_ReturnText = ""       ' reset the returntext
                    m_ReturnText2 = ""       ' reset the returntext
                    ' DialogResult is set before Close so that the overloaded ShowDialog returns
                    ' OK to its caller.
                    DialogResult = Windows.Forms.DialogResult.OK
                    RadMessageBox.Show(Me, "Das Kennwort wurde geändert!", "Information")
                    Me.Close()
                Else
                    SQLConnection1.Close()
                    RadMessageBox.Show(Me, "Das alte Kennwort stimmt nicht mit dem Benutzernamen überein!", "Fehler")
                End If
            Else
                RadMessageBox.Show(Me, "Das neue Kennwort und die Kennwort-Wiederholung sind nicht identisch oder nicht zulässig!", "Fehler")
            End If
        Else
            If VTextBox1.Text = VTextBox2.Text And VTextBox1.Text <> "" Then
                ' Same placeholder substitution as the SQL Server branch, but read from the
                ' MySQLDB app setting.
                SQLConnection2 = New MySql.Data.MySqlClient.MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                ' BINARY makes MySQL compare the password byte by byte, so the match is
                ' case-sensitive; it plays the role of the COLLATE clause in the SQL Server query.
                SQLcmd2 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM Benutzerverwaltung WHERE UPPER(Benutzername) = @Benutzername AND BINARY Passwort = @Passwort AND LKZ='N'", SQLConnection2)
                SQLcmd2.Parameters.AddWithValue("@Benutzername", UCase(LoginForm1.VTextBox1.Text))
                SQLcmd2.Parameters.AddWithValue("@Passwort", altes_PW.Text)

                Try
                    SQLConnection2.Open()
                Catch ex As Exception
                    RadMessageBox.Show(Me, "Datenbank existiert nicht.", "Konfigurationsfehler")
                    Exit Sub
                End Try
                Dim datareader2 As MySql.Data.MySqlClient.MySqlDataReader
                datareader2 = SQLcmd2.ExecuteReader

                ' Same verify-then-update order as the SQL Server branch: the reading connection
                ' is closed and a new one is opened for the UPDATE.
                If datareader2.Read Then
                    SQLConnection2.Close()
                    cmdText = "UPDATE Benutzerverwaltung SET Passwort=@NeuesPasswort WHERE UPPER(Benutzername) = @Benutzername AND BINARY Passwort = @Passwort AND LKZ='N'"
                    SQLConnection2 = New MySql.Data.MySqlClient.MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                    SQLConnection2.Open()                                   ' Connection zur Datenbank aufbauen
                    SQLcmd2 = New MySql.Data.MySqlClient.MySqlCommand(cmdText, SQLConnection2)
                    SQLcmd2.Parameters.AddWithValue("@NeuesPasswort", VTextBox1.Text)
                    SQLcmd2.Parameters.AddWithValue("@Benutzername", UCase(LoginForm1.VTextBox1.Text))
                    SQLcmd2.Parameters.AddWithValue("@Passwort", altes_PW.Text)
                    Try
                        SQLcmd2.ExecuteNonQuery()
                    Catch ex As MySql.Data.MySqlClient.MySqlException
                        RadMessageBox.Show(Me, ex.ErrorCode & ": " & ex.Message & " SQL: " & cmdText, "Fehler")
                        SQLConnection2.Close()
                        Exit Sub
                    End Try
                    SQLcmd2 = Nothing
                    SQLConnection2.Close()
                    SQLConnection2 = Nothing

                    m_ReturnText = ""       ' reset the returntext
                    m_ReturnText2 = ""       ' reset the returntext
                    DialogResult = Windows.Forms.DialogResult.OK
                    RadMessageBox.Show(Me, "Das Kennwort wurde geändert!", "Information")
                    Me.Close()
                Else
                    SQLConnection2.Close()
                    RadMessageBox.Show(Me, "Das alte Kennwort stimmt nicht mit dem Benutzernamen überein!", "Fehler")
                End If
            Else
                RadMessageBox.Show(Me, "Das neue Kennwort und die Kennwort-Wiederholung sind nicht identisch oder nicht zulässig!", "Fehler")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears both return fields and sets Cancel before closing, so the ByRef outputs come back
    ''' empty and ShowDialog returns Cancel.
    ''' </summary>
    Private Sub But_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles But_Cancel.Click
        Me.altes_PW.Focus()
        MyBase.DialogResult = DialogResult.Cancel              ' set this button's as the return value
        m_ReturnText = ""       ' reset the returntext
        m_ReturnText2 = ""       ' reset the returntext
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves focus through the fields in order: old password, new password, repeat, OK
    ''' button. Setting Handled keeps the Enter character from being processed by the text box.
    ''' </summary>
    Private Sub altes_PW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles altes_PW.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            VTextBox1.Focus()
        End If
    End Sub

    Private Sub VTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VTextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            VTextBox2.Focus()
        End If
    End Sub

    Private Sub VTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VTextBox2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ' The last box in the Enter chain hands focus to the OK button instead of submitting
            ' directly.
            But_OK.Focus()
        End If
    End Sub
End Class
