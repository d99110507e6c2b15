Imports System.Diagnostics
Imports System.IO
Imports Doc2Archiv

Public Class LoginTests

    <Fact>
    Public Sub Login_RejectsAWrongPassword_ThenOpensAllThreePagesForAdmin()
        Dim store = Archive.Create()
        Dim pages As String() = Nothing
        Dim areas As String() = Nothing
        Dim fieldsShown = False
        Dim run = Ui.Run(Sub(u)
                             ' Both VTextBox fields must be visible on the login form.
                             u.When(Of LoginForm1)(Sub(login) fieldsShown = login.VTextBox1.Visible And login.VTextBox2.Visible)
                             ' The wrong password gives the only expected message. The login with
                             ' Archiv succeeds, so Form1 can be built.
                             Archive.Login(u, "admin", "falsch")
                             Archive.Login(u, "admin", "Archiv")
                             Using main As New Form1()
                                 ' Form1 is only constructed, not shown, which is enough to read
                                 ' the tab page names and the area list.
                                 pages = main.RadPageView1.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray()
                                 areas = Archive.Texts(main.RadDropDownList7)
                             End Using
                         End Sub)
        Assert.True(fieldsShown)
        Assert.Equal({"Ungültiger Benutzername oder Passwort!"}, run.Messages)
        Assert.Equal({"RadPageViewPage1", "RadPageViewPage2", "RadPageViewPage3"}, pages)
        ' Allgemein is the area the created store holds, listed after the placeholder entry.
        Assert.Equal({"--- Auswahl ---", "Allgemein"}, areas)
    End Sub

    <Fact>
    Public Sub DatabaseChoice_ListsTheTwoEntriesOfDBSelect_AndLogsIntoTheChosenOne()
        Dim store = Archive.Create()
        ' DBSelect holds entries split by |, each a display name, a comma and a database name.
        ' Only display names are listed, and the first database does not exist, so a working login
        ' proves index 1 was used.
        Call New DBClasses().IniWrite("Konfiguration", "DBSelect", "Testarchiv,gibt_es_nicht|Hauptarchiv," & store.Name)
        Dim choices As String() = Nothing
        Dim chosen As String = Nothing
        Ui.Run(Sub(u)
                   u.When(Of LoginForm1)(Sub(login)
                                             choices = Archive.Texts(login.Datenbank)
                                             login.Datenbank.SelectedIndex = 1
                                         End Sub)
                   Archive.Login(u, "admin", "Archiv")
                   Using main As New Form1()
                       ' DBArchivName on Form1 tells which database the login opened.
                       chosen = main.DBArchivName
                   End Using
               End Sub)
        Assert.Equal({"Testarchiv", "Hauptarchiv"}, choices)
        Assert.Equal(store.Name, chosen)
    End Sub

    <Fact>
    Public Sub PasswordChange_ChecksRepetitionAndOldPasswordWithItsCase_ThenOnlyTheNewOneLogsIn()
        Dim store = Archive.Create()
        Dim results As New List(Of DialogResult)
        Dim run = Ui.Run(Sub(u)
                             u.When(Of LoginForm1)(Sub(login)
                                                       ' The password change starts from the login form
                                                       ' with the user name already entered.
                                                       login.VTextBox1.Text = "admin"
                                                       login.VButton2.PerformClick()
                                                   End Sub)
                             u.When(Of Passwort)(Sub(change)
                                                     change.altes_PW.Text = "Archiv"
                                                     ' First the repetition differs, then the old
                                                     ' password has the wrong case. Each leaves the
                                                     ' dialog open with DialogResult None, and only the
                                                     ' attempt with Archiv closes it with OK.
                                                     change.VTextBox1.Text = "Neu#2026"
                                                     change.VTextBox2.Text = "Neu#2027"
                                                     change.But_OK.PerformClick()
                                                     change.altes_PW.Text = "ARCHIV"
                                                     change.VTextBox2.Text = "Neu#2026"
                                                     change.But_OK.PerformClick()
                                                     results.Add(change.DialogResult)
                                                     change.altes_PW.Text = "Archiv"
                                                     change.But_OK.PerformClick()
                                                     results.Add(change.DialogResult)
                                                 End Sub)
                             ' After the change, the old password and the new one with a lowercase
                             ' n are both refused. Only Neu#2026 logs in and lets Form1 be built.
                             Archive.Login(u, "admin", "Archiv")
                             Archive.Login(u, "admin", "neu#2026")
                             Archive.Login(u, "admin", "Neu#2026")
                             Using New Form1()
                             End Using
                         End Sub)
        Assert.Equal({"Das neue Kennwort und die Kennwort-Wiederholung sind nicht identisch oder nicht zulässig!",
                      "Das alte Kennwort stimmt nicht mit dem Benutzernamen überein!",
                      "Das Kennwort wurde geändert!",
                      "Ungültiger Benutzername oder Passwort!",
                      "Ungültiger Benutzername oder Passwort!"}, run.Messages)
        Assert.Equal({DialogResult.None, DialogResult.OK}, results.ToArray())
        ' The new password is read back from Benutzerverwaltung exactly as entered.
        Assert.Equal("Neu#2026", store.Scalar("SELECT Passwort FROM Benutzerverwaltung WHERE Benutzername='admin'"))
    End Sub

    <Fact>
    Public Sub Cancel_EndsTheProgram()
        Ui.FreshSettings()
        ' No working folder is set, so the exe is looked up in the test's current folder. The
        ' click at 430,372 on the login window must end the program within 20 seconds.
        Using program = Process.Start(New ProcessStartInfo("mono", "Doc2Archiv.exe") With {.UseShellExecute = False})
            Try
                Archive.Click("^Anmeldung$", 430, 372)
                Assert.True(program.WaitForExit(20000), "Das Programm läuft nach ""Beenden"" weiter.")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

End Class
