' Initializes a new archive database on either SQL Server or MariaDB from the settings form, with
' the whole job done by one button handler. The handler checks that exactly one server field, the
' administrator credentials and a database name are filled in. It then creates the database
' through oDBClasses under the administrator login, treating an empty result as success and any
' other text as the error. If the database already exists, it only offers to save the settings.
' Otherwise it asks for confirmation and either drops the new database or creates five tables,
' seeds a default area and admin user, and sets up the ARCHIVUSER account. Failed steps show the
' returned error text and usually end the handler, while a completed run saves the settings
' through RadButton2_Click.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI


Partial Public Class Einstellungen
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the whole initialization in one pass. The back end is chosen by which of MS_SQLServer
    ''' and MariaDBServer is filled, and each later block re-tests that same pair of fields instead
    ''' of storing the choice.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Dim datasetInstance As New DataSet
        Dim dtblInstance As New DataTable
        ' Inp receives the yes/no answer from JNInputBox, and only "J" in either case counts as
        ' yes.
        Dim Inp As String
        Dim Frage As String
        ' btext holds the result of every SQL helper call: an empty string is treated as success,
        ' and anything else is shown to the user as the cause.
        Dim btext As String


        ' The first check rejects two empty server fields and the next rejects two filled ones, so
        ' exactly one back end is left once both pass.
        If MS_SQLServer.Text = "" And MariaDBServer.Text = "" Then
            RadMessageBox.Show(Me, "Bitte die Datenbankparameter zum Initialisieren eingeben!", "Fehler")
            Exit Sub
        End If

        If MS_SQLServer.Text <> "" And MariaDBServer.Text <> "" Then
            RadMessageBox.Show(Me, "Bitte nur einen Datenbankserver eingeben: SQL Server oder MariaDB!", "Fehler")
            Exit Sub
        End If

        ' Both administrator fields are required because every statement below, including the
        ' ARCHIVUSER setup, runs under these credentials.
        If Admin.Text = "" Or AdminPW.Text = "" Then
            RadMessageBox.Show(Me, "Bitte den Benutzernamen und das Passwort des Datenbankadministrators zum Initialisieren eingeben!", "Fehler")
            Exit Sub
        End If

        ' The name is only checked for being non-empty; quoting is handled by escaping it again at
        ' each place it is inserted into SQL.
        If DBArchivName.Text = "" Then
            RadMessageBox.Show(Me, "Bitte den Datenbanknamen zum Initialisieren eingeben!", "Fehler")
            Exit Sub
        End If

        If MS_SQLServer.Text <> "" And MariaDBServer.Text = "" Then
            Dim selectSQL As String

            ' Server and port are copied to LoginForm1 only when no server name is set there yet,
            ' so a server already chosen on LoginForm1 is kept unchanged.
            If LoginForm1.Servername = "" Then
                LoginForm1.Servername = MS_SQLServer.Text
                LoginForm1.Port = SQLPort.Text
            End If

            ' Asks the instance for its default data folder, aliased default_data_path, so that
            ' the new .mdf and .ldf files are placed in that folder.
            selectSQL = "SELECT default_data_path = Convert(sysname, SERVERPROPERTY('InstanceDefaultDataPath'))"

            datasetInstance = New DataSet

            ' Runs in master with the administrator login. No result table or an empty one is
            ' treated as failure, since without the path the file names cannot be built.
            Load_Dataset(selectSQL, datasetInstance, "master", Admin.Text, AdminPW.Text)
            If datasetInstance.Tables.Count = 0 Then
                RadMessageBox.Show(Me, "Ihre Datenbank kann nicht initialisiert werden.", "Fehler")
                Exit Sub
            End If

            dtblInstance = datasetInstance.Tables(0)
            If dtblInstance.Rows.Count = 0 Then
                RadMessageBox.Show(Me, "Ihre Datenbank kann nicht initialisiert werden.", "Fehler")
                Exit Sub
            End If

            ' The path is trimmed and stored in srvpath. No separator is added when it is used, so
            ' a returned path "X\" and the name Archiv give the file "X\Archiv.mdf".
            srvpath = Trim(dtblInstance.Rows(0)("default_data_path").ToString)

            dtblInstance = Nothing
            datasetInstance = Nothing


            ' The name is escaped per context: "]" is doubled inside the bracketed identifier and
            ' a quote is doubled inside the N'...' literals, so A]B becomes [A]]B] and O'Neil
            ' becomes N'O''Neil'. The log file takes the same name with a _log suffix, and sizes
            ' and growth are fixed in the statement.
            selectSQL = "CREATE DATABASE [" & Replace(DBArchivName.Text, "]", "]]") & "] " &
                      "CONTAINMENT = NONE " &
                      "ON  PRIMARY " &
                      "( NAME = N'" & Replace(DBArchivName.Text, "'", "''") & "', FILENAME = N'" & srvpath & Replace(DBArchivName.Text, "'", "''") & ".mdf' , SIZE = 8192KB , MAXSIZE = UNLIMITED, FILEGROWTH = 65536KB ) " &
                      "LOG ON " &
                      "( NAME = N'" & Replace(DBArchivName.Text, "'", "''") & "_log', FILENAME = N'" & srvpath & Replace(DBArchivName.Text, "'", "''") & "_log.ldf' , SIZE = 73728KB , MAXSIZE = 2048GB , FILEGROWTH = 65536KB ) WITH CATALOG_COLLATION = DATABASE_DEFAULT"

            ' Executed in master with the administrator login; the helper returns an empty string
            ' when the database was created and the error text otherwise.
            btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                             Admin.Text,
                                                             AdminPW.Text,
                                                             "master")

            If btext <> "" Then
                ' An existing database is recognised only by finding this phrase in the uppercased
                ' error text. Any other error goes to the generic message in the Else branch.
                If InStr(UCase(btext), "DATENBANK IST BEREITS VORHANDEN") > 0 Then
                    Inp = ""

                    Frage = "Ihre Datenbank ist bereits vorhanden. Setzen Sie sich mit dem Systemadministrator ín Verbindung oder speichern Sie diese Einstellungen."
                    ' The dialog writes the answer back into Inp. A "J" reuses RadButton2_Click
                    ' with the same sender and arguments to save the settings, and in either case
                    ' the handler ends without creating any tables.
                    JNInputBox.ShowDialog("Einstellungen speichern", Frage, "", Inp, True)

                    If UCase(Inp) = "J" Then
                        RadButton2_Click(sender, e)
                    End If

                    Exit Sub
                Else
                    RadMessageBox.Show(Me, "Ihre Datenbank kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                    Exit Sub
                End If

            End If

        End If
        ' The MariaDB branch is reached only when the SQL Server field is empty. It needs no data
        ' path because the statement does not place any files.
        If MS_SQLServer.Text = "" And MariaDBServer.Text <> "" Then
            Dim selectSQL As String

            If LoginForm1.Servername = "" Then
                LoginForm1.Servername = MariaDBServer.Text
                LoginForm1.Port = MariaPort.Text
            End If

            ' Backticks in the name are doubled for the quoted identifier, so a`b becomes `a``b`.
            ' The database is created with utf8mb4 and the utf8mb4_german2_ci collation.
            selectSQL = "CREATE DATABASE `" & Replace(DBArchivName.Text, "`", "``") & "` CHARACTER SET utf8mb4 COLLATE utf8mb4_german2_ci "

            ' Runs against the mysql system database with the administrator login; as with SQL
            ' Server, an empty result means the database now exists.
            btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                             Admin.Text,
                                                             AdminPW.Text,
                                                             "mysql")

            If btext <> "" Then
                ' The MariaDB error is matched on "DATABASE EXISTS" after uppercasing, and the
                ' follow-up prompt works the same way as in the SQL Server case.
                If InStr(UCase(btext), "DATABASE EXISTS") > 0 Then
                    Inp = ""

                    Frage = "Ihre Datenbank ist bereits vorhanden. Setzen Sie sich mit dem Systemadministrator ín Verbindung oder speichern Sie diese Einstellungen."
                    JNInputBox.ShowDialog("Einstellungen speichern?", Frage, "", Inp, True)

                    If UCase(Inp) = "J" Then
                        RadButton2_Click(sender, e)
                    End If

                    Exit Sub
                Else
                    RadMessageBox.Show(Me, "Ihre Datenbank kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                    Exit Sub
                End If
            End If
        End If

        ' At this point an empty database exists on exactly one server, and the user decides
        ' whether to fill it or remove it again.
        Inp = ""

        Frage = "Archivdatenbank initialisieren?"
        JNInputBox.ShowDialog("Datenbankinitialisierung", Frage, "", Inp, True)

        ' Any answer other than "J", including an empty one, drops the database just created, so a
        ' refused run leaves no empty database behind.
        If UCase(Inp) <> "J" Then
            If MS_SQLServer.Text <> "" And MariaDBServer.Text = "" Then
                Dim selectSQL As String

                ' The name is escaped the same way as in CREATE DATABASE, so the same database is
                ' dropped. A failure is only reported, and the handler ends either way.
                selectSQL = "DROP DATABASE [" & Replace(DBArchivName.Text, "]", "]]") & "] "

                btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                If btext <> "" Then
                    RadMessageBox.Show(Me, "Initialdatenbank konnte nicht gelöscht werden. Ursache: " & btext, "Fehler")
                Else
                End If


            Else
                ' Only the MariaDB case can reach this Else, because validation left exactly one
                ' server field filled.
                Dim selectSQL As String

                selectSQL = "DROP DATABASE `" & Replace(DBArchivName.Text, "`", "``") & "` "

                btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                If btext <> "" Then
                    RadMessageBox.Show(Me, "Initialdatenbank konnte nicht gelöscht werden. Ursache: " & btext, "Fehler")
                Else
                End If

            End If

            Exit Sub
        Else
            If UCase(Inp) = "J" Then
                ' The Try covers table creation, seeding and account setup for both back ends. An
                ' exception shows its text and ends the handler before the settings are saved.
                Try
                    ' Each SQL Server statement names its table as [db].[dbo].[table], so the
                    ' table is created in the new database even though the statement is executed
                    ' in master.
                    If MS_SQLServer.Text <> "" And MariaDBServer.Text = "" Then
                        Dim selectSQL As String

                        ' Archiv holds one row per archived file with dates, group, file name,
                        ' docid and text content. ID is an identity column starting at 1 and
                        ' serves as the clustered primary key.
                        selectSQL = "CREATE TABLE [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Archiv](" &
                                "[ID] [int] IDENTITY(1,1) NOT NULL," &
                                "[Datum] [datetime2](0) NULL," &
                                "[Ordnerdatum] [datetime2](0) NULL, " &
                                "[Docgruppe] [varchar](50) NULL," &
                                "[Dateiname] [varchar](255) NULL, " &
                                "docid [int] NULL," &
                                "[Inhalt] [varchar](max) NULL," &
                                "CONSTRAINT [Artikel$PrimaryKey] PRIMARY KEY CLUSTERED " &
                                "([ID] ASC)" &
                                "WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]" &
                                ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"

                        ' Each step stops the handler at the first error and leaves the database
                        ' and any tables already created in place. A repeated run then takes the
                        ' existing-database branch and creates nothing.
                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Archiv kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        ' Dokumente stores binary document content under its own identity ID.
                        selectSQL = "CREATE TABLE [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Dokumente](" &
                                "[ID] [int] IDENTITY(1,1) NOT NULL, " &
                                "[Docbinary] [varbinary](max) NULL," &
                                "CONSTRAINT [Dokumente$PrimaryKey] PRIMARY KEY CLUSTERED " &
                                "([ID] ASC)" &
                                "WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]" &
                                ") ON [PRIMARY]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Dokumente kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' Zugriffsbeschraenkungen pairs a BenutzerID with a BereichID, and LKZ
                        ' defaults to "N" when an insert omits it.
                        selectSQL = "CREATE TABLE [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Zugriffsbeschraenkungen] " &
                                "([ID] [int] IDENTITY(1,1) NOT NULL," &
                                " [BenutzerID] [int] NOT NULL," &
                                " [BereichID] [int] NOT NULL, " &
                                " [LKZ] [nvarchar](1) NOT NULL DEFAULT ('N'), " &
                                "CONSTRAINT [Zugriffsbeschraenkungen$PrimaryKey] PRIMARY KEY CLUSTERED " &
                                "([ID] ASC)" &
                                "WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]" &
                                ") ON [PRIMARY]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Zugriffsbeschränkungen kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        ' Bereiche lists the areas, with LKZ defaulting to "N". The seed insert
                        ' further down depends on this table existing.
                        selectSQL = "CREATE TABLE [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Bereiche]" &
                                "([ID] [int] IDENTITY(1,1) NOT NULL," &
                                " [Bereich] [varchar](50) NULL, " &
                                " [LKZ] [nvarchar](1) NOT NULL DEFAULT ('N'), " &
                                "CONSTRAINT [Bereiche$PrimaryKey] PRIMARY KEY CLUSTERED " &
                                "([ID] ASC)" &
                                "WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]" &
                                ") ON [PRIMARY]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Bereiche kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        ' Benutzerverwaltung is created with LKZ NOT NULL and no default. The
                        ' default is added only after the seed row, which supplies LKZ itself, has
                        ' been inserted.
                        selectSQL = "CREATE TABLE [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Benutzerverwaltung](" &
                                "[ID] [int] IDENTITY(1,1) NOT NULL," &
                                "[Benutzername] [nvarchar](50) NOT NULL, " &
                                "[Passwort] [nvarchar](50) NULL," &
                                "[Administrator] BIT default 0," &
                                "[Mitarbeiter] BIT default 0," &
                                "[Gast] BIT default 0," &
                                "[LKZ] [nvarchar](1) NOT NULL," &
                                "CONSTRAINT [Benutzerverwaltung$PrimaryKey] PRIMARY KEY CLUSTERED " &
                                "([ID] ASC)" &
                                "WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]" &
                                ") ON [PRIMARY]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Benutzerverwaltung kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        ' Seeds the area "Allgemein" so a fresh archive starts with one area. As
                        ' the first row it gets ID 1 from the identity seed.
                        selectSQL = "INSERT [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Bereiche] (Bereich,LKZ) VALUES('Allgemein','N')"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Bereiche. Der Standardbereich kann nicht angelegt werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        ' Seeds the user admin with password Archiv and only the Administrator
                        ' flag set (1,0,0). The closing message tells the user to log in with
                        ' exactly these values.
                        selectSQL = "INSERT [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Benutzerverwaltung] (Benutzername, Passwort, Administrator, Mitarbeiter, Gast, LKZ) VALUES('admin','Archiv',1,0,0,'N')"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Benutzerverwaltung. Der Standardbenutzer kann nicht angelegt werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        ' Adds a default of "N" for LKZ, so later inserts that omit LKZ still
                        ' satisfy the NOT NULL rule.
                        selectSQL = "ALTER TABLE [" & Replace(DBArchivName.Text, "]", "]]") & "].[dbo].[Benutzerverwaltung] ADD  DEFAULT ('N') FOR [LKZ]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Benutzerverwaltung kann nicht angepasst. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' The server login is created in master. The password goes into an N'...'
                        ' literal with quotes doubled, so ab'c becomes N'ab''c'.
                        selectSQL = "CREATE LOGIN [ARCHIVUSER] WITH PASSWORD=N'" & Replace(PWArchivuser.Text, "'", "''") & "'"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "master")

                        ' A login that already exists is accepted by matching this message text as
                        ' written, without uppercasing. The existing login keeps its password, and
                        ' setup continues with the database user.
                        If btext <> "" And InStr(btext, "Serverprinzipal ""ARCHIVUSER"" ist bereits vorhanden") = 0 Then
                            RadMessageBox.Show(Me, "Benutzerlogin kann nicht angelegt werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If
                        ' From here the statements run in the new database, passed as
                        ' DBArchivName.Text, because database users and role memberships are
                        ' stored per database. The user is mapped to the login created or found
                        ' above.
                        selectSQL = "CREATE USER [ARCHIVUSER] FOR LOGIN [ARCHIVUSER]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 DBArchivName.Text)

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Benutzerlogin kann nicht geändert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' Sets dbo as the default schema, so unqualified table names used under
                        ' ARCHIVUSER resolve to the dbo tables created above.
                        selectSQL = "ALTER USER [ARCHIVUSER] WITH DEFAULT_SCHEMA=[dbo]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 DBArchivName.Text)

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Benutzer kann für dbo nicht geändert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If
                        ' Adds ARCHIVUSER to db_owner, db_datareader and db_datawriter in turn.
                        ' Each membership is a separate statement, and a failure skips the
                        ' remaining ones.
                        selectSQL = "ALTER ROLE [db_owner] ADD MEMBER [ARCHIVUSER]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 DBArchivName.Text)

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Benutzer kann für die Zieldatenbank nicht geändert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        selectSQL = "ALTER ROLE [db_datareader] ADD MEMBER [ARCHIVUSER]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 DBArchivName.Text)

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Benutzer kann für die Zieldatenbank nicht geändert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        selectSQL = "ALTER ROLE [db_datawriter] ADD MEMBER [ARCHIVUSER]"

                        btext = oDBClasses.ExecSQLSQL_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 DBArchivName.Text)

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Benutzer kann für die Zieldatenbank nicht geändert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                    End If
                    ' On MariaDB the tables are qualified as `db`.table and run in the mysql
                    ' context. The same five tables are created, with MEDIUMINT AUTO_INCREMENT
                    ' keys in place of identity columns.
                    If MS_SQLServer.Text = "" And MariaDBServer.Text <> "" Then
                        Dim selectSQL As String

                        ' Inhalt is a MEDIUMBLOB here and the key column is named id; the other
                        ' columns match the SQL Server Archiv table.
                        selectSQL = "CREATE TABLE `" & Replace(DBArchivName.Text, "`", "``") & "`.Archiv (" &
                                "id MEDIUMINT NOT NULL AUTO_INCREMENT, " &
                                "Datum DATETIME(0) NULL, " &
                                "Ordnerdatum DATETIME(0) NULL, " &
                                "Docgruppe VARCHAR(50) NULL, " &
                                "Dateiname VARCHAR(255) NULL, " &
                                "docid MEDIUMINT NULL, " &
                                "Inhalt MEDIUMBLOB NULL, " &
                                "PRIMARY KEY (id) )"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Archiv kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' Dokumente uses LONGBLOB for the document binary.
                        selectSQL = "CREATE TABLE `" & Replace(DBArchivName.Text, "`", "``") & "`.Dokumente (" &
                                "id MEDIUMINT NOT NULL AUTO_INCREMENT, " &
                                "Docbinary LONGBLOB NULL, " &
                                "PRIMARY KEY (id) )"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Dokumente kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' Bereiche is created before Zugriffsbeschraenkungen here, the reverse of
                        ' the SQL Server order. No foreign keys link the tables, so the order
                        ' changes nothing.
                        selectSQL = "CREATE TABLE `" & Replace(DBArchivName.Text, "`", "``") & "`.Bereiche (" &
                                "id MEDIUMINT NOT NULL AUTO_INCREMENT, " &
                                "Bereich VARCHAR(50) NULL, " &
                                "LKZ nvarchar(1) NOT NULL default 'N', " &
                                "PRIMARY KEY (id) )"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Bereiche kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        selectSQL = "CREATE TABLE `" & Replace(DBArchivName.Text, "`", "``") & "`.Zugriffsbeschraenkungen (" &
                                "id MEDIUMINT NOT NULL AUTO_INCREMENT, " &
                                "BenutzerID MEDIUMINT NOT NULL, " &
                                "BereichID MEDIUMINT NOT NULL, " &
                                "LKZ nvarchar(1) NOT NULL default 'N', " &
                                "PRIMARY KEY (id) )"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Zugriffsbeschränkuneng kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' As on SQL Server, LKZ starts without a default and gets one after the
                        ' admin row is inserted. The three flags are NOT NULL booleans defaulting
                        ' to 0.
                        selectSQL = "CREATE TABLE `" & Replace(DBArchivName.Text, "`", "``") & "`.Benutzerverwaltung (" &
                                "id MEDIUMINT NOT NULL AUTO_INCREMENT, " &
                                "Benutzername varchar(50) NOT NULL, " &
                                "Passwort varchar(50) NULL, " &
                                "Administrator boolean not null default 0, " &
                                "Mitarbeiter boolean not null default 0, " &
                                "Gast boolean not null default 0, " &
                                "LKZ nvarchar(1) NOT NULL, " &
                                "PRIMARY KEY (id))"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Benutzerverwaltung kann nicht initialisiert werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' The seed rows match the SQL Server ones: the area Allgemein and the user
                        ' admin with password Archiv.
                        selectSQL = "INSERT `" & Replace(DBArchivName.Text, "`", "``") & "`.Bereiche (Bereich,LKZ) VALUES('Allgemein','N')"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Bereiche. Der Standardbereich kann nicht angelegt werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If


                        selectSQL = "INSERT `" & Replace(DBArchivName.Text, "`", "``") & "`.Benutzerverwaltung (Benutzername, Passwort, Administrator, Mitarbeiter, Gast, LKZ) VALUES('admin','Archiv',1,0,0,'N')"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Benutzerverwaltung. Der Standardbenutzer kann nicht angelegt werden. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' SET DEFAULT adds the "N" default for LKZ, matching the ADD DEFAULT step
                        ' on SQL Server.
                        selectSQL = "ALTER TABLE `" & Replace(DBArchivName.Text, "`", "``") & "`.Benutzerverwaltung ALTER LKZ SET DEFAULT 'N'"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        If btext <> "" Then
                            RadMessageBox.Show(Me, "Die Tabelle Benutzerverwaltung kann nicht angepasst. Ursache: " & btext, "Fehler")
                            Exit Sub
                        End If

                        ' The account is created without a host part, which MariaDB treats as any
                        ' host. Backslashes are doubled first and quotes second, so a\b'c becomes
                        ' 'a\\b''c' in the literal.
                        selectSQL = "CREATE USER 'ARCHIVUSER' IDENTIFIED BY '" & Replace(Replace(PWArchivuser.Text, "\", "\\"), "'", "''") & "'"

                        btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                        ' There are three outcomes. Success runs the GRANT. An error containing
                        ' "CREATE USER FAILED FOR", as MariaDB reports for an existing account,
                        ' skips the GRANT without a message. Any other error shows a message but
                        ' still goes on to the GRANT.
                        If btext <> "" And InStr(UCase(btext), "CREATE USER FAILED FOR") = 0 Then
                            RadMessageBox.Show(Me, "Benutzer kann nicht angelegt werden. Ursache: " & btext, "Fehler")
                        End If
                        If btext <> "" And InStr(UCase(btext), "CREATE USER FAILED FOR") > 0 Then
                        Else
                            ' Grants all privileges on every database and table, and sets the
                            ' password again through IDENTIFIED BY, escaped the same way as above.
                            selectSQL = "GRANT ALL PRIVILEGES ON *.* TO 'ARCHIVUSER' IDENTIFIED BY '" & Replace(Replace(PWArchivuser.Text, "\", "\\"), "'", "''") & "'"

                            btext = oDBClasses.ExecSQLSQLMySql_NewDB(selectSQL,
                                                                 Admin.Text,
                                                                 AdminPW.Text,
                                                                 "mysql")

                            If btext <> "" Then
                                RadMessageBox.Show(Me, "Benutzerrechte könnne nicht geändert werden. Ursache: " & btext, "Fehler")
                                Exit Sub
                            End If
                        End If

                    End If
                Catch ex As Exception
                    ' ex.ToString includes the exception type and stack trace, not just the
                    ' message.
                    RadMessageBox.Show(Me, "Ihre Datenbank wurde nicht angelegt. Ursache: " & ex.ToString, "Fehler")
                    Exit Sub
                End Try

                ' Reached only when no step of the chosen path ended the handler. The message
                ' repeats the ARCHIVUSER password from the field and the seeded admin credentials
                ' before the settings are saved.
                RadMessageBox.Show(Me, "Ihre Datenbank " & DBArchivName.Text & $" wurde für den App-Benutzer 'ARCHIVUSER' mit dem Passwort '{PWArchivuser.Text}' angelegt." & vbNewLine &
                               "Verwenden Sie für die App-Anmeldung den Benutzer 'admin' mit dem Passwort 'Archiv'! Das Passwort können Sie direkt auf der Anmeldeseite ändern." & vbNewLine &
                               "Nur über den 'admin'-Benutzer können jetzt noch die Einstellungen geändert werden." & vbNewLine &
                               "Unter 'Einstellungen' können Sie als 'admin'-Benutzer weitere Benutzer anlegen." & vbNewLine &
                               "Ihre Einstellungen werden jetzt automatisch gespeichert!", "Information")

                ' Saves through the same handler the existing-database prompt uses, so the values
                ' saved are those currently in the form fields.
                RadButton2_Click(sender, e)
            Else
                RadMessageBox.Show(Me, "Ihre Datenbank wurde nicht angelegt.", "Information")
            End If

        End If


    End Sub

End Class
