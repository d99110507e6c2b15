Imports Doc2Archiv

''' <summary>
''' Drives the settings dialog through scripted handlers and checks both the messages shown and the
''' rows left in the store; every test starts from a fresh store made by Archive.Create, which
''' already holds the user admin and the area Allgemein.
''' </summary>
Public Class AdministrationTests

    ''' <summary>
    ''' Adding a user goes through an InputBox that supplies the name; the add click must show the
    ''' initial password as the first message and the save click the confirmation as the second, and
    ''' the store must then hold that password and the edited flags.
    ''' </summary>
    <Fact>
    Public Sub Users_AdminAddsAUserWithARandomInitialPassword_AndSavesEditedFlags()
        Dim store = Archive.Create()
        Dim listed As String() = Nothing
        Dim run = Ui.Run(Sub(u)
                             Archive.OpenSettings(u, "admin", "Archiv",
                                              Sub(settings)
                                                  settings.RadPageView1.SelectedPage = settings.RadPageViewPage2
                                                  settings.RadButton3.PerformClick()
                                                  ' Read right after the add and before any edit, so
                                                  ' it shows that the new user appears in the grid at
                                                  ' once, after admin.
                                                  listed = settings.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(settings.DataGridView1.Columns("Benutzername").Index).Value.ToString()).ToArray()
                                                  Dim row = Archive.Row(settings.DataGridView1, "Benutzername", "Schmidt")
                                                  row.Cells(settings.DataGridView1.Columns("Administrator").Index).Value = True
                                                  row.Cells(settings.DataGridView1.Columns("Gast").Index).Value = False
                                                  settings.RadButton4.PerformClick()
                                              End Sub)
                             ' Answers the InputBox that the add click opens; like the other
                             ' handlers, it is registered before Form1 is built, so it is in place
                             ' when the dialog appears.
                             u.When(Of InputBox)(Sub(input)
                                                     input.VTextBox1.Text = "Schmidt"
                                                     input.But_OK.PerformClick()
                                                 End Sub)
                             Archive.Login(u, "admin", "Archiv")
                             Using New Form1()
                             End Using
                         End Sub)
        Assert.Equal({"admin", "Schmidt"}, listed)
        ' The pattern takes exactly twelve characters from A-Z, a-z, 0-9, + and /, with nothing
        ' else around the quotes; a message of any other form gives an empty group, which the next
        ' assert rejects.
        Dim initialPassword = Text.RegularExpressions.Regex.Match(run.Messages(0), "^Das Initialpasswort für den Benutzer 'Schmidt' lautet: '([A-Za-z0-9+/]{12})'$").Groups(1).Value
        Assert.NotEqual("", initialPassword)
        Assert.Equal("Ihre Änderung wurde gespeichert!", run.Messages(1))
        Dim saved = store.Query("SELECT Passwort, Administrator, Gast, LKZ FROM Benutzerverwaltung WHERE Benutzername='Schmidt'").Rows(0)
        ' ItemArray follows the SELECT order: password, Administrator, Gast, LKZ; the flag columns
        ' must read back as "True" and "False" through ToString, and the password as the exact
        ' text shown.
        Assert.Equal({initialPassword, "True", "False", "N"}, saved.ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ''' <summary>
    ''' A guest with valid credentials, and then one with an empty password, must both be refused at
    ''' the login's settings button (RadButton2), each with its own message; only the admin
    ''' credentials given through OpenSettings open the dialog.
    ''' </summary>
    <Fact>
    Public Sub SettingsFromTheLogin_AreForAdministratorsOnly()
        Dim store = Archive.Create()
        ' Adds a guest-only user with a known password next to the seeded admin.
        store.Query("INSERT INTO Benutzerverwaltung (Benutzername, Passwort, Administrator, Mitarbeiter, Gast, LKZ) VALUES ('gast', 'Gast#1', 0, 0, 1, 'N')")
        Dim opened = False
        Dim run = Ui.Run(Sub(u)
                             u.When(Of LoginForm1)(Sub(login)
                                                       login.VTextBox1.Text = "gast"
                                                       login.VTextBox2.Text = "Gast#1"
                                                       login.RadButton2.PerformClick()
                                                       ' Clearing the password after the first click makes
                                                       ' the second click meet the missing-credentials
                                                       ' case, which must give the prompt rather than the
                                                       ' administrators-only message.
                                                       login.VTextBox2.Text = ""
                                                       login.RadButton2.PerformClick()
                                                   End Sub)
                             Archive.OpenSettings(u, "admin", "Archiv", Sub(settings) opened = settings.RadPageViewPage2.Enabled)
                             Archive.Login(u, "gast", "Gast#1")
                             Using New Form1()
                             End Using
                         End Sub)
        ' Exactly two messages: neither opening the settings as admin nor the guest's later login
        ' may show another one.
        Assert.Equal({"Zugriff nur für Administratoren!", "Bitte Admin-Benutzername und Passwort eingeben, um in die Einstellungen zu öffnen!"}, run.Messages)
        ' Page2 holds the user list, so its being enabled shows that the dialog opened with
        ' administrator rights.
        Assert.True(opened)
    End Sub

    ''' <summary>
    ''' The seeded area Allgemein is renamed in the grid and Rechnungen is added through the
    ''' InputBox; one save (RadButton6) must store both.
    ''' </summary>
    <Fact>
    Public Sub Areas_AddAnArea_AndSaveAnEditedName()
        Dim store = Archive.Create()
        Ui.Run(Sub(u)
                   Archive.OpenSettings(u, "admin", "Archiv",
                                    Sub(settings)
                                        settings.RadPageView1.SelectedPage = settings.RadPageViewPage3
                                        settings.RadButton5.PerformClick()
                                        Dim row = Archive.Row(settings.DataGridView3, "Bereich", "Allgemein")
                                        row.Cells(settings.DataGridView3.Columns("Bereich").Index).Value = "Allgemeines"
                                        settings.RadButton6.PerformClick()
                                    End Sub)
                   u.When(Of InputBox)(Sub(input)
                                           input.VTextBox1.Text = "Rechnungen"
                                           input.But_OK.PerformClick()
                                       End Sub)
                   Archive.Login(u, "admin", "Archiv")
                   Using New Form1()
                   End Using
               End Sub)
        ' Sorted by name, so the check does not depend on row order; the old name Allgemein must
        ' no longer be among the areas with LKZ 'N'.
        Assert.Equal({"Allgemeines", "Rechnungen"}, store.Query("SELECT Bereich FROM Bereiche WHERE LKZ='N' ORDER BY Bereich").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
    End Sub

    ''' <summary>
    ''' Both add buttons are clicked in one settings session; the test expects the first InputBox
    ''' handler to answer the user add (RadButton3) and the second the area add (RadButton5).
    ''' </summary>
    <Fact>
    Public Sub NewUsersAndAreas_KeepQuotesAndBackslashesOfTheirNames()
        Dim store = Archive.Create()
        Ui.Run(Sub(u)
                   Archive.OpenSettings(u, "admin", "Archiv",
                                    Sub(settings)
                                        settings.RadPageView1.SelectedPage = settings.RadPageViewPage2
                                        settings.RadButton3.PerformClick()
                                        settings.RadPageView1.SelectedPage = settings.RadPageViewPage3
                                        settings.RadButton5.PerformClick()
                                    End Sub)
                   u.When(Of InputBox)(Sub(input)
                                           input.VTextBox1.Text = "O'Neil\Jo"
                                           input.But_OK.PerformClick()
                                       End Sub)
                   u.When(Of InputBox)(Sub(input)
                                           input.VTextBox1.Text = "Müller's \Akten"
                                           input.But_OK.PerformClick()
                                       End Sub)
                   Archive.Login(u, "admin", "Archiv")
                   Using New Form1()
                   End Using
               End Sub)
        ' In these SQL literals a quote is doubled and the backslash is written as \\ for the
        ' store's string syntax, so each count is 1 only when the name was stored with its quote
        ' and backslash unchanged.
        Assert.Equal("1", store.Scalar("SELECT COUNT(*) FROM Benutzerverwaltung WHERE Benutzername='O''Neil\\Jo'"))
        Assert.Equal("1", store.Scalar("SELECT COUNT(*) FROM Bereiche WHERE Bereich='Müller''s \\Akten'"))
    End Sub

    ''' <summary>
    ''' Needs a second user and two more areas; a restriction is added only when both lists have a
    ''' real choice, the grid shows each added pair, and deleting a grid row before saving keeps
    ''' that pair out of the store.
    ''' </summary>
    <Fact>
    Public Sub Restrictions_NeedUserAndArea_AreAddedAndSaved_AndAListKeepsTheFocus()
        Dim store = Archive.Create()
        store.Query("INSERT INTO Benutzerverwaltung (Benutzername, Passwort, Administrator, Mitarbeiter, Gast, LKZ) VALUES ('gast', 'Gast#1', 0, 0, 1, 'N');" &
                    "INSERT INTO Bereiche (Bereich, LKZ) VALUES ('Personal', 'N'), ('Steuern', 'N')")
        Dim users As String() = Nothing
        Dim areas As String() = Nothing
        Dim shown As String() = Nothing
        Dim focused As Boolean
        Dim run = Ui.Run(Sub(u)
                             Archive.OpenSettings(u, "admin", "Archiv",
                                              Sub(settings)
                                                  settings.RadPageView1.SelectedPage = settings.RadPageViewPage4
                                                  ' Both lists begin with the placeholder "--- Auswahl
                                                  ' ---", so an item's index equals its position in
                                                  ' these arrays, which the loop below uses to select
                                                  ' by name.
                                                  users = Archive.Texts(settings.RadDropDownList1)
                                                  areas = Archive.Texts(settings.RadDropDownList2)
                                                  ' Read at once after Focus and before any button
                                                  ' click; the assert expects the drop-down list to
                                                  ' hold the focus.
                                                  settings.RadDropDownList1.Focus()
                                                  focused = settings.RadDropDownList1.Focused
                                                  ' Clicked with only the placeholders selected, so it
                                                  ' must give the choose-user-and-area message and add
                                                  ' no row.
                                                  settings.RadButton7.PerformClick()
                                                  For Each area In {"Personal", "Steuern"}
                                                      settings.RadDropDownList1.SelectedIndex = Array.IndexOf(users, "gast")
                                                      settings.RadDropDownList2.SelectedIndex = Array.IndexOf(areas, area)
                                                      settings.RadButton7.PerformClick()
                                                  Next
                                                  shown = settings.RadGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(settings.RadGridView1.Columns("Name").Index).Value.ToString() & "/" & r.Cells(settings.RadGridView1.Columns("Bereich").Index).Value.ToString()).ToArray()
                                                  ' The Steuern row is removed with the Delete key
                                                  ' before saving, so only the Personal pair may reach
                                                  ' the store.
                                                  Archive.PressDelete(settings.RadGridView1, Archive.Row(settings.RadGridView1, "Bereich", "Steuern"))
                                                  settings.RadButton8.PerformClick()
                                              End Sub)
                             Archive.Login(u, "admin", "Archiv")
                             Using New Form1()
                             End Using
                         End Sub)
        Assert.Equal({"--- Auswahl ---", "admin", "gast"}, users)
        Assert.True(focused)
        Assert.Equal({"--- Auswahl ---", "Allgemein", "Personal", "Steuern"}, areas)
        ' The two adds with a real choice show no message; the only other message is the save
        ' confirmation.
        Assert.Equal({"Bitte Benutzername und Bereich auswählen!", "Ihre Änderung wurde gespeichert!"}, run.Messages)
        Assert.Equal({"gast/Personal", "gast/Steuern"}, shown)
        ' The subquery turns each stored BereichID back into its area name.
        Assert.Equal({"Personal"}, store.Query("SELECT (SELECT Bereich FROM Bereiche WHERE id=BereichID) FROM Zugriffsbeschraenkungen").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
    End Sub

    ''' <summary>
    ''' The guest is barred from Personal by one restriction row; the archive holds one document
    ''' filed under Personal and one under Allgemein.
    ''' </summary>
    <Fact>
    Public Sub BarredAreas_VanishFromTheUsersAreaListsAndArchiveList()
        Dim store = Archive.Create()
        store.Query("INSERT INTO Benutzerverwaltung (Benutzername, Passwort, Administrator, Mitarbeiter, Gast, LKZ) VALUES ('gast', 'Gast#1', 0, 0, 1, 'N');" &
                    "INSERT INTO Bereiche (Bereich, LKZ) VALUES ('Personal', 'N');" &
                    "INSERT INTO Zugriffsbeschraenkungen (BenutzerID, BereichID, LKZ) SELECT b.id, r.id, 'N' FROM Benutzerverwaltung b, Bereiche r WHERE b.Benutzername='gast' AND r.Bereich='Personal';" &
                    "INSERT INTO Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, docid, Inhalt) VALUES (NOW(), '2026-03-15', 'Personal', 'lohn.txt', 1, 'LOHN'), (NOW(), '2026-03-15', 'Allgemein', 'brief.txt', 2, 'BRIEF')")
        Dim seen As New Dictionary(Of String, String())
        ' Each user gets a separate run with its own login and main window; the texts are gathered
        ' into one array: the two area lists, then the archive's file names.
        For Each user In {"admin", "gast"}
            Ui.Run(Sub(u)
                       Archive.Login(u, user, If(user = "admin", "Archiv", "Gast#1"))
                       Using main As New Form1()
                           ' File names are sorted because the grid's row order is not part of the
                           ' check, while the lists keep the order they show.
                           seen(user) = Archive.Texts(main.RadDropDownList7).Concat(Archive.Texts(main.RadDropDownList8)).
                               Concat(main.RadGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(main.RadGridView3.Columns("Dateiname").Index).Value.ToString()).OrderBy(Function(n) n)).ToArray()
                       End Using
                   End Sub)
        Next
        ' Admin sees both areas in both lists and both files; the guest sees neither Personal nor
        ' lohn.txt, the document filed under it.
        Assert.Equal({"--- Auswahl ---", "Allgemein", "Personal", "--- Auswahl ---", "Allgemein", "Personal", "brief.txt", "lohn.txt"}, seen("admin"))
        Assert.Equal({"--- Auswahl ---", "Allgemein", "--- Auswahl ---", "Allgemein", "brief.txt"}, seen("gast"))
    End Sub

End Class
