<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm1
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents UsernameLabel As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PasswordLabel As Telerik.WinControls.UI.RadLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm1))
        Me.UsernameLabel = New Telerik.WinControls.UI.RadLabel()
        Me.PasswordLabel = New Telerik.WinControls.UI.RadLabel()
        Me.But_OK = New Telerik.WinControls.UI.RadButton()
        Me.VButton1 = New Telerik.WinControls.UI.RadButton()
        Me.VTextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.VTextBox2 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.ApplicationTitle = New Telerik.WinControls.UI.RadLabel()
        Me.Version = New Telerik.WinControls.UI.RadLabel()
        Me.Copyright = New Telerik.WinControls.UI.RadLabel()
        Me.RoundRectShape1 = New Telerik.WinControls.RoundRectShape(Me.components)
        Me.VButton2 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton2 = New Telerik.WinControls.UI.RadButton()
        Me.RadButton3 = New Telerik.WinControls.UI.RadButton()
        Me.RadButton4 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.Datenbank = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.UsernameLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.But_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VTextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VTextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Version, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Copyright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datenbank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UsernameLabel
        '
        Me.UsernameLabel.AutoSize = False
        Me.UsernameLabel.BackColor = System.Drawing.Color.Transparent
        Me.UsernameLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsernameLabel.ForeColor = System.Drawing.Color.White
        Me.UsernameLabel.Location = New System.Drawing.Point(12, 321)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(95, 32)
        Me.UsernameLabel.TabIndex = 0
        Me.UsernameLabel.Text = "Benutzername"
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = False
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.PasswordLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordLabel.ForeColor = System.Drawing.Color.White
        Me.PasswordLabel.Location = New System.Drawing.Point(12, 355)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(66, 32)
        Me.PasswordLabel.TabIndex = 2
        Me.PasswordLabel.Text = "Kennwort"
        '
        'But_OK
        '
        Me.But_OK.BackColor = System.Drawing.SystemColors.Control
        Me.But_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.But_OK.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_OK.Location = New System.Drawing.Point(472, 357)
        Me.But_OK.Name = "But_OK"
        Me.But_OK.Size = New System.Drawing.Size(75, 32)
        Me.But_OK.TabIndex = 3
        Me.But_OK.Text = "Start"
        '
        'VButton1
        '
        Me.VButton1.BackColor = System.Drawing.SystemColors.Control
        Me.VButton1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VButton1.Location = New System.Drawing.Point(394, 357)
        Me.VButton1.Name = "VButton1"
        Me.VButton1.Size = New System.Drawing.Size(75, 32)
        Me.VButton1.TabIndex = 4
        Me.VButton1.Text = "Beenden"
        '
        'VTextBox1
        '
        Me.VTextBox1.AutoSize = False
        Me.VTextBox1.BackColor = System.Drawing.Color.White
        Me.VTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VTextBox1.Location = New System.Drawing.Point(108, 321)
        Me.VTextBox1.MaxLength = 30
        Me.VTextBox1.Name = "VTextBox1"
        Me.VTextBox1.Size = New System.Drawing.Size(178, 32)
        Me.VTextBox1.TabIndex = 1
        '
        'VTextBox2
        '
        Me.VTextBox2.AutoSize = False
        Me.VTextBox2.BackColor = System.Drawing.Color.White
        Me.VTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VTextBox2.Location = New System.Drawing.Point(108, 357)
        Me.VTextBox2.MaxLength = 20
        Me.VTextBox2.Name = "VTextBox2"
        Me.VTextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.VTextBox2.Size = New System.Drawing.Size(178, 32)
        Me.VTextBox2.TabIndex = 2
        '
        'RadLabel2
        '
        Me.RadLabel2.AutoSize = False
        Me.RadLabel2.BackColor = System.Drawing.Color.DimGray
        Me.RadLabel2.Location = New System.Drawing.Point(0, 0)
        Me.RadLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(1, 400)
        Me.RadLabel2.TabIndex = 8
        '
        'RadLabel3
        '
        Me.RadLabel3.AutoSize = False
        Me.RadLabel3.BackColor = System.Drawing.Color.DimGray
        Me.RadLabel3.Location = New System.Drawing.Point(562, 0)
        Me.RadLabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(2, 400)
        Me.RadLabel3.TabIndex = 9
        '
        'RadLabel4
        '
        Me.RadLabel4.AutoSize = False
        Me.RadLabel4.BackColor = System.Drawing.Color.DimGray
        Me.RadLabel4.Location = New System.Drawing.Point(0, 0)
        Me.RadLabel4.Margin = New System.Windows.Forms.Padding(0)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(564, 1)
        Me.RadLabel4.TabIndex = 10
        '
        'RadLabel5
        '
        Me.RadLabel5.AutoSize = False
        Me.RadLabel5.BackColor = System.Drawing.Color.DimGray
        Me.RadLabel5.Location = New System.Drawing.Point(0, 398)
        Me.RadLabel5.Margin = New System.Windows.Forms.Padding(0)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(564, 2)
        Me.RadLabel5.TabIndex = 11
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.AutoSize = False
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.White
        Me.ApplicationTitle.Location = New System.Drawing.Point(9, 156)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(549, 44)
        Me.ApplicationTitle.TabIndex = 13
        Me.ApplicationTitle.Text = "Digitalisieren, Archivieren und Wiederfinden"
        Me.ApplicationTitle.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Version
        '
        Me.Version.AutoSize = False
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.Color.White
        Me.Version.Location = New System.Drawing.Point(312, 272)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(248, 18)
        Me.Version.TabIndex = 14
        Me.Version.Text = "Version {0}.{1:00}.{2}.{3}"
        '
        'Copyright
        '
        Me.Copyright.AutoSize = False
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.ForeColor = System.Drawing.Color.White
        Me.Copyright.Location = New System.Drawing.Point(312, 308)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(246, 18)
        Me.Copyright.TabIndex = 15
        Me.Copyright.Text = "Copyright"
        '
        'RoundRectShape1
        '
        Me.RoundRectShape1.Radius = 10
        '
        'VButton2
        '
        Me.VButton2.BackColor = System.Drawing.SystemColors.Control
        Me.VButton2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VButton2.Location = New System.Drawing.Point(316, 357)
        Me.VButton2.Name = "VButton2"
        Me.VButton2.RootElement.ApplyShapeToControl = False
        Me.VButton2.RootElement.BorderHighlightThickness = 0
        Me.VButton2.RootElement.Shape = Me.RoundRectShape1
        Me.VButton2.RootElement.ShouldPaint = True
        Me.VButton2.Size = New System.Drawing.Size(75, 32)
        Me.VButton2.TabIndex = 5
        Me.VButton2.Text = "Kennwort"
        '
        'RadLabel1
        '
        Me.RadLabel1.AutoSize = False
        Me.RadLabel1.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 32.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel1.ForeColor = System.Drawing.Color.White
        Me.RadLabel1.Location = New System.Drawing.Point(15, 88)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(546, 62)
        Me.RadLabel1.TabIndex = 16
        Me.RadLabel1.Text = "Doc2Archiv"
        Me.RadLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadButton2
        '
        Me.RadButton2.AutoSize = True
        Me.RadButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadButton2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.RadButton2.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.RadButton2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton2.Image = CType(resources.GetObject("RadButton2.Image"), System.Drawing.Image)
        Me.RadButton2.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadButton2.Location = New System.Drawing.Point(513, 10)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(30, 30)
        Me.RadButton2.TabIndex = 6
        Me.RadButton2.Text = "Einstellungen"
        CType(Me.RadButton2.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        CType(Me.RadButton2.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.RadButton2.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        CType(Me.RadButton2.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Text = "Einstellungen"
        CType(Me.RadButton2.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.RadButton2.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).GradientAngle = 266.0!
        CType(Me.RadButton2.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Radial
        CType(Me.RadButton2.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).Enabled = True
        CType(Me.RadButton2.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).Visibility = Telerik.WinControls.ElementVisibility.Hidden
        '
        'RadButton3
        '
        Me.RadButton3.AutoSize = True
        Me.RadButton3.BackColor = System.Drawing.Color.Transparent
        Me.RadButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.RadButton3.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.RadButton3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton3.Image = CType(resources.GetObject("RadButton3.Image"), System.Drawing.Image)
        Me.RadButton3.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadButton3.Location = New System.Drawing.Point(478, 10)
        Me.RadButton3.Name = "RadButton3"
        Me.RadButton3.Size = New System.Drawing.Size(30, 30)
        Me.RadButton3.TabIndex = 8
        Me.RadButton3.Text = "Hilfe"
        CType(Me.RadButton3.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        CType(Me.RadButton3.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.RadButton3.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        CType(Me.RadButton3.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Text = "Hilfe"
        CType(Me.RadButton3.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.RadButton3.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).GradientAngle = 266.0!
        CType(Me.RadButton3.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Radial
        CType(Me.RadButton3.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).Enabled = True
        CType(Me.RadButton3.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).Visibility = Telerik.WinControls.ElementVisibility.Hidden
        '
        'RadButton4
        '
        Me.RadButton4.AutoSize = True
        Me.RadButton4.BackColor = System.Drawing.Color.Transparent
        Me.RadButton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.RadButton4.DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        Me.RadButton4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton4.Image = CType(resources.GetObject("RadButton4.Image"), System.Drawing.Image)
        Me.RadButton4.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadButton4.Location = New System.Drawing.Point(443, 10)
        Me.RadButton4.Name = "RadButton4"
        Me.RadButton4.Size = New System.Drawing.Size(30, 30)
        Me.RadButton4.TabIndex = 7
        Me.RadButton4.Text = "Lizenzierung"
        CType(Me.RadButton4.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        CType(Me.RadButton4.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.RadButton4.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).DisplayStyle = Telerik.WinControls.DisplayStyle.Image
        CType(Me.RadButton4.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Text = "Lizenzierung"
        CType(Me.RadButton4.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.RadButton4.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).GradientAngle = 266.0!
        CType(Me.RadButton4.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Radial
        CType(Me.RadButton4.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).Enabled = True
        CType(Me.RadButton4.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Primitives.BorderPrimitive).Visibility = Telerik.WinControls.ElementVisibility.Hidden
        '
        'RadLabel6
        '
        Me.RadLabel6.AutoSize = False
        Me.RadLabel6.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel6.ForeColor = System.Drawing.Color.White
        Me.RadLabel6.Location = New System.Drawing.Point(312, 291)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(236, 18)
        Me.RadLabel6.TabIndex = 17
        Me.RadLabel6.Text = "Demo"
        '
        'RadLabel7
        '
        Me.RadLabel7.AutoSize = False
        Me.RadLabel7.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel7.ForeColor = System.Drawing.Color.White
        Me.RadLabel7.Location = New System.Drawing.Point(12, 291)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(95, 23)
        Me.RadLabel7.TabIndex = 18
        Me.RadLabel7.Text = "Datenbank"
        '
        'Datenbank
        '
        Me.Datenbank.AutoSize = False
        Me.Datenbank.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Datenbank.Location = New System.Drawing.Point(108, 288)
        Me.Datenbank.Name = "Datenbank"
        Me.Datenbank.Size = New System.Drawing.Size(178, 29)
        Me.Datenbank.TabIndex = 19
        '
        'LoginForm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(555, 397)
        Me.Controls.Add(Me.Datenbank)
        Me.Controls.Add(Me.RadLabel7)
        Me.Controls.Add(Me.RadLabel6)
        Me.Controls.Add(Me.RadButton4)
        Me.Controls.Add(Me.RadButton3)
        Me.Controls.Add(Me.RadButton2)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.RadLabel5)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.VButton2)
        Me.Controls.Add(Me.VButton1)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.But_OK)
        Me.Controls.Add(Me.VTextBox2)
        Me.Controls.Add(Me.UsernameLabel)
        Me.Controls.Add(Me.VTextBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Transparent
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginForm1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anmeldung"
        CType(Me.UsernameLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.But_OK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VTextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VTextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Version, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Copyright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datenbank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents But_OK As Telerik.WinControls.UI.RadButton
    Friend WithEvents VButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents VTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents VTextBox2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents ApplicationTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Version As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Copyright As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RoundRectShape1 As Telerik.WinControls.RoundRectShape
    Friend WithEvents VButton2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadButton2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Datenbank As Telerik.WinControls.UI.RadDropDownList
End Class
