Partial Class Einstellungen
    Inherits Telerik.WinControls.UI.RadForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Einstellungen))
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition3 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.RadButton9 = New Telerik.WinControls.UI.RadButton()
        Me.XRechnungsviewer = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel24 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel23 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel22 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.DBArchivName = New Telerik.WinControls.UI.RadTextBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.PWArchivuser = New Telerik.WinControls.UI.RadTextBox()
        Me.Scanordner = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.SQLPort = New Telerik.WinControls.UI.RadTextBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.RadButton2 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.AdminPW = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.MariaPort = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.MS_SQLServer = New Telerik.WinControls.UI.RadTextBox()
        Me.Admin = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.MariaDBServer = New Telerik.WinControls.UI.RadTextBox()
        Me.Text56 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton3 = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.DataGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.RadButton4 = New Telerik.WinControls.UI.RadButton()
        Me.RadPageViewPage3 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton5 = New Telerik.WinControls.UI.RadButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.DataGridView3 = New Telerik.WinControls.UI.RadGridView()
        Me.RadButton6 = New Telerik.WinControls.UI.RadButton()
        Me.RadPageViewPage4 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadDropDownList1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadDropDownList2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel21 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel19 = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton7 = New Telerik.WinControls.UI.RadButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadLabel20 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.RadButton8 = New Telerik.WinControls.UI.RadButton()
        Me.RoundRectShape1 = New Telerik.WinControls.RoundRectShape(Me.components)
        Me.MySqlDataAdapter1 = New MySql.Data.MySqlClient.MySqlDataAdapter()
        Me.MySqlDataAdapter2 = New MySql.Data.MySqlClient.MySqlDataAdapter()
        Me.RadLabel25 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        CType(Me.RadButton9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XRechnungsviewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBArchivName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PWArchivuser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Scanordner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SQLPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdminPW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MariaPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MS_SQLServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Admin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MariaDBServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text56, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageViewPage2.SuspendLayout()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageViewPage3.SuspendLayout()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageViewPage4.SuspendLayout()
        CType(Me.RadDropDownList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadPageView1
        '
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage1)
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage2)
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage3)
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage4)
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPageView1.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.RadPageViewPage1
        Me.RadPageView1.Size = New System.Drawing.Size(892, 820)
        Me.RadPageView1.TabIndex = 0
        Me.RadPageView1.TabStop = False
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel25)
        Me.RadPageViewPage1.Controls.Add(Me.LinkLabel4)
        Me.RadPageViewPage1.Controls.Add(Me.RadButton9)
        Me.RadPageViewPage1.Controls.Add(Me.XRechnungsviewer)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel24)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel23)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel22)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel13)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel9)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel8)
        Me.RadPageViewPage1.Controls.Add(Me.DBArchivName)
        Me.RadPageViewPage1.Controls.Add(Me.LinkLabel3)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel16)
        Me.RadPageViewPage1.Controls.Add(Me.PWArchivuser)
        Me.RadPageViewPage1.Controls.Add(Me.Scanordner)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel14)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel11)
        Me.RadPageViewPage1.Controls.Add(Me.SQLPort)
        Me.RadPageViewPage1.Controls.Add(Me.LinkLabel2)
        Me.RadPageViewPage1.Controls.Add(Me.LinkLabel1)
        Me.RadPageViewPage1.Controls.Add(Me.RadButton2)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel10)
        Me.RadPageViewPage1.Controls.Add(Me.RadButton1)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel7)
        Me.RadPageViewPage1.Controls.Add(Me.AdminPW)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel1)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel6)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel5)
        Me.RadPageViewPage1.Controls.Add(Me.MariaPort)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel4)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel3)
        Me.RadPageViewPage1.Controls.Add(Me.MS_SQLServer)
        Me.RadPageViewPage1.Controls.Add(Me.Admin)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel2)
        Me.RadPageViewPage1.Controls.Add(Me.MariaDBServer)
        Me.RadPageViewPage1.Controls.Add(Me.Text56)
        Me.RadPageViewPage1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPageViewPage1.ItemSize = New System.Drawing.SizeF(115.0!, 35.0!)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(871, 765)
        Me.RadPageViewPage1.Text = "Initialisierung"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel4.Location = New System.Drawing.Point(331, 575)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(315, 20)
        Me.LinkLabel4.TabIndex = 82
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "https://mut.de/products/erechnung-viewer"
        '
        'RadButton9
        '
        Me.RadButton9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton9.Location = New System.Drawing.Point(667, 682)
        Me.RadButton9.Name = "RadButton9"
        Me.RadButton9.Size = New System.Drawing.Size(190, 29)
        Me.RadButton9.TabIndex = 10
        Me.RadButton9.TabStop = False
        Me.RadButton9.Text = "Durchsuchen"
        '
        'XRechnungsviewer
        '
        Me.XRechnungsviewer.AutoSize = False
        Me.XRechnungsviewer.BackColor = System.Drawing.Color.White
        Me.XRechnungsviewer.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XRechnungsviewer.Location = New System.Drawing.Point(14, 682)
        Me.XRechnungsviewer.MaxLength = 255
        Me.XRechnungsviewer.Name = "XRechnungsviewer"
        Me.XRechnungsviewer.NullText = "z. B. C:\Program Files\XRechnung Viewer Validator\XRechnungViewerValidator.exe"
        Me.XRechnungsviewer.Size = New System.Drawing.Size(633, 29)
        Me.XRechnungsviewer.TabIndex = 9
        '
        'RadLabel24
        '
        Me.RadLabel24.AutoSize = False
        Me.RadLabel24.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel24.ForeColor = System.Drawing.Color.Black
        Me.RadLabel24.Location = New System.Drawing.Point(313, 125)
        Me.RadLabel24.Name = "RadLabel24"
        Me.RadLabel24.Size = New System.Drawing.Size(56, 24)
        Me.RadLabel24.TabIndex = 81
        Me.RadLabel24.Text = "oder"
        '
        'RadLabel23
        '
        Me.RadLabel23.AutoSize = False
        Me.RadLabel23.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel23.ForeColor = System.Drawing.Color.Black
        Me.RadLabel23.Location = New System.Drawing.Point(144, 575)
        Me.RadLabel23.Name = "RadLabel23"
        Me.RadLabel23.Size = New System.Drawing.Size(194, 24)
        Me.RadLabel23.TabIndex = 80
        Me.RadLabel23.Text = "XRechnungs-Viewer z. B."
        '
        'RadLabel22
        '
        Me.RadLabel22.AutoSize = False
        Me.RadLabel22.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel22.ForeColor = System.Drawing.Color.Black
        Me.RadLabel22.Location = New System.Drawing.Point(10, 605)
        Me.RadLabel22.Name = "RadLabel22"
        Me.RadLabel22.Size = New System.Drawing.Size(862, 71)
        Me.RadLabel22.TabIndex = 79
        Me.RadLabel22.Text = resources.GetString("RadLabel22.Text")
        '
        'RadLabel13
        '
        Me.RadLabel13.AutoSize = False
        Me.RadLabel13.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel13.ForeColor = System.Drawing.Color.Black
        Me.RadLabel13.Location = New System.Drawing.Point(357, 369)
        Me.RadLabel13.Name = "RadLabel13"
        Me.RadLabel13.Size = New System.Drawing.Size(445, 24)
        Me.RadLabel13.TabIndex = 74
        Me.RadLabel13.Text = "(wird nur zum Initialisieren benötigt und nicht gespeichert!):"
        '
        'RadLabel9
        '
        Me.RadLabel9.AutoSize = False
        Me.RadLabel9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel9.ForeColor = System.Drawing.Color.Black
        Me.RadLabel9.Location = New System.Drawing.Point(14, 6)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(843, 24)
        Me.RadLabel9.TabIndex = 78
        Me.RadLabel9.Text = "Initialisierung der Datenbank (nicht für Lite-Version)"
        Me.RadLabel9.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        '
        'RadLabel8
        '
        Me.RadLabel8.AutoSize = False
        Me.RadLabel8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel8.ForeColor = System.Drawing.Color.Black
        Me.RadLabel8.Location = New System.Drawing.Point(456, 451)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(309, 24)
        Me.RadLabel8.TabIndex = 69
        Me.RadLabel8.Text = "Datenbankname:"
        '
        'DBArchivName
        '
        Me.DBArchivName.AutoSize = False
        Me.DBArchivName.BackColor = System.Drawing.Color.White
        Me.DBArchivName.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBArchivName.Location = New System.Drawing.Point(456, 476)
        Me.DBArchivName.MaxLength = 30
        Me.DBArchivName.Name = "DBArchivName"
        Me.DBArchivName.NullText = "z. B. ARCHIVDB"
        Me.DBArchivName.Size = New System.Drawing.Size(400, 29)
        Me.DBArchivName.TabIndex = 7
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.Location = New System.Drawing.Point(371, 125)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(298, 20)
        Me.LinkLabel3.TabIndex = 77
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "https://dev.mysql.com/downloads/installer/"
        '
        'RadLabel16
        '
        Me.RadLabel16.AutoSize = False
        Me.RadLabel16.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel16.ForeColor = System.Drawing.Color.Black
        Me.RadLabel16.Location = New System.Drawing.Point(10, 451)
        Me.RadLabel16.Name = "RadLabel16"
        Me.RadLabel16.Size = New System.Drawing.Size(400, 24)
        Me.RadLabel16.TabIndex = 76
        Me.RadLabel16.Text = "Passwort - ARCHIVUSER (für alle Datenbanken):"
        '
        'PWArchivuser
        '
        Me.PWArchivuser.AutoSize = False
        Me.PWArchivuser.BackColor = System.Drawing.Color.White
        Me.PWArchivuser.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PWArchivuser.Location = New System.Drawing.Point(10, 476)
        Me.PWArchivuser.MaxLength = 30
        Me.PWArchivuser.Name = "PWArchivuser"
        Me.PWArchivuser.NullText = "z. B. Doc2Archiv$2024#"
        Me.PWArchivuser.Size = New System.Drawing.Size(400, 29)
        Me.PWArchivuser.TabIndex = 6
        '
        'Scanordner
        '
        Me.Scanordner.AutoSize = False
        Me.Scanordner.BackColor = System.Drawing.Color.White
        Me.Scanordner.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Scanordner.Location = New System.Drawing.Point(10, 536)
        Me.Scanordner.MaxLength = 255
        Me.Scanordner.Name = "Scanordner"
        Me.Scanordner.NullText = "z. B. C:\scans"
        Me.Scanordner.Size = New System.Drawing.Size(400, 29)
        Me.Scanordner.TabIndex = 8
        '
        'RadLabel14
        '
        Me.RadLabel14.AutoSize = False
        Me.RadLabel14.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel14.ForeColor = System.Drawing.Color.Black
        Me.RadLabel14.Location = New System.Drawing.Point(10, 510)
        Me.RadLabel14.Name = "RadLabel14"
        Me.RadLabel14.Size = New System.Drawing.Size(309, 24)
        Me.RadLabel14.TabIndex = 75
        Me.RadLabel14.Text = "Scanordner PDF-Dokumente:"
        '
        'RadLabel11
        '
        Me.RadLabel11.AutoSize = False
        Me.RadLabel11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel11.ForeColor = System.Drawing.Color.Black
        Me.RadLabel11.Location = New System.Drawing.Point(747, 246)
        Me.RadLabel11.Name = "RadLabel11"
        Me.RadLabel11.Size = New System.Drawing.Size(62, 24)
        Me.RadLabel11.TabIndex = 73
        Me.RadLabel11.Text = "Port"
        '
        'SQLPort
        '
        Me.SQLPort.AutoSize = False
        Me.SQLPort.BackColor = System.Drawing.Color.White
        Me.SQLPort.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SQLPort.Location = New System.Drawing.Point(747, 273)
        Me.SQLPort.MaxLength = 5
        Me.SQLPort.Name = "SQLPort"
        Me.SQLPort.NullText = "z. B. 1433"
        Me.SQLPort.Size = New System.Drawing.Size(109, 29)
        Me.SQLPort.TabIndex = 1
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(10, 125)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(288, 20)
        Me.LinkLabel2.TabIndex = 72
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "https://mariadb.org/mariadb/all-releases/"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(10, 101)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(453, 20)
        Me.LinkLabel1.TabIndex = 71
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "https://www.microsoft.com/de-de/sql-server/sql-server-downloads"
        '
        'RadButton2
        '
        Me.RadButton2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton2.Location = New System.Drawing.Point(667, 734)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(190, 29)
        Me.RadButton2.TabIndex = 12
        Me.RadButton2.Text = "Speichern und Beenden"
        '
        'RadLabel10
        '
        Me.RadLabel10.AutoSize = False
        Me.RadLabel10.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel10.ForeColor = System.Drawing.Color.Black
        Me.RadLabel10.Location = New System.Drawing.Point(10, 37)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Size = New System.Drawing.Size(869, 63)
        Me.RadLabel10.TabIndex = 70
        Me.RadLabel10.Text = resources.GetString("RadLabel10.Text")
        '
        'RadButton1
        '
        Me.RadButton1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton1.Location = New System.Drawing.Point(457, 734)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(190, 29)
        Me.RadButton1.TabIndex = 11
        Me.RadButton1.TabStop = False
        Me.RadButton1.Text = "Datenbank initialisieren"
        '
        'RadLabel7
        '
        Me.RadLabel7.AutoSize = False
        Me.RadLabel7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel7.ForeColor = System.Drawing.Color.Black
        Me.RadLabel7.Location = New System.Drawing.Point(456, 392)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(102, 24)
        Me.RadLabel7.TabIndex = 68
        Me.RadLabel7.Text = "Passwort"
        '
        'AdminPW
        '
        Me.AdminPW.AutoSize = False
        Me.AdminPW.BackColor = System.Drawing.Color.White
        Me.AdminPW.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdminPW.Location = New System.Drawing.Point(457, 416)
        Me.AdminPW.MaxLength = 30
        Me.AdminPW.Name = "AdminPW"
        Me.AdminPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.AdminPW.Size = New System.Drawing.Size(400, 29)
        Me.AdminPW.TabIndex = 5
        '
        'RadLabel1
        '
        Me.RadLabel1.AutoSize = False
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel1.ForeColor = System.Drawing.Color.Black
        Me.RadLabel1.Location = New System.Drawing.Point(10, 392)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(102, 24)
        Me.RadLabel1.TabIndex = 67
        Me.RadLabel1.Text = "Name"
        '
        'RadLabel6
        '
        Me.RadLabel6.AutoSize = False
        Me.RadLabel6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel6.ForeColor = System.Drawing.Color.Black
        Me.RadLabel6.Location = New System.Drawing.Point(10, 146)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(870, 71)
        Me.RadLabel6.TabIndex = 66
        Me.RadLabel6.Text = resources.GetString("RadLabel6.Text")
        '
        'RadLabel5
        '
        Me.RadLabel5.AutoSize = False
        Me.RadLabel5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel5.ForeColor = System.Drawing.Color.Black
        Me.RadLabel5.Location = New System.Drawing.Point(747, 307)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(62, 24)
        Me.RadLabel5.TabIndex = 65
        Me.RadLabel5.Text = "Port"
        '
        'MariaPort
        '
        Me.MariaPort.AutoSize = False
        Me.MariaPort.BackColor = System.Drawing.Color.White
        Me.MariaPort.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MariaPort.Location = New System.Drawing.Point(748, 333)
        Me.MariaPort.MaxLength = 5
        Me.MariaPort.Name = "MariaPort"
        Me.MariaPort.NullText = "z. B. 3306"
        Me.MariaPort.Size = New System.Drawing.Size(109, 29)
        Me.MariaPort.TabIndex = 3
        '
        'RadLabel4
        '
        Me.RadLabel4.AutoSize = False
        Me.RadLabel4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel4.ForeColor = System.Drawing.Color.Black
        Me.RadLabel4.Location = New System.Drawing.Point(10, 309)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(288, 24)
        Me.RadLabel4.TabIndex = 64
        Me.RadLabel4.Text = "Typ B - MariaDB / MySQL (Server=)"
        '
        'RadLabel3
        '
        Me.RadLabel3.AutoSize = False
        Me.RadLabel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel3.ForeColor = System.Drawing.Color.Black
        Me.RadLabel3.Location = New System.Drawing.Point(10, 223)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(551, 24)
        Me.RadLabel3.TabIndex = 63
        Me.RadLabel3.Text = "Geben Sie die Serverdaten für Ihre Datenbank Typ A oder B ein:"
        '
        'MS_SQLServer
        '
        Me.MS_SQLServer.AutoSize = False
        Me.MS_SQLServer.BackColor = System.Drawing.Color.White
        Me.MS_SQLServer.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MS_SQLServer.Location = New System.Drawing.Point(10, 273)
        Me.MS_SQLServer.MaxLength = 255
        Me.MS_SQLServer.Name = "MS_SQLServer"
        Me.MS_SQLServer.NullText = "<Servername/IP/Domainname>\<Instanzname (z. B. SQLEXPRESS)>"
        Me.MS_SQLServer.Size = New System.Drawing.Size(713, 29)
        Me.MS_SQLServer.TabIndex = 0
        '
        'Admin
        '
        Me.Admin.AutoSize = False
        Me.Admin.BackColor = System.Drawing.Color.White
        Me.Admin.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Admin.Location = New System.Drawing.Point(10, 416)
        Me.Admin.MaxLength = 50
        Me.Admin.Name = "Admin"
        Me.Admin.Size = New System.Drawing.Size(400, 29)
        Me.Admin.TabIndex = 4
        '
        'RadLabel2
        '
        Me.RadLabel2.AutoSize = False
        Me.RadLabel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel2.ForeColor = System.Drawing.Color.Black
        Me.RadLabel2.Location = New System.Drawing.Point(10, 369)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(359, 24)
        Me.RadLabel2.TabIndex = 62
        Me.RadLabel2.Text = "Datenbankbenutzer mit Administrationsrechten"
        '
        'MariaDBServer
        '
        Me.MariaDBServer.AutoSize = False
        Me.MariaDBServer.BackColor = System.Drawing.Color.White
        Me.MariaDBServer.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MariaDBServer.Location = New System.Drawing.Point(10, 334)
        Me.MariaDBServer.MaxLength = 255
        Me.MariaDBServer.Name = "MariaDBServer"
        Me.MariaDBServer.NullText = "<Servername/IP/Domainname>\<Instanzname>"
        Me.MariaDBServer.Size = New System.Drawing.Size(713, 29)
        Me.MariaDBServer.TabIndex = 2
        '
        'Text56
        '
        Me.Text56.AutoSize = False
        Me.Text56.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text56.ForeColor = System.Drawing.Color.Black
        Me.Text56.Location = New System.Drawing.Point(10, 247)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(333, 24)
        Me.Text56.TabIndex = 61
        Me.Text56.Text = "Typ A - MS-SQL/SQLExpress (Data Source=)"
        '
        'RadPageViewPage2
        '
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel15)
        Me.RadPageViewPage2.Controls.Add(Me.RadButton3)
        Me.RadPageViewPage2.Controls.Add(Me.Label2)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel12)
        Me.RadPageViewPage2.Controls.Add(Me.DataGridView1)
        Me.RadPageViewPage2.Controls.Add(Me.RadButton4)
        Me.RadPageViewPage2.ItemSize = New System.Drawing.SizeF(162.0!, 35.0!)
        Me.RadPageViewPage2.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage2.Name = "RadPageViewPage2"
        Me.RadPageViewPage2.Size = New System.Drawing.Size(871, 765)
        Me.RadPageViewPage2.Text = "Benutzerverwaltung"
        '
        'RadLabel15
        '
        Me.RadLabel15.AutoSize = False
        Me.RadLabel15.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel15.ForeColor = System.Drawing.Color.Black
        Me.RadLabel15.Location = New System.Drawing.Point(3, 19)
        Me.RadLabel15.Name = "RadLabel15"
        Me.RadLabel15.Size = New System.Drawing.Size(865, 24)
        Me.RadLabel15.TabIndex = 81
        Me.RadLabel15.Text = "Benutzer verwalten"
        Me.RadLabel15.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        '
        'RadButton3
        '
        Me.RadButton3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton3.Location = New System.Drawing.Point(18, 113)
        Me.RadButton3.Name = "RadButton3"
        Me.RadButton3.Size = New System.Drawing.Size(190, 29)
        Me.RadButton3.TabIndex = 11
        Me.RadButton3.Text = "Benutzer hinzufügen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 692)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 20)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Label2"
        '
        'RadLabel12
        '
        Me.RadLabel12.AutoSize = False
        Me.RadLabel12.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel12.ForeColor = System.Drawing.Color.Black
        Me.RadLabel12.Location = New System.Drawing.Point(14, 48)
        Me.RadLabel12.Name = "RadLabel12"
        Me.RadLabel12.Size = New System.Drawing.Size(843, 55)
        Me.RadLabel12.TabIndex = 77
        Me.RadLabel12.Text = resources.GetString("RadLabel12.Text")
        '
        'DataGridView1
        '
        Me.DataGridView1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.Location = New System.Drawing.Point(18, 163)
        '
        '
        '
        Me.DataGridView1.MasterTemplate.AllowAddNewRow = False
        Me.DataGridView1.MasterTemplate.EnableAlternatingRowColor = True
        Me.DataGridView1.MasterTemplate.EnableGrouping = False
        Me.DataGridView1.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(839, 526)
        Me.DataGridView1.TabIndex = 76
        Me.DataGridView1.TabStop = False
        '
        'RadButton4
        '
        Me.RadButton4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton4.Location = New System.Drawing.Point(667, 717)
        Me.RadButton4.Name = "RadButton4"
        Me.RadButton4.Size = New System.Drawing.Size(190, 29)
        Me.RadButton4.TabIndex = 12
        Me.RadButton4.Text = "Speichern"
        '
        'RadPageViewPage3
        '
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel18)
        Me.RadPageViewPage3.Controls.Add(Me.RadButton5)
        Me.RadPageViewPage3.Controls.Add(Me.Label1)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel17)
        Me.RadPageViewPage3.Controls.Add(Me.DataGridView3)
        Me.RadPageViewPage3.Controls.Add(Me.RadButton6)
        Me.RadPageViewPage3.ItemSize = New System.Drawing.SizeF(159.0!, 35.0!)
        Me.RadPageViewPage3.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage3.Name = "RadPageViewPage3"
        Me.RadPageViewPage3.Size = New System.Drawing.Size(871, 765)
        Me.RadPageViewPage3.Text = "Bereichsverwaltung"
        '
        'RadLabel18
        '
        Me.RadLabel18.AutoSize = False
        Me.RadLabel18.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel18.ForeColor = System.Drawing.Color.Black
        Me.RadLabel18.Location = New System.Drawing.Point(3, 12)
        Me.RadLabel18.Name = "RadLabel18"
        Me.RadLabel18.Size = New System.Drawing.Size(865, 24)
        Me.RadLabel18.TabIndex = 87
        Me.RadLabel18.Text = "Dokumentenbereiche verwalten"
        Me.RadLabel18.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        '
        'RadButton5
        '
        Me.RadButton5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton5.Location = New System.Drawing.Point(19, 129)
        Me.RadButton5.Name = "RadButton5"
        Me.RadButton5.Size = New System.Drawing.Size(190, 29)
        Me.RadButton5.TabIndex = 13
        Me.RadButton5.Text = "Bereich hinzufügen"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 686)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 20)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Label1"
        '
        'RadLabel17
        '
        Me.RadLabel17.AutoSize = False
        Me.RadLabel17.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel17.ForeColor = System.Drawing.Color.Black
        Me.RadLabel17.Location = New System.Drawing.Point(14, 45)
        Me.RadLabel17.Name = "RadLabel17"
        Me.RadLabel17.Size = New System.Drawing.Size(843, 68)
        Me.RadLabel17.TabIndex = 83
        Me.RadLabel17.Text = resources.GetString("RadLabel17.Text")
        '
        'DataGridView3
        '
        Me.DataGridView3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView3.Location = New System.Drawing.Point(18, 179)
        '
        '
        '
        Me.DataGridView3.MasterTemplate.AllowAddNewRow = False
        Me.DataGridView3.MasterTemplate.EnableAlternatingRowColor = True
        Me.DataGridView3.MasterTemplate.EnableGrouping = False
        Me.DataGridView3.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(839, 503)
        Me.DataGridView3.TabIndex = 82
        Me.DataGridView3.TabStop = False
        '
        'RadButton6
        '
        Me.RadButton6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton6.Location = New System.Drawing.Point(667, 713)
        Me.RadButton6.Name = "RadButton6"
        Me.RadButton6.Size = New System.Drawing.Size(190, 29)
        Me.RadButton6.TabIndex = 14
        Me.RadButton6.Text = "Speichern"
        '
        'RadPageViewPage4
        '
        Me.RadPageViewPage4.Controls.Add(Me.RadDropDownList1)
        Me.RadPageViewPage4.Controls.Add(Me.RadDropDownList2)
        Me.RadPageViewPage4.Controls.Add(Me.RadLabel21)
        Me.RadPageViewPage4.Controls.Add(Me.RadLabel19)
        Me.RadPageViewPage4.Controls.Add(Me.RadButton7)
        Me.RadPageViewPage4.Controls.Add(Me.Label3)
        Me.RadPageViewPage4.Controls.Add(Me.RadLabel20)
        Me.RadPageViewPage4.Controls.Add(Me.RadGridView1)
        Me.RadPageViewPage4.Controls.Add(Me.RadButton8)
        Me.RadPageViewPage4.ItemSize = New System.Drawing.SizeF(193.0!, 35.0!)
        Me.RadPageViewPage4.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage4.Name = "RadPageViewPage4"
        Me.RadPageViewPage4.Size = New System.Drawing.Size(871, 765)
        Me.RadPageViewPage4.Text = "Zugriffsbeschränkungen"
        '
        'RadDropDownList1
        '
        Me.RadDropDownList1.AutoSize = False
        Me.RadDropDownList1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadDropDownList1.Location = New System.Drawing.Point(18, 143)
        Me.RadDropDownList1.Name = "RadDropDownList1"
        Me.RadDropDownList1.Size = New System.Drawing.Size(300, 29)
        Me.RadDropDownList1.TabIndex = 94
        Me.RadDropDownList1.Text = "Benutzer"
        '
        'RadDropDownList2
        '
        Me.RadDropDownList2.AutoSize = False
        Me.RadDropDownList2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadDropDownList2.Location = New System.Drawing.Point(328, 143)
        Me.RadDropDownList2.Name = "RadDropDownList2"
        Me.RadDropDownList2.Size = New System.Drawing.Size(300, 29)
        Me.RadDropDownList2.TabIndex = 95
        Me.RadDropDownList2.Text = "Bereich"
        '
        'RadLabel21
        '
        Me.RadLabel21.AutoSize = False
        Me.RadLabel21.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel21.ForeColor = System.Drawing.Color.Black
        Me.RadLabel21.Location = New System.Drawing.Point(15, 111)
        Me.RadLabel21.Name = "RadLabel21"
        Me.RadLabel21.Size = New System.Drawing.Size(306, 26)
        Me.RadLabel21.TabIndex = 92
        Me.RadLabel21.Text = "Benutzer und Bereich auswählen:"
        '
        'RadLabel19
        '
        Me.RadLabel19.AutoSize = False
        Me.RadLabel19.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel19.ForeColor = System.Drawing.Color.Black
        Me.RadLabel19.Location = New System.Drawing.Point(3, 17)
        Me.RadLabel19.Name = "RadLabel19"
        Me.RadLabel19.Size = New System.Drawing.Size(865, 24)
        Me.RadLabel19.TabIndex = 93
        Me.RadLabel19.Text = "Zugriffsbeschränkungen für Benutzer verwalten"
        Me.RadLabel19.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        '
        'RadButton7
        '
        Me.RadButton7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton7.Location = New System.Drawing.Point(647, 143)
        Me.RadButton7.Name = "RadButton7"
        Me.RadButton7.Size = New System.Drawing.Size(210, 29)
        Me.RadButton7.TabIndex = 88
        Me.RadButton7.Text = "Beschränkung hinzufügen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 692)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 20)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Label3"
        '
        'RadLabel20
        '
        Me.RadLabel20.AutoSize = False
        Me.RadLabel20.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel20.ForeColor = System.Drawing.Color.Black
        Me.RadLabel20.Location = New System.Drawing.Point(14, 56)
        Me.RadLabel20.Name = "RadLabel20"
        Me.RadLabel20.Size = New System.Drawing.Size(843, 52)
        Me.RadLabel20.TabIndex = 91
        Me.RadLabel20.Text = resources.GetString("RadLabel20.Text")
        '
        'RadGridView1
        '
        Me.RadGridView1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadGridView1.Location = New System.Drawing.Point(18, 185)
        '
        '
        '
        Me.RadGridView1.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView1.MasterTemplate.AllowEditRow = False
        Me.RadGridView1.MasterTemplate.EnableAlternatingRowColor = True
        Me.RadGridView1.MasterTemplate.EnableGrouping = False
        Me.RadGridView1.MasterTemplate.ViewDefinition = TableViewDefinition3
        Me.RadGridView1.Name = "RadGridView1"
        Me.RadGridView1.Size = New System.Drawing.Size(839, 503)
        Me.RadGridView1.TabIndex = 90
        Me.RadGridView1.TabStop = False
        '
        'RadButton8
        '
        Me.RadButton8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton8.Location = New System.Drawing.Point(647, 716)
        Me.RadButton8.Name = "RadButton8"
        Me.RadButton8.Size = New System.Drawing.Size(210, 29)
        Me.RadButton8.TabIndex = 89
        Me.RadButton8.Text = "Speichern"
        '
        'MySqlDataAdapter1
        '
        Me.MySqlDataAdapter1.DeleteCommand = Nothing
        Me.MySqlDataAdapter1.InsertCommand = Nothing
        Me.MySqlDataAdapter1.SelectCommand = Nothing
        Me.MySqlDataAdapter1.UpdateCommand = Nothing
        '
        'MySqlDataAdapter2
        '
        Me.MySqlDataAdapter2.DeleteCommand = Nothing
        Me.MySqlDataAdapter2.InsertCommand = Nothing
        Me.MySqlDataAdapter2.SelectCommand = Nothing
        Me.MySqlDataAdapter2.UpdateCommand = Nothing
        '
        'RadLabel25
        '
        Me.RadLabel25.AutoSize = False
        Me.RadLabel25.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel25.ForeColor = System.Drawing.Color.Black
        Me.RadLabel25.Location = New System.Drawing.Point(623, 574)
        Me.RadLabel25.Name = "RadLabel25"
        Me.RadLabel25.Size = New System.Drawing.Size(124, 24)
        Me.RadLabel25.TabIndex = 83
        Me.RadLabel25.Text = "(alle Versionen)"
        '
        'Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(892, 820)
        Me.Controls.Add(Me.RadPageView1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einstellungen"
        Me.RootElement.Shape = Me.RoundRectShape1
        Me.RootElement.ShouldPaint = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Einstellungen"
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView1.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        Me.RadPageViewPage1.PerformLayout()
        CType(Me.RadButton9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XRechnungsviewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBArchivName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PWArchivuser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Scanordner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SQLPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdminPW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MariaPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MS_SQLServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Admin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MariaDBServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text56, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageViewPage2.ResumeLayout(False)
        Me.RadPageViewPage2.PerformLayout()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageViewPage3.ResumeLayout(False)
        Me.RadPageViewPage3.PerformLayout()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageViewPage4.ResumeLayout(False)
        Me.RadPageViewPage4.PerformLayout()
        CType(Me.RadDropDownList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
