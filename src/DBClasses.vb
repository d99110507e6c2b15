Imports Telerik.WinControls.UI
Imports System.Windows.Forms
Imports System.Configuration
Imports System.IO
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports System.Text
Imports System.Globalization
Imports System.Runtime.InteropServices

''' <summary>
''' Reads and writes SQL Server and MySQL data for Windows Forms and Telerik controls. Database
''' methods build their connection string by filling the XXX, YYY, ZZZ and PPP markers of the
''' ARCHIVDBConnectionString or MySQLDB setting with the server, database, port and password held on
''' LoginForm1, and open a fresh connection for each call. Loader methods run a caller-supplied
''' query, bind the result to a grid, navigator or drop-down, and report the row count as German
''' text that KdLock later compares word for word. Writer methods turn form controls, or the Added,
''' Modified and Deleted rows of a bound table, into literal INSERT, UPDATE and DELETE statements.
''' They format each value through BuildSQLValue and its Check/NumericSQLValue helpers, then pass
''' the statement to ExecSQLSQL or ExecSQLSQLMySql, which return "" on success and an error text
''' otherwise. IniPath, IniRead and IniWrite keep a per-user settings file under the local
''' application-data folder.
''' </summary>
Public Class DBClasses
    ''' <summary>
    ''' Statement buffer shared by Update_Datagrid, Update_Datensatz, Update_EditformDatensatz and
    ''' the UID_* functions; each of them rebuilds it from scratch, so two of those calls on one
    ''' instance must not overlap.
    ''' </summary>
    Dim strSQL As String

    ''' <summary>
    ''' Full settings-file path cached by the first successful IniPath call; being an instance
    ''' field, each new DBClasses works it out again, while the tmp cleanup flag below is shared by
    ''' all instances.
    ''' </summary>
    Dim AppIniFile As String
    ' The tmp folder is emptied once per program start, on the first settings access.
    Shared tmpGeleert As Boolean


    ''' <summary>
    ''' Runs strSQL on SQL Server and binds the result to a WinForms DataGridView through bSource,
    ''' handing back through ByRef the closed connection, the adapter, the filled table and the
    ''' row-count text; dtSet is not touched.
    ''' </summary>
    Sub Load_Datagrid(ByVal strSQL As String, ByRef DataGridView1 As System.Windows.Forms.DataGridView, ByRef dataTable1 As DataTable, ByRef dtSet As DataSet, ByRef oleConn1 As SqlConnection, ByRef dtCmd As SqlDataAdapter, ByRef DS_Counttext As String, cbldr As SqlCommandBuilder, ByRef bSource As BindingSource)
        Dim strConn As String
        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        ' The markers are replaced one after another, so text already inserted for an earlier
        ' marker is also searched for the later ones; Replace compares case-sensitively, so the
        ' setting must contain the markers in upper case.
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        ' The adapter gets the connection string rather than oleConn1, so Fill opens and closes a
        ' connection of its own; oleConn1 is only opened and closed around it and returned to the
        ' caller closed.
        dtCmd = New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)
        ' The builder attaches itself to the adapter, so a later dtCmd.Update on the returned
        ' adapter gets generated INSERT, UPDATE and DELETE commands even though cbldr is passed
        ' ByVal and never reaches the caller.
        cbldr = New System.Data.SqlClient.SqlCommandBuilder(dtCmd)
        ' RefreshSchema discards any commands the builder may already have generated, so they are
        ' derived from the current SELECT the next time they are needed.
        cbldr.RefreshSchema()

        dataTable1 = New DataTable
        dtCmd.Fill(dataTable1)

        ' Three wordings: 0 rows gives "keine Datensätze", 1 row gives "1 Datensatz", otherwise
        ' e.g. 42 rows gives "42 Datensätze"; KdLock tests the same texts from Load_Tabledata
        ' literally, so they must stay identical across all loaders.
        DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
        If dataTable1.Rows.Count = 0 Then
            DS_Counttext = "keine Datensätze"
        End If
        If dataTable1.Rows.Count = 1 Then
            DS_Counttext = "1 Datensatz"
        End If

        bSource.DataSource = dataTable1

        ' Clearing the source first makes the next assignment a real change even when the caller
        ' passes back the same BindingSource object it bound before.
        DataGridView1.DataSource = Nothing
        DataGridView1.DataSource = bSource

        oleConn1.Close()

    End Sub

    ''' <summary>
    ''' Same steps as Load_Datagrid for a Telerik RadGridView, except that the grid's DataSource is
    ''' not cleared before rebinding.
    ''' </summary>
    Sub Load_RadDatagrid(ByVal strSQL As String, ByRef DataGridView1 As Telerik.WinControls.UI.RadGridView, ByRef dataTable1 As DataTable, ByRef dtSet As DataSet, ByRef oleConn1 As SqlConnection, ByRef dtCmd As SqlDataAdapter, ByRef DS_Counttext As String, cbldr As SqlCommandBuilder, ByRef bSource As BindingSource)
        Dim strConn As String

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        ' Again built from the connection string, so the returned oleConn1 is not the connection
        ' Fill uses.
        dtCmd = New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)
        cbldr = New System.Data.SqlClient.SqlCommandBuilder(dtCmd)
        cbldr.RefreshSchema()

        dataTable1 = New DataTable
        dtCmd.Fill(dataTable1)

        DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
        If dataTable1.Rows.Count = 0 Then
            DS_Counttext = "keine Datensätze"
        End If
        If dataTable1.Rows.Count = 1 Then
            DS_Counttext = "1 Datensatz"
        End If

        bSource.DataSource = dataTable1

        DataGridView1.DataSource = bSource

        oleConn1.Close()
    End Sub


    ''' <summary>
    ''' Fills a DataSet from strSQL, hands back its first table, and attaches a brand-new
    ''' BindingSource to the WinForms navigator; the BindingSource the caller passed in is replaced,
    ''' so other controls must bind to the returned one to stay in step.
    ''' </summary>
    Sub Load_Datanavigator(ByVal strSQL As String, ByRef BindingNavigator1 As System.Windows.Forms.BindingNavigator, ByRef myBindingSource As BindingSource, ByRef dataTable1 As DataTable, ByRef dtSet As DataSet, ByRef oleConn1 As SqlConnection, ByRef dtCmd As SqlDataAdapter, ByRef DS_Counttext As String)
        Dim strConn As String
        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        dtCmd = New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)
        dtSet = New System.Data.DataSet
        dtCmd.Fill(dtSet)
        ' strSQL must return at least one result set; a statement without one leaves the DataSet
        ' empty and Tables(0) throws, which nothing here catches.
        dataTable1 = dtSet.Tables(0)

        DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
        If dataTable1.Rows.Count = 0 Then
            DS_Counttext = "keine Datensätze"
        End If
        If dataTable1.Rows.Count = 1 Then
            DS_Counttext = "1 Datensatz"
        End If


        ' The navigator is detached before the new BindingSource exists and reattached only after
        ' it holds the new table, so it never points at a half-built source.
        BindingNavigator1.BindingSource = Nothing
        myBindingSource = New BindingSource
        myBindingSource.DataSource = dataTable1
        oleConn1.Close()

        BindingNavigator1.BindingSource = myBindingSource
        BindingNavigator1.Refresh()
        oleConn1.Close()
    End Sub


    ''' <summary>
    ''' Telerik RadBindingNavigator counterpart of Load_Datanavigator with the same steps and the
    ''' same replaced BindingSource.
    ''' </summary>
    Sub Load_RadDatanavigator(ByVal strSQL As String, ByRef BindingNavigator1 As Telerik.WinControls.UI.RadBindingNavigator, ByRef myBindingSource As BindingSource, ByRef dataTable1 As DataTable, ByRef dtSet As DataSet, ByRef oleConn1 As SqlConnection, ByRef dtCmd As SqlDataAdapter, ByRef DS_Counttext As String)
        Dim strConn As String
        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        dtCmd = New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)
        dtSet = New System.Data.DataSet
        dtCmd.Fill(dtSet)
        dataTable1 = dtSet.Tables(0)

        DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
        If dataTable1.Rows.Count = 0 Then
            DS_Counttext = "keine Datensätze"
        End If
        If dataTable1.Rows.Count = 1 Then
            DS_Counttext = "1 Datensatz"
        End If


        BindingNavigator1.BindingSource = Nothing
        myBindingSource = New BindingSource
        myBindingSource.DataSource = dataTable1
        oleConn1.Close()

        BindingNavigator1.BindingSource = myBindingSource
        BindingNavigator1.Refresh()
        oleConn1.Close()
    End Sub

    ''' <summary>
    ''' Fills a Telerik RadDropDownList from the first result table: DisplayMember is the shown
    ''' column, ValueMember the column stored per item, and the fixed semibold font is applied on
    ''' every call.
    ''' </summary>
    Sub Load_Combobox(ByVal strSQL As String, ByRef Combobox1 As Telerik.WinControls.UI.RadDropDownList, ByRef oleConn1 As SqlConnection, ByVal DisplayMember As String, ByVal ValueMember As String)
        Dim strConn As String
        Dim font As System.Drawing.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        ' The adapter is given the connection string, so it fetches through its own connection
        ' while SQLConn1-style handle oleConn1 is only opened and closed around it.
        Dim da As New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)

        Dim ds As New DataSet
        da.Fill(ds)
        Dim dataTable1 As New DataTable
        dataTable1 = ds.Tables(0)

        ' The old list is removed and the control repainted empty before the new table is
        ' attached.
        Combobox1.DataSource = Nothing
        Combobox1.Refresh()

        ' DataSource is set before DisplayMember and ValueMember; both name columns of the new
        ' table.
        Combobox1.DataSource = ds.Tables(0)
        Combobox1.DisplayMember = DisplayMember
        Combobox1.ValueMember = ValueMember
        Combobox1.Font = font
        Combobox1.Refresh()
        oleConn1.Close()

    End Sub

    ''' <summary>
    ''' Same binding for a CommandBarDropDownList, without clearing a refresh or setting a font.
    ''' </summary>
    Sub Load_Combobox1(ByVal strSQL As String, ByRef Combobox1 As Telerik.WinControls.UI.CommandBarDropDownList, ByRef oleConn1 As SqlConnection, ByVal DisplayMember As String, ByVal ValueMember As String)
        Dim strConn As String

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        Dim da As New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)

        Dim ds As New DataSet
        da.Fill(ds)
        Dim dataTable1 As New DataTable
        dataTable1 = ds.Tables(0)

        Combobox1.DataSource = Nothing
        Combobox1.DataSource = ds.Tables(0)
        Combobox1.DisplayMember = DisplayMember
        Combobox1.ValueMember = ValueMember
        oleConn1.Close()

    End Sub
    ''' <summary>
    ''' Like Load_Combobox, but first shows the number of fetched rows in a modal message box, so
    ''' binding waits until the user closes it.
    ''' </summary>
    Sub Load_ComboboxSQL(ByVal strSQL As String, ByRef Combobox1 As Telerik.WinControls.UI.RadDropDownList, ByRef SQLConn1 As SqlConnection, ByVal DisplayMember As String, ByVal ValueMember As String)
        Dim strConn As String

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        SQLConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        SQLConn1.Open()

        Dim da As New System.Data.SqlClient.SqlDataAdapter(strSQL, SQLConn1.ConnectionString)

        Dim ds As New DataSet
        da.Fill(ds)
        Dim dataTable1 As New DataTable
        dataTable1 = ds.Tables(0)
        MsgBox(dataTable1.Rows.Count, , "Information")

        Combobox1.DataSource = Nothing
        Combobox1.Refresh()

        Combobox1.DataSource = ds.Tables(0)
        Combobox1.DisplayMember = DisplayMember
        Combobox1.ValueMember = ValueMember
        Combobox1.Refresh()
        SQLConn1.Close()

    End Sub

    ''' <summary>
    ''' WinForms ComboBox variant; the new table replaces the old binding directly without clearing
    ''' it first.
    ''' </summary>
    Sub Load_VCombobox1(ByVal strSQL As String, ByRef Combobox1 As System.Windows.Forms.ComboBox, ByRef oleConn1 As SqlConnection, ByVal DisplayMember As String, ByVal ValueMember As String)
        Dim strConn As String


        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1.Open()

        Dim da As New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)

        Dim ds As New DataSet
        da.Fill(ds)
        Dim dataTable1 As New DataTable
        dataTable1 = ds.Tables(0)
        Combobox1.DataSource = ds.Tables(0)
        Combobox1.DisplayMember = DisplayMember
        Combobox1.ValueMember = ValueMember
        Combobox1.Refresh()
        oleConn1.Close()

    End Sub

    ''' <summary>
    ''' Writes every Modified row of dtSet's first table back to Tabname, one UPDATE per row with
    ''' the first column as key, and returns the concatenated ExecSQLSQL texts, so "" means every
    ''' statement succeeded or there was nothing to send.
    ''' </summary>
    Function Update_Datagrid(ByRef dtSet As DataSet, ByVal Tabname As String) As String
        Dim UpdSet As New System.Data.DataSet
        Dim UpdTab As New System.Data.DataTable
        Dim UpdRow As DataRow
        Dim UpdCol As DataColumn
        Dim i, j As Integer
        Dim Mess As String
        Update_Datagrid = ""

        ' GetChanges returns Nothing when no row is Modified, which ends the function with "";
        ' Added and Deleted rows are not part of this copy and are never sent.
        UpdSet = dtSet.GetChanges(DataRowState.Modified)
        If UpdSet Is Nothing Then Exit Function
        ' Only the first table of the change set is used, so the changed rows must belong to
        ' dtSet's first table.
        UpdTab = UpdSet.Tables(0)
        If UpdTab.Rows.Count >= 1 Then
            Dim key As String = ""
            Dim keyneu As String = ""
            ' The loop counter is 1-based, so every access uses index i - 1.
            For i = 1 To UpdTab.Rows.Count
                UpdRow = UpdTab.Rows(i - 1)
                j = 0
                strSQL = "UPDATE " & Tabname & " SET "
                ' Every column, the key included, goes into SET. Example with an Int32 column ID =
                ' 7 and a String column Name = O'Neil: "UPDATE T SET [ID] = 7, [Name] = 'O''Neil'
                ' WHERE [ID] = 7".
                For Each UpdCol In UpdTab.Columns
                    strSQL = strSQL & "[" & UpdCol.ColumnName & "] = "
                    Mess = ""
                    ' DBNull becomes "", which BuildSQLValue turns into Null for string, date and
                    ' nullable integer columns.
                    If IsDBNull(UpdTab.Rows(i - 1)(UpdCol.ColumnName)) Then
                    Else
                        Mess = UpdTab.Rows(i - 1)(UpdCol.ColumnName)
                    End If
                    ' The first column supplies the WHERE; since the row's current value is read,
                    ' the statement only finds the record when that column was not edited in the
                    ' grid.
                    If j = 0 Then
                        key = BuildSQLValue(UpdTab.Columns(UpdCol.ColumnName), Mess, False, "")
                        keyneu = UpdCol.ColumnName
                    End If
                    Mess = BuildSQLValue(UpdTab.Columns(UpdCol.ColumnName), Mess, False, "")

                    strSQL = strSQL & Mess & ", "
                    j = j + 1
                Next
                'Letztes Komma löschen
                strSQL = Trim(strSQL)
                ' Trim removes the space of the final ", " and Mid drops the remaining comma.
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)

                strSQL = strSQL & " WHERE [" & keyneu & "] = " & key
                Update_Datagrid = Update_Datagrid & ExecSQLSQL(strSQL)
            Next i
        End If
        UpdSet = Nothing
        UpdTab = Nothing

    End Function

    ''' <summary>
    ''' Returns the reader's schema table, one row per result column with fields such as ColumnName
    ''' and DataType; the UID_* functions use it to list a table's columns, and the rows matched by
    ''' the WHERE are never read.
    ''' </summary>
    Function GetTableSchema(ByVal strSQL As String) As DataTable
        Dim schemaTable As System.Data.DataTable
        Dim myReader As System.Data.SqlClient.SqlDataReader

        myReader = CreateOLEDR(strSQL)
        schemaTable = myReader.GetSchemaTable
        ' Closing the reader also closes its connection, because CreateOLEDR opened the reader
        ' with CommandBehavior.CloseConnection.
        myReader.Close()

        'Zeiger auf Recordset freigeben
        myReader = Nothing
        Return schemaTable
    End Function

    ''' <summary>
    ''' Opens a new SQL Server connection and returns the executing reader; the caller owns it and
    ''' must Close it, which also releases the connection.
    ''' </summary>
    Function CreateOLEDR(ByVal strSQL As String) As System.Data.SqlClient.SqlDataReader
        Dim oleConn As SqlConnection
        Dim oleCmd As SqlCommand
        Dim drIRow As SqlDataReader
        Dim strConn As String

        oleConn = New System.Data.SqlClient.SqlConnection
        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn.Open()

        oleCmd = New SqlCommand(strSQL, oleConn)
        drIRow = oleCmd.ExecuteReader(CommandBehavior.CloseConnection)

        Return drIRow
    End Function

    ''' <summary>
    ''' MySQL counterpart of GetTableSchema, reading through CreateOLEDRMySQL and the MySQLDB
    ''' setting.
    ''' </summary>
    Function GetTableSchemaMySQL(ByVal strSQL As String) As DataTable
        Dim schemaTable As System.Data.DataTable
        Dim myReader As MySql.Data.MySqlClient.MySqlDataReader

        myReader = CreateOLEDRMySQL(strSQL)
        schemaTable = myReader.GetSchemaTable
        myReader.Close()

        'Zeiger auf Recordset freigeben
        myReader = Nothing
        Return schemaTable
    End Function
    ''' <summary>
    ''' MySQL counterpart of CreateOLEDR with the same CloseConnection rule: closing the returned
    ''' reader closes the connection.
    ''' </summary>
    Function CreateOLEDRMySQL(ByVal strSQL As String) As MySql.Data.MySqlClient.MySqlDataReader
        Dim oleConn As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection
        Dim oleCmd As MySql.Data.MySqlClient.MySqlCommand
        Dim drIRow As MySql.Data.MySqlClient.MySqlDataReader

        Dim MySQLcon = Replace(Replace(Replace(Replace(System.Configuration.ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn = New MySql.Data.MySqlClient.MySqlConnection(MySQLcon)
        oleConn.Open()

        oleCmd = New MySql.Data.MySqlClient.MySqlCommand(strSQL, oleConn)
        drIRow = oleCmd.ExecuteReader(CommandBehavior.CloseConnection)

        Return drIRow

    End Function

    ''' <summary>
    ''' Inserts ba2 as a new Dokumente row through a VarBinary parameter, so the bytes travel as a
    ''' parameter value and never appear in the SQL text; returns "" on success or "Fehler code:
    ''' message" for an SqlException, while other exceptions reach the caller.
    ''' </summary>
    Function DocExecSQLSQL(ByRef ba2 As Byte()) As String
        Dim oleConn As SqlConnection = New System.Data.SqlClient.SqlConnection
        Dim oleCmd As SqlCommand
        Dim Mess As String
        Dim strConn As String

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn = New System.Data.SqlClient.SqlConnection(strConn)

        ' The Try covers Open as well, so an unreachable server is reported through the returned
        ' text instead of an exception.
        Try
            oleConn.Open()

            oleCmd = New SqlCommand("INSERT INTO Dokumente (Docbinary) VALUES (@Docbinary)", oleConn)
            oleCmd.Parameters.Add("@Docbinary", SqlDbType.VarBinary).Value = ba2
            Mess = ""
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As SqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message
        End Try

        oleCmd = Nothing

        ' Close is reached after success and after a caught error alike; the connection is
        ' released either way before the text is returned.
        oleConn.Close()
        oleConn = Nothing

        Return Mess

    End Function
    ''' <summary>
    ''' Runs strSQL with ExecuteNonQuery on its own connection; returns "" on success or "Fehler
    ''' code: message SQL: statement" for an SqlException, and the writer methods test for "" or
    ''' concatenate these texts to report failures.
    ''' </summary>
    Function ExecSQLSQL(ByVal strSQL As String) As String
        Dim oleConn As SqlConnection = New System.Data.SqlClient.SqlConnection
        Dim oleCmd As SqlCommand
        Dim Mess As String
        Dim strConn As String

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn = New System.Data.SqlClient.SqlConnection(strConn)

        Try
            oleConn.Open()

            oleCmd = New SqlCommand(strSQL, oleConn)
            Mess = ""
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As SqlException
            ' The failing statement is appended so the caller's error text shows exactly what was
            ' sent.
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQL
        End Try

        oleCmd = Nothing

        oleConn.Close()
        oleConn = Nothing

        Return Mess

    End Function

    ''' <summary>
    ''' MySQL counterpart of ExecSQLSQL with the same return convention; UID_DataGridView1MySQL
    ''' sends its statements through it.
    ''' </summary>
    Function ExecSQLSQLMySql(ByVal strSQL As String) As String
        Dim oleConn As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection
        Dim oleCmd As MySql.Data.MySqlClient.MySqlCommand
        Dim Mess As String

        Dim MySQLcon = Replace(Replace(Replace(Replace(System.Configuration.ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
        oleConn = New MySql.Data.MySqlClient.MySqlConnection(MySQLcon)

        Try
            oleConn.Open()

            oleCmd = New MySql.Data.MySqlClient.MySqlCommand(strSQL, oleConn)
            Mess = ""
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As MySql.Data.MySqlClient.MySqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQL
        End Try

        oleCmd = Nothing

        oleConn.Close()
        oleConn = Nothing

        Return Mess

    End Function

    ''' <summary>
    ''' MySQL counterpart of DocExecSQLSQL, sending the bytes as a MediumBlob parameter.
    ''' </summary>
    Function DocExecSQLSQLMySql(ByRef ba2 As Byte()) As String
        Dim oleConn As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection
        Dim oleCmd As MySql.Data.MySqlClient.MySqlCommand
        Dim Mess As String

        Dim MySQLcon = Replace(Replace(Replace(Replace(System.Configuration.ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
        oleConn = New MySql.Data.MySqlClient.MySqlConnection(MySQLcon)

        Try
            oleConn.Open()

            oleCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Dokumente (Docbinary) VALUES (@Docbinary)", oleConn)
            oleCmd.Parameters.Add("@Docbinary", MySql.Data.MySqlClient.MySqlDbType.MediumBlob).Value = ba2
            Mess = ""
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As MySql.Data.MySqlClient.MySqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message
        End Try

        oleCmd = Nothing

        oleConn.Close()
        oleConn = Nothing

        Return Mess

    End Function
    ''' <summary>
    ''' Runs one statement with an administrator login against the database named by DBArchivName
    ''' instead of the session's user and database; same return convention as ExecSQLSQL.
    ''' </summary>
    Function ExecSQLSQL_NewDB(ByVal strSQL As String, ByVal Admin As String, ByVal AdminPW As String, ByVal DBArchivName As String) As String
        Dim oleConn As SqlConnection = New System.Data.SqlClient.SqlConnection
        Dim oleCmd As SqlCommand
        Dim Mess As String
        Dim strConn As String

        strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        ' Replace is case-sensitive, so the login is swapped only if the setting contains exactly
        ' "User ID=ARCHIVUSER"; otherwise the configured user remains and only the password marker
        ' receives AdminPW.
        strConn = Replace(Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", DBArchivName), "ZZZ", LoginForm1.Port), "User ID=ARCHIVUSER", "User ID=" & Admin), "PPP", AdminPW)

        oleConn = New System.Data.SqlClient.SqlConnection(strConn)

        Try
            oleConn.Open()

            oleCmd = New SqlCommand(strSQL, oleConn)
            Mess = ""
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As SqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQL
        End Try

        oleCmd = Nothing
        oleConn.Dispose()
        oleConn.Close()
        oleConn = Nothing

        Return Mess

    End Function
    ''' <summary>
    ''' MySQL counterpart of ExecSQLSQL_NewDB; here the setting must contain exactly
    ''' "user=ARCHIVUSER" in lower case, and the database marker is filled last.
    ''' </summary>
    Function ExecSQLSQLMySql_NewDB(ByVal strSQL As String, ByVal Admin As String, ByVal AdminPW As String, ByVal DBArchivName As String) As String
        Dim oleConn As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection
        Dim oleCmd As MySql.Data.MySqlClient.MySqlCommand
        Dim Mess As String
        Dim strConn As String

        strConn = System.Configuration.ConfigurationManager.AppSettings("MySQLDB")
        strConn = Replace(Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "ZZZ", LoginForm1.Port), "user=ARCHIVUSER", "user=" & Admin), "PPP", AdminPW), "YYY", DBArchivName)

        oleConn = New MySql.Data.MySqlClient.MySqlConnection(strConn)

        Try
            oleConn.Open()

            oleCmd = New MySql.Data.MySqlClient.MySqlCommand(strSQL, oleConn)
            Mess = ""
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As MySql.Data.MySqlClient.MySqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQL
        End Try

        oleCmd = Nothing
        oleConn.Dispose()
        oleConn.Close()
        oleConn = Nothing

        Return Mess

    End Function

    ''' <summary>
    ''' Turns text into a SQL literal for a .NET type name given in DType, or taken from DC.DataType
    ''' when DType is "": numbers bare with a dot decimal, strings and dates quoted with doubled
    ''' apostrophes, Booleans as 0 or 1, empty values as Null. With bReturnDelimitOnly it returns
    ''' only the delimiter: "'" for strings and dates, "" otherwise. Exceptions are swallowed and
    ''' the text converted so far is returned.
    ''' </summary>
    Function BuildSQLValue(ByVal DC As DataColumn, ByVal strValue As String, ByVal bReturnDelimitOnly As Boolean, ByVal DType As String) As String
        Dim strReturn As String
        Dim strFieldDelim As String
        strReturn = strValue
        strFieldDelim = ""
        If DType = "" Then
            DType = DC.DataType.ToString
        End If


        Try
            ' Type names not listed, such as System.Int64, pass through unchanged and without a
            ' delimiter.
            Select Case DType
                ' German input is normalised first: "1.234,56" becomes "1234.56", which
                ' NumericSQLValue then accepts unchanged; an empty input comes back as 0.00 from
                ' CheckZahl and so never becomes Null.
                Case "System.Decimal"
                    strReturn = NumericSQLValue(CheckZahl(strReturn))
                    strFieldDelim = ""
                Case "System.Single"
                    strReturn = NumericSQLValue(CheckZahl(strReturn))
                    strFieldDelim = ""
                Case "System.Double"
                    strReturn = NumericSQLValue(CheckZahl(strReturn))
                    strFieldDelim = ""
                ' Integer text goes straight to NumericSQLValue: "42" stays 42, while non-numeric
                ' text such as "4a" comes back quoted as '4a'.
                Case "System.Int32", "System.Int16"
                    strReturn = NumericSQLValue(strReturn)
                    strFieldDelim = ""
                Case "System.String", "System.Char"
                    strReturn = CheckString(strReturn)
                    strFieldDelim = "'"
                ' A value IsDate cannot read becomes Null rather than an error, so a mistyped date
                ' is silently stored as NULL.
                Case "System.DateTime"
                    strReturn = CheckDate(strReturn)
                    strFieldDelim = "'"
                Case "System.Boolean"
                    ' Only "false" in any letter case or "0" give 0; everything else, including an
                    ' empty string, gives 1.
                    strReturn = IIf(UCase(strReturn) = "FALSE" Or strReturn = "0", "0", "1")
            End Select

            ' Only integers with empty input and unlisted types can still be "" here, because
            ' strings and dates already became "Null"; when DC forbids DBNull the empty text is
            ' returned as it stands.
            If strReturn = "" And DC.AllowDBNull = True Then strReturn = "Null" : strFieldDelim = ""

        Catch ex As Exception
        Finally
        End Try

        'Bei NULL kein Trenner
        If strReturn = "" Then strFieldDelim = ""

        BuildSQLValue = strReturn
        ' The delimiter was still worked out for the literal above, so a delimiter-only call costs
        ' the same conversion.
        If bReturnDelimitOnly Then
            BuildSQLValue = strFieldDelim
        End If
    End Function


    ''' <summary>
    ''' Returns the input quoted with doubled apostrophes when IsDate accepts it under the current
    ''' culture, otherwise "Null".
    ''' </summary>
    Public Function CheckDate(ByVal strIN As String) As String
        Dim intCharPos As Integer
        Dim strTest As String
        strTest = strIN
        CheckDate = "Null"

        'Nur nach eigenen Apostrophen zuerst suchen
        intCharPos = InStr(strTest, "'")
        ' Each apostrophe found gets a second one inserted right after it, and the search resumes
        ' two characters on so the new pair is not found again: "a'b" becomes "a''b".
        Do While intCharPos > 0
            strTest = Mid(strTest, 1, intCharPos) & "'" & Mid(strTest, intCharPos + 1)
            intCharPos = InStr(intCharPos + 2, strTest, "'")
        Loop

        strTest = Trim(strTest)

        'mit zwei Apostrophen umgeben
        If IsDate(Trim(strTest)) Then CheckDate = "'" & strTest & "'"
        If strTest = "" Then CheckDate = "Null"
    End Function


    ' CheckZahl - entfernt die Punkte aus der Zahl.
    '       Das "Dezimalkomma" wird in "Dezimalpunkt" umgewandelt.

    Public Function CheckZahl(ByVal strIN As String) As String
        Dim intCharPos As Integer
        Dim strZahl As String
        Dim strTest As String

        strZahl = Trim(strIN)
        strTest = ""

        ' Every dot is dropped and every comma becomes a dot: "-1.000,5" becomes "-1000.5"; all
        ' other characters are kept as they are.
        For intCharPos = 1 To Len(strZahl)
            If Mid(strZahl, intCharPos, 1) <> "." And Mid(strZahl, intCharPos, 1) <> "," Then
                strTest = strTest & Mid(strZahl, intCharPos, 1)
            End If
            If Mid(strZahl, intCharPos, 1) = "," Then strTest = strTest & "."
        Next
        CheckZahl = Trim(strTest)
        ' Blank input yields "0.00", so decimal columns get zero rather than Null from this path.
        If strTest = "" Then CheckZahl = "0.00"
    End Function


    ' CheckString - überprüft einen String und fügt gegenenfalls ein Double-Quote ein

    Public Function CheckString(ByVal strIN As String) As String
        Dim intCharPos As Integer
        Dim strTest As String
        strTest = strIN

        'Nur nach eigenen Apostrophen zuerst suchen
        intCharPos = InStr(strTest, "'")
        ' Same apostrophe doubling as in CheckDate.
        Do While intCharPos > 0
            strTest = Mid(strTest, 1, intCharPos) & "'" & Mid(strTest, intCharPos + 1)
            intCharPos = InStr(intCharPos + 2, strTest, "'")
        Loop

        strTest = Trim(strTest)
        CheckString = "'" & strTest & "'"
        ' Blank or whitespace-only text is returned as Null without quotes, so an empty string
        ' column is stored as NULL and never as ''.
        If strTest = "" Then CheckString = "Null"
    End Function

    ''' <summary>
    ''' Returns trimmed text unchanged when it is a finite number in invariant culture, e.g. "-3.5"
    ''' or "1e3"; returns "" for blank input; anything else becomes a quoted string literal, so
    ''' "1,5" comes back as '1,5'.
    ''' </summary>
    Private Function NumericSQLValue(ByVal strIN As String) As String
        Dim dblTest As Double
        Dim strTest As String = Trim(strIN)
        If strTest = "" Then Return strTest
        If Double.TryParse(strTest, NumberStyles.Float, CultureInfo.InvariantCulture, dblTest) AndAlso Not Double.IsNaN(dblTest) AndAlso Not Double.IsInfinity(dblTest) Then
            Return strTest
        End If
        ' When LoginForm1.DBtyp is not "MSSQL", backslashes are doubled before quoting;
        ' CheckString trims the untrimmed strIN itself.
        Return CheckString(If(LoginForm1.DBtyp = "MSSQL", strIN, Replace(strIN, "\", "\\")))
    End Function


    ''' <summary>
    ''' Reads a string value through AppSettingsReader, which throws InvalidOperationException for a
    ''' missing key, whereas AppSettings(...) used elsewhere returns Nothing.
    ''' </summary>
    Function app_value(ByVal name As String) As String
        Dim settings As New System.Configuration.AppSettingsReader()
        Return settings.GetValue(name, GetType(String))
    End Function

    ''' <summary>
    ''' Builds and runs one UPDATE for Tabname from a form's controls. Fieldn(0,0) holds a count n,
    ''' rows 1..n pair a control name (column 0) with a database column (column 1), and Fieldn(0,1)
    ''' names the key column. TabFieldn(0,0) holds its row count, TabFieldn(0,1) a second key name,
    ''' TabFieldn(0,2) a mode; its rows list a field, a table, a key column and a result column.
    ''' Returns ExecSQLSQL's text.
    ''' </summary>
    Function Update_Datensatz(ByVal myControls As System.Windows.Forms.Control.ControlCollection, ByVal Tabname As String, ByVal Fieldn As String(,), ByVal DSNr_Update As String, ByVal DSNr_Updatefeld As String, ByVal DSNr_Typ As Boolean, ByVal TabFieldn As String(,)) As String
        Dim c As Control
        Dim i, n, o As Integer
        Dim value, DSNr, Feld, DSNr_Feld As String
        DSNr = ""
        DSNr_Feld = ""
        Update_Datensatz = ""
        strSQL = "UPDATE " & Tabname & " SET "
        For Each c In myControls
            Feld = c.Name
            ' These control and table pairs, like the weekday and DS_Anzeige names below, are
            ' never written to the table.
            If Feld = "TextBox6" And (Tabname = "neu_Kunden" Or Tabname = "neu_Artikel") Then
            ElseIf Feld = "RadDropDownList1" And Tabname = "Kontaktliste" Then
            Else
                ' The filter runs only when TabFieldn has entries and its mode is not
                ' "DropDownList": the mapped name must appear in TabFieldn with Tabname as its
                ' table, the first match decides, and a control with no match is skipped; e.g. a
                ' row ("PLZ", "Kunden", ...) lets a PLZ control through only for Tabname "Kunden".
                If Not TabFieldn(0, 0) = "" Then
                    If TabFieldn(0, 2) = "DropDownList" Then
                    Else
                        Dim Tabgefunden As Boolean = False
                        ' Val turns a non-numeric count into 0, which runs no pass, leaves
                        ' Tabgefunden False and skips every control.
                        For o = 1 To Val(TabFieldn(0, 0))
                            n = Int(Fieldn(0, 0))
                            For i = 1 To n
                                If Feld = Fieldn(i, 0) Then Feld = Fieldn(i, 1)
                            Next
                            If Feld = TabFieldn(o, 0) Then
                                If TabFieldn(o, 1) = Tabname Then Tabgefunden = True
                                Exit For
                            End If
                        Next
                        If Not Tabgefunden Then Continue For
                    End If
                End If
                ' After the filter Feld already holds the mapped column name, otherwise still the
                ' raw control name; the update key field is kept out of SET here and once more
                ' further down.
                If Feld = DSNr_Updatefeld Then
                Else
                    If Feld = "Mo" Then
                    ElseIf Feld = "Di" Then
                    ElseIf Feld = "Mi" Then
                    ElseIf Feld = "Don" Then
                    ElseIf Feld = "Do" Then
                    ElseIf Feld = "Fr" Then
                    ElseIf Feld = "Sa" Then
                    ElseIf Feld = "So" Then
                    ElseIf Feld = "DS_Anzeige" Then
                    Else

                        ' The pairs are scanned in order, so a later pair can remap the result of
                        ' an earlier one: A→B followed by B→C leaves C.
                        n = Int(Fieldn(0, 0))
                        For i = 1 To n
                            If Feld = Fieldn(i, 0) Then Feld = Fieldn(i, 1)
                        Next

                        If TypeOf c Is System.Windows.Forms.TextBox Or TypeOf c Is Telerik.WinControls.UI.RadTextBox Or TypeOf c Is Telerik.WinControls.UI.RadTextBoxControl Or TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                            value = c.Text
                            ' A drop-down's shown text is swapped for the value read by feldread
                            ' from table TabFieldn(i,1), where column TabFieldn(i,2) equals the
                            ' quoted text, taking column TabFieldn(i,3); no matching row gives "",
                            ' which becomes Null below.
                            If TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                                For i = 1 To Val(TabFieldn(0, 0))
                                    If Feld = TabFieldn(i, 0) Then
                                        value = feldread(TabFieldn(i, 1), TabFieldn(i, 2), "'" & Replace(c.Text, "'", "''") & "'", TabFieldn(i, 3))
                                    End If
                                Next
                            End If
                            ' Key control: without DSNr_Update its text only supplies the WHERE
                            ' value and is left out of SET; with DSNr_Update the WHERE uses the
                            ' shown text and SET writes DSNr_Update into the key column, changing
                            ' the record's key.
                            If Feld = Fieldn(0, 1) Or Feld = TabFieldn(0, 1) Then
                                If DSNr_Update = "" Then
                                    DSNr = value
                                    DSNr_Feld = Feld
                                    Continue For
                                Else
                                    'Prüfung ob DSNR vorgegeben ist
                                    DSNr = value
                                    DSNr_Feld = Feld
                                    value = DSNr_Update
                                End If
                            End If
                            ' The Null test runs before quoting, so an empty control is written as
                            ' bare Null, and so is a control whose text is literally "Null".
                            If value = "" Then value = "Null"
                            If Feld = "Kundennummer" Then
                            ElseIf Feld = DSNr_Updatefeld Then
                            Else
                                strSQL = strSQL & "[" & Feld & "] = "
                                ' Apostrophes are doubled before the value is wrapped in quotes.
                                value = Replace(value, "'", "''")
                                ' German number text for these columns: "1.250,75" becomes
                                ' "1250.75"; the result is still written as a quoted literal.
                                If Feld = "Bezugsfaktor" Then value = Replace(Replace(value, ".", ""), ",", ".")
                                If Feld = "Mengeinheit" Then value = Replace(Replace(value, ".", ""), ",", ".")
                                If Feld = "Gewicht" Then value = Replace(Replace(value, ".", ""), ",", ".")
                                If Feld = "Betrag" Then value = Replace(Replace(value, ".", ""), ",", ".")
                                If Not value = "Null" Then strSQL = strSQL & "'" & value & "', "
                                If value = "Null" Then strSQL = strSQL & value & ", "
                            End If

                        End If
                        ' Checkboxes write 1 or 0 unquoted; they bypass the key and Kundennummer
                        ' checks but still pass through the name filters above.
                        If TypeOf c Is System.Windows.Forms.CheckBox Or TypeOf c Is Telerik.WinControls.UI.RadCheckBox Then
                            Dim chkBox As Object
                            chkBox = c
                            If chkBox.Checked Then
                                value = "1"
                            Else
                                value = "0"
                            End If
                            strSQL = strSQL & "[" & Feld & "] = "
                            strSQL = strSQL & value & ", "
                        End If
                    End If
                End If
            End If
        Next
        'Letztes Komma löschen
        strSQL = Trim(strSQL)
        ' At least one SET entry must have been added, since this step drops whatever the last
        ' character is.
        strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
        ' If no key control was found, DSNr_Update and DSNr_Updatefeld supply the WHERE; DSNr_Typ
        ' True quotes the key as text, False sends it through NumericSQLValue.
        If DSNr_Typ Then
            If DSNr = "" Or DSNr_Feld = "" Then
                DSNr = DSNr_Update
                DSNr_Feld = DSNr_Updatefeld
            End If
            strSQL = strSQL & " WHERE [" & DSNr_Feld & "] = '" & Replace(DSNr, "'", "''") & "'"
        Else
            If DSNr = "" Or DSNr_Feld = "" Then
                DSNr = DSNr_Update
                DSNr_Feld = DSNr_Updatefeld
            End If
            strSQL = strSQL & " WHERE [" & DSNr_Feld & "] = " & NumericSQLValue(DSNr)
        End If
        Update_Datensatz = ExecSQLSQL(strSQL)

    End Function

    ''' <summary>
    ''' Simpler variant of Update_Datensatz: control names must equal column names (Fieldn only
    ''' gives the key name Fieldn(0,1)), there is no table filter or exclusion list, date pickers
    ''' are included, and there is no DSNr_Update fallback for the WHERE.
    ''' </summary>
    Function Update_EditformDatensatz(ByVal myControls As System.Windows.Forms.Control.ControlCollection, ByVal Tabname As String, ByVal Fieldn As String(,), ByVal DSNr_Update As String, ByVal DSNr_Updatefeld As String, ByVal DSNr_Typ As Boolean, ByVal TabFieldn As String(,)) As String
        Dim c As Control
        Dim i As Integer
        Dim value, Feld As String
        Dim DSNr_Feld As String = ""
        Dim DSNr As String = ""
        Update_EditformDatensatz = ""
        strSQL = "UPDATE " & Tabname & " SET "
        For Each c In myControls
            Feld = c.Name
            If TypeOf c Is System.Windows.Forms.TextBox Or TypeOf c Is Telerik.WinControls.UI.RadTextBox Or TypeOf c Is Telerik.WinControls.UI.RadTextBoxControl Or TypeOf c Is Telerik.WinControls.UI.RadDropDownList Or TypeOf c Is Telerik.WinControls.UI.RadDateTimePicker Then
                value = c.Text

                If TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                    For i = 1 To Val(TabFieldn(0, 0))
                        ' Same drop-down lookup through feldread and TabFieldn as in
                        ' Update_Datensatz.
                        If Feld = TabFieldn(i, 0) Then value = feldread(TabFieldn(i, 1), TabFieldn(i, 2), "'" & Replace(c.Text, "'", "''") & "'", TabFieldn(i, 3))
                    Next
                End If
                If Feld = Fieldn(0, 1) Then
                    If DSNr_Update = "" Then
                        DSNr_Feld = Feld
                        DSNr = value
                        Continue For
                    Else
                        'prüfung obe DSNR vorgegeben ist
                        DSNr = value
                        DSNr_Feld = Feld
                        value = DSNr_Update
                    End If
                End If
                If value = "" Then value = "Null"

                If Feld = DSNr_Updatefeld Then
                Else
                    'Bei KDnr hier ignorieren, wird in Kopftab bearbeitet.
                    If Feld = "KontaktID" And InStr(c.Text, " - ") > 0 Then
                    Else
                        strSQL = strSQL & "[" & Feld & "] = "
                        value = Replace(value, "'", "''")
                        ' German number text for these columns: "1.250,75" becomes "1250.75"
                        ' before quoting.
                        If Feld = "Bezugsfaktor" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Mengeinheit" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Gewicht" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Betrag" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "MWST" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "VK-Preis" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "VK-Preis_MGL" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "EK-Preis" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Lager" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Spendenziel" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Beitrag" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Nettobetrag" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        If Feld = "Bruttobetrag" Then value = Replace(Replace(value, ".", ""), ",", ".")
                        ' Empty text was already turned into "Null" above; for these four date
                        ' columns it is replaced by the fixed date literal, so they never receive
                        ' NULL from this form.
                        If Feld = "Geburtsdatum" And (value = "Null" Or value = "") Then value = "01.01.1900"
                        If Feld = "Eintrittsdatum" And (value = "Null" Or value = "") Then value = "01.01.1900"
                        If Feld = "Austrittsdatum" And (value = "Null" Or value = "") Then value = "01.01.1900"
                        If Feld = "Eintrittbest" And (value = "Null" Or value = "") Then value = "01.01.1900"
                        If Not value = "Null" Then strSQL = strSQL & "'" & value & "', "
                        If value = "Null" Then strSQL = strSQL & value & ", "
                    End If
                End If
            End If
            ' The checkbox block runs independently of the text branch, so checkboxes are written
            ' even when their name is the key or DSNr_Updatefeld.
            If TypeOf c Is System.Windows.Forms.CheckBox Or TypeOf c Is Telerik.WinControls.UI.RadCheckBox Then
                Dim chkBox As Object
                chkBox = c
                If chkBox.Checked Then
                    value = "1"
                Else
                    value = "0"
                End If
                strSQL = strSQL & "[" & Feld & "] = "
                strSQL = strSQL & value & ", "
            End If

        Next
        'Letztes Komma löschen
        strSQL = Trim(strSQL)
        strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
        ' DSNr_Typ True quotes the key as text; False sends it through NumericSQLValue, which
        ' writes numbers bare.
        If DSNr_Typ Then
            strSQL = strSQL & " WHERE [" & DSNr_Feld & "] = '" & Replace(DSNr, "'", "''") & "'"
        Else
            strSQL = strSQL & " WHERE [" & DSNr_Feld & "] = " & NumericSQLValue(DSNr)
        End If
        Update_EditformDatensatz = ExecSQLSQL(strSQL)
    End Function

    ''' <summary>
    ''' Fills dataTable1 with the first result table and sets the row-count text; an SqlException is
    ''' shown in a message box instead of being thrown. If Open fails, dataTable1 and DS_Counttext
    ''' stay as the caller passed them; if Fill fails, dataTable1 is already a new empty table and
    ''' DS_Counttext is unchanged.
    ''' </summary>
    Sub Load_Tabledata(ByVal strSQL As String, ByRef dataTable1 As DataTable, ByRef oleConn1 As SqlConnection, ByRef DS_Counttext As String)
        Dim strConn As String

        Try

            strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
            strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
            oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)
            oleConn1.Open()

            ' The adapter uses the connection string, so oleConn1 only brackets the fetch and is
            ' returned closed.
            Dim dtCmd As New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn1.ConnectionString)

            Dim dtSet As New System.Data.DataSet
            dataTable1 = New DataTable
            dtCmd.Fill(dtSet)
            dataTable1 = dtSet.Tables(0)

            DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
            If dataTable1.Rows.Count = 0 Then
                DS_Counttext = "keine Datensätze"
            End If
            If dataTable1.Rows.Count = 1 Then
                DS_Counttext = "1 Datensatz"
            End If
            oleConn1.Close()

        Catch oleDBErr As SqlException
            MsgBox("DB-Fehler: " & oleDBErr.ErrorCode.ToString & ": " & oleDBErr.Message & " SQL= " & strSQL, , "Information")
            oleConn1.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Totals column Feldname over all grid rows, times Menge_Feldname when that name is not "",
    ''' skipping rows whose Feldname is DBNull or whose Feldname_Minus cell equals
    ''' Feldname_Minuswert; the formatted total goes to TextBoxName and a note for negative totals
    ''' to TextBoxName2.
    ''' </summary>
    Sub Summe_DataGridViewCell(ByRef DataGridView1 As Telerik.WinControls.UI.RadGridView, ByVal Menge_Feldname As String, ByVal Feldname As String, ByRef TextBoxName As Telerik.WinControls.UI.RadTextBox, ByRef TextBoxName2 As Telerik.WinControls.UI.RadTextBox, ByVal Feldname_Minus As String, ByVal Feldname_Minuswert As String)
        Dim i As Integer
        Dim s As Double = 0

        If DataGridView1.Rows.Count >= 1 Then
            For i = 0 To DataGridView1.Rows.Count - 1
                If Not IsDBNull(DataGridView1.Rows(i).Cells(Feldname).Value) Then
                    If DataGridView1.Rows(i).Cells(Feldname_Minus).Value <> Feldname_Minuswert Then
                        ' A null quantity is written back into the grid as "0", so this changes
                        ' the bound data and not only the sum.
                        If Menge_Feldname <> "" AndAlso IsDBNull(DataGridView1.Rows(i).Cells(Menge_Feldname).Value) Then DataGridView1.Rows(i).Cells(Menge_Feldname).Value = "0"
                        If Menge_Feldname = "" Then
                            s = s + DataGridView1.Rows(i).Cells(Feldname).Value
                        End If
                        If Not Menge_Feldname = "" Then
                            ' Cell values are multiplied late-bound; e.g. quantity 3 and price 2.5
                            ' add 7.5 to the total.
                            s = s + (DataGridView1.Rows(i).Cells(Menge_Feldname).Value * DataGridView1.Rows(i).Cells(Feldname).Value)
                        End If
                    End If
                End If
            Next
        End If

        TextBoxName2.Text = ""
        ' Only a negative total sets the note; zero and positive totals leave it empty.
        If s < 0 Then TextBoxName2.Text = "(Korrekturrechnung)"

        ' "c2" formats with the current culture; the two fixes below only look at commas: text
        ' without a comma gets ",00" appended, and text whose comma is second-to-last gets a
        ' trailing "0", e.g. "5,5" becomes "5,50".
        TextBoxName.Text = Format(s, "c2")
        If InStr(TextBoxName.Text, ",") = 0 Then TextBoxName.Text = TextBoxName.Text + ",00"
        If InStr(TextBoxName.Text, ",") > 0 And InStr(TextBoxName.Text, ",") = Len(TextBoxName.Text) - 1 Then TextBoxName.Text = TextBoxName.Text + "0"

        TextBoxName.Refresh()
    End Sub

    ''' <summary>
    ''' Same totalling as Summe_DataGridViewCell, writing into RadTextBoxControl fields.
    ''' </summary>
    Sub Summe_DataGridViewCell1(ByRef DataGridView1 As Telerik.WinControls.UI.RadGridView, ByVal Menge_Feldname As String, ByVal Feldname As String, ByRef TextBoxName As Telerik.WinControls.UI.RadTextBoxControl, ByRef TextBoxName2 As Telerik.WinControls.UI.RadTextBoxControl, ByVal Feldname_Minus As String, ByVal Feldname_Minuswert As String)
        Dim i As Integer
        Dim s As Double = 0

        If DataGridView1.Rows.Count >= 1 Then
            For i = 0 To DataGridView1.Rows.Count - 1
                If Not IsDBNull(DataGridView1.Rows(i).Cells(Feldname).Value) Then

                    If DataGridView1.Rows(i).Cells(Feldname_Minus).Value <> Feldname_Minuswert Then
                        If Menge_Feldname <> "" AndAlso IsDBNull(DataGridView1.Rows(i).Cells(Menge_Feldname).Value) Then DataGridView1.Rows(i).Cells(Menge_Feldname).Value = "0"
                        If Menge_Feldname = "" Then
                            s = s + DataGridView1.Rows(i).Cells(Feldname).Value
                        End If
                        If Not Menge_Feldname = "" Then
                            s = s + (DataGridView1.Rows(i).Cells(Menge_Feldname).Value * DataGridView1.Rows(i).Cells(Feldname).Value)
                        End If
                    End If
                End If
            Next
        End If

        TextBoxName2.Text = ""
        If s < 0 Then TextBoxName2.Text = "(Korrekturrechnung)"

        TextBoxName.Text = Format(s, "c2")
        If InStr(TextBoxName.Text, ",") = 0 Then TextBoxName.Text = TextBoxName.Text + ",00"
        If InStr(TextBoxName.Text, ",") > 0 And InStr(TextBoxName.Text, ",") = Len(TextBoxName.Text) - 1 Then TextBoxName.Text = TextBoxName.Text + "0"

        TextBoxName.Refresh()
    End Sub

    ''' <summary>
    ''' Sends the pending changes of dataTable2 to Tablename2 in three passes: an INSERT per Added
    ''' row, an UPDATE per Modified row keyed by Autowert_Feld, then a DELETE per Deleted row keyed
    ''' by Del_Feld. Column names come from the live table's schema. Every statement is tried even
    ''' after a failure; the result is "" when all succeeded, else the three error lists joined. Row
    ''' states are not accepted here, so calling again resends the same changes.
    ''' </summary>
    Function UID_DataGridView(ByVal Tablename2 As String, ByVal Abfrage_Nr As Telerik.WinControls.UI.RadTextBox, ByVal Abfrage_Datafield As String, ByVal dataTable2 As DataTable, ByVal defaultdata As String(,), ByVal DS_Counttext2 As String, ByVal Abfrage_Nr_Feldtyp As String, ByVal Autowert_Feld As String, ByVal Del_Feld As String) As String
        Dim Mess2, Mess2a, Mess3, Mess4, Feldinhalt, DefaultValue, Klause1 As String
        Dim i, j As Integer
        Dim Rows As DataRow
        Dim Schematab As DataTable = New DataTable
        Dim schemaCol As DataColumn = New DataColumn

        UID_DataGridView = "" : Mess2 = "" : Mess4 = "" : Mess3 = ""

        If Abfrage_Nr_Feldtyp = "" Then
            ' Only the column metadata of this query is used; the key text selects rows that are
            ' never read.
            Schematab = GetTableSchema("SELECT * FROM " & Tablename2 & " WHERE [" & Abfrage_Datafield & "] = '" & Replace(Abfrage_Nr.Text, "'", "''") & "'")
        Else
            Schematab = GetTableSchema("SELECT * FROM " & Tablename2 & " WHERE [" & Abfrage_Datafield & "] = " & NumericSQLValue(Abfrage_Nr.Text))
        End If

        DS_Counttext2 = CType(dataTable2.Rows.Count, String)

        'Update_DataGridViewData : Insert
        Dim AddedRows2() As DataRow = dataTable2.Select("", "", DataViewRowState.Added)
        If AddedRows2.Length > 0 Then
            For j = 0 To AddedRows2.Length - 1
                strSQL = "INSERT INTO " & Tablename2 & " ("
                ' The column list and the value list below walk Schematab in the same order and
                ' skip the same Autowert_Feld, which keeps names and values in matching positions.
                For Each Rows In Schematab.Rows
                    If Not Rows("ColumnName") = Autowert_Feld Then
                        strSQL = strSQL & "[" & Rows("ColumnName") & "],"
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ") VALUES("
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    DefaultValue = ""
                    ' There is no Try here, so every schema column must exist in dataTable2,
                    ' otherwise Item throws and ends the whole call.
                    If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                        Feldinhalt = AddedRows2(j).Item(Rows("ColumnName"))
                    Else
                        ' defaultdata rows hold a column name (0), default text (1) and a type
                        ' name for BuildSQLValue (2); the scan stops at the first empty name, and
                        ' a later matching row overrides an earlier one.
                        For i = 0 To defaultdata.GetUpperBound(0)
                            If Rows("ColumnName") = defaultdata(i, 0) Then
                                Feldinhalt = defaultdata(i, 1)
                                DefaultValue = defaultdata(i, 2)
                            End If
                            If defaultdata(i, 0) = "" Then Exit For
                        Next
                    End If

                    If Rows("ColumnName") = Autowert_Feld Then
                    Else
                        ' The value is converted to Date and cut to the first 10 characters of its
                        ' current-culture text, keeping the date part of "dd.mm.yyyy hh:mm:ss".
                        If Rows("ColumnName") = "Haltbarkeit" And Not Feldinhalt = "" Then Feldinhalt = Left((CType(Feldinhalt, Date)).ToString, 10)
                        If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                            ' The runtime type of the cell, e.g. "System.Decimal", picks the
                            ' formatting; schemaCol is a blank DataColumn, so it allows DBNull and
                            ' has type String, and an empty DefaultValue makes the default text
                            ' format as a string.
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, AddedRows2(j).Item(Rows("ColumnName")).GetType.ToString)
                        Else
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, DefaultValue)
                        End If
                        ' The " €" suffix is removed after formatting, so a string-typed price
                        ' '12,50 €' becomes '12,50'.
                        If Rows("ColumnName") = "Einzelpreis" Then Feldinhalt = Replace(Feldinhalt, " €", "")
                        strSQL = strSQL & Feldinhalt & ","
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ")"
                ' Errors are appended and the loop goes on with the next row.
                Mess2 = Mess2 & ExecSQLSQL(strSQL)

            Next j
        End If

        'Update_DataGridViewData : Update
        Dim ModifyRows() As DataRow = dataTable2.Select("", "", DataViewRowState.ModifiedCurrent)
        If ModifyRows.Length > 0 Then
            For j = 0 To ModifyRows.Length - 1
                strSQL = "UPDATE " & Tablename2 & " SET "
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    Try

                        ' A schema column missing from dataTable2 makes Item throw, and Continue
                        ' For skips it, so SET covers only columns present in both.
                        If Not IsDBNull(ModifyRows(j).Item(Rows("ColumnName"))) Then Feldinhalt = ModifyRows(j).Item(Rows("ColumnName"))
                        If Not Rows("ColumnName") = Autowert_Feld Then strSQL = strSQL & "[" & Rows("ColumnName") & "] = "
                    Catch ex As Exception
                        Continue For
                    End Try

                    ' The Autowert column goes into the WHERE instead of SET; if Autowert_Feld is
                    ' not among the schema columns, Mess2a and Klause1 stay "".
                    If Rows("ColumnName") = Autowert_Feld Then
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        Klause1 = Feldinhalt
                        Mess2a = Rows("ColumnName")
                    Else
                        If Rows("ColumnName") = "Haltbarkeit" And Not Feldinhalt = "" Then Feldinhalt = Left((CType(Feldinhalt, Date)).ToString, 10)
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        strSQL = strSQL & Feldinhalt & ", "
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & " WHERE [" & Mess2a & "] = " & Klause1
                Mess4 = Mess4 & ExecSQLSQL(strSQL)
            Next j
        End If

        'Update_DataGridViewData : Delete
        Dim DeleteRows() As DataRow = dataTable2.Select("", "", DataViewRowState.Deleted)
        If DeleteRows.Length > 0 Then
            ' Values of deleted rows cannot be read directly, so GetChanges copies them and
            ' RejectChanges on the copy restores their original values, making Rows(Del_Feld)
            ' readable; dataTable2 keeps its deleted rows.
            Schematab = dataTable2.GetChanges(DataRowState.Deleted)
            Schematab.RejectChanges() 'Originaldaten wieder herstellen
            For Each Rows In Schematab.Rows
                ' NumericSQLValue writes numeric keys bare and any other key as a quoted literal.
                strSQL = "DELETE FROM " & Tablename2 & " WHERE [" & Del_Feld & "] = " & NumericSQLValue(Rows(Del_Feld).ToString)
                ' When Del_Feld is not the query field, the delete is narrowed to the current
                ' parent value, e.g. "DELETE FROM T WHERE [Pos] = 3 AND [OrderNr] = 17".
                If Del_Feld <> Abfrage_Datafield Then
                    If Abfrage_Nr_Feldtyp = "" Then
                        strSQL = strSQL & " AND [" & Abfrage_Datafield & "] = '" & Replace(Abfrage_Nr.Text, "'", "''") & "'"
                    Else
                        strSQL = strSQL & " AND [" & Abfrage_Datafield & "] = " & NumericSQLValue(Abfrage_Nr.Text) & ""
                    End If
                End If
                Mess3 = Mess3 & ExecSQLSQL(strSQL)
            Next
        End If
        ' Any non-empty list produces the combined message, with all three labels present even
        ' when some lists are empty.
        If Not Mess2 = "" Or Not Mess4 = "" Or Not Mess3 = "" Then UID_DataGridView = "INSERT-Fehler: " & Mess2 & "; UPDATE-Fehler:" & Mess4 & "; DELETE_Fehler:" & Mess3
    End Function
    ''' <summary>
    ''' Same passes as UID_DataGridView for a RadTextBoxControl key, but the first failing statement
    ''' jumps to endXX: statements already run stay in the database and every later statement,
    ''' including the remaining passes, is skipped.
    ''' </summary>
    Function UID_DataGridView1(ByVal Tablename2 As String, ByVal Abfrage_Nr As Telerik.WinControls.UI.RadTextBoxControl, ByVal Abfrage_Datafield As String, ByVal dataTable2 As DataTable, ByVal defaultdata As String(,), ByVal DS_Counttext2 As String, ByVal Abfrage_Nr_Feldtyp As String, ByVal Autowert_Feld As String, ByVal Del_Feld As String) As String
        Dim Mess2, Mess2a, Mess3, Mess4, Feldinhalt, DefaultValue, Klause1 As String
        Dim i, j As Integer
        Dim Rows As DataRow
        Dim Schematab As DataTable = New DataTable
        Dim schemaCol As DataColumn = New DataColumn

        UID_DataGridView1 = "" : Mess2 = "" : Mess4 = "" : Mess3 = ""

        If Abfrage_Nr_Feldtyp = "" Then
            Schematab = GetTableSchema("SELECT * FROM " & Tablename2 & " WHERE [" & Abfrage_Datafield & "] = '" & Replace(Abfrage_Nr.Text, "'", "''") & "'")
        Else
            Schematab = GetTableSchema("SELECT * FROM " & Tablename2 & " WHERE [" & Abfrage_Datafield & "] = " & NumericSQLValue(Abfrage_Nr.Text))
        End If

        DS_Counttext2 = CType(dataTable2.Rows.Count, String)

        'Update_DataGridViewData : Insert
        Dim AddedRows2() As DataRow = dataTable2.Select("", "", DataViewRowState.Added)
        If AddedRows2.Length > 0 Then
            For j = 0 To AddedRows2.Length - 1
                strSQL = "INSERT INTO " & Tablename2 & " ("
                For Each Rows In Schematab.Rows
                    If Not Rows("ColumnName") = Autowert_Feld Then
                        strSQL = strSQL & "[" & Rows("ColumnName") & "],"
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ") VALUES("
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    DefaultValue = ""
                    If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                        Feldinhalt = AddedRows2(j).Item(Rows("ColumnName"))
                    Else
                        For i = 0 To defaultdata.GetUpperBound(0)
                            If Rows("ColumnName") = defaultdata(i, 0) Then
                                Feldinhalt = defaultdata(i, 1)
                                DefaultValue = defaultdata(i, 2)
                            End If
                            If defaultdata(i, 0) = "" Then Exit For
                        Next
                    End If

                    If Rows("ColumnName") = Autowert_Feld Then
                    Else
                        If Rows("ColumnName") = "Haltbarkeit" And Not Feldinhalt = "" Then Feldinhalt = Left((CType(Feldinhalt, Date)).ToString, 10)
                        If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, AddedRows2(j).Item(Rows("ColumnName")).GetType.ToString)
                        Else
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, DefaultValue)
                        End If
                        If Rows("ColumnName") = "Einzelpreis" Then Feldinhalt = Replace(Feldinhalt, " €", "")
                        strSQL = strSQL & Feldinhalt & ","
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ")"
                Mess2 = Mess2 & ExecSQLSQL(strSQL)
                ' Stopping here also skips the update and delete passes.
                If Not Mess2 = "" Then GoTo endXX
            Next j
        End If

        'Update_DataGridViewData : Update
        Dim ModifyRows() As DataRow = dataTable2.Select("", "", DataViewRowState.ModifiedCurrent)
        If ModifyRows.Length > 0 Then
            For j = 0 To ModifyRows.Length - 1
                strSQL = "UPDATE " & Tablename2 & " SET "
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    Try

                        If Not IsDBNull(ModifyRows(j).Item(Rows("ColumnName"))) Then Feldinhalt = ModifyRows(j).Item(Rows("ColumnName"))
                        If Not Rows("ColumnName") = Autowert_Feld Then strSQL = strSQL & "[" & Rows("ColumnName") & "] = "
                    Catch ex As Exception
                        Continue For
                    End Try

                    If Rows("ColumnName") = Autowert_Feld Then
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        Klause1 = Feldinhalt

                        Mess2a = Rows("ColumnName")
                    Else
                        If Rows("ColumnName") = "Haltbarkeit" And Not Feldinhalt = "" Then Feldinhalt = Left((CType(Feldinhalt, Date)).ToString, 10)
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        strSQL = strSQL & Feldinhalt & ", "
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & " WHERE [" & Mess2a & "] = " & Klause1
                Mess4 = Mess4 & ExecSQLSQL(strSQL)
                If Not Mess4 = "" Then GoTo endXX
            Next j
        End If

        'Update_DataGridViewData : Delete
        Dim DeleteRows() As DataRow = dataTable2.Select("", "", DataViewRowState.Deleted)
        If DeleteRows.Length > 0 Then
            Schematab = dataTable2.GetChanges(DataRowState.Deleted)
            Schematab.RejectChanges() 'Originaldaten wieder herstellen
            For Each Rows In Schematab.Rows
                strSQL = "DELETE FROM " & Tablename2 & " WHERE [" & Del_Feld & "] = " & NumericSQLValue(Rows(Del_Feld).ToString)
                If Del_Feld <> Abfrage_Datafield Then
                    If Abfrage_Nr_Feldtyp = "" Then
                        strSQL = strSQL & " AND [" & Abfrage_Datafield & "] = '" & Replace(Abfrage_Nr.Text, "'", "''") & "'"
                    Else
                        strSQL = strSQL & " AND [" & Abfrage_Datafield & "] = " & NumericSQLValue(Abfrage_Nr.Text) & ""
                    End If
                End If
                Mess3 = Mess3 & ExecSQLSQL(strSQL)
                If Not Mess3 = "" Then GoTo endXX
            Next
        End If
endXX:
        If Not Mess2 = "" Or Not Mess4 = "" Or Not Mess3 = "" Then UID_DataGridView1 = "INSERT-Fehler: " & Mess2 & "; UPDATE-Fehler:" & Mess4 & "; DELETE_Fehler:" & Mess3
    End Function

    ''' <summary>
    ''' MySQL counterpart of UID_DataGridView1: identifiers are written without brackets, the schema
    ''' comes from GetTableSchemaMySQL and statements go through ExecSQLSQLMySql; each error
    ''' variable keeps only the latest result, which is enough because the first failure stops the
    ''' run.
    ''' </summary>
    Function UID_DataGridView1MySQL(ByVal Tablename2 As String, ByVal Abfrage_Nr As Telerik.WinControls.UI.RadTextBoxControl, ByVal Abfrage_Datafield As String, ByVal dataTable2 As DataTable, ByVal defaultdata As String(,), ByVal DS_Counttext2 As String, ByVal Abfrage_Nr_Feldtyp As String, ByVal Autowert_Feld As String, ByVal Del_Feld As String) As String
        Dim Mess2, Mess2a, Mess3, Mess4, Feldinhalt, DefaultValue, Klause1 As String
        Dim i, j As Integer
        Dim Rows As DataRow
        Dim Schematab As DataTable = New DataTable
        Dim schemaCol As DataColumn = New DataColumn

        UID_DataGridView1MySQL = "" : Mess2 = "" : Mess4 = "" : Mess3 = ""

        If Abfrage_Nr_Feldtyp = "" Then
            ' Backslashes are doubled before apostrophes because MySQL string literals treat a
            ' backslash as an escape: a\b is sent as 'a\\b'.
            Schematab = GetTableSchemaMySQL("SELECT * FROM " & Tablename2 & " WHERE " & Abfrage_Datafield & "='" & Replace(Replace(Abfrage_Nr.Text, "\", "\\"), "'", "''") & "'")
        Else
            Schematab = GetTableSchemaMySQL("SELECT * FROM " & Tablename2 & " WHERE " & Abfrage_Datafield & "=" & NumericSQLValue(Abfrage_Nr.Text))
        End If

        DS_Counttext2 = CType(dataTable2.Rows.Count, String)

        'Update_DataGridViewData : Insert
        Dim AddedRows2() As DataRow = dataTable2.Select("", "", DataViewRowState.Added)
        If AddedRows2.Length > 0 Then
            For j = 0 To AddedRows2.Length - 1
                strSQL = "INSERT INTO " & Tablename2 & " ("
                For Each Rows In Schematab.Rows
                    If Not Rows("ColumnName") = Autowert_Feld Then
                        strSQL = strSQL & Rows("ColumnName") & ","
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ") VALUES("
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    DefaultValue = ""
                    If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                        Feldinhalt = AddedRows2(j).Item(Rows("ColumnName"))
                    Else
                        For i = 0 To defaultdata.GetUpperBound(0)
                            If Rows("ColumnName") = defaultdata(i, 0) Then
                                Feldinhalt = defaultdata(i, 1)
                                DefaultValue = defaultdata(i, 2)
                            End If
                            If defaultdata(i, 0) = "" Then Exit For
                        Next
                    End If

                    If Rows("ColumnName") = Autowert_Feld Then
                    Else
                        If Rows("ColumnName") = "Haltbarkeit" And Not Feldinhalt = "" Then Feldinhalt = Left((CType(Feldinhalt, Date)).ToString, 10)
                        If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, AddedRows2(j).Item(Rows("ColumnName")).GetType.ToString)
                        Else
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, DefaultValue)
                        End If
                        If Rows("ColumnName") = "Einzelpreis" Then Feldinhalt = Replace(Feldinhalt, " €", "")
                        strSQL = strSQL & Feldinhalt & ","
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ")"
                ' Assigned rather than appended; the jump on the next line makes the single
                ' failing statement the only one reported.
                Mess2 = ExecSQLSQLMySql(strSQL)
                If Not Mess2 = "" Then GoTo endXX
            Next j
        End If

        'Update_DataGridViewData : Update
        Dim ModifyRows() As DataRow = dataTable2.Select("", "", DataViewRowState.ModifiedCurrent)
        If ModifyRows.Length > 0 Then
            For j = 0 To ModifyRows.Length - 1
                strSQL = "UPDATE " & Tablename2 & " SET "
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    Try
                        If Not IsDBNull(ModifyRows(j).Item(Rows("ColumnName"))) Then Feldinhalt = ModifyRows(j).Item(Rows("ColumnName"))
                        If Not Rows("ColumnName") = Autowert_Feld Then strSQL = strSQL & Rows("ColumnName") & "="
                    Catch ex As Exception
                        Continue For
                    End Try

                    If Rows("ColumnName") = Autowert_Feld Then
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        Klause1 = Feldinhalt
                        Mess2a = Rows("ColumnName")
                    Else
                        If Rows("ColumnName") = "Haltbarkeit" And Not Feldinhalt = "" Then Feldinhalt = Left((CType(Feldinhalt, Date)).ToString, 10)
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        strSQL = strSQL & Feldinhalt & ", "
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & " WHERE " & Mess2a & "=" & Klause1
                Mess4 = ExecSQLSQLMySql(strSQL)
                If Not Mess4 = "" Then GoTo endXX
            Next j
        End If

        'Update_DataGridViewData : Delete
        Dim DeleteRows() As DataRow = dataTable2.Select("", "", DataViewRowState.Deleted)
        If DeleteRows.Length > 0 Then
            Schematab = dataTable2.GetChanges(DataRowState.Deleted)
            Schematab.RejectChanges() 'Originaldaten wieder herstellen
            For Each Rows In Schematab.Rows
                ' Same key handling as the SQL Server version, but without bracketed column names.
                strSQL = "DELETE FROM " & Tablename2 & " WHERE " & Del_Feld & " = " & NumericSQLValue(Rows(Del_Feld).ToString)
                If Del_Feld <> Abfrage_Datafield Then
                    If Abfrage_Nr_Feldtyp = "" Then
                        strSQL = strSQL & " AND " & Abfrage_Datafield & "='" & Replace(Replace(Abfrage_Nr.Text, "\", "\\"), "'", "''") & "'"
                    Else
                        strSQL = strSQL & " AND " & Abfrage_Datafield & "=" & NumericSQLValue(Abfrage_Nr.Text) & ""
                    End If
                End If
                Mess3 = ExecSQLSQLMySql(strSQL)
                If Not Mess3 = "" Then GoTo endXX
            Next
        End If
endXX:
        If Not Mess2 = "" Or Not Mess4 = "" Or Not Mess3 = "" Then UID_DataGridView1MySQL = "INSERT-Fehler: " & Mess2 & "; UPDATE-Fehler:" & Mess4 & "; DELETE_Fehler:" & Mess3
    End Function

    ''' <summary>
    ''' Same as UID_DataGridView1 for Tablename3 and dataTable3, without the Haltbarkeit date cut
    ''' and the Einzelpreis currency stripping.
    ''' </summary>
    Function UID_DataGridView2(ByVal Tablename3 As String, ByVal Abfrage_Nr As Telerik.WinControls.UI.RadTextBoxControl, ByVal Abfrage_Datafield As String, ByVal dataTable3 As DataTable, ByVal defaultdata As String(,), ByVal DS_Counttext2 As String, ByVal Abfrage_Nr_Feldtyp As String, ByVal Autowert_Feld As String, ByVal Del_Feld As String) As String
        Dim Mess2, Mess2a, Mess3, Mess4, Feldinhalt, DefaultValue, Klause1 As String
        Dim i, j As Integer
        Dim Rows As DataRow
        Dim Schematab As DataTable = New DataTable
        Dim schemaCol As DataColumn = New DataColumn

        UID_DataGridView2 = "" : Mess2 = "" : Mess4 = "" : Mess3 = ""

        If Abfrage_Nr_Feldtyp = "" Then
            Schematab = GetTableSchema("SELECT * FROM " & Tablename3 & " WHERE [" & Abfrage_Datafield & "] = '" & Replace(Abfrage_Nr.Text, "'", "''") & "'")
        Else
            Schematab = GetTableSchema("SELECT * FROM " & Tablename3 & " WHERE [" & Abfrage_Datafield & "] = " & NumericSQLValue(Abfrage_Nr.Text))
        End If

        DS_Counttext2 = CType(dataTable3.Rows.Count, String)

        'Update_DataGridViewData : Insert
        Dim AddedRows2() As DataRow = dataTable3.Select("", "", DataViewRowState.Added)
        If AddedRows2.Length > 0 Then
            For j = 0 To AddedRows2.Length - 1
                strSQL = "INSERT INTO " & Tablename3 & " ("
                For Each Rows In Schematab.Rows
                    If Not Rows("ColumnName") = Autowert_Feld Then
                        strSQL = strSQL & "[" & Rows("ColumnName") & "],"
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ") VALUES("
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    DefaultValue = ""
                    ' As in the other variants, no Try guards this lookup, so every schema column
                    ' must exist in dataTable3.
                    If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                        Feldinhalt = AddedRows2(j).Item(Rows("ColumnName"))
                    Else
                        For i = 0 To defaultdata.GetUpperBound(0)
                            If Rows("ColumnName") = defaultdata(i, 0) Then
                                Feldinhalt = defaultdata(i, 1)
                                DefaultValue = defaultdata(i, 2)
                            End If
                            If defaultdata(i, 0) = "" Then Exit For
                        Next
                    End If

                    If Rows("ColumnName") = Autowert_Feld Then
                    Else
                        If Not IsDBNull(AddedRows2(j).Item(Rows("ColumnName"))) Then
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, AddedRows2(j).Item(Rows("ColumnName")).GetType.ToString)
                        Else
                            Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, DefaultValue)
                        End If
                        strSQL = strSQL & Feldinhalt & ","
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & ")"
                Mess2 = Mess2 & ExecSQLSQL(strSQL)
                If Not Mess2 = "" Then GoTo endXX
            Next j
        End If

        'Update_DataGridViewData : Update
        Dim ModifyRows() As DataRow = dataTable3.Select("", "", DataViewRowState.ModifiedCurrent)
        If ModifyRows.Length > 0 Then
            For j = 0 To ModifyRows.Length - 1
                strSQL = "UPDATE " & Tablename3 & " SET "
                Klause1 = ""
                Mess2a = ""
                For Each Rows In Schematab.Rows
                    Feldinhalt = ""
                    Try
                        If Not IsDBNull(ModifyRows(j).Item(Rows("ColumnName"))) Then Feldinhalt = ModifyRows(j).Item(Rows("ColumnName"))
                        If Not Rows("ColumnName") = Autowert_Feld Then strSQL = strSQL & "[" & Rows("ColumnName") & "] = "
                    Catch ex As Exception
                        Continue For
                    End Try

                    If Rows("ColumnName") = Autowert_Feld Then
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        Klause1 = Feldinhalt
                        Mess2a = Rows("ColumnName")
                    Else
                        Feldinhalt = BuildSQLValue(schemaCol, Feldinhalt, False, ModifyRows(j).Item(Rows("ColumnName")).GetType.ToString)
                        strSQL = strSQL & Feldinhalt & ", "
                    End If
                Next
                strSQL = Trim(strSQL)
                strSQL = Mid(strSQL, 1, Len(strSQL) - 1)
                strSQL = strSQL & " WHERE [" & Mess2a & "] = " & Klause1
                Mess4 = Mess4 & ExecSQLSQL(strSQL)
                If Not Mess4 = "" Then GoTo endXX
            Next j
        End If

        'Update_DataGridViewData : Delete
        Dim DeleteRows() As DataRow = dataTable3.Select("", "", DataViewRowState.Deleted)
        If DeleteRows.Length > 0 Then
            Schematab = dataTable3.GetChanges(DataRowState.Deleted)
            ' RejectChanges works on the copy from GetChanges, so the deleted rows' original key
            ' values become readable while dataTable3 is left as it was.
            Schematab.RejectChanges() 'Originaldaten wieder herstellen
            For Each Rows In Schematab.Rows
                strSQL = "DELETE FROM " & Tablename3 & " WHERE [" & Del_Feld & "] = " & NumericSQLValue(Rows(Del_Feld).ToString)
                If Del_Feld <> Abfrage_Datafield Then
                    If Abfrage_Nr_Feldtyp = "" Then
                        strSQL = strSQL & " AND [" & Abfrage_Datafield & "] = '" & Replace(Abfrage_Nr.Text, "'", "''") & "'"
                    Else
                        strSQL = strSQL & " AND [" & Abfrage_Datafield & "] = " & NumericSQLValue(Abfrage_Nr.Text) & ""
                    End If
                End If
                Mess3 = Mess3 & ExecSQLSQL(strSQL)
                If Not Mess3 = "" Then GoTo endXX
            Next
        End If
endXX:
        If Not Mess2 = "" Or Not Mess4 = "" Or Not Mess3 = "" Then UID_DataGridView2 = "INSERT-Fehler: " & Mess2 & "; UPDATE-Fehler:" & Mess4 & "; DELETE_Fehler:" & Mess3
    End Function

    ''' <summary>
    ''' Writes "1", "2", ... into the row headers of every row but the last, which the Count - 2
    ''' bound leaves out; in a grid that allows adding rows that last row is the empty new-row line.
    ''' </summary>
    Sub AutoNumberRowsForGridView(ByRef dataGridView As DataGridView)
        If dataGridView Is Nothing = False Then
            Dim rowNum As Integer
            For rowNum = 0 To dataGridView.Rows.Count - 2
                ' The number text is used as the format string; having no placeholders,
                ' String.Format returns it unchanged.
                dataGridView.Rows(rowNum).HeaderCell.Value = String.Format((rowNum + 1).ToString, "0")
            Next
        End If
    End Sub



    ''' <summary>
    ''' Splits on dots and rejoins the first three parts, dropping anything after a third dot; input
    ''' with fewer than three parts throws IndexOutOfRangeException.
    ''' </summary>
    Function Datum_deutsch(ByRef Datum As String) As String
        Dim Werte As System.Array
        Werte = Split(Datum, ".")
        Datum_deutsch = Werte(0) & "." & Werte(1) & "." & Werte(2)
    End Function


    ''' <summary>
    ''' Reorders "dd.mm.yyyy" into "yyyy-mm-dd"; the input must be a bare date, since any text after
    ''' the year stays attached to the year part.
    ''' </summary>
    Function Datum_english(ByRef Datum As String) As String
        Dim Werte As System.Array
        Werte = Split(Datum, ".")
        Datum_english = Werte(2) & "-" & Werte(1) & "-" & Werte(0)
    End Function

    ''' <summary>
    ''' Claims customer KdNr for User through Benutzerverwaltung.Akt_Kunde; KdNr 0 clears the user's
    ''' claim. Returns "" when the claim was stored or the user already holds it, otherwise a
    ''' message naming the current holder or an SQL error text.
    ''' </summary>
    Function KdLock(ByVal User As String, ByVal KdNr As Integer) As String

        Dim schematab As DataTable = New DataTable
        Dim oleConn As SqlConnection = New System.Data.SqlClient.SqlConnection
        Dim oleConn1 As SqlConnection = New System.Data.SqlClient.SqlConnection
        Dim strSQLAusdruck, Mess As String

        Dim strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)

        oleConn = New System.Data.SqlClient.SqlConnection(strConn)
        oleConn1 = New System.Data.SqlClient.SqlConnection(strConn)

        ' oleConn1 runs the final UPDATE; the two lookups go through Load_Tabledata, which opens
        ' and closes oleConn on its own.
        oleConn1.Open()

        ' 0 skips both lookups and jumps to the UPDATE, which stores 0 for this user.
        If KdNr = 0 Then
            GoTo partx
        End If

        strSQLAusdruck = "Select [Benutzername] from [Benutzerverwaltung] WHERE [Akt_Kunde] = " & Trim(CStr(KdNr))
        Dim oleCmd As SqlCommand = New SqlCommand(strSQLAusdruck, oleConn1)

        Mess = ""
        Try

            Dim DS_Counttext As String = ""
            ' Load_Tabledata handles SQL errors itself and leaves DS_Counttext "", so a failed
            ' lookup is treated like a customer already in use.
            Load_Tabledata(strSQLAusdruck, schematab, oleConn, DS_Counttext)


            ' The literal text from Load_Tabledata means no user holds this customer, so the claim
            ' can be written.
            If DS_Counttext = "keine Datensätze" Then GoTo partx

        Catch oleDBErr As SqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQLAusdruck
            GoTo errex
        End Try

        ' Second lookup: whether the holder is this user, matched case-insensitively by
        ' uppercasing both sides; exactly one row means the claim is already his and "" is
        ' returned, while two matching rows yield "2 Datensätze" and fall through to the busy
        ' message.
        strSQLAusdruck = "Select [Benutzername] from [Benutzerverwaltung] WHERE [Akt_Kunde] = " & Trim(CStr(KdNr)) & " and UPPER([Benutzername]) = '" & Replace(UCase(User), "'", "''") & "'"
        oleCmd = New SqlCommand(strSQLAusdruck, oleConn1)

        Mess = ""
        Try
            Dim DS_Counttext As String = ""
            Load_Tabledata(strSQLAusdruck, schematab, oleConn, DS_Counttext)
            If DS_Counttext = "1 Datensatz" Then GoTo errex

        Catch oleDBErr As SqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQLAusdruck
            GoTo errex
        End Try

        ' The holder's name is read through feldread with the customer number as an unquoted
        ' numeric key.
        Mess = "Kunde " & Trim(CStr(KdNr)) & " bei Benutzer '" & feldread("Benutzerverwaltung", "Akt_Kunde", Trim(CStr(KdNr)), "Benutzername") & "' in Bearbeitung!!!"
        GoTo errex

partx:
        oleCmd = Nothing
        ' Akt_Kunde is overwritten, so claiming a new customer implicitly releases the one the
        ' user held before.
        strSQLAusdruck = "UPDATE [Benutzerverwaltung] SET [Akt_Kunde] = " & Trim(CStr(KdNr)) & " WHERE UPPER([Benutzername]) = '" & Replace(UCase(User), "'", "''") & "'"
        oleCmd = New SqlCommand(strSQLAusdruck, oleConn1)

        Mess = ""
        Try
            oleCmd.ExecuteNonQuery()

        Catch oleDBErr As SqlException
            Mess = "Fehler " & CStr(oleDBErr.ErrorCode) & ": " & oleDBErr.Message & " SQL: " & strSQLAusdruck
            GoTo errex
        End Try

errex:
        oleCmd = Nothing
        oleConn1.Close()
        oleConn1 = Nothing

        KdLock = Mess

    End Function
    'lesen festgelegter Satz und bestimmtes Feld
    Public Function feldread(ByVal tab As String, ByVal keyfield As String, ByVal keyvalue As String, ByVal feld As String) As String
        Dim dataset As New DataSet
        Dim dataTable As New DataTable
        Dim strSQL As String
        feldread = ""
        ' keyvalue is inserted as it stands, so callers quote text values themselves; keyfield is
        ' pasted before "=", which lets it carry extra conditions such as "LKZ='N' AND Tabelle" as
        ' Tabmgr does.
        strSQL = "SELECT " & feld & " FROM  " & tab & " WHERE " & keyfield & "=" & keyvalue & ""

        ' When loading fails the dataset ends with no tables, which the check below turns into "".
        Load_Dataset(strSQL, dataset)

        If dataset.Tables.Count = 0 Then
            GoTo partx
        End If
        dataTable = dataset.Tables(0)

        If dataTable.Rows.Count = 0 Then
            GoTo partx
        End If

        ' Brackets are removed so feld "[Spalten]" reads column "Spalten"; DBNull becomes ""
        ' through ToString.
        feldread = Trim(dataTable.Rows(0).Item(Replace(Replace(feld, "[", ""), "]", "")).ToString)
partx:
    End Function

    ''' <summary>
    ''' Returns the highest id of tab as text via ORDER BY id DESC LIMIT 1, or "" for an empty table
    ''' or a failed query.
    ''' </summary>
    Function GetlastrowMySQL(ByVal tab As String) As String
        Dim dataset As New DataSet
        Dim dataTable As New DataTable
        Dim strSQL As String
        GetlastrowMySQL = ""
        strSQL = "SELECT id FROM  " & tab & " order by id DESC LIMIT 1"

        Load_DatasetMySQL(strSQL, dataset)

        If dataset.Tables.Count = 0 Then
            GoTo partx
        End If
        dataTable = dataset.Tables(0)

        If dataTable.Rows.Count = 0 Then
            GoTo partx
        End If

        ' A NULL id would make Trim fail on DBNull; the query relies on id having values.
        GetlastrowMySQL = Trim(dataTable.Rows(0).Item("id"))
partx:
    End Function

    ''' <summary>
    ''' SQL Server counterpart of GetlastrowMySQL using TOP 1 on [ID].
    ''' </summary>
    Function Getlastrow(ByVal tab As String) As String
        Dim dataset As New DataSet
        Dim dataTable As New DataTable
        Dim strSQL As String
        Getlastrow = ""
        strSQL = "SELECT Top 1 [ID] FROM  " & tab & " order by [ID] DESC "

        Load_Dataset(strSQL, dataset)

        If dataset.Tables.Count = 0 Then
            GoTo partx
        End If
        dataTable = dataset.Tables(0)

        If dataTable.Rows.Count = 0 Then
            GoTo partx
        End If

        Getlastrow = Trim(dataTable.Rows(0).Item("ID"))
partx:
    End Function


    ''' <summary>
    ''' Fills a new DataSet from strSQL on SQL Server; here the open connection object itself goes
    ''' to the adapter, which then uses it without opening another; only SqlException is caught and
    ''' shown.
    ''' </summary>
    Sub Load_Dataset(ByVal strSQL As String, ByRef dtSet As DataSet)
        Dim strConn As String

        Dim oleConn As SqlConnection = New System.Data.SqlClient.SqlConnection

        Try
            strConn = ConfigurationManager.AppSettings("ARCHIVDBConnectionString")
            strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
            oleConn = New System.Data.SqlClient.SqlConnection(strConn)

            oleConn.Open()

            Dim dtCmd As New System.Data.SqlClient.SqlDataAdapter(strSQL, oleConn)

            ' The caller's DataSet is replaced before Fill, so a failing Fill leaves it new and
            ' empty, which feldread, Getlastrow and Summe_feld read as "no data".
            dtSet = New System.Data.DataSet
            Dim dataTable As New DataTable
            dtCmd.Fill(dtSet)
            ' strSQL must return at least one result set; otherwise Tables(0) throws an exception
            ' that the SqlException handler does not catch.
            dataTable = dtSet.Tables(0)

            oleConn.Close()

        Catch oleDBErr As SqlException
            MsgBox("DB-Fehler: " & oleDBErr.ErrorCode.ToString & ": " & oleDBErr.Message, , "Information")
            oleConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sums feld over rows where keyfield equals keyvalue (inserted as it stands, so the caller
    ''' quotes text) and returns it formatted "n2" in the current culture, e.g. 1234.5 gives
    ''' "1.234,50" under German settings; no match or a failed query gives "0,00".
    ''' </summary>
    Public Function Summe_feld(ByVal tab As String, ByVal keyfield As String, ByVal keyvalue As String, ByVal feld As String) As String
        Dim dataset As New DataSet
        Dim dataTable As New DataTable
        Dim strSQL As String
        Summe_feld = "0,00"
        ' Grouping by the key column yields at most one row for a single key value.
        strSQL = "SELECT Sum([" & feld & "]) as Summe FROM  " & tab & " WHERE " & keyfield & "=" & keyvalue & " GROUP BY " & keyfield & " "

        Load_Dataset(strSQL, dataset)

        If dataset.Tables.Count = 0 Then
            GoTo partx
        End If
        dataTable = dataset.Tables(0)

        If dataTable.Rows.Count = 0 Then
            GoTo partx
        End If

        Summe_feld = Format(dataTable.Rows(0).Item("Summe"), "n2")
partx:
    End Function

    ''' <summary>
    ''' Shows only the grid columns listed in Tabellenmanager for "tabname|USER" (user in upper
    ''' case), falling back to "tabname|Alle"; when neither entry has a column list the grid is left
    ''' unchanged.
    ''' </summary>
    Sub Tabmgr(ByRef RadGridView1 As Telerik.WinControls.UI.RadGridView, ByRef tabname As String, user As String)
        Dim i As Integer = 0
        Dim Spalten As String = ""
        Dim datarow As String = ""
        Dim Mess As String = ""
        ' Apostrophes are doubled and the key quoted, because feldread pastes keyvalue into the
        ' SQL as it stands.
        Dim Hkey As String = "'" & Replace(tabname & "|" & UCase(user), "'", "''") & "'"

        Spalten = feldread("Tabellenmanager", "LKZ='N' AND Tabelle", Hkey, "Spalten")
        datarow = feldread("Tabellenmanager", "LKZ='N' AND Tabelle", Hkey, "Alias")
        If Spalten = "" Then
            'Prüfen auf Alle
            Hkey = "'" & tabname & "|Alle'"
            Spalten = feldread("Tabellenmanager", "LKZ='N' AND Tabelle", Hkey, "Spalten")
            datarow = feldread("Tabellenmanager", "LKZ='N' AND Tabelle", Hkey, "Alias")
            If Spalten = "" Then
                GoTo partx
            End If
        End If

        ' The trailing comma gives each Split result an empty last item, which the loop bound
        ' Length - 2 skips: "Nr,Name" becomes {"Nr","Name",""} and i runs 0..1. Aliases apply only
        ' if both lists have equal length: "Nummer,Name" renames both headers, "Nummer" alone
        ' renames none.
        Spalten = Spalten + ","
        datarow = datarow + ","
        Dim SpaltenListe = Spalten.Split(New Char() {","c})
        Dim AliasListe = datarow.Split(New Char() {","c})

        For Each column As GridViewColumn In RadGridView1.Columns
            If TypeOf column Is GridViewDataColumn Then
                Dim col = TryCast(column, GridViewDataColumn)

                ' Every data column is hidden first, so only listed columns end up visible; names
                ' are compared case-insensitively.
                col.IsVisible = False ' set column invisible

                For i = 0 To SpaltenListe.length - 2 'check if column must make visible (from tabmgr)
                    Dim Spaltenname = UCase(col.Name)
                    If Spaltenname = UCase(SpaltenListe(i)) Then
                        col.IsVisible = True ' set column visible
                        If AliasListe.length = SpaltenListe.length Then ' check column must rename (tabmgr)
                            col.HeaderText = AliasListe(i)
                        End If
                        Exit For
                    End If
                Next
                i = i + 1
            End If
        Next
partx:
    End Sub

    ''' <summary>
    ''' MySQL counterpart of Load_Dataset; the connection object is created before the Try, and the
    ''' same new-and-empty DataSet rule applies when Fill fails.
    ''' </summary>
    Sub Load_DatasetMySQL(ByVal strSQL As String, ByRef dtSet As DataSet)
        Dim strConn As String
        strConn = System.Configuration.ConfigurationManager.AppSettings("MySQLDB")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
        Dim oleConn As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(strConn)

        Try
            oleConn.Open()

            Dim dtCmd As New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, oleConn)

            dtSet = New System.Data.DataSet
            Dim dataTable As New DataTable
            dtCmd.Fill(dtSet)
            dataTable = dtSet.Tables(0)

            oleConn.Close()

        Catch oleDBErr As MySql.Data.MySqlClient.MySqlException
            MsgBox("DB-Fehler: " & oleDBErr.ErrorCode.ToString & ": " & oleDBErr.Message, , "Information")
            oleConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' MySQL counterpart of feldread that selects all columns and reads feld by exact name, so feld
    ''' must be given without brackets.
    ''' </summary>
    Function feldreadMySQL(ByVal tab As String, ByVal keyfield As String, ByVal keyvalue As String, ByVal feld As String) As String
        Dim dataset As New DataSet
        Dim dataTable As New DataTable
        Dim strSQL As String
        feldreadMySQL = ""
        strSQL = "SELECT * FROM  " & tab & " WHERE " & keyfield & "=" & keyvalue & ""

        Load_DatasetMySQL(strSQL, dataset)

        If dataset.Tables.Count = 0 Then
            GoTo partx
        End If
        dataTable = dataset.Tables(0)

        If dataTable.Rows.Count = 0 Then
            GoTo partx
        End If

        feldreadMySQL = Trim(dataTable.Rows(0).Item(feld).ToString)
partx:
    End Function

    ''' <summary>
    ''' MySQL counterpart of Load_Tabledata with the same count texts and the same behaviour on SQL
    ''' errors.
    ''' </summary>
    Sub Load_TabledataMySql(ByVal strSQL As String, ByRef dataTable1 As DataTable, ByRef oleConn1 As MySql.Data.MySqlClient.MySqlConnection, ByRef DS_Counttext As String)
        Dim strConn As String
        Try
            strConn = System.Configuration.ConfigurationManager.AppSettings("MySQLDB")
            strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
            oleConn1 = New MySql.Data.MySqlClient.MySqlConnection(strConn)
            oleConn1.Open()

            Dim dtCmd1 As New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, oleConn1.ConnectionString)

            Dim dtSet As New System.Data.DataSet
            dataTable1 = New DataTable
            dtCmd1.Fill(dtSet)
            dataTable1 = dtSet.Tables(0)

            DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
            If dataTable1.Rows.Count = 0 Then
                DS_Counttext = "keine Datensätze"
            End If
            If dataTable1.Rows.Count = 1 Then
                DS_Counttext = "1 Datensatz"
            End If
            oleConn1.Close()

        Catch oleDBErr As MySql.Data.MySqlClient.MySqlException
            MsgBox("DB-Fehler: " & oleDBErr.ErrorCode.ToString & ": " & oleDBErr.Message & " SQL= " & strSQL, , "Information")
            oleConn1.Close()

        End Try

    End Sub

    ''' <summary>
    ''' MySQL counterpart of Load_RadDatagrid; the MySQL command builder likewise attaches to the
    ''' returned adapter.
    ''' </summary>
    Sub Load_RadDatagridMySql(ByVal strSQL As String, ByRef DataGridView1 As Telerik.WinControls.UI.RadGridView, ByRef dataTable1 As DataTable, ByRef dtSet As DataSet, ByRef oleConn1 As MySql.Data.MySqlClient.MySqlConnection, ByRef dtCmd As MySql.Data.MySqlClient.MySqlDataAdapter, ByRef DS_Counttext As String, cbldr As MySql.Data.MySqlClient.MySqlCommandBuilder, ByRef bSource As BindingSource)
        Dim strConn As String
        strConn = System.Configuration.ConfigurationManager.AppSettings("MySQLDB")
        strConn = Replace(Replace(Replace(Replace(strConn, "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser)
        oleConn1 = New MySql.Data.MySqlClient.MySqlConnection(strConn)
        oleConn1.Open()

        dtCmd = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, oleConn1.ConnectionString)
        cbldr = New MySql.Data.MySqlClient.MySqlCommandBuilder(dtCmd)
        cbldr.RefreshSchema()

        dataTable1 = New DataTable
        dtCmd.Fill(dataTable1)

        DS_Counttext = dataTable1.Rows.Count.ToString + " Datensätze"
        If dataTable1.Rows.Count = 0 Then
            DS_Counttext = "keine Datensätze"
        End If
        If dataTable1.Rows.Count = 1 Then
            DS_Counttext = "1 Datensatz"
        End If

        bSource.DataSource = dataTable1

        DataGridView1.DataSource = bSource

        oleConn1.Close()
    End Sub

    ''' <summary>
    ''' Returns the settings file path: the Clientpfad setting appended to a fixed folder under
    ''' local application data. It creates that folder and its tmp subfolder and empties tmp once
    ''' per process; any IO error is shown and "" returned, leaving AppIniFile unset so the next
    ''' call tries again.
    ''' </summary>
    Public Function IniPath() As String
        Dim file1 As String

        file1 = System.Configuration.ConfigurationManager.AppSettings("Clientpfad")
        Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\" & "Doc2Archiv"
        'Verzeichnis im Applikation Daten Ordner
        Try
            If System.IO.Directory.Exists(path) = False Then System.IO.Directory.CreateDirectory(path)
            If System.IO.Directory.Exists(path & "\" & "tmp") = False Then System.IO.Directory.CreateDirectory(path & "\" & "tmp")
            ' The flag is set before deleting, so a delete that fails is not retried later in the
            ' same process.
            If System.IO.Directory.Exists(path & "\" & "tmp") = True And Not tmpGeleert Then
                tmpGeleert = True
                Dim FolderPath As String = path & "\" & "tmp"
                ' Only files directly inside tmp are deleted; subfolders and their contents are
                ' kept.
                For Each foundFile As String In System.IO.Directory.GetFiles(FolderPath, "*.*",
                    IO.SearchOption.TopDirectoryOnly)
                    File.Delete(foundFile) 'Datei löschen
                Next
            End If
        Catch ex As Exception
            Telerik.WinControls.RadMessageBox.Show(ex.ToString, "Fehler")
            Return ""
        End Try
        ' Once cached, the path is reused; Clientpfad is read on every call but only matters for
        ' the first successful one.
        If Len(AppIniFile) = 0 Then
            If Right(path, 1) = "\" Then
                AppIniFile = path & file1
            Else
                AppIniFile = path & "\" & file1
            End If

        End If
        IniPath = AppIniFile
    End Function

    'Verzeichnis im Applikation Daten Ordner für Inifile
    Public Function IniRead(ByRef Section As String, ByRef Key As String) As String
        ' The buffer holds 500 characters; the profile API truncates longer values to fit, one
        ' slot going to the terminating null.
        Dim strValue As New StringBuilder(500)
        Dim Ergebnis As Integer

        IniRead = ""
        ' The API returns the number of characters copied; a missing key or an empty value both
        ' give 0 and thus "". Calling IniPath here also triggers folder creation and the one-time
        ' tmp cleanup.
        Ergebnis = GetPrivateProfileStringW(Section, Key, "", strValue, strValue.Capacity, IniPath)

        If Ergebnis > 0 Then
            IniRead = strValue.ToString
        End If

    End Function

    ''' <summary>
    ''' Writes Value under Section and Key in the settings file through the Windows profile API;
    ''' only exceptions are caught and shown, not a failure reported through the call's return
    ''' value.
    ''' </summary>
    Public Sub IniWrite(ByRef Section As String, ByRef Key As String, ByRef Value As String)

        Try
            WritePrivateProfileStringA(Section, Key, Value, IniPath)
        Catch ex As Exception
            Telerik.WinControls.RadMessageBox.Show(ex.ToString, "Fehler")
        End Try

    End Sub

End Class
