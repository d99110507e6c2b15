Imports Doc2Archiv

Public Class SettingsTests

    <Fact>
    Public Sub InitializeDatabase_CreatesTablesAreaAdminAndArchiveUser_AndSavesTheSettings()
        Dim store = Archive.Create()

        ' Lowercasing and sorting make the check hold whatever case and order the server reports
        ' table names in.
        Assert.Equal({"archiv", "benutzerverwaltung", "bereiche", "dokumente", "zugriffsbeschraenkungen"},
                     store.Query("SHOW TABLES").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString().ToLower()).OrderBy(Function(t) t).ToArray())
        ' The default area Allgemein is the row with LKZ N.
        Assert.Equal("Allgemein", store.Scalar("SELECT Bereich FROM Bereiche WHERE LKZ='N'"))
        ' admin is created as administrator with the password Archiv, the one the login tests use.
        Assert.Equal("Archiv", store.Scalar("SELECT Passwort FROM Benutzerverwaltung WHERE Benutzername='admin' AND Administrator=1"))
        ' Exactly one server account named ARCHIVUSER exists.
        Assert.Equal("1", store.Scalar("SELECT COUNT(*) FROM mysql.user WHERE User='ARCHIVUSER'"))
        Dim db As New DBClasses
        ' Initializing also writes server, server type, database name and the archive user's
        ' password into the Konfiguration section.
        Assert.Equal("127.0.0.1", db.IniRead("Konfiguration", "Servername"))
        Assert.Equal("MariaDB", db.IniRead("Konfiguration", "DBTyp"))
        Assert.Equal(store.Name, db.IniRead("Konfiguration", "DBArchivName"))
        Assert.Equal(Archive.ArchivUserPassword, db.IniRead("Konfiguration", "PWArchivuser"))
    End Sub

    <Fact>
    Public Sub InitializeDatabase_AsksForMissingFieldsAndForAnExistingDatabase()
        Dim store = Archive.Create()
        ' The second Archive only fills the form. The database name is then pointed at the one the
        ' store already created.
        Dim again As New Archive
        Dim run = Ui.Run(Sub(u)
                             u.When(Of LoginForm1)(Sub(login) login.RadButton2.PerformClick())
                             u.When(Of Einstellungen)(Sub(settings)
                                                          again.Fill(settings)
                                                          ' An empty database name is refused first. The click
                                                          ' with the existing name brings up the JNInputBox
                                                          ' question, whose OK leads to the notice that the
                                                          ' parameters were saved.
                                                          settings.DBArchivName.Text = ""
                                                          settings.RadButton1.PerformClick()
                                                          settings.DBArchivName.Text = store.Name
                                                          settings.RadButton1.PerformClick()
                                                      End Sub)
                             u.When(Of JNInputBox)(Sub(question)
                                                       Assert.Equal("Einstellungen speichern?", question.Text)
                                                       question.But_OK.PerformClick()
                                                   End Sub)
                             ' The login form comes back after the settings, and OK there leads on
                             ' to Form1.
                             u.When(Of LoginForm1)(Sub(login) login.But_OK.PerformClick())
                             Using New Form1()
                             End Using
                         End Sub)
        Assert.Equal("Bitte den Datenbanknamen zum Initialisieren eingeben!", run.Messages(0))
        Assert.StartsWith("Ihre Datenbankparameter wurden unter ", run.Messages(1))
        ' The existing database's name is what ends up saved.
        Assert.Equal(store.Name, New DBClasses().IniRead("Konfiguration", "DBArchivName"))
    End Sub

    <Fact>
    Public Sub BothServerTypes_AreRefusedByInitializeAndSave_AndALongScanFolderIsTaken()
        ' This Archive is not created; only its values and scan folder are used.
        Dim store As New Archive
        Dim folder = IO.Path.Combine(store.ScanFolder, "Eingang", "Rechnungen")
        Dim run = Ui.Run(Sub(u)
                             u.When(Of LoginForm1)(Sub(login) login.RadButton2.PerformClick())
                             u.When(Of Einstellungen)(Sub(settings)
                                                          store.Fill(settings)
                                                          ' Setting MS_SQLServer on the filled form gives two
                                                          ' server types, which initializing (RadButton1) and
                                                          ' saving (RadButton2) both refuse with the same
                                                          ' message.
                                                          settings.MS_SQLServer.Text = "127.0.0.1"
                                                          settings.RadButton1.PerformClick()
                                                          settings.RadButton2.PerformClick()
                                                          settings.MS_SQLServer.Text = ""
                                                          settings.Scanordner.Text = ""
                                                          ' The scan folder, nested two folders deep, is
                                                          ' cleared and entered through Archive.Type. The save
                                                          ' then succeeds and stores the path whole.
                                                          Archive.Type(settings.Scanordner, folder)
                                                          settings.RadButton2.PerformClick()
                                                      End Sub)
                             u.When(Of LoginForm1)(Sub(login) login.But_OK.PerformClick())
                             Using New Form1()
                             End Using
                         End Sub)
        Assert.Equal({"Bitte nur einen Datenbankserver eingeben: SQL Server oder MariaDB!", "Bitte nur einen Datenbankserver eingeben: SQL Server oder MariaDB!"}, run.Messages.Take(2))
        Assert.StartsWith("Ihre Datenbankparameter wurden unter ", run.Messages(2))
        ' Exactly three messages: the two refusals and the saved notice.
        Assert.Equal(3, run.Messages.Count)
        Assert.Equal(folder, New DBClasses().IniRead("Konfiguration", "Scanordner"))
    End Sub

    <Fact>
    Public Sub SaveAndClose_WritesTheSettings_WhichTheWindowShowsAgain()
        Dim folder = Ui.FreshSettings()
        Dim shown As String() = Nothing
        Ui.Run(Sub(u)
                   u.When(Of LoginForm1)(Sub(login) login.RadButton2.PerformClick())
                   u.When(Of Einstellungen)(Sub(settings)
                                                settings.MariaDBServer.Text = "db.example"
                                                settings.DBArchivName.Text = "ARCHIV2"
                                                settings.Scanordner.Text = folder
                                                settings.XRechnungsviewer.Text = "/usr/bin/xrviewer"
                                                ' Saving returns to the login form, from which the
                                                ' settings window is opened again to read the values
                                                ' back.
                                                settings.RadButton2.PerformClick()
                                            End Sub)
                   u.When(Of LoginForm1)(Sub(login) login.RadButton2.PerformClick())
                   u.When(Of Einstellungen)(Sub(settings)
                                                ' MariaPort shows 3306 though it was never entered.
                                                ' DBTyp is saved as MariaDB since only the MariaDB
                                                ' server field was set.
                                                shown = {settings.MariaDBServer.Text, settings.MariaPort.Text, settings.DBArchivName.Text, settings.Scanordner.Text, settings.XRechnungsviewer.Text}
                                                settings.Close()
                                            End Sub)
                   u.When(Of LoginForm1)(Sub(login) login.But_OK.PerformClick())
                   Using New Form1()
                   End Using
               End Sub)
        Assert.Equal({"db.example", "3306", "ARCHIV2", folder, "/usr/bin/xrviewer"}, shown)
        Assert.Equal("MariaDB", New DBClasses().IniRead("Konfiguration", "DBTyp"))
    End Sub

    <Fact>
    Public Sub Browse_PicksTheXRechnungViewerProgram()
        Dim folder = Ui.FreshSettings()
        ' An empty file is enough, as only its path is picked.
        Dim viewer = IO.Path.Combine(folder, "xrviewer.exe")
        IO.File.WriteAllText(viewer, "")
        Dim picked As String = Nothing
        Ui.Run(Sub(u)
                   u.When(Of LoginForm1)(Sub(login) login.RadButton2.PerformClick())
                   u.When(Of Einstellungen)(Sub(settings)
                                                ' RadButton9 opens the file dialog that
                                                ' WhenFileDialog answers with the viewer path, which
                                                ' then shows in XRechnungsviewer.
                                                settings.RadButton9.PerformClick()
                                                picked = settings.XRechnungsviewer.Text
                                                settings.Close()
                                            End Sub)
                   u.WhenFileDialog(viewer)
                   u.When(Of LoginForm1)(Sub(login) login.But_OK.PerformClick())
                   Using New Form1()
                   End Using
               End Sub)
        Assert.Equal(viewer, picked)
    End Sub

End Class
