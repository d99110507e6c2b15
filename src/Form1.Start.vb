' Builds the main archive window once a user has logged in. It checks for an update, applies the
' theme, German localization and rounded control shapes, then shows the login dialog and quits
' unless the login succeeds and the licence check passes. If the archive function is on, it fills
' the year and month pickers and loads the archive list into RadGridView3, taking the MSSQL or
' MySQL path from LoginForm1.DBtyp. It also fills the two area drop-downs according to
' LoginForm1.Programmversion. The class-level adapters, tables, builders and binding sources
' declared at the end hold the grid state that these loads fill.
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.IO
Imports System.Configuration
Imports System.Deployment.Application
Imports System.Security.Principal
Imports Telerik.WinControls.RichTextEditor.UI
Imports Telerik.WinControls.RichTextEditor
Imports Telerik.WinControls.RichTextEditor.UI.Commands
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Popup.Controls.FilterPopup
Imports Telerik.WinControls.UI.Dialogs
Imports Telerik.WinControls.Documents.Model
Imports Telerik.WinControls.Localization
Imports Telerik.WinControls.RichTextEditor.UI.Formatting
Imports Telerik.WinControls.RichTextEditor.Design
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.Primitives.MouseButtons
Imports Telerik.WinControls.UI.Composition
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.FileDialogs
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Extensibility
Imports Telerik.Windows.Documents.FormatProviders
Imports Telerik.Windows.Documents.Fixed
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xls
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.Txt
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Model.Shapes
Imports Telerik.Windows.Data
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports System.ComponentModel
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.Windows.Documents.FormatProviders.Pdf
Imports Path = System.IO.Path
Imports System.Drawing.Printing
Imports Telerik.Windows.Documents.Spreadsheet.Expressions

Imports System.Data.SqlClient
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.Csv
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.WinControls.RadEdit
Imports sevSoft
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI.Export
Imports MySql.Data.MySqlClient
Imports Telerik.Windows.Documents.Spreadsheet
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Doc2Archiv.GermanLocalizations

Imports BitMiracle.Docotic.Pdf
Imports System.Security.Permissions

Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()

        ' The update check runs only when the install directory path contains DOC2ARCHIVAPP, in
        ' any letter case, since UCase is applied first; if CheckApplicationUpdate returns True,
        ' End stops the process before any form code runs.
        If InStr(UCase(My.Application.Info.DirectoryPath), "DOC2ARCHIVAPP") > 0 Then
            If CheckApplicationUpdate() Then
                End
            End If
        End If

        ' These are declared up front so both database branches further down can use them; dt1
        ' stays an empty table unless the Allgemein branch refills it.
        Dim Table1 As New DataSet()
        Dim sqlda1 As New System.Data.SqlClient.SqlDataAdapter()
        Dim dt1 As New DataTable
        Dim oleConn1 As New SqlClient.SqlConnection
        Dim sqlda2 As New MySqlDataAdapter()
        Dim oleConn2 As New MySqlConnection

        ' Dieser Aufruf ist für den Designer erforderlich.
        Call InitializeComponent()
        ' The theme package has to be loaded from the images folder before ApplicationThemeName
        ' can refer to the theme it contains.
        ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath + "\images\Office2019LightOrange.tssp")
        ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"
        ' The PDF library licence is registered here, before any form code uses that library.
        BitMiracle.Docotic.LicenseManager.AddLicenseData("DOCOTIC-LICENSE-KEY")

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Dim Ergebnis As String

        Dim password1 As String = "SEVLOCK-PASSWORD"
        Dim mySevLock As New sevLock(password1)
        ' CurrentProvider is static, so each assignment switches that kind of control to German
        ' texts for the whole application, not only for this form.
        LocalizationProvider(Of RadGridLocalizationProvider).CurrentProvider = New GermanRadGridLocalizationProvider
        LocalizationProvider(Of RadTimePickerLocalizationProvider).CurrentProvider = New GermanTimePickerLocalizationProvider
        LocalizationProvider(Of FileDialogsLocalizationProvider).CurrentProvider = New GermanFileDialogsLocalizationProvider
        LocalizationProvider(Of PrintDialogsLocalizationProvider).CurrentProvider = New GermanPrintDialogsLocalizationProvider
        LocalizationProvider(Of DataFilterLocalizationProvider).CurrentProvider = New GermanDataFilterLocalizationProvider
        LocalizationProvider(Of CalendarLocalizationProvider).CurrentProvider = New GermanCalendarLocalizationProvider
        LocalizationProvider(Of RadPictureBoxLocalizationProvider).CurrentProvider = New GermanPictureBoxLocalizationProvider
        LocalizationProvider(Of Telerik.WinControls.UI.Localization.PdfViewerLocalizationProvider).CurrentProvider = New GermanPdfViewerLocalizationProvider
        ' Buttons and text boxes get rounded corners with a radius of 5 on their element only; the
        ' controls below also set ApplyShapeToControl, which clips the whole control to the
        ' rounded shape.
        RadButton1.ButtonElement.Shape = New RoundRectShape(5)
        RadButton2.ButtonElement.Shape = New RoundRectShape(5)
        RadButton6.ButtonElement.Shape = New RoundRectShape(5)
        RadButton7.ButtonElement.Shape = New RoundRectShape(5)
        RadButton8.ButtonElement.Shape = New RoundRectShape(5)
        RadTextBox1.TextBoxElement.Shape = New RoundRectShape(5)
        RadTextBox2.TextBoxElement.Shape = New RoundRectShape(5)
        RadTextBox4.TextBoxElement.Shape = New RoundRectShape(5)
        RadTextBox5.TextBoxElement.Shape = New RoundRectShape(5)
        RadGridView1.RootElement.Shape = New RoundRectShape(5)
        RadGridView1.RootElement.ApplyShapeToControl = True
        RadGridView2.RootElement.Shape = New RoundRectShape(5)
        RadGridView2.RootElement.ApplyShapeToControl = True
        RadGridView3.RootElement.Shape = New RoundRectShape(5)
        RadGridView3.RootElement.ApplyShapeToControl = True
        RadPdfViewer1.RootElement.Shape = New RoundRectShape(5)
        RadPdfViewer1.RootElement.ApplyShapeToControl = True
        RadPdfViewerNavigator1.RootElement.Shape = New RoundRectShape(5)
        RadPdfViewerNavigator1.RootElement.ApplyShapeToControl = True
        RadPdfViewer2.RootElement.Shape = New RoundRectShape(5)
        RadPdfViewer2.RootElement.ApplyShapeToControl = True
        RadPdfViewerNavigator2.RootElement.Shape = New RoundRectShape(5)
        RadPdfViewerNavigator2.RootElement.ApplyShapeToControl = True
        RadDropDownList1.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList1.RootElement.ApplyShapeToControl = True
        RadDropDownList2.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList2.RootElement.ApplyShapeToControl = True
        RadDropDownList3.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList3.RootElement.ApplyShapeToControl = True
        RadDropDownList4.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList4.RootElement.ApplyShapeToControl = True
        RadDropDownList5.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList5.RootElement.ApplyShapeToControl = True
        RadDropDownList6.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList6.RootElement.ApplyShapeToControl = True
        RadDropDownList7.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList7.RootElement.ApplyShapeToControl = True
        RadDropDownList8.RootElement.Shape = New RoundRectShape(5)
        RadDropDownList8.RootElement.ApplyShapeToControl = True

        ' The panel fill is set to solid in the system Control colour so that it matches the
        ' standard window background.
        Panel1.PanelElement.Shape = New RoundRectShape(5)
        Panel1.PanelElement.PanelFill.GradientStyle = Telerik.WinControls.GradientStyles.Solid
        Panel1.PanelElement.PanelFill.BackColor = System.Drawing.SystemColors.Control
        ProgressBar1.RootElement.Shape = New RoundRectShape(5)
        ProgressBar1.RootElement.ApplyShapeToControl = True
        ProgressBar2.RootElement.Shape = New RoundRectShape(5)
        ProgressBar2.RootElement.ApplyShapeToControl = True
        ProgressBar3.RootElement.Shape = New RoundRectShape(5)
        ProgressBar3.RootElement.ApplyShapeToControl = True
        ProgressBar4.RootElement.Shape = New RoundRectShape(5)
        ProgressBar4.RootElement.ApplyShapeToControl = True

        Me.BackColor = Color.FromArgb(242, 226, 214)

        ' Shared form fields are reset before login; the years start as four zero digits and the
        ' months as two zero digits.
        k = 0
        kk = 0
        kk2 = 0
        jahrstart = "0000"
        jahrende = "0000"
        monstart = "00"
        monende = "00"
        Sstop = 0
        Ergebnis = ""

        ' The login dialog is modal. Any result other than the exact text OK resets the cursor and
        ' ends the application through End.
        LoginForm1.ShowDialog("Anmeldung", "", "", Ergebnis, True)
        If Ergebnis = "OK" Then
        Else
            Me.Cursor = Cursors.Default
            End
        End If

        ' This is a second gate after a successful login: if the licence flag is false, the
        ' program ends the same way.
        If LoginForm1.LicOK = False Then
            Me.Cursor = Cursors.Default
            End

        End If
        ' Scan folder, archive database name and port are copied from the login form into fields
        ' of this form.
        vorlagenpath = LoginForm1.Scanordner
        DBArchivName = LoginForm1.DBArchivName
        Port = LoginForm1.Port

        ' Without the archive function, both archive pages are disabled and disposed, and the year
        ' and month pickers are left unfilled.
        If LoginForm1.Archivfunktion = False Then
            RadPageViewPage1.Enabled = False
            RadPageViewPage1.Dispose()
            RadPageViewPage2.Enabled = False
            RadPageViewPage2.Dispose()
        Else
            Servername1 = ""

            Servername = ""

            ' The years run from 2000 to ten years past the current year. Each year is appended in
            ' order, so year i sits at index i - 2000; for example, 2024 is item 24. This holds
            ' only if RadDropDownList1 starts empty.
            For i As Int32 = 2000 To Year(Now) + 10
                Dim listItem As New RadListDataItem()
                listItem.Text = Trim(Str((i)))
                Me.RadDropDownList1.Items.Add(listItem)
                Me.RadDropDownList1.ListElement.Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

                If Year(Now).ToString = Trim(Str((i))) Then
                    RadDropDownList1.SelectedItem = RadDropDownList1.Items(i - 2000)
                End If
            Next

            ' RadDropDownList3 and RadDropDownList4 get the same range of years but no preselected
            ' item.
            For i As Int32 = 2000 To Year(Now) + 10
                Dim listItem As New RadListDataItem()
                listItem.Text = Trim(Str((i)))
                Me.RadDropDownList3.Items.Add(listItem)
                Me.RadDropDownList3.ListElement.Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            Next
            For i As Int32 = 2000 To Year(Now) + 10
                Dim listItem As New RadListDataItem()
                listItem.Text = Trim(Str((i)))
                Me.RadDropDownList4.Items.Add(listItem)
                Me.RadDropDownList4.ListElement.Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            Next
            ' MonthName follows the current culture, so these German names match only under a
            ' German culture; otherwise no month is selected here. RadDropDownList2 must already
            ' hold at least twelve items in calendar order.
            If MonthName(Month(Now)) = "Januar" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(0)
            End If
            If MonthName(Month(Now)) = "Februar" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(1)
            End If
            If MonthName(Month(Now)) = "März" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(2)
            End If
            If MonthName(Month(Now)) = "April" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(3)
            End If
            If MonthName(Month(Now)) = "Mai" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(4)
            End If
            If MonthName(Month(Now)) = "Juni" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(5)
            End If
            If MonthName(Month(Now)) = "Juli" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(6)
            End If
            If MonthName(Month(Now)) = "August" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(7)
            End If
            If MonthName(Month(Now)) = "September" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(8)
            End If
            If MonthName(Month(Now)) = "Oktober" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(9)
            End If
            If MonthName(Month(Now)) = "November" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(10)
            End If
            If MonthName(Month(Now)) = "Dezember" Then
                Me.RadDropDownList2.SelectedItem = RadDropDownList2.Items(11)
            End If
        End If

        DS_Counttext3 = ""
        DS_Counttext4 = ""
        ' The archive grid is loaded only when the archive function is on. Any DBtyp other than
        ' MSSQL is treated as MySQL.
        If LoginForm1.Archivfunktion = True Then

            If LoginForm1.DBtyp = "MSSQL" Then
                ' Archive rows are left out when their Docgruppe equals the Bereich of an area
                ' that Zugriffsbeschraenkungen restricts for this UserID. The rest are ordered
                ' newest Ordnerdatum first. The MSSQL and MySQL queries differ only in the case of
                ' the ID alias.
                strSQL1a = "Select ID, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv WHERE Docgruppe Not IN (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" + Trim(LoginForm1.UserID) + ") order by Ordnerdatum Desc"
                ' The load routine receives the shared dataTable3, dtSet3 and bSource3 fields;
                ' RadLabel4 later counts the rows in dataTable3.
                oDBClasses.Load_RadDatagrid(strSQL1a, RadGridView3, dataTable3, dtSet3, oleConn3, dtCmd3, DS_Counttext3, cbldr3, bSource3)
            Else
                strSQL1a = "Select id, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv WHERE Docgruppe Not IN (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" + Trim(LoginForm1.UserID) + ") order by Ordnerdatum Desc"

                ' The MySQL path passes oleConn4, dtCmd4 and cbldr2 where the MSSQL path passes
                ' oleConn3, dtCmd3 and cbldr3.
                oDBClasses.Load_RadDatagridMySql(strSQL1a, RadGridView3, dataTable3, dtSet3, oleConn4, dtCmd4, DS_Counttext4, cbldr2, bSource3)
            End If
            ' Clearing the selection and the current row means no archive entry is active at
            ' start.
            RadGridView3.ClearSelection()
            RadGridView3.CurrentRow = Nothing
            RadGridView3.MasterTemplate.CaseSensitive = False

            ' The grid is read-only and cannot be grouped, so rows can only be viewed and acted on
            ' through the command columns.
            RadGridView3.AllowAddNewRow = False
            RadGridView3.AllowDeleteRow = False
            RadGridView3.AllowEditRow = False

            RadGridView3.EnableGrouping = False

            ' The single descending sort on Belegzuordnung keeps the grid in the same newest-first
            ' order that the SQL returns.
            Me.RadGridView3.MasterTemplate.SortDescriptors.Clear()
            Dim sortDescriptor1 As Telerik.WinControls.Data.SortDescriptor = New Telerik.WinControls.Data.SortDescriptor()
            sortDescriptor1.PropertyName = "Belegzuordnung"
            sortDescriptor1.Direction = ListSortDirection.Descending
            Me.RadGridView3.MasterTemplate.SortDescriptors.Add(sortDescriptor1)

            ' The command columns are added only while kk is 0, and kk is incremented after this
            ' block.
            If kk = 0 Then
                Dim viewColumn1 As New GridViewCommandColumn()


                viewColumn1.Name = "CommandColumn3_1"

                viewColumn1.UseDefaultText = True
                viewColumn1.DefaultText = ""

                ' Image.FromFile throws if the icon is missing from the images folder under the
                ' startup path, and that would abort the constructor.
                viewColumn1.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/document_orientation_portrait.png")
                viewColumn1.TextAlignment = ContentAlignment.MiddleCenter
                viewColumn1.ImageAlignment = ContentAlignment.MiddleCenter

                ' Binding the command column to Docid ties each button cell to its row's document
                ' id.
                viewColumn1.FieldName = "Docid"
                viewColumn1.HeaderText = "Anzeige"

                viewColumn1.Width = 60

                Me.RadGridView3.MasterTemplate.Columns.Add(viewColumn1)
                ' IsAdmin starts as False, so only the exact string True read from
                ' Benutzerverwaltung adds the delete column; any other value leaves non-admins
                ' without it.
                IsAdmin = "False"
                If LoginForm1.DBtyp = "MSSQL" Then
                    IsAdmin = oDBClasses.feldread("Benutzerverwaltung", "ID", Trim(LoginForm1.UserID), "Administrator")
                Else
                    IsAdmin = oDBClasses.feldreadMySQL("Benutzerverwaltung", "id", Trim(LoginForm1.UserID), "Administrator")
                End If
                If IsAdmin = "True" Then
                    Dim viewColumn4 As New GridViewCommandColumn()


                    viewColumn4.Name = "CommandColumn3_2"

                    viewColumn4.UseDefaultText = True
                    viewColumn4.DefaultText = ""

                    viewColumn4.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/delete.png")
                    viewColumn4.TextAlignment = ContentAlignment.MiddleCenter
                    viewColumn4.ImageAlignment = ContentAlignment.MiddleCenter

                    viewColumn4.FieldName = "Docid"
                    viewColumn4.HeaderText = "Löschen"

                    viewColumn4.Width = 60

                    Me.RadGridView3.MasterTemplate.Columns.Add(viewColumn4)
                End If
            End If
            kk = kk + 1

            RadGridView3.ClearSelection()
            RadGridView3.CurrentRow = Nothing
            RadGridView3.MasterTemplate.CaseSensitive = False
            RadGridView3.TableElement.ScrollToRow(0)
            ' Fill makes the visible columns share the grid width, using the widths set below.
            RadGridView3.AutoSizeColumnsMode = GridViewAutoSizeColumnsMode.Fill
            If LoginForm1.DBtyp = "MSSQL" Then
                ' The column key has to match the alias case each query returns: ID for MSSQL and
                ' id for MySQL.
                RadGridView3.Columns("ID").IsVisible = False
            Else
                RadGridView3.Columns("id").IsVisible = False
            End If
            RadGridView3.Columns("Bereich").Width = 200
            RadGridView3.Columns("Bereich").IsVisible = True

            RadGridView3.Columns("Datum").Width = 100
            RadGridView3.Columns("Datum").IsVisible = True
            ' Datum is shown as day.month.year. Belegzuordnung shows year and month only, so
            ' 2024-03-15 appears as 2024.03.
            RadGridView3.Columns("Datum").FormatString = "{0:dd.MM.yyyy}"
            RadGridView3.Columns("Datum").HeaderText = "Archiviert am"

            RadGridView3.Columns("Belegzuordnung").Width = 100
            RadGridView3.Columns("Belegzuordnung").IsVisible = True
            RadGridView3.Columns("Belegzuordnung").FormatString = "{0:yyyy.MM}"
            RadGridView3.Columns("Belegzuordnung").HeaderText = "Belegdatum (15.)"

            RadGridView3.Columns("Dateiname").IsVisible = True
            RadGridView3.Columns("Dateiname").Width = 500
            RadGridView3.Columns("Docid").IsVisible = False

            RadGridView3.Refresh()
            ' The label reports the number of rows in dataTable3; for example, 12 rows gives "12
            ' archivierte Datei(en)".
            RadLabel4.Text = dataTable3.Rows.Count.ToString + " archivierte Datei(en)"

            ' Only the Allgemein version reads areas from the database; the other versions fill
            ' the drop-downs with fixed entries.
            If LoginForm1.Programmversion = "Allgemein" Then
                If LoginForm1.DBtyp = "MSSQL" Then
                    Table1 = New DataSet()
                    sqlda1 = New System.Data.SqlClient.SqlDataAdapter()
                    dt1 = New DataTable

                    ' The placeholders XXX, YYY, ZZZ and PPP in the configured connection string
                    ' are replaced with server, database name, port and password from the login
                    ' form.
                    oleConn1 = New SqlClient.SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))

                    oleConn1.Open()
                    ' The adapter receives the connection string rather than oleConn1, so Fill
                    ' opens and closes its own connection. Here the user id goes in as a
                    ' parameter.
                    sqlda1 = New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM [Bereiche] WHERE LKZ='N' and Bereich Not IN (SELECT (Select Bereich from [Bereiche] where ID=[Zugriffsbeschraenkungen].BereichID) AS Docgruppe FROM [Zugriffsbeschraenkungen] WHERE BenutzerID=@BenutzerID) ORDER BY [Bereich]", oleConn1.ConnectionString)
                    sqlda1.SelectCommand.Parameters.AddWithValue("@BenutzerID", LoginForm1.UserID)
                    Table1 = New DataSet()
                    sqlda1.Fill(Table1)
                    dt1 = Table1.Tables(0)

                    ' Entry 0 is the prompt item. Real areas keep their Bereiche ID as value, and
                    ' CInt would throw on a null ID. Both drop-downs are bound to the same list
                    ' instance.
                    Dim items As New List(Of Item)()
                    items.Add(New Item(0, "--- Auswahl ---"))
                    For i As Integer = 0 To dt1.Rows.Count - 1
                        items.Add(New Item(CInt(dt1.Rows(i)("ID")), dt1.Rows(i)("Bereich").ToString()))
                    Next
                    Me.RadDropDownList7.DataSource = items
                    Me.RadDropDownList7.DisplayMember = "Description"
                    Me.RadDropDownList7.ValueMember = "Id"
                    RadDropDownList7.Refresh()

                    Me.RadDropDownList8.DataSource = items
                    Me.RadDropDownList8.DisplayMember = "Description"
                    Me.RadDropDownList8.ValueMember = "Id"
                    RadDropDownList8.Refresh()

                    oleConn1.Close()

                Else
                    Table1 = New DataSet()
                    sqlda2 = New MySqlDataAdapter()
                    dt1 = New DataTable

                    ' MySQL mirrors the MSSQL branch, using the MySQLDB connection template and
                    ' the same placeholders.
                    oleConn2 = New MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", LoginForm1.Servername), "YYY", LoginForm1.DBArchivName), "ZZZ", LoginForm1.Port), "PPP", LoginForm1.PWArchivuser))

                    oleConn2.Open()
                    sqlda2 = New MySqlDataAdapter("SELECT * FROM Bereiche WHERE LKZ='N' and Bereich Not IN (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=@BenutzerID) ORDER BY Bereich", oleConn2.ConnectionString)
                    sqlda2.SelectCommand.Parameters.AddWithValue("@BenutzerID", LoginForm1.UserID)
                    Table1 = New DataSet()
                    sqlda2.Fill(Table1)
                    dt1 = Table1.Tables(0)

                    Dim items As New List(Of Item)()
                    items.Add(New Item(0, "--- Auswahl ---"))
                    For i As Integer = 0 To dt1.Rows.Count - 1
                        ' The lookup uses ID even for MySQL; DataTable column lookup falls back to
                        ' case-insensitive matching, so an id column is still found.
                        items.Add(New Item(CInt(dt1.Rows(i)("ID")), dt1.Rows(i)("Bereich").ToString()))
                    Next
                    Me.RadDropDownList7.DataSource = items
                    Me.RadDropDownList7.DisplayMember = "Description"
                    Me.RadDropDownList7.ValueMember = "Id"
                    RadDropDownList7.Refresh()

                    Me.RadDropDownList8.DataSource = items
                    Me.RadDropDownList8.DisplayMember = "Description"
                    Me.RadDropDownList8.ValueMember = "Id"
                    RadDropDownList8.Refresh()

                    oleConn2.Close()

                End If
            Else
                ' In the Leistungsnachweise version dt1 is still the empty table created at the
                ' start, so both lists hold only the fixed entry with value 0, and RadCheckBox1 is
                ' pre-checked.
                If LoginForm1.Programmversion = "Leistungsnachweise" Then
                    Dim items As New List(Of Item)()
                    items.Add(New Item(0, "Leistungsnachweise"))
                    For i As Integer = 0 To dt1.Rows.Count - 1
                        items.Add(New Item(CInt(dt1.Rows(i)("ID")), dt1.Rows(i)("Bereich").ToString()))
                    Next
                    Me.RadDropDownList7.DataSource = items
                    Me.RadDropDownList7.DisplayMember = "Description"
                    Me.RadDropDownList7.ValueMember = "Id"
                    RadDropDownList7.Refresh()

                    Me.RadDropDownList8.DataSource = items
                    Me.RadDropDownList8.DisplayMember = "Description"
                    Me.RadDropDownList8.ValueMember = "Id"
                    RadDropDownList8.Refresh()
                    RadCheckBox1.Checked = True
                    RadCheckBox1.Refresh()

                Else
                    ' Any other version gets only the prompt entry, since dt1 is empty here too.
                    Dim items As New List(Of Item)()
                    items.Add(New Item(0, "--- Auswahl ---"))
                    For i As Integer = 0 To dt1.Rows.Count - 1
                        items.Add(New Item(CInt(dt1.Rows(i)("ID")), dt1.Rows(i)("Bereich").ToString()))
                    Next
                    Me.RadDropDownList7.DataSource = items
                    Me.RadDropDownList7.DisplayMember = "Description"
                    Me.RadDropDownList7.ValueMember = "Id"
                    RadDropDownList7.Refresh()

                    Me.RadDropDownList8.DataSource = items
                    Me.RadDropDownList8.DisplayMember = "Description"
                    Me.RadDropDownList8.ValueMember = "Id"
                    RadDropDownList8.Refresh()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' One shared DBClasses instance serves every grid load and field read on this form.
    ''' </summary>
    Public oDBClasses As DBClasses = New DBClasses
    ''' <summary>
    ''' New String(255) creates 256 slots, with indices 0 through 255.
    ''' </summary>
    Public files1() As String = New String(255) {}

    ''' <summary>
    ''' Fields ending in 1 or 2 form one grid data set, for SQL Server and MySQL respectively;
    ''' fields ending in 3 or 4 form the set that the constructor passes when it loads RadGridView3.
    ''' </summary>
    Dim dtCmd1 As New SqlClient.SqlDataAdapter
    Dim dtCmd2 As New MySql.Data.MySqlClient.MySqlDataAdapter

    Dim dtSet1 As New DataSet
    Dim dataTable1 As New DataTable

    Dim cbldr1 As New SqlClient.SqlCommandBuilder
    Dim cbldr2 As New MySql.Data.MySqlClient.MySqlCommandBuilder

    Dim bSource As New BindingSource

    Dim dtCmd3 As New SqlClient.SqlDataAdapter
    Dim dtCmd4 As New MySql.Data.MySqlClient.MySqlDataAdapter

    Dim dtSet3 As New DataSet
    Dim dataTable3 As New DataTable

    Dim cbldr3 As New SqlClient.SqlCommandBuilder
    Dim cbldr4 As New MySql.Data.MySqlClient.MySqlCommandBuilder

    Dim oleConn3 As New SqlClient.SqlConnection
    Dim oleConn4 As New MySql.Data.MySqlClient.MySqlConnection

    ''' <summary>
    ''' bSource3 is passed to both load routines as the binding source for RadGridView3.
    ''' </summary>
    Dim bSource3 As New BindingSource
End Class
