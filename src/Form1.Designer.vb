Partial Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition3 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage3 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.Panel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadDropDownList1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadDropDownList2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel27 = New Telerik.WinControls.UI.RadLabel()
        Me.RadDropDownList7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadCheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadLabel21 = New Telerik.WinControls.UI.RadLabel()
        Me.RadTextBox2 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton2 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel22 = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton8 = New Telerik.WinControls.UI.RadButton()
        Me.ProgressBar1 = New Telerik.WinControls.UI.RadProgressBar()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.ProgressBar3 = New Telerik.WinControls.UI.RadProgressBar()
        Me.RadLabel19 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel30 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGridView3 = New Telerik.WinControls.UI.RadGridView()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadTextBox4 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadDropDownList3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadDropDownList5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel25 = New Telerik.WinControls.UI.RadLabel()
        Me.RadDropDownList4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadDropDownList6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel26 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel28 = New Telerik.WinControls.UI.RadLabel()
        Me.RadDropDownList8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPdfViewerNavigator1 = New Telerik.WinControls.UI.RadPdfViewerNavigator()
        Me.RadPdfViewer1 = New Telerik.WinControls.UI.RadPdfViewer()
        Me.RadLabel20 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.RadTextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton7 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.RadTextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton6 = New Telerik.WinControls.UI.RadButton()
        Me.RadButton3 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel23 = New Telerik.WinControls.UI.RadLabel()
        Me.ProgressBar2 = New Telerik.WinControls.UI.RadProgressBar()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel29 = New Telerik.WinControls.UI.RadLabel()
        Me.ProgressBar4 = New Telerik.WinControls.UI.RadProgressBar()
        Me.RadLabel24 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGridView2 = New Telerik.WinControls.UI.RadGridView()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPdfViewerNavigator2 = New Telerik.WinControls.UI.RadPdfViewerNavigator()
        Me.RadPdfViewer2 = New Telerik.WinControls.UI.RadPdfViewer()
        Me.RadThemeManager1 = New Telerik.WinControls.RadThemeManager()
        Me.RoundRectShape1 = New Telerik.WinControls.RoundRectShape(Me.components)
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageViewPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageViewPage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageViewPage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadCheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView3.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDropDownList8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPdfViewerNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPdfViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView2.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPdfViewerNavigator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPdfViewer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        Me.RadPageViewPage2.SuspendLayout()
        Me.RadPageViewPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadPageView1
        '
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage1)
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage2)
        Me.RadPageView1.Controls.Add(Me.RadPageViewPage3)
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPageView1.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.RadPageViewPage1
        Me.RadPageView1.Size = New System.Drawing.Size(1280, 800)
        Me.RadPageView1.TabIndex = 0
        Me.RadPageView1.TabStop = False
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.Panel1)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel12)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel4)
        Me.RadPageViewPage1.Controls.Add(Me.RadLabel30)
        Me.RadPageViewPage1.Controls.Add(Me.RadGridView3)
        Me.RadPageViewPage1.ItemSize = New System.Drawing.SizeF(180.0!, 35.0!)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(1259, 745)
        Me.RadPageViewPage1.Text = "Dokumente archivieren"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadLabel1)
        Me.Panel1.Controls.Add(Me.RadDropDownList1)
        Me.Panel1.Controls.Add(Me.RadLabel3)
        Me.Panel1.Controls.Add(Me.RadDropDownList2)
        Me.Panel1.Controls.Add(Me.RadLabel27)
        Me.Panel1.Controls.Add(Me.RadDropDownList7)
        Me.Panel1.Controls.Add(Me.RadCheckBox1)
        Me.Panel1.Controls.Add(Me.RadLabel21)
        Me.Panel1.Controls.Add(Me.RadTextBox2)
        Me.Panel1.Controls.Add(Me.RadButton2)
        Me.Panel1.Controls.Add(Me.RadLabel22)
        Me.Panel1.Controls.Add(Me.RadButton8)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.RadLabel2)
        Me.Panel1.Controls.Add(Me.ProgressBar3)
        Me.Panel1.Controls.Add(Me.RadLabel19)
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1240, 150)
        Me.Panel1.TabIndex = 0
        Me.Panel1.TabStop = False
        '
        'RadLabel1
        '
        Me.RadLabel1.AutoSize = False
        Me.RadLabel1.ForeColor = System.Drawing.Color.Black
        Me.RadLabel1.Location = New System.Drawing.Point(10, 13)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(95, 24)
        Me.RadLabel1.TabIndex = 1
        Me.RadLabel1.TabStop = False
        Me.RadLabel1.Text = "Belegjahr"
        '
        'RadDropDownList1
        '
        Me.RadDropDownList1.AutoSize = False
        Me.RadDropDownList1.Location = New System.Drawing.Point(110, 10)
        Me.RadDropDownList1.Name = "RadDropDownList1"
        Me.RadDropDownList1.Size = New System.Drawing.Size(110, 29)
        Me.RadDropDownList1.TabIndex = 2
        Me.RadDropDownList1.Text = "Jahr"
        '
        'RadLabel3
        '
        Me.RadLabel3.AutoSize = False
        Me.RadLabel3.ForeColor = System.Drawing.Color.Black
        Me.RadLabel3.Location = New System.Drawing.Point(240, 13)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(100, 24)
        Me.RadLabel3.TabIndex = 3
        Me.RadLabel3.TabStop = False
        Me.RadLabel3.Text = "Belegmonat"
        '
        'RadDropDownList2
        '
        Me.RadDropDownList2.AutoSize = False
        Me.RadDropDownList2.Location = New System.Drawing.Point(345, 10)
        Me.RadDropDownList2.Name = "RadDropDownList2"
        Me.RadDropDownList2.Size = New System.Drawing.Size(140, 29)
        Me.RadDropDownList2.TabIndex = 4
        Me.RadDropDownList2.Text = "Monat"
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Januar"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Februar"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("März"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("April"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Mai"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Juni"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Juli"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("August"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("September"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Oktober"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("November"))
        Me.RadDropDownList2.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Dezember"))
        '
        'RadLabel27
        '
        Me.RadLabel27.AutoSize = False
        Me.RadLabel27.ForeColor = System.Drawing.Color.Black
        Me.RadLabel27.Location = New System.Drawing.Point(505, 13)
        Me.RadLabel27.Name = "RadLabel27"
        Me.RadLabel27.Size = New System.Drawing.Size(70, 24)
        Me.RadLabel27.TabIndex = 5
        Me.RadLabel27.TabStop = False
        Me.RadLabel27.Text = "Bereich"
        '
        'RadDropDownList7
        '
        Me.RadDropDownList7.AutoSize = False
        Me.RadDropDownList7.Location = New System.Drawing.Point(580, 10)
        Me.RadDropDownList7.Name = "RadDropDownList7"
        Me.RadDropDownList7.Size = New System.Drawing.Size(260, 29)
        Me.RadDropDownList7.TabIndex = 6
        Me.RadDropDownList7.Text = "Bereich"
        '
        'RadCheckBox1
        '
        Me.RadCheckBox1.Location = New System.Drawing.Point(860, 12)
        Me.RadCheckBox1.Name = "RadCheckBox1"
        Me.RadCheckBox1.Size = New System.Drawing.Size(200, 24)
        Me.RadCheckBox1.TabIndex = 7
        Me.RadCheckBox1.Text = "Leistungsnachweise"
        '
        'RadLabel21
        '
        Me.RadLabel21.AutoSize = False
        Me.RadLabel21.ForeColor = System.Drawing.Color.Black
        Me.RadLabel21.Location = New System.Drawing.Point(10, 53)
        Me.RadLabel21.Name = "RadLabel21"
        Me.RadLabel21.Size = New System.Drawing.Size(95, 24)
        Me.RadLabel21.TabIndex = 8
        Me.RadLabel21.TabStop = False
        Me.RadLabel21.Text = "Dateien"
        '
        'RadTextBox2
        '
        Me.RadTextBox2.AutoSize = False
        Me.RadTextBox2.BackColor = System.Drawing.Color.White
        Me.RadTextBox2.Location = New System.Drawing.Point(110, 50)
        Me.RadTextBox2.Name = "RadTextBox2"
        Me.RadTextBox2.ReadOnly = True
        Me.RadTextBox2.Size = New System.Drawing.Size(600, 29)
        Me.RadTextBox2.TabIndex = 9
        '
        'RadButton2
        '
        Me.RadButton2.Location = New System.Drawing.Point(720, 48)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(180, 33)
        Me.RadButton2.TabIndex = 10
        Me.RadButton2.Text = "Dateien auswählen"
        '
        'RadLabel22
        '
        Me.RadLabel22.AutoSize = False
        Me.RadLabel22.ForeColor = System.Drawing.Color.Black
        Me.RadLabel22.Location = New System.Drawing.Point(910, 53)
        Me.RadLabel22.Name = "RadLabel22"
        Me.RadLabel22.Size = New System.Drawing.Size(300, 24)
        Me.RadLabel22.TabIndex = 11
        Me.RadLabel22.TabStop = False
        Me.RadLabel22.Text = "0 Datei(en) ausgewählt"
        '
        'RadButton8
        '
        Me.RadButton8.Location = New System.Drawing.Point(110, 95)
        Me.RadButton8.Name = "RadButton8"
        Me.RadButton8.Size = New System.Drawing.Size(180, 33)
        Me.RadButton8.TabIndex = 12
        Me.RadButton8.Text = "Archivieren"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(300, 95)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(410, 18)
        Me.ProgressBar1.TabIndex = 13
        Me.ProgressBar1.TabStop = False
        '
        'RadLabel2
        '
        Me.RadLabel2.AutoSize = False
        Me.RadLabel2.ForeColor = System.Drawing.Color.Black
        Me.RadLabel2.Location = New System.Drawing.Point(720, 92)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(500, 24)
        Me.RadLabel2.TabIndex = 14
        Me.RadLabel2.TabStop = False
        Me.RadLabel2.Text = "0 Datei(en) verarbeitet"
        '
        'ProgressBar3
        '
        Me.ProgressBar3.Location = New System.Drawing.Point(300, 118)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(410, 12)
        Me.ProgressBar3.TabIndex = 15
        Me.ProgressBar3.TabStop = False
        '
        'RadLabel19
        '
        Me.RadLabel19.AutoSize = False
        Me.RadLabel19.ForeColor = System.Drawing.Color.Black
        Me.RadLabel19.Location = New System.Drawing.Point(720, 114)
        Me.RadLabel19.Name = "RadLabel19"
        Me.RadLabel19.Size = New System.Drawing.Size(500, 24)
        Me.RadLabel19.TabIndex = 16
        Me.RadLabel19.TabStop = False
        Me.RadLabel19.Text = "OCR"
        '
        'RadLabel12
        '
        Me.RadLabel12.AutoSize = False
        Me.RadLabel12.ForeColor = System.Drawing.Color.Black
        Me.RadLabel12.Location = New System.Drawing.Point(10, 170)
        Me.RadLabel12.Name = "RadLabel12"
        Me.RadLabel12.Size = New System.Drawing.Size(280, 24)
        Me.RadLabel12.TabIndex = 17
        Me.RadLabel12.TabStop = False
        Me.RadLabel12.Text = "Archivierte Dokumente"
        '
        'RadLabel4
        '
        Me.RadLabel4.AutoSize = False
        Me.RadLabel4.ForeColor = System.Drawing.Color.Black
        Me.RadLabel4.Location = New System.Drawing.Point(300, 170)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(400, 24)
        Me.RadLabel4.TabIndex = 18
        Me.RadLabel4.TabStop = False
        Me.RadLabel4.Text = "0 archivierte Datei(en)"
        '
        'RadLabel30
        '
        Me.RadLabel30.AutoSize = False
        Me.RadLabel30.ForeColor = System.Drawing.Color.Black
        Me.RadLabel30.Location = New System.Drawing.Point(710, 170)
        Me.RadLabel30.Name = "RadLabel30"
        Me.RadLabel30.Size = New System.Drawing.Size(540, 24)
        Me.RadLabel30.TabIndex = 19
        Me.RadLabel30.TabStop = False
        Me.RadLabel30.Text = "Belegdatum (15.) = Belegjahr und -monat der archivierten Datei"
        '
        'RadGridView3
        '
        Me.RadGridView3.Location = New System.Drawing.Point(10, 200)
        '
        '
        '
        Me.RadGridView3.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView3.MasterTemplate.AllowEditRow = False
        Me.RadGridView3.MasterTemplate.EnableAlternatingRowColor = True
        Me.RadGridView3.MasterTemplate.EnableGrouping = False
        Me.RadGridView3.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridView3.Name = "RadGridView3"
        Me.RadGridView3.Size = New System.Drawing.Size(1240, 530)
        Me.RadGridView3.TabIndex = 20
        Me.RadGridView3.TabStop = False
        '
        'RadPageViewPage2
        '
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel8)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel6)
        Me.RadPageViewPage2.Controls.Add(Me.RadTextBox4)
        Me.RadPageViewPage2.Controls.Add(Me.RadButton1)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel10)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel5)
        Me.RadPageViewPage2.Controls.Add(Me.RadDropDownList3)
        Me.RadPageViewPage2.Controls.Add(Me.RadDropDownList5)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel25)
        Me.RadPageViewPage2.Controls.Add(Me.RadDropDownList4)
        Me.RadPageViewPage2.Controls.Add(Me.RadDropDownList6)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel26)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel28)
        Me.RadPageViewPage2.Controls.Add(Me.RadDropDownList8)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel7)
        Me.RadPageViewPage2.Controls.Add(Me.RadGridView1)
        Me.RadPageViewPage2.Controls.Add(Me.RadLabel9)
        Me.RadPageViewPage2.Controls.Add(Me.RadPdfViewerNavigator1)
        Me.RadPageViewPage2.Controls.Add(Me.RadPdfViewer1)
        Me.RadPageViewPage2.ItemSize = New System.Drawing.SizeF(180.0!, 35.0!)
        Me.RadPageViewPage2.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage2.Name = "RadPageViewPage2"
        Me.RadPageViewPage2.Size = New System.Drawing.Size(1259, 745)
        Me.RadPageViewPage2.Text = "Archiv durchsuchen"
        '
        'RadLabel8
        '
        Me.RadLabel8.AutoSize = False
        Me.RadLabel8.ForeColor = System.Drawing.Color.Black
        Me.RadLabel8.Location = New System.Drawing.Point(10, 10)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(400, 24)
        Me.RadLabel8.TabIndex = 21
        Me.RadLabel8.TabStop = False
        Me.RadLabel8.Text = "Archiv durchsuchen"
        '
        'RadLabel6
        '
        Me.RadLabel6.AutoSize = False
        Me.RadLabel6.ForeColor = System.Drawing.Color.Black
        Me.RadLabel6.Location = New System.Drawing.Point(10, 43)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(115, 24)
        Me.RadLabel6.TabIndex = 22
        Me.RadLabel6.TabStop = False
        Me.RadLabel6.Text = "Suchbegriff(e)"
        '
        'RadTextBox4
        '
        Me.RadTextBox4.AutoSize = False
        Me.RadTextBox4.BackColor = System.Drawing.Color.White
        Me.RadTextBox4.Location = New System.Drawing.Point(130, 40)
        Me.RadTextBox4.Name = "RadTextBox4"
        Me.RadTextBox4.Size = New System.Drawing.Size(500, 29)
        Me.RadTextBox4.TabIndex = 23
        '
        'RadButton1
        '
        Me.RadButton1.Location = New System.Drawing.Point(640, 38)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(150, 33)
        Me.RadButton1.TabIndex = 24
        Me.RadButton1.Text = "Suchen"
        '
        'RadLabel10
        '
        Me.RadLabel10.AutoSize = False
        Me.RadLabel10.ForeColor = System.Drawing.Color.Black
        Me.RadLabel10.Location = New System.Drawing.Point(130, 72)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Size = New System.Drawing.Size(900, 24)
        Me.RadLabel10.TabIndex = 25
        Me.RadLabel10.TabStop = False
        Me.RadLabel10.Text = "Mehrere Begriffe mit Leerzeichen: ODER-Suche; mit + verbunden: UND-Suche"
        '
        'RadLabel5
        '
        Me.RadLabel5.AutoSize = False
        Me.RadLabel5.ForeColor = System.Drawing.Color.Black
        Me.RadLabel5.Location = New System.Drawing.Point(10, 103)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(115, 24)
        Me.RadLabel5.TabIndex = 26
        Me.RadLabel5.TabStop = False
        Me.RadLabel5.Text = "Zeitraum von"
        '
        'RadDropDownList3
        '
        Me.RadDropDownList3.AutoSize = False
        Me.RadDropDownList3.Location = New System.Drawing.Point(130, 100)
        Me.RadDropDownList3.Name = "RadDropDownList3"
        Me.RadDropDownList3.Size = New System.Drawing.Size(100, 29)
        Me.RadDropDownList3.TabIndex = 27
        Me.RadDropDownList3.Text = "Jahr"
        '
        'RadDropDownList5
        '
        Me.RadDropDownList5.AutoSize = False
        Me.RadDropDownList5.Location = New System.Drawing.Point(240, 100)
        Me.RadDropDownList5.Name = "RadDropDownList5"
        Me.RadDropDownList5.Size = New System.Drawing.Size(130, 29)
        Me.RadDropDownList5.TabIndex = 28
        Me.RadDropDownList5.Text = "Monat"
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Januar"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Februar"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("März"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("April"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Mai"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Juni"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Juli"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("August"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("September"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Oktober"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("November"))
        Me.RadDropDownList5.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Dezember"))
        '
        'RadLabel25
        '
        Me.RadLabel25.AutoSize = False
        Me.RadLabel25.ForeColor = System.Drawing.Color.Black
        Me.RadLabel25.Location = New System.Drawing.Point(380, 103)
        Me.RadLabel25.Name = "RadLabel25"
        Me.RadLabel25.Size = New System.Drawing.Size(30, 24)
        Me.RadLabel25.TabIndex = 29
        Me.RadLabel25.TabStop = False
        Me.RadLabel25.Text = "bis"
        '
        'RadDropDownList4
        '
        Me.RadDropDownList4.AutoSize = False
        Me.RadDropDownList4.Location = New System.Drawing.Point(415, 100)
        Me.RadDropDownList4.Name = "RadDropDownList4"
        Me.RadDropDownList4.Size = New System.Drawing.Size(100, 29)
        Me.RadDropDownList4.TabIndex = 30
        Me.RadDropDownList4.Text = "Jahr"
        '
        'RadDropDownList6
        '
        Me.RadDropDownList6.AutoSize = False
        Me.RadDropDownList6.Location = New System.Drawing.Point(525, 100)
        Me.RadDropDownList6.Name = "RadDropDownList6"
        Me.RadDropDownList6.Size = New System.Drawing.Size(130, 29)
        Me.RadDropDownList6.TabIndex = 31
        Me.RadDropDownList6.Text = "Monat"
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Januar"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Februar"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("März"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("April"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Mai"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Juni"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Juli"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("August"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("September"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Oktober"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("November"))
        Me.RadDropDownList6.Items.Add(New Telerik.WinControls.UI.RadListDataItem("Dezember"))
        '
        'RadLabel26
        '
        Me.RadLabel26.AutoSize = False
        Me.RadLabel26.ForeColor = System.Drawing.Color.Black
        Me.RadLabel26.Location = New System.Drawing.Point(660, 103)
        Me.RadLabel26.Name = "RadLabel26"
        Me.RadLabel26.Size = New System.Drawing.Size(110, 24)
        Me.RadLabel26.TabIndex = 32
        Me.RadLabel26.TabStop = False
        Me.RadLabel26.Text = "(Jahr, Monat)"
        '
        'RadLabel28
        '
        Me.RadLabel28.AutoSize = False
        Me.RadLabel28.ForeColor = System.Drawing.Color.Black
        Me.RadLabel28.Location = New System.Drawing.Point(780, 103)
        Me.RadLabel28.Name = "RadLabel28"
        Me.RadLabel28.Size = New System.Drawing.Size(70, 24)
        Me.RadLabel28.TabIndex = 33
        Me.RadLabel28.TabStop = False
        Me.RadLabel28.Text = "Bereich"
        '
        'RadDropDownList8
        '
        Me.RadDropDownList8.AutoSize = False
        Me.RadDropDownList8.Location = New System.Drawing.Point(855, 100)
        Me.RadDropDownList8.Name = "RadDropDownList8"
        Me.RadDropDownList8.Size = New System.Drawing.Size(260, 29)
        Me.RadDropDownList8.TabIndex = 34
        Me.RadDropDownList8.Text = "Bereich"
        '
        'RadLabel7
        '
        Me.RadLabel7.AutoSize = False
        Me.RadLabel7.ForeColor = System.Drawing.Color.Black
        Me.RadLabel7.Location = New System.Drawing.Point(10, 140)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(600, 24)
        Me.RadLabel7.TabIndex = 35
        Me.RadLabel7.TabStop = False
        Me.RadLabel7.Text = "Suchergebnis im Archiv - 0 Datensätze"
        '
        'RadGridView1
        '
        Me.RadGridView1.Location = New System.Drawing.Point(10, 170)
        '
        '
        '
        Me.RadGridView1.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView1.MasterTemplate.AllowEditRow = False
        Me.RadGridView1.MasterTemplate.EnableAlternatingRowColor = True
        Me.RadGridView1.MasterTemplate.EnableGrouping = False
        Me.RadGridView1.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.RadGridView1.Name = "RadGridView1"
        Me.RadGridView1.Size = New System.Drawing.Size(600, 560)
        Me.RadGridView1.TabIndex = 36
        Me.RadGridView1.TabStop = False
        '
        'RadLabel9
        '
        Me.RadLabel9.AutoSize = False
        Me.RadLabel9.ForeColor = System.Drawing.Color.Black
        Me.RadLabel9.Location = New System.Drawing.Point(620, 140)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(300, 24)
        Me.RadLabel9.TabIndex = 37
        Me.RadLabel9.TabStop = False
        Me.RadLabel9.Text = "Dokumentanzeige"
        '
        'RadPdfViewerNavigator1
        '
        Me.RadPdfViewerNavigator1.Location = New System.Drawing.Point(620, 170)
        Me.RadPdfViewerNavigator1.Name = "RadPdfViewerNavigator1"
        Me.RadPdfViewerNavigator1.Size = New System.Drawing.Size(630, 30)
        Me.RadPdfViewerNavigator1.TabIndex = 38
        Me.RadPdfViewerNavigator1.TabStop = False
        Me.RadPdfViewerNavigator1.AssociatedViewer = Me.RadPdfViewer1
        '
        'RadPdfViewer1
        '
        Me.RadPdfViewer1.Location = New System.Drawing.Point(620, 200)
        Me.RadPdfViewer1.Name = "RadPdfViewer1"
        Me.RadPdfViewer1.Size = New System.Drawing.Size(630, 530)
        Me.RadPdfViewer1.TabIndex = 39
        Me.RadPdfViewer1.TabStop = False
        '
        'RadPageViewPage3
        '
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel20)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel18)
        Me.RadPageViewPage3.Controls.Add(Me.RadTextBox1)
        Me.RadPageViewPage3.Controls.Add(Me.RadButton7)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel13)
        Me.RadPageViewPage3.Controls.Add(Me.RadTextBox5)
        Me.RadPageViewPage3.Controls.Add(Me.RadButton6)
        Me.RadPageViewPage3.Controls.Add(Me.RadButton3)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel14)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel23)
        Me.RadPageViewPage3.Controls.Add(Me.ProgressBar2)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel11)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel29)
        Me.RadPageViewPage3.Controls.Add(Me.ProgressBar4)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel24)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel16)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel17)
        Me.RadPageViewPage3.Controls.Add(Me.RadGridView2)
        Me.RadPageViewPage3.Controls.Add(Me.RadLabel15)
        Me.RadPageViewPage3.Controls.Add(Me.RadPdfViewerNavigator2)
        Me.RadPageViewPage3.Controls.Add(Me.RadPdfViewer2)
        Me.RadPageViewPage3.ItemSize = New System.Drawing.SizeF(180.0!, 35.0!)
        Me.RadPageViewPage3.Location = New System.Drawing.Point(10, 44)
        Me.RadPageViewPage3.Name = "RadPageViewPage3"
        Me.RadPageViewPage3.Size = New System.Drawing.Size(1259, 745)
        Me.RadPageViewPage3.Text = "Ordner durchsuchen"
        '
        'RadLabel20
        '
        Me.RadLabel20.AutoSize = False
        Me.RadLabel20.ForeColor = System.Drawing.Color.Black
        Me.RadLabel20.Location = New System.Drawing.Point(10, 10)
        Me.RadLabel20.Name = "RadLabel20"
        Me.RadLabel20.Size = New System.Drawing.Size(400, 24)
        Me.RadLabel20.TabIndex = 40
        Me.RadLabel20.TabStop = False
        Me.RadLabel20.Text = "Ordner durchsuchen"
        '
        'RadLabel18
        '
        Me.RadLabel18.AutoSize = False
        Me.RadLabel18.ForeColor = System.Drawing.Color.Black
        Me.RadLabel18.Location = New System.Drawing.Point(10, 43)
        Me.RadLabel18.Name = "RadLabel18"
        Me.RadLabel18.Size = New System.Drawing.Size(115, 24)
        Me.RadLabel18.TabIndex = 41
        Me.RadLabel18.TabStop = False
        Me.RadLabel18.Text = "Ordner"
        '
        'RadTextBox1
        '
        Me.RadTextBox1.AutoSize = False
        Me.RadTextBox1.BackColor = System.Drawing.Color.White
        Me.RadTextBox1.Location = New System.Drawing.Point(130, 40)
        Me.RadTextBox1.Name = "RadTextBox1"
        Me.RadTextBox1.Size = New System.Drawing.Size(500, 29)
        Me.RadTextBox1.TabIndex = 42
        '
        'RadButton7
        '
        Me.RadButton7.Location = New System.Drawing.Point(640, 38)
        Me.RadButton7.Name = "RadButton7"
        Me.RadButton7.Size = New System.Drawing.Size(150, 33)
        Me.RadButton7.TabIndex = 43
        Me.RadButton7.Text = "Ordner wählen"
        '
        'RadLabel13
        '
        Me.RadLabel13.AutoSize = False
        Me.RadLabel13.ForeColor = System.Drawing.Color.Black
        Me.RadLabel13.Location = New System.Drawing.Point(10, 83)
        Me.RadLabel13.Name = "RadLabel13"
        Me.RadLabel13.Size = New System.Drawing.Size(115, 24)
        Me.RadLabel13.TabIndex = 44
        Me.RadLabel13.TabStop = False
        Me.RadLabel13.Text = "Suchbegriff(e)"
        '
        'RadTextBox5
        '
        Me.RadTextBox5.AutoSize = False
        Me.RadTextBox5.BackColor = System.Drawing.Color.White
        Me.RadTextBox5.Location = New System.Drawing.Point(130, 80)
        Me.RadTextBox5.Name = "RadTextBox5"
        Me.RadTextBox5.Size = New System.Drawing.Size(500, 29)
        Me.RadTextBox5.TabIndex = 45
        '
        'RadButton6
        '
        Me.RadButton6.Location = New System.Drawing.Point(640, 78)
        Me.RadButton6.Name = "RadButton6"
        Me.RadButton6.Size = New System.Drawing.Size(150, 33)
        Me.RadButton6.TabIndex = 46
        Me.RadButton6.Text = "Suchen"
        '
        'RadButton3
        '
        Me.RadButton3.Location = New System.Drawing.Point(800, 78)
        Me.RadButton3.Name = "RadButton3"
        Me.RadButton3.Size = New System.Drawing.Size(100, 33)
        Me.RadButton3.TabIndex = 47
        Me.RadButton3.Text = "Stopp"
        '
        'RadLabel14
        '
        Me.RadLabel14.AutoSize = False
        Me.RadLabel14.ForeColor = System.Drawing.Color.Black
        Me.RadLabel14.Location = New System.Drawing.Point(130, 112)
        Me.RadLabel14.Name = "RadLabel14"
        Me.RadLabel14.Size = New System.Drawing.Size(900, 24)
        Me.RadLabel14.TabIndex = 48
        Me.RadLabel14.TabStop = False
        Me.RadLabel14.Text = "Mehrere Begriffe mit Leerzeichen trennen"
        '
        'RadLabel23
        '
        Me.RadLabel23.AutoSize = False
        Me.RadLabel23.ForeColor = System.Drawing.Color.Black
        Me.RadLabel23.Location = New System.Drawing.Point(10, 140)
        Me.RadLabel23.Name = "RadLabel23"
        Me.RadLabel23.Size = New System.Drawing.Size(115, 24)
        Me.RadLabel23.TabIndex = 49
        Me.RadLabel23.TabStop = False
        Me.RadLabel23.Text = "Dateien"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(130, 142)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(500, 18)
        Me.ProgressBar2.TabIndex = 50
        Me.ProgressBar2.TabStop = False
        '
        'RadLabel11
        '
        Me.RadLabel11.AutoSize = False
        Me.RadLabel11.ForeColor = System.Drawing.Color.Black
        Me.RadLabel11.Location = New System.Drawing.Point(640, 138)
        Me.RadLabel11.Name = "RadLabel11"
        Me.RadLabel11.Size = New System.Drawing.Size(400, 24)
        Me.RadLabel11.TabIndex = 51
        Me.RadLabel11.TabStop = False
        Me.RadLabel11.Text = "0 Datei(en) verarbeitet"
        '
        'RadLabel29
        '
        Me.RadLabel29.AutoSize = False
        Me.RadLabel29.ForeColor = System.Drawing.Color.Black
        Me.RadLabel29.Location = New System.Drawing.Point(10, 165)
        Me.RadLabel29.Name = "RadLabel29"
        Me.RadLabel29.Size = New System.Drawing.Size(115, 24)
        Me.RadLabel29.TabIndex = 52
        Me.RadLabel29.TabStop = False
        Me.RadLabel29.Text = "Seiten"
        '
        'ProgressBar4
        '
        Me.ProgressBar4.Location = New System.Drawing.Point(130, 167)
        Me.ProgressBar4.Name = "ProgressBar4"
        Me.ProgressBar4.Size = New System.Drawing.Size(500, 12)
        Me.ProgressBar4.TabIndex = 53
        Me.ProgressBar4.TabStop = False
        '
        'RadLabel24
        '
        Me.RadLabel24.AutoSize = False
        Me.RadLabel24.ForeColor = System.Drawing.Color.Black
        Me.RadLabel24.Location = New System.Drawing.Point(640, 162)
        Me.RadLabel24.Name = "RadLabel24"
        Me.RadLabel24.Size = New System.Drawing.Size(200, 24)
        Me.RadLabel24.TabIndex = 54
        Me.RadLabel24.TabStop = False
        Me.RadLabel24.Text = "OCR"
        '
        'RadLabel16
        '
        Me.RadLabel16.AutoSize = False
        Me.RadLabel16.ForeColor = System.Drawing.Color.Black
        Me.RadLabel16.Location = New System.Drawing.Point(1045, 138)
        Me.RadLabel16.Name = "RadLabel16"
        Me.RadLabel16.Size = New System.Drawing.Size(210, 24)
        Me.RadLabel16.TabIndex = 55
        Me.RadLabel16.TabStop = False
        Me.RadLabel16.Text = ""
        Me.RadLabel16.Visible = False
        '
        'RadLabel17
        '
        Me.RadLabel17.AutoSize = False
        Me.RadLabel17.ForeColor = System.Drawing.Color.Black
        Me.RadLabel17.Location = New System.Drawing.Point(10, 195)
        Me.RadLabel17.Name = "RadLabel17"
        Me.RadLabel17.Size = New System.Drawing.Size(600, 24)
        Me.RadLabel17.TabIndex = 56
        Me.RadLabel17.TabStop = False
        Me.RadLabel17.Text = "Suchergebnis im Ordner - 0 Datei(en)"
        '
        'RadGridView2
        '
        Me.RadGridView2.Location = New System.Drawing.Point(10, 225)
        '
        '
        '
        Me.RadGridView2.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView2.MasterTemplate.AllowEditRow = False
        Me.RadGridView2.MasterTemplate.EnableAlternatingRowColor = True
        Me.RadGridView2.MasterTemplate.EnableGrouping = False
        Me.RadGridView2.MasterTemplate.ViewDefinition = TableViewDefinition3
        Me.RadGridView2.Name = "RadGridView2"
        Me.RadGridView2.Size = New System.Drawing.Size(600, 505)
        Me.RadGridView2.TabIndex = 57
        Me.RadGridView2.TabStop = False
        '
        'RadLabel15
        '
        Me.RadLabel15.AutoSize = False
        Me.RadLabel15.ForeColor = System.Drawing.Color.Black
        Me.RadLabel15.Location = New System.Drawing.Point(620, 195)
        Me.RadLabel15.Name = "RadLabel15"
        Me.RadLabel15.Size = New System.Drawing.Size(300, 24)
        Me.RadLabel15.TabIndex = 58
        Me.RadLabel15.TabStop = False
        Me.RadLabel15.Text = "Dokumentanzeige"
        '
        'RadPdfViewerNavigator2
        '
        Me.RadPdfViewerNavigator2.Location = New System.Drawing.Point(620, 225)
        Me.RadPdfViewerNavigator2.Name = "RadPdfViewerNavigator2"
        Me.RadPdfViewerNavigator2.Size = New System.Drawing.Size(630, 30)
        Me.RadPdfViewerNavigator2.TabIndex = 59
        Me.RadPdfViewerNavigator2.TabStop = False
        Me.RadPdfViewerNavigator2.AssociatedViewer = Me.RadPdfViewer2
        '
        'RadPdfViewer2
        '
        Me.RadPdfViewer2.Location = New System.Drawing.Point(620, 255)
        Me.RadPdfViewer2.Name = "RadPdfViewer2"
        Me.RadPdfViewer2.Size = New System.Drawing.Size(630, 475)
        Me.RadPdfViewer2.TabIndex = 60
        Me.RadPdfViewer2.TabStop = False
        '
        'RoundRectShape1
        '
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = False
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 800)
        Me.Controls.Add(Me.RadPageView1)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Form1"
        Me.RootElement.Shape = Me.RoundRectShape1
        Me.RootElement.ShouldPaint = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Doc2Archiv"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageViewPage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageViewPage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageViewPage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadCheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView3.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDropDownList8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPdfViewerNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPdfViewer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView2.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPdfViewerNavigator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPdfViewer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.RadPageViewPage1.ResumeLayout(False)
        Me.RadPageViewPage1.PerformLayout()
        Me.RadPageViewPage2.ResumeLayout(False)
        Me.RadPageViewPage2.PerformLayout()
        Me.RadPageViewPage3.ResumeLayout(False)
        Me.RadPageViewPage3.PerformLayout()
        Me.RadPageView1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
