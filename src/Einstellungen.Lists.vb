' Shows and maintains three lists in the settings form: users (DataGridView1), areas
' (DataGridView3) and user-to-area assignments (RadGridView1). Each list is loaded through
' oDBClasses with one query for MSSQL and another for any other DBtyp. After loading, a matching
' SetFormatting method fills that grid's defaultdata table and sets up its columns. The same
' defaultdata4 table is then passed to oDBClasses when assignment changes are saved. The query,
' command builder, binding source and defaultdata fields are shared form state that the load,
' formatting and save steps hand to one another.
Imports Telerik.WinControls.Data
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Deployment.Application
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Configuration

Imports Telerik.WinControls.Layouts
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.WinControls.Localization
Imports Telerik.WinControls.UI.Localization

Partial Public Class Einstellungen
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs strSQL against the archive database and returns the result through the ByRef dtSet. The
    ''' connection string comes from the ARCHIVDBConnectionString app setting. The innermost Replace
    ''' runs first: XXX becomes the server name, YYY the archive database, ZZZ the port, the
    ''' ARCHIVUSER login becomes Admin, and PPP becomes AdminPW. Admin and AdminPW are therefore
    ''' only used if the template contains those exact tokens.
    ''' </summary>
    Public Sub Load_Dataset(ByVal strSQL As String, ByRef dtSet As DataSet, ByVal DBArchivName As String, ByVal Admin As String, ByVal AdminPW As String)
        ' Verbindungsaufbau zur Datenbank    

        Dim data As DataTable

        Dim myConnection As New SqlConnection()

        ' If Open throws a SqlException, dtSet keeps whatever the caller passed in. If Fill throws
        ' one, dtSet is already a new, empty DataSet.
        Try
            myConnection = New SqlConnection(
        Replace(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", LoginForm1.Servername), "YYY", DBArchivName), "ZZZ", LoginForm1.Port), "User ID=ARCHIVUSER", "User ID=" & Admin), "PPP", AdminPW)) ' PassWort bei SQLLogin
            myConnection.Open()

            ' Die Testabfrage erzeugen
            Dim da As New SqlDataAdapter(strSQL, myConnection)
            'Dataset stellt die Ergebnisdatenmenge der SQL-Abfrage dar
            dtSet = New DataSet()
            data = New DataTable()
            da.Fill(dtSet)
            data = dtSet.Tables(0)

            myConnection.Close()

        Catch sqlex As SqlException
            ' sqlexception
            myConnection.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Loads the user list into DataGridView1. Tablename is set here, so later code that uses
    ''' Tablename sees "Benutzerverwaltung".
    ''' </summary>
    Private Sub RadPageViewPage2_load()
        Me.Cursor = Cursors.WaitCursor

        Tablename = "Benutzerverwaltung"

        Dim strFehler As String = ""

        ' Abfrage Benutzermangement für Datagridview1
        If LoginForm1.DBtyp = "MSSQL" Then
            ' On MSSQL, rows whose LKZ is NULL are listed too. The other branch only lists rows
            ' with LKZ = 'N'.
            strSQL = "SELECT * FROM " & Tablename & " WHERE (LKZ='N' OR LKZ IS NULL) ORDER BY Benutzername "
            oDBClasses.Load_RadDatagrid(strSQL, DataGridView1, dataTable1, dtSet, oleConn1, dtCmd, strFehler, cbldr, myBindingSource)
        Else
            strSQL = "SELECT * FROM " & Tablename & " WHERE LKZ='N' ORDER BY Benutzername "
            oDBClasses.Load_RadDatagridMySql(strSQL, DataGridView1, dataTable1, dtSet, oleConn2, dtCmd2, strFehler, cbldr2, myBindingSource)
        End If

        ' Runs after the load because the formatting looks up the loaded columns by name.
        SetFormatting_dataGridView1()

        ' Whatever text strFehler holds after the load call is shown in Label2; an empty string
        ' clears the label.
        Label2.Text = strFehler
        Label2.Refresh()

        Me.Cursor = Cursors.Default
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Describes the user grid's columns in defaultdata and sets their display. Each row of
    ''' defaultdata holds a column name in slot 0, a default or null display value in slot 1, and a
    ''' .NET type name in slot 2.
    ''' </summary>
    Private Sub SetFormatting_dataGridView1()
        ' Every slot from 0 to 50 by 0 to 2 is reset to an empty string, so defaultdata must have
        ' at least these bounds. Rows not filled below stay empty.
        For i As Integer = 0 To 50 Step 1
            For j As Integer = 0 To 2 Step 1
                defaultdata(i, j) = ""
            Next
        Next


        ' The key column name differs by database type, "ID" for MSSQL and "id" otherwise. The
        ' same split is used for the Columns lookups further down.
        If LoginForm1.DBtyp = "MSSQL" Then
            defaultdata(0, 0) = "ID"
        Else
            defaultdata(0, 0) = "id"
        End If
        defaultdata(0, 1) = ""
        defaultdata(0, 2) = "System.Int32"

        defaultdata(1, 0) = "Benutzername"
        defaultdata(1, 1) = ""
        defaultdata(1, 2) = "System.String"


        defaultdata(2, 0) = "Passwort"
        defaultdata(2, 1) = ""
        defaultdata(2, 2) = "System.String"

        defaultdata(3, 0) = "Administrator"
        defaultdata(3, 1) = ""
        defaultdata(3, 2) = "System.Boolean"


        defaultdata(4, 0) = "Mitarbeiter"
        defaultdata(4, 1) = ""
        defaultdata(4, 2) = "System.Boolean"


        defaultdata(5, 0) = "Gast"
        defaultdata(5, 1) = ""
        defaultdata(5, 2) = "System.Boolean"


        defaultdata(6, 0) = "LKZ"
        ' LKZ is the only column here with a non-empty default, "N". This matches the LKZ = 'N'
        ' filter used when the list is loaded.
        defaultdata(6, 1) = "N"
        defaultdata(6, 2) = "System.String"


        ' Each Columns(...) lookup uses the names from the SELECT * result, so a renamed database
        ' column would not be found here.
        With DataGridView1
            If LoginForm1.DBtyp = "MSSQL" Then
                .Columns("ID").NullValue = defaultdata(0, 1)
                .Columns("ID").Width = 60
                .Columns("ID").IsVisible = True
                .Columns("ID").TextAlignment = ContentAlignment.MiddleLeft
                .Columns("ID").HeaderTextAlignment = ContentAlignment.MiddleLeft
            Else
                .Columns("id").NullValue = defaultdata(0, 1)
                .Columns("id").Width = 60
                .Columns("id").IsVisible = True
                .Columns("id").TextAlignment = ContentAlignment.MiddleLeft
                .Columns("id").HeaderTextAlignment = ContentAlignment.MiddleLeft
            End If


            .Columns("Benutzername").NullValue = defaultdata(1, 1)
            .Columns("Benutzername").Width = 400
            .Columns("Benutzername").IsVisible = True

            .Columns("Passwort").NullValue = defaultdata(2, 1)
            .Columns("Passwort").Width = 60
            ' The password column stays in the bound data but is hidden in the grid.
            .Columns("Passwort").IsVisible = False


            .Columns("Administrator").NullValue = defaultdata(3, 1)
            .Columns("Administrator").Width = 150
            .Columns("Administrator").IsVisible = True

            .Columns("Mitarbeiter").NullValue = defaultdata(4, 1)
            .Columns("Mitarbeiter").Width = 150
            .Columns("Mitarbeiter").IsVisible = True

            .Columns("Gast").NullValue = defaultdata(5, 1)
            .Columns("Gast").Width = 150
            .Columns("Gast").IsVisible = True

            .Columns("LKZ").NullValue = defaultdata(6, 1)
            .Columns("LKZ").Width = 30
            .Columns("LKZ").IsVisible = False

        End With


        ' CurrentProvider is a shared static setting, so these German providers apply to every
        ' RadGridView and time picker in the application, not only this grid.
        LocalizationProvider(Of RadGridLocalizationProvider).CurrentProvider = New Doc2Archiv.GermanLocalizations.GermanRadGridLocalizationProvider()
        LocalizationProvider(Of RadTimePickerLocalizationProvider).CurrentProvider = New Doc2Archiv.GermanLocalizations.GermanTimePickerLocalizationProvider()


        ' Formatierung DataGridView1
        DataGridView1.AutoGenerateColumns = False ' um nicht alle Spalten auszugeben
        ' With Fill mode the columns are stretched to the grid's width. The Width values set above
        ' then act as relative sizes rather than exact pixels.
        DataGridView1.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        DataGridView1.AutoSizeRows = False
        DataGridView1.TableElement.TableHeaderHeight = 30
        DataGridView1.TableElement.FilterRowHeight = 30
        DataGridView1.TableElement.GroupHeaderHeight = 30
        DataGridView1.TableElement.RowHeight = 29

    End Sub

    ''' <summary>
    ''' When a cell opens a date/time editor, the calendar's Today and Clear buttons are relabelled
    ''' in German. Any other editor type makes the TryCast return Nothing, and the handler does
    ''' nothing.
    ''' </summary>
    Private Sub GridView1_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim editor = TryCast(DataGridView1.ActiveEditor, RadDateTimeEditor)
        If editor IsNot Nothing Then
            Dim element = TryCast(editor.EditorElement, RadDateTimeEditorElement)
            Dim picker = TryCast(element.GetCurrentBehavior(), RadDateTimePickerCalendar)
            Dim calendar As RadCalendar = picker.Calendar

            calendar.TodayButton.Text = "Heute"
            calendar.ClearButton.Text = "Löschen"
        End If
    End Sub

    ''' <summary>
    ''' Adds a user-to-area assignment from the two drop-downs, then reloads the assignment grid.
    ''' </summary>
    Private Sub RadButton7_Click(sender As Object, e As EventArgs) Handles RadButton7.Click
        Me.Cursor = Cursors.WaitCursor
        Dim wert1 As String = RadDropDownList1.SelectedValue
        Dim wert2 As String = RadDropDownList2.SelectedValue

        ' SelectedValue is compared numerically, so a missing or non-positive selection stops
        ' before any SQL runs. Or evaluates both sides.
        If wert1 <= 0 Or wert2 <= 0 Then
            RadMessageBox.Show(Me, "Bitte Benutzername und Bereich auswählen!", "Fehler")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim strFehler As String = ""

        If LoginForm1.DBtyp = "MSSQL" Then
            ' With selected values "3" and "5", the statement becomes INSERT INTO <Tablename4>
            ' (BenutzerID,BereichID,LKZ) VALUES (3,5,'N'). The new row is marked 'N', so the
            ' reload below includes it.
            strSQL4 = "INSERT INTO " & Tablename4 & " (BenutzerID,BereichID,LKZ) VALUES (" & CLng(wert1) & "," & CLng(wert2) & ",'N')"
            strFehler = oDBClasses.ExecSQLSQL(strSQL4)
        Else
            strSQL4 = "INSERT INTO " & Tablename4 & " (BenutzerID,BereichID,LKZ) VALUES (" & CLng(wert1) & "," & CLng(wert2) & ",'N')"
            strFehler = oDBClasses.ExecSQLSQLMySql(strSQL4)
        End If

        ' A non-empty return from ExecSQLSQL or ExecSQLSQLMySql is treated as an error message,
        ' and the grid is not reloaded.
        If strFehler <> "" Then
            ' Fehlerbehandlung
            MsgBox(strFehler)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim strFehler1 As String = ""
        If LoginForm1.DBtyp = "MSSQL" Then
            ' The correlated subqueries turn BenutzerID and BereichID into the display columns
            ' Name and Bereich. SetFormatting_dataGridView4 looks up exactly those aliases, so
            ' both places must be changed together.
            strSQL4 = "SELECT ID,(Select Benutzername from Benutzerverwaltung Where " & Tablename4 & ".BenutzerID=Benutzerverwaltung.ID) as Name, (Select Bereich from Bereiche Where " & Tablename4 & ".BereichID=ID) as Bereich,LKZ FROM " & Tablename4 & " WHERE (LKZ='N' OR LKZ IS NULL) ORDER BY BenutzerID "
            oDBClasses.Load_RadDatagrid(strSQL4, RadGridView1, dataTable4, dtSet4, oleConn5, dtCmd5, strFehler1, cbldr5, myBindingSource4)
        Else
            strSQL4 = "SELECT ID,(Select Benutzername from Benutzerverwaltung Where " & Tablename4 & ".BenutzerID=Benutzerverwaltung.ID) as Name, (Select Bereich from Bereiche Where " & Tablename4 & ".BereichID=ID) as Bereich,LKZ FROM " & Tablename4 & " WHERE LKZ='N' ORDER BY BenutzerID "
            oDBClasses.Load_RadDatagridMySql(strSQL4, RadGridView1, dataTable4, dtSet4, oleConn6, dtCmd6, strFehler1, cbldr6, myBindingSource4)
        End If


        ' Formatting runs again after each reload, so the column settings and defaultdata4 are
        ' rebuilt from the fresh data.
        SetFormatting_dataGridView4()
        Label3.Text = strFehler1
        Label3.Refresh()

        Me.Cursor = Cursors.Default
        RadPageViewPage4.Refresh()
    End Sub

    ''' <summary>
    ''' Saves edits made in the assignment grid. The temporary text box carries "N", the value
    ''' passed for the LKZ column.
    ''' </summary>
    Private Sub RadButton8_Click(sender As Object, e As EventArgs) Handles RadButton8.Click
        Dim lkz As New RadTextBoxControl
        lkz.Text = "N"

        Dim Fehler As String = ""
        Dim check As String = ""
        If LoginForm1.DBtyp = "MSSQL" Then
            ' The key column name passed here is "ID" or "id" depending on the database type.
            ' defaultdata4(0,0) carries the same name, which SetFormatting_dataGridView4 sets, so
            ' that method must have run before saving.
            check = oDBClasses.UID_DataGridView1(Tablename4, lkz, "LKZ", dataTable4, defaultdata4, Fehler, "", "ID", defaultdata4(0, 0))
        Else
            check = oDBClasses.UID_DataGridView1MySQL(Tablename4, lkz, "LKZ", dataTable4, defaultdata4, Fehler, "", "id", defaultdata4(0, 0))
        End If

        ' A non-empty return value is shown as an error and skips the success message.
        If check <> "" Then
            ' Fehlerbehandlung
            MsgBox(check)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        RadMessageBox.Show(Me, "Ihre Änderung wurde gespeichert!", "Information")

        RadPageViewPage4.Refresh()
    End Sub

    ''' <summary>
    ''' Sets ThrowException to False so the grid does not raise an exception for a cell data error,
    ''' such as a value that does not match the column type.
    ''' </summary>
    Private Sub DataGridView1_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Calls EndEdit so that a cell still being edited is committed before the row is validated and
    ''' left.
    ''' </summary>
    Private Sub DataGridView1_RowValidating(sender As Object, e As Telerik.WinControls.UI.RowValidatingEventArgs) Handles DataGridView1.RowValidating
        DataGridView1.EndEdit()
    End Sub

    ''' <summary>
    ''' Describes the area grid's three columns (key, Bereich, LKZ) in defaultdata3 and sets their
    ''' display, in the same layout as the user grid.
    ''' </summary>
    Private Sub SetFormatting_dataGridView3()
        For i As Integer = 0 To 50 Step 1
            For j As Integer = 0 To 2 Step 1
                defaultdata3(i, j) = ""
            Next
        Next


        ' As in the user grid, the key column is named "ID" for MSSQL and "id" for other database
        ' types.
        If LoginForm1.DBtyp = "MSSQL" Then
            defaultdata3(0, 0) = "ID"
        Else
            defaultdata3(0, 0) = "id"
        End If
        defaultdata3(0, 1) = ""
        defaultdata3(0, 2) = "System.Int32"

        defaultdata3(1, 0) = "Bereich"
        defaultdata3(1, 1) = ""
        defaultdata3(1, 2) = "System.String"


        defaultdata3(2, 0) = "LKZ"
        ' LKZ defaults to "N", the value the load query filters on.
        defaultdata3(2, 1) = "N"
        defaultdata3(2, 2) = "System.String"


        ' The column lookups depend on the column names returned by SELECT * on the Bereiche
        ' table.
        With DataGridView3
            If LoginForm1.DBtyp = "MSSQL" Then
                .Columns("ID").NullValue = defaultdata3(0, 1)
                .Columns("ID").Width = 60
                .Columns("ID").IsVisible = True
                .Columns("ID").TextAlignment = ContentAlignment.MiddleLeft
                .Columns("ID").HeaderTextAlignment = ContentAlignment.MiddleLeft
            Else
                .Columns("id").NullValue = defaultdata3(0, 1)
                .Columns("id").Width = 60
                .Columns("id").IsVisible = True
                .Columns("id").TextAlignment = ContentAlignment.MiddleLeft
                .Columns("id").HeaderTextAlignment = ContentAlignment.MiddleLeft
            End If

            .Columns("Bereich").NullValue = defaultdata3(1, 1)
            .Columns("Bereich").Width = 400
            .Columns("Bereich").IsVisible = True

            .Columns("LKZ").NullValue = defaultdata3(2, 1)
            .Columns("LKZ").Width = 30
            .Columns("LKZ").IsVisible = False

        End With


        ' These calls again replace the shared German localization providers, so they also affect
        ' grids that were set up earlier.
        LocalizationProvider(Of RadGridLocalizationProvider).CurrentProvider = New Doc2Archiv.GermanLocalizations.GermanRadGridLocalizationProvider()
        LocalizationProvider(Of RadTimePickerLocalizationProvider).CurrentProvider = New Doc2Archiv.GermanLocalizations.GermanTimePickerLocalizationProvider()


        ' Formatierung DataGridView3
        DataGridView3.AutoGenerateColumns = False ' um nicht alle Spalten auszugeben
        DataGridView3.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        DataGridView3.AutoSizeRows = False
        DataGridView3.TableElement.TableHeaderHeight = 30
        DataGridView3.TableElement.FilterRowHeight = 30
        DataGridView3.TableElement.GroupHeaderHeight = 30
        DataGridView3.TableElement.RowHeight = 29

    End Sub
    ''' <summary>
    ''' Same German relabelling of the calendar buttons as for the user grid, applied to date/time
    ''' editors in DataGridView3.
    ''' </summary>
    Private Sub GridView3_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DataGridView3.CellBeginEdit
        Dim editor = TryCast(DataGridView3.ActiveEditor, RadDateTimeEditor)
        If editor IsNot Nothing Then
            Dim element = TryCast(editor.EditorElement, RadDateTimeEditorElement)
            Dim picker = TryCast(element.GetCurrentBehavior(), RadDateTimePickerCalendar)
            Dim calendar As RadCalendar = picker.Calendar

            calendar.TodayButton.Text = "Heute"
            calendar.ClearButton.Text = "Löschen"
        End If
    End Sub
    ''' <summary>
    ''' Stops DataGridView3 from throwing on cell data errors.
    ''' </summary>
    Private Sub DataGridView3_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DataGridView3.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Commits a pending cell edit in DataGridView3 before the row is validated.
    ''' </summary>
    Private Sub DataGridView3_RowValidating(sender As Object, e As Telerik.WinControls.UI.RowValidatingEventArgs) Handles DataGridView3.RowValidating
        DataGridView3.EndEdit()
    End Sub

    ''' <summary>
    ''' Loads the area list into DataGridView3 and sets Tablename3 for later use.
    ''' </summary>
    Private Sub RadPageViewPage3_load()
        Me.Cursor = Cursors.WaitCursor

        Tablename3 = "Bereiche"

        Dim strFehler As String = ""

        ' Abfrage Bereiche für Datagridview3
        If LoginForm1.DBtyp = "MSSQL" Then
            ' The MSSQL query also lists rows with a NULL LKZ. The other branch lists only rows
            ' with LKZ = 'N'.
            strSQL3 = "SELECT * FROM " & Tablename3 & " WHERE (LKZ='N' OR LKZ IS NULL) ORDER BY Bereich "
            oDBClasses.Load_RadDatagrid(strSQL3, DataGridView3, dataTable3, dtSet3, oleConn3, dtCmd3, strFehler, cbldr3, myBindingSource3)
        Else
            strSQL3 = "SELECT * FROM " & Tablename3 & " WHERE LKZ='N' ORDER BY Bereich "
            oDBClasses.Load_RadDatagridMySql(strSQL3, DataGridView3, dataTable3, dtSet3, oleConn4, dtCmd4, strFehler, cbldr4, myBindingSource3)
        End If

        SetFormatting_dataGridView3()

        ' The message left by the load call is shown in Label1.
        Label1.Text = strFehler
        Label1.Refresh()

        Me.Cursor = Cursors.Default
        DataGridView3.Focus()
    End Sub

    ''' <summary>
    ''' Lets the user choose an executable file; its full path goes into the XRechnungsviewer text
    ''' box.
    ''' </summary>
    Private Sub RadButton9_Click(sender As Object, e As EventArgs) Handles RadButton9.Click

        Dim fd As OpenFileDialog = New OpenFileDialog()

        fd.FileName = ""
        fd.Filter = "Programmdateien|*.exe;"
        ' Browsing starts in the Program Files folder; the user can only select one file.
        fd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        fd.Multiselect = False
        fd.Title = "Programmdatei auswählen"
        Me.Cursor = Cursors.WaitCursor
        Dim result As DialogResult = fd.ShowDialog()
        Me.Cursor = Cursors.Default

        ' If the dialog is cancelled or closed, the existing text in XRechnungsviewer stays as it
        ' is.
        If result = Windows.Forms.DialogResult.OK Then
            XRechnungsviewer.Text = fd.FileName
        End If

    End Sub

    ''' <summary>
    ''' Opens a database server download page in the default browser by passing the address to the
    ''' shell.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("https://www.microsoft.com/de-de/sql-server/sql-server-downloads")
    End Sub

    ''' <summary>
    ''' Opens a database server download page in the default browser.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("https://mariadb.org/mariadb/all-releases/")
    End Sub

    ''' <summary>
    ''' Opens a database installer download page in the default browser.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        System.Diagnostics.Process.Start("https://dev.mysql.com/downloads/installer/")
    End Sub

    ''' <summary>
    ''' Opens a viewer product page in the default browser.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        System.Diagnostics.Process.Start("https://mut.de/products/erechnung-viewer")
    End Sub

    ''' <summary>
    ''' Describes the assignment grid's columns in defaultdata4 and sets their display. Slot (0,0)
    ''' also serves as the key column name when RadButton8 saves changes.
    ''' </summary>
    Private Sub SetFormatting_dataGridView4()
        For i As Integer = 0 To 50 Step 1
            For j As Integer = 0 To 2 Step 1
                defaultdata4(i, j) = ""
            Next
        Next


        If LoginForm1.DBtyp = "MSSQL" Then
            defaultdata4(0, 0) = "ID"
        Else
            defaultdata4(0, 0) = "id"
        End If
        defaultdata4(0, 1) = ""
        defaultdata4(0, 2) = "System.Int32"

        ' Name and Bereich are the aliases of the subqueries used when RadButton7 reloads the
        ' grid, not columns stored in the assignment table.
        defaultdata4(1, 0) = "Name"
        defaultdata4(1, 1) = ""
        defaultdata4(1, 2) = "System.String"

        defaultdata4(2, 0) = "Bereich"
        defaultdata4(2, 1) = ""
        defaultdata4(2, 2) = "System.String"

        defaultdata4(3, 0) = "LKZ"
        ' LKZ defaults to "N", so rows that are saved stay visible under the load filter.
        defaultdata4(3, 1) = "N"
        defaultdata4(3, 2) = "System.String"


        ' Both visible text columns get the same width. Under Fill mode they therefore share the
        ' remaining space equally.
        With RadGridView1
            If LoginForm1.DBtyp = "MSSQL" Then
                .Columns("ID").NullValue = defaultdata4(0, 1)
                .Columns("ID").Width = 60
                .Columns("ID").IsVisible = True
                .Columns("ID").TextAlignment = ContentAlignment.MiddleLeft
                .Columns("ID").HeaderTextAlignment = ContentAlignment.MiddleLeft
            Else
                .Columns("id").NullValue = defaultdata4(0, 1)
                .Columns("id").Width = 60
                .Columns("id").IsVisible = True
                .Columns("id").TextAlignment = ContentAlignment.MiddleLeft
                .Columns("id").HeaderTextAlignment = ContentAlignment.MiddleLeft
            End If

            .Columns("Name").NullValue = defaultdata4(1, 1)
            .Columns("Name").Width = 250
            .Columns("Name").IsVisible = True

            .Columns("Bereich").NullValue = defaultdata4(2, 1)
            .Columns("Bereich").Width = 250
            .Columns("Bereich").IsVisible = True

            .Columns("LKZ").NullValue = defaultdata4(3, 1)
            .Columns("LKZ").Width = 30
            .Columns("LKZ").IsVisible = False

        End With


        ' These calls again replace the shared German localization providers.
        LocalizationProvider(Of RadGridLocalizationProvider).CurrentProvider = New Doc2Archiv.GermanLocalizations.GermanRadGridLocalizationProvider()
        LocalizationProvider(Of RadTimePickerLocalizationProvider).CurrentProvider = New Doc2Archiv.GermanLocalizations.GermanTimePickerLocalizationProvider()


        ' Formatierung RadGridView1
        RadGridView1.AutoGenerateColumns = False ' um nicht alle Spalten auszugeben
        RadGridView1.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        RadGridView1.AutoSizeRows = False
        RadGridView1.TableElement.TableHeaderHeight = 30
        RadGridView1.TableElement.FilterRowHeight = 30
        RadGridView1.TableElement.GroupHeaderHeight = 30
        RadGridView1.TableElement.RowHeight = 29

    End Sub

    ''' <summary>
    ''' Relabels the calendar buttons in German when a date/time editor opens in RadGridView1.
    ''' </summary>
    Private Sub RadGridView1_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles RadGridView1.CellBeginEdit
        Dim editor = TryCast(RadGridView1.ActiveEditor, RadDateTimeEditor)
        If editor IsNot Nothing Then
            Dim element = TryCast(editor.EditorElement, RadDateTimeEditorElement)
            Dim picker = TryCast(element.GetCurrentBehavior(), RadDateTimePickerCalendar)
            Dim calendar As RadCalendar = picker.Calendar

            calendar.TodayButton.Text = "Heute"
            calendar.ClearButton.Text = "Löschen"
        End If
    End Sub

    ''' <summary>
    ''' Stops RadGridView1 from throwing on cell data errors.
    ''' </summary>
    Private Sub RadGridView1_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles RadGridView1.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Commits a pending cell edit in RadGridView1 so the value is included when RadButton8 saves
    ''' changes.
    ''' </summary>
    Private Sub RadGridView1_RowValidating(sender As Object, e As Telerik.WinControls.UI.RowValidatingEventArgs) Handles RadGridView1.RowValidating
        RadGridView1.EndEdit()
    End Sub

End Class
