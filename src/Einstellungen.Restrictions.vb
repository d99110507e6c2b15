' Fills the restrictions page of the settings form with two drop-down lists, one of users and one
' of areas, and a grid of access restrictions that names each entry's user and area.
' RadPageViewPage4_load chooses the MSSQL or MySQL path from LoginForm1.DBtyp. It builds a
' connection string from a template in the app settings, reads rows marked LKZ='N' and binds them
' to the lists as Item objects. Its Art argument selects the work: "0" fills both lists, "1" only
' the user list and "2" only the area list, while the grid is reloaded in every case. Each list
' reloads itself through this method whenever it receives focus.
Imports System.Configuration
Imports MySql.Data.MySqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.Data

Partial Public Class Einstellungen
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Art is compared as a string, so any value other than "0", "1" or "2" fills neither list but
    ''' still reloads the grid and Label3.
    ''' </summary>
    Private Sub RadPageViewPage4_load(Art As String)
        Dim dsListe As New DataSet
        Dim daListe As New SqlClient.SqlDataAdapter
        Dim dtListe As New DataTable
        Dim connListe As New SqlClient.SqlConnection
        Dim daListeMy As New MySqlDataAdapter
        Dim connListeMy As New MySqlConnection

        Me.Cursor = Cursors.WaitCursor

        If LoginForm1.DBtyp = "MSSQL" Then
            If Art = "0" Or Art = "1" Then
                dsListe = New DataSet
                daListe = New SqlClient.SqlDataAdapter
                dtListe = New DataTable
                connListe = New SqlClient.SqlConnection

                ' The template holds the markers XXX, YYY, ZZZ and PPP, which are replaced in turn
                ' by the server name, archive database name, port and archive user password from
                ' LoginForm1. The MySQL branch does the same with the MySQLDB setting.
                connListe = New SqlClient.SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                connListe.Open()

                ' Only rows with LKZ='N' are listed, sorted by user name, and Fill puts them into
                ' the first table of the data set.
                daListe = New SqlClient.SqlDataAdapter("SELECT * FROM [Benutzerverwaltung] WHERE LKZ='N' ORDER BY [Benutzername]", connListe.ConnectionString)

                dsListe = New DataSet
                daListe.Fill(dsListe)
                dtListe = dsListe.Tables(0)

                ' The list starts with a placeholder of Id 0, so the database rows begin at index
                ' 1; with three users the list holds four entries. CType raises an exception if an
                ' ID is null or not numeric.
                Dim models = New List(Of Item)()
                models.Add(New Item(0, "--- Auswahl ---"))
                For intRow As Integer = 0 To dtListe.Rows.Count - 1
                    models.Add(New Item(CType(dtListe.Rows(intRow)("ID"), Integer), dtListe.Rows(intRow)("Benutzername").ToString))
                Next

                ' DisplayMember and ValueMember name the Item properties, so the list shows
                ' Description and reports Id as its value.
                RadDropDownList1.DataSource = models
                RadDropDownList1.DisplayMember = "Description"
                RadDropDownList1.ValueMember = "Id"

                RadDropDownList1.Refresh()


                connListe.Close()

            End If

            ' Same steps as the user list, here for the Bereiche table, filling RadDropDownList2.
            If Art = "0" Or Art = "2" Then
                dsListe = New DataSet
                daListe = New SqlClient.SqlDataAdapter
                dtListe = New DataTable
                connListe = New SqlClient.SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                connListe.Open()

                daListe = New SqlClient.SqlDataAdapter("SELECT * FROM [Bereiche] WHERE LKZ='N' ORDER BY [Bereich]", connListe.ConnectionString)

                dsListe = New DataSet
                daListe.Fill(dsListe)
                dtListe = dsListe.Tables(0)

                Dim models = New List(Of Item)()
                models.Add(New Item(0, "--- Auswahl ---"))
                For intRow As Integer = 0 To dtListe.Rows.Count - 1
                    models.Add(New Item(CType(dtListe.Rows(intRow)("ID"), Integer), dtListe.Rows(intRow)("Bereich").ToString))
                Next

                RadDropDownList2.DataSource = models
                RadDropDownList2.DisplayMember = "Description"
                RadDropDownList2.ValueMember = "Id"

                RadDropDownList2.Refresh()

                connListe.Close()

            End If
        Else
            ' The MySQL branch repeats both list loads with MySqlClient types and unbracketed
            ' table and column names.
            If Art = "0" Or Art = "1" Then
                dsListe = New DataSet
                daListeMy = New MySqlDataAdapter
                dtListe = New DataTable
                connListeMy = New MySqlConnection

                connListeMy = New MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                connListeMy.Open()

                daListeMy = New MySqlDataAdapter("SELECT * FROM Benutzerverwaltung WHERE LKZ='N' ORDER BY Benutzername", connListeMy.ConnectionString)

                dsListe = New DataSet
                daListeMy.Fill(dsListe)
                dtListe = dsListe.Tables(0)

                Dim models = New List(Of Item)()
                models.Add(New Item(0, "--- Auswahl ---"))
                For intRow As Integer = 0 To dtListe.Rows.Count - 1
                    models.Add(New Item(CType(dtListe.Rows(intRow)("ID"), Integer), dtListe.Rows(intRow)("Benutzername").ToString))
                Next

                RadDropDownList1.DataSource = models
                RadDropDownList1.DisplayMember = "Description"
                RadDropDownList1.ValueMember = "Id"

                RadDropDownList1.Refresh()

                connListeMy.Close()

            End If

            If Art = "0" Or Art = "2" Then
                dsListe = New DataSet
                daListeMy = New MySqlDataAdapter
                dtListe = New DataTable
                connListeMy = New MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))
                connListeMy.Open()

                daListeMy = New MySqlDataAdapter("SELECT * FROM Bereiche WHERE LKZ='N' ORDER BY Bereich", connListeMy.ConnectionString)

                dsListe = New DataSet
                daListeMy.Fill(dsListe)
                dtListe = dsListe.Tables(0)

                Dim models = New List(Of Item)()
                models.Add(New Item(0, "--- Auswahl ---"))
                For intRow As Integer = 0 To dtListe.Rows.Count - 1
                    models.Add(New Item(CType(dtListe.Rows(intRow)("ID"), Integer), dtListe.Rows(intRow)("Bereich").ToString))
                Next

                RadDropDownList2.DataSource = models
                RadDropDownList2.DisplayMember = "Description"
                RadDropDownList2.ValueMember = "Id"

                RadDropDownList2.Refresh()

                connListeMy.Close()

            End If
        End If

        ' The grid query turns BenutzerID and BereichID into the user name and area text through
        ' correlated subqueries, so a restriction whose user or area row does not exist shows no
        ' value in that cell.
        Tablename4 = "Zugriffsbeschraenkungen"
        Dim strLabelText As String
        strLabelText = ""

        If LoginForm1.DBtyp = "MSSQL" Then
            ' Unlike the MySQL query, this one also keeps rows whose LKZ is null.
            strSQL4 = "SELECT ID,(Select Benutzername from Benutzerverwaltung Where " + Tablename4 + ".BenutzerID=Benutzerverwaltung.ID) as Name, (Select Bereich from Bereiche Where " + Tablename4 + ".BereichID=ID) as Bereich,LKZ FROM " + Tablename4 + " WHERE (LKZ='N' OR LKZ IS NULL) ORDER BY Bereich "
            ' The loader receives the form-level table, data set, connection, command, command
            ' builder and binding source for page 4, so other code on the form works on the same
            ' objects. MySQL uses the oleConn6, dtCmd6 and cbldr6 set instead.
            oDBClasses.Load_RadDatagrid(strSQL4, RadGridView1, dataTable4, dtSet4, oleConn5, dtCmd5, strLabelText, cbldr5, myBindingSource4)
        Else
            strSQL4 = "SELECT ID,(Select Benutzername from Benutzerverwaltung Where " + Tablename4 + ".BenutzerID=Benutzerverwaltung.ID) as Name, (Select Bereich from Bereiche Where " + Tablename4 + ".BereichID=ID) as Bereich,LKZ FROM " + Tablename4 + " WHERE LKZ='N' ORDER BY Bereich "
            oDBClasses.Load_RadDatagridMySql(strSQL4, RadGridView1, dataTable4, dtSet4, oleConn6, dtCmd6, strLabelText, cbldr6, myBindingSource4)
        End If

        ' Formatting runs only after the grid has been filled and bound.
        SetFormatting_dataGridView4()

        ' Label3 shows whatever text the load call left in strLabelText.
        Label3.Text = strLabelText
        Label3.Refresh()

        Me.Cursor = Cursors.Default

        ' Only the page load moves the focus; a list that rereads its entries keeps it.
        If Art = "0" Then RadGridView1.Focus()

    End Sub

    ''' <summary>
    ''' Plain value pair bound to the drop-down lists; the property names Id and Description must
    ''' match the strings set as ValueMember and DisplayMember.
    ''' </summary>
    Public Class Item
        Private m_Id As Integer
        Private m_Description As String

        Public Property Id() As Integer
            Get
                Return m_Id
            End Get
            Set(value As Integer)
                m_Id = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(value As String)
                m_Description = value
            End Set
        End Property

        Public Sub New(id As Integer, description As String)
            Me.Id = id
            Me.Description = description
        End Sub
    End Class

    ''' <summary>
    ''' Each time the user list receives focus it is read again from the database with Art "1", so
    ''' users added or flagged elsewhere show up without reopening the form; the grid is reloaded as
    ''' well.
    ''' </summary>
    Private Sub RadDropDownList1_GotFocus(sender As Object, e As EventArgs) Handles RadDropDownList1.GotFocus
        RadPageViewPage4_load("1")
        RadDropDownList1.Refresh()
    End Sub

    ''' <summary>
    ''' Same for the area list, which is reread with Art "2" on every focus.
    ''' </summary>
    Private Sub RadDropDownList2_GotFocus(sender As Object, e As EventArgs) Handles RadDropDownList2.GotFocus
        RadPageViewPage4_load("2")
        RadDropDownList2.Refresh()
    End Sub
End Class
