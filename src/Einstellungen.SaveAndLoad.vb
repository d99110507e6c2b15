' Edits the application's database configuration and the list of areas (Bereich) kept in
' Tablename3. On load, the form reads the Konfiguration section of the INI file through oDBClasses
' and fills the fields for whichever database type is stored there. It then locks the connection
' fields when LoginForm1.Archivfunktion is set and loads the other pages. The save button writes
' those fields back to the INI file and closes the form, so new values take effect only after a
' restart. The area buttons choose SQL Server or MariaDB statements by LoginForm1.DBtyp, and the
' grid reload reuses the shared dataTable3, dtSet3 and myBindingSource3 fields.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI

Partial Public Class Einstellungen
    Inherits RadForm

    ''' <summary>
    ''' Saves the connection settings. Each saving branch writes its keys by fixed names, which the
    ''' load handler reads back, and an empty field falls back to a default or an empty value rather
    ''' than leaving the key out.
    ''' </summary>
    Private Sub RadButton2_Click(sender As Object, e As EventArgs) Handles RadButton2.Click
        'DB Access
        Try
            ' Exactly one of the three branches runs, and only when at most one server field is
            ' filled. If both MS_SQLServer and MariaDBServer hold text, nothing is written and a
            ' message asks for one server; the dialog stays open.
            If MS_SQLServer.Text <> "" And MariaDBServer.Text <> "" Then
                ' After this message the later checks still run, but none of them matches, so the
                ' INI file stays unchanged.
                RadMessageBox.Show(Me, "Bitte nur einen Datenbankserver eingeben: SQL Server oder MariaDB!", "Fehler")
            End If
            If MS_SQLServer.Text <> "" And MariaDBServer.Text = "" Then
                'String wurde mit Werten gefüllt
                oDBClasses.IniWrite("Konfiguration", "Servername", MS_SQLServer.Text)
                ' Stored as "MSSQL", while the MariaDB branch stores "MariaDB". The load handler
                ' compares through UCase, so both match regardless of case.
                oDBClasses.IniWrite("Konfiguration", "DBTyp", "MSSQL")
                If SQLPort.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "Port", SQLPort.Text)
                Else
                    ' 1433 is the standard SQL Server port and is used when the port field is
                    ' empty.
                    oDBClasses.IniWrite("Konfiguration", "Port", "1433")
                End If
                If DBArchivName.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "DBArchivName", DBArchivName.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "DBArchivName", "ARCHIVDB")
                End If
                If PWArchivuser.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "PWArchivuser", PWArchivuser.Text)
                Else
                    ' With no password entered, a default made from a fixed text and the current
                    ' year is stored. The stored value therefore differs from one year to the
                    ' next. It matches the default the load handler puts into an empty password
                    ' field.
                    oDBClasses.IniWrite("Konfiguration", "PWArchivuser", "Doc2Archiv$" & Year(Now) & "#")
                End If
                If Scanordner.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "Scanordner", Scanordner.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "Scanordner", "C:\")
                End If
                ' Written as "Allgemein" in every branch, whatever Programmversion value was read
                ' at load.
                oDBClasses.IniWrite("Konfiguration", "Programmversion", "Allgemein")

                If XRechnungsviewer.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "XRechnungsviewer", XRechnungsviewer.Text)
                Else
                    ' An empty field still writes the key with an empty value, which clears any
                    ' viewer stored before.
                    oDBClasses.IniWrite("Konfiguration", "XRechnungsviewer", "")
                End If

                ' The settings are read only at start-up, hence the request to restart after
                ' saving.
                RadMessageBox.Show(Me, "Ihre Datenbankparameter wurden unter " & oDBClasses.IniPath & " gespeichert. Die Anwendung bitte beenden und neu starten!", "Information")
                Me.Close()
            End If
            If MariaDBServer.Text <> "" And MS_SQLServer.Text = "" Then
                'String wurde mit Werten gefüllt
                oDBClasses.IniWrite("Konfiguration", "Servername", MariaDBServer.Text)
                oDBClasses.IniWrite("Konfiguration", "DBTyp", "MariaDB")
                If MariaPort.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "Port", MariaPort.Text)
                Else
                    ' 3306 is the standard MariaDB/MySQL port and is used when the port field is
                    ' empty.
                    oDBClasses.IniWrite("Konfiguration", "Port", "3306")
                End If

                If DBArchivName.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "DBArchivName", DBArchivName.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "DBArchivName", "ARCHIVDB")
                End If
                If PWArchivuser.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "PWArchivuser", PWArchivuser.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "PWArchivuser", "Doc2Archiv$" & Year(Now) & "#")
                End If
                If Scanordner.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "Scanordner", Scanordner.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "Scanordner", "C:\")
                End If
                oDBClasses.IniWrite("Konfiguration", "Programmversion", "Allgemein")

                If XRechnungsviewer.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "XRechnungsviewer", XRechnungsviewer.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "XRechnungsviewer", "")
                End If

                RadMessageBox.Show(Me, "Ihre Datenbankparameter wurden unter " & oDBClasses.IniPath & " gespeichert. Die Anwendung bitte beenden und neu starten!", "Information")
                Me.Close()
            End If
            ' With no server entered, the connection keys are blanked. The password key gets the
            ' year-based default even if PWArchivuser holds text, since this branch does not read
            ' that field.
            If MS_SQLServer.Text = "" And MariaDBServer.Text = "" Then
                oDBClasses.IniWrite("Konfiguration", "Servername", "")
                oDBClasses.IniWrite("Konfiguration", "DBTyp", "")
                oDBClasses.IniWrite("Konfiguration", "Port", "")
                oDBClasses.IniWrite("Konfiguration", "DBArchivName", "")
                oDBClasses.IniWrite("Konfiguration", "PWArchivuser", "Doc2Archiv$" & Year(Now) & "#")

                If Scanordner.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "Scanordner", Scanordner.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "Scanordner", "C:\")
                End If
                oDBClasses.IniWrite("Konfiguration", "Programmversion", "Allgemein")
                If XRechnungsviewer.Text <> "" Then
                    oDBClasses.IniWrite("Konfiguration", "XRechnungsviewer", XRechnungsviewer.Text)
                Else
                    oDBClasses.IniWrite("Konfiguration", "XRechnungsviewer", "")
                End If

                RadMessageBox.Show(Me, "Ihre Datenbankparameter wurden unter " & oDBClasses.IniPath & " gespeichert. Die Anwendung bitte beenden und neu starten!", "Information")
                Me.Close()
            End If
        Catch ex As Exception

            ' Keys written before the failing call are not undone here, so the INI file may hold a
            ' mix of old and new values. The form closes in either case.
            RadMessageBox.Show(Me, "Ihre Datenbankparameter wurden n i c h t gespeichert. Ursache:" & ex.ToString, "Fehler")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new area. It asks for a name, inserts it with LKZ 'N' (the value both reload queries
    ''' select on), then reloads DataGridView3 so the new row shows.
    ''' </summary>
    Private Sub RadButton5_Click(sender As Object, e As EventArgs) Handles RadButton5.Click

        Dim strMessage As String
        Dim strValue As String = ""
        Dim strErr As String = ""
        strMessage = "Bitte geben Sie einen neuen Bereich ein:"
        ' The insert below uses strValue as it stands after the dialog. Nothing checks it, so
        ' confirming an empty input inserts an empty Bereich.
        Dim response As DialogResult = InputBox.ShowDialog("Bereich", strMessage, strValue, strValue, True)

        If response = DialogResult.Cancel Then
            ' User chose Cancel  
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        Else
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            strErr = ""

            If LoginForm1.DBtyp = "MSSQL" Then
                ' Single quotes are doubled so the value stays inside the SQL string literal, e.g.
                ' O'Neil becomes 'O''Neil'.
                strSQL3 = "INSERT INTO " & Tablename3 & " (Bereich,LKZ) VALUES ('" & Replace(strValue, "'", "''") & "','N')"
                strErr = oDBClasses.ExecSQLSQL(strSQL3)
            Else
                ' MariaDB also treats the backslash as an escape character in string literals, so
                ' backslashes are doubled as well, e.g. C:\Ablage becomes 'C:\\Ablage'.
                strSQL3 = "INSERT INTO " & Tablename3 & " (Bereich,LKZ) VALUES ('" & Replace(Replace(strValue, "\", "\\"), "'", "''") & "','N')"
                strErr = oDBClasses.ExecSQLSQLMySql(strSQL3)
            End If

            ' On an insert error the grid is not reloaded, and the method returns with the cursor
            ' reset.
            If strErr <> "" Then
                'aufräumen  
                MsgBox(strErr)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            If LoginForm1.DBtyp = "MSSQL" Then
                ' On SQL Server, rows whose LKZ is NULL are listed as well, because
                ' LKZ IS NULL holds for them. The MariaDB query lists only rows with 'N'.
                strSQL3 = "SELECT * FROM " & Tablename3 & " WHERE (LKZ='N' OR LKZ IS NULL) ORDER BY Bereich "
                ' The reload fills the shared dataTable3, dtSet3 and myBindingSource3, whichever
                ' database is used. dataTable3 is also what RadButton6 passes to the update
                ' routine. SQL Server uses oleConn3, dtCmd3 and cbldr3, while MariaDB uses
                ' oleConn4, dtCmd4 and cbldr4.
                oDBClasses.Load_RadDatagrid(strSQL3, DataGridView3, dataTable3, dtSet3, oleConn3, dtCmd3, strErr, cbldr3, myBindingSource3)
            Else
                strSQL3 = "SELECT * FROM " & Tablename3 & " WHERE LKZ='N' ORDER BY Bereich "
                oDBClasses.Load_RadDatagridMySql(strSQL3, DataGridView3, dataTable3, dtSet3, oleConn4, dtCmd4, strErr, cbldr4, myBindingSource3)
            End If

            ' Column formatting is applied again after each reload.
            SetFormatting_dataGridView3()

            ' strErr now holds the result of the reload, so an empty string clears any earlier
            ' message in the label.
            Label1.Text = strErr
            Label1.Refresh()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            RadPageViewPage3.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Passes dataTable3 to the shared update routine, together with the LKZ column, the value "N"
    ''' in a temporary text box, the key column and the first cell of defaultdata3. The key column
    ''' is "ID" for SQL Server and "id" for MariaDB.
    ''' </summary>
    Private Sub RadButton6_Click(sender As Object, e As EventArgs) Handles RadButton6.Click

        Dim strErr As String
        ' The update routine takes the value as a RadTextBoxControl, so one is created only to
        ' carry the text "N". It is never added to the form.
        Dim ovalue As RadTextBoxControl = New RadTextBoxControl
        ovalue.Text = "N"
        strErr = ""
        If LoginForm1.DBtyp = "MSSQL" Then
            strErr = oDBClasses.UID_DataGridView1(Tablename3, ovalue, "LKZ", dataTable3, defaultdata3, strErr, "", "ID", defaultdata3(0, 0))
        Else
            strErr = oDBClasses.UID_DataGridView1MySQL(Tablename3, ovalue, "LKZ", dataTable3, defaultdata3, strErr, "", "id", defaultdata3(0, 0))
        End If

        ' Any non-empty return text counts as failure, and the method stops before the
        ' confirmation message.
        If strErr <> "" Then
            'aufräumen  
            MsgBox(strErr)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        RadMessageBox.Show(Me, "Ihre Änderung wurde gespeichert!", "Information")
        ' Only the page is repainted; DataGridView3 is not reloaded here.
        RadPageViewPage3.Refresh()
    End Sub

    ''' <summary>
    ''' Applies rounded shapes, reads the INI values into the fields, locks fields in archive mode
    ''' and loads pages 2 to 4.
    ''' </summary>
    Private Sub Einstellungen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Lizenzkey festlegen
        Const strKey As String = "YOUR-SEVLOCK-LICENSE-KEY"
        'API Initialisieren
        Dim oLock As New sevSoft.sevLock(strKey)

        ' Purely visual: rounded corners with radius 5 on the buttons, text boxes, grids and
        ' drop-down lists.
        RadButton1.ButtonElement.Shape = New RoundRectShape(5)
        RadButton2.ButtonElement.Shape = New RoundRectShape(5)
        RadButton3.ButtonElement.Shape = New RoundRectShape(5)
        RadButton4.ButtonElement.Shape = New RoundRectShape(5)
        RadButton5.ButtonElement.Shape = New RoundRectShape(5)
        RadButton6.ButtonElement.Shape = New RoundRectShape(5)
        RadButton7.ButtonElement.Shape = New RoundRectShape(5)
        RadButton8.ButtonElement.Shape = New RoundRectShape(5)

        MS_SQLServer.TextBoxElement.Shape = New RoundRectShape(5)
        DBArchivName.TextBoxElement.Shape = New RoundRectShape(5)
        Scanordner.TextBoxElement.Shape = New RoundRectShape(5)
        SQLPort.TextBoxElement.Shape = New RoundRectShape(5)
        MariaDBServer.TextBoxElement.Shape = New RoundRectShape(5)
        MariaPort.TextBoxElement.Shape = New RoundRectShape(5)
        PWArchivuser.TextBoxElement.Shape = New RoundRectShape(5)
        Admin.TextBoxElement.Shape = New RoundRectShape(5)
        AdminPW.TextBoxElement.Shape = New RoundRectShape(5)
        RadGridView1.RootElement.Shape = New RoundRectShape(5)
        ' ApplyShapeToControl clips the control itself to the shape, not only the drawn element.
        RadGridView1.RootElement.ApplyShapeToControl = True
        DataGridView1.RootElement.Shape = New RoundRectShape(5)
        DataGridView1.RootElement.ApplyShapeToControl = True
        DataGridView3.RootElement.Shape = New RoundRectShape(5)
        DataGridView3.RootElement.ApplyShapeToControl = True
        RadDropDownList1.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList1.RootElement.ApplyShapeToControl = True

        RadDropDownList2.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList2.RootElement.ApplyShapeToControl = True

        ' Datenbank Config laden
        DBtyp = oDBClasses.IniRead("Konfiguration", "DBTyp")
        ' UCase makes the comparison case-insensitive, so the stored "MariaDB" matches "MARIADB"
        ' below. If DBTyp is empty, as after a save with no server, neither branch runs.
        ' Scanordner and XRechnungsviewer then stay empty even though the INI file holds them.
        If UCase(DBtyp) = "MSSQL" Then

            MS_SQLServer.Text = oDBClasses.IniRead("Konfiguration", "Servername")
            SQLPort.Text = oDBClasses.IniRead("Konfiguration", "Port")
            DBArchivName.Text = oDBClasses.IniRead("Konfiguration", "DBArchivName")
            Scanordner.Text = oDBClasses.IniRead("Konfiguration", "Scanordner")
            PWArchivuser.Text = oDBClasses.IniRead("Konfiguration", "PWArchivuser")
            ' Programmversion is read into a variable only; no text box shows it.
            Programmversion = oDBClasses.IniRead("Konfiguration", "Programmversion")
            XRechnungsviewer.Text = oDBClasses.IniRead("Konfiguration", "XRechnungsviewer")
        End If
        If UCase(DBtyp) = "MARIADB" Then
            MariaDBServer.Text = oDBClasses.IniRead("Konfiguration", "Servername")
            MariaPort.Text = oDBClasses.IniRead("Konfiguration", "Port")
            DBArchivName.Text = oDBClasses.IniRead("Konfiguration", "DBArchivName")
            Scanordner.Text = oDBClasses.IniRead("Konfiguration", "Scanordner")
            PWArchivuser.Text = oDBClasses.IniRead("Konfiguration", "PWArchivuser")
            Programmversion = oDBClasses.IniRead("Konfiguration", "Programmversion")
            XRechnungsviewer.Text = oDBClasses.IniRead("Konfiguration", "XRechnungsviewer")
        End If

        ' An empty or missing password is shown as the same year-based default that the save
        ' handler writes.
        If PWArchivuser.Text = "" Then
            PWArchivuser.Text = "Doc2Archiv$" & Year(Now) & "#"
        End If

        ' In archive mode the connection and admin fields are locked. Scanordner is read again
        ' from the INI file, since it stays empty above when DBTyp holds neither type, and it
        ' remains editable.
        If LoginForm1.Archivfunktion = True Then
            RadButton1.Enabled = False
            MS_SQLServer.Enabled = False
            SQLPort.Enabled = False
            DBArchivName.Enabled = False
            Scanordner.Text = oDBClasses.IniRead("Konfiguration", "Scanordner")
            PWArchivuser.Enabled = False
            MariaDBServer.Enabled = False
            MariaPort.Enabled = False
            Admin.Enabled = False
            AdminPW.Enabled = False
        Else
            RadButton1.Enabled = True
        End If

        ' The page loads run in order. If one throws, the later ones are skipped and pages 2 to 4
        ' are all disabled, including any that already loaded.
        Try
            RadPageViewPage2_load()
            RadPageViewPage3_load()
            RadPageViewPage4_load("0")

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            RadPageViewPage2.Enabled = False
            RadPageViewPage3.Enabled = False
            RadPageViewPage4.Enabled = False
        End Try

        ' The form opens on the first page whatever happened above.
        RadPageView1.SelectedPage = RadPageViewPage1
        RadPageView1.Refresh()
    End Sub

End Class
