Imports System.Configuration
Imports System.Data.DataTable
Imports System.Deployment.Application
Imports System.Net
Imports System.Runtime
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports sevSoft


''' <summary>
''' Startup dialog that reads connection and edition settings from the INI file, runs the local
''' license check, allows only one running copy, and then checks a user against the archive
''' database's user table before closing. Callers open it through the ShowDialog overload. That
''' overload fills the public fields (server, port, database type, archive name, scan folder and
''' others), which But_OK_Click and RadButton2_Click use to build a SQL Server or MySQL connection
''' string. A successful OK sets User, UserID and Loginname and makes ShowDialog return "OK" in
''' EnteredText. The settings button runs the same lookup but also requires the Administrator flag.
''' Lizenztest and RadButton4_Click both fill sevLock's user data from the Lizenz INI section and
''' compare the stored key with CreateNewKey's result to choose between the licensed, demo and
''' registration states.
''' </summary>
Public Class LoginForm1
    ''' <summary>
    ''' One helper instance serves the whole form, for every INI read and write and for loading
    ''' query results into DataTables.
    ''' </summary>
    Dim oDBClasses As New DBClasses
    Protected m_BlankValid As Boolean = True
    ''' <summary>
    ''' Handed back as EnteredText when ShowDialog returns; only a successful But_OK_Click sets it
    ''' to "OK", so any other way of closing leaves it empty.
    ''' </summary>
    Protected m_ReturnText As String = ""
    ''' <summary>
    ''' Servername1 is the raw INI value after alias resolution and Servername is the copy used in
    ''' connection strings; an empty Servername means no archive database is configured.
    ''' </summary>
    Public Servername As String
    Public Servername1 As String
    Public Loginname As String
    Public User As String
    Public Port As String
    Public DBtyp As String
    Public DBArchivName As String
    Public DBSelect As String
    Public DB1Text As String
    Public DB2Text As String
    Public DB1Name As String
    Public DB2Name As String
    Public Scanordner As String
    Public PWArchivuser As String
    Public UserID As String
    Public Programmversion As String
    Public XRechnung As String
    ''' <summary>
    ''' True when a server name is configured; it decides whether the OK and settings buttons query
    ''' the user table or pass through with an empty User.
    ''' </summary>
    Public Archivfunktion As Boolean
    ''' <summary>
    ''' Outcome of the license check: True for a matching key, for a demo within its period, and for
    ''' installs outside the app-edition path.
    ''' </summary>
    Public LicOK As Boolean
    Dim Personal As Boolean
    ''' <summary>
    ''' Counter for the single-instance check; as an instance field it starts at 0 for each new
    ''' form.
    ''' </summary>
    Dim zahl As Integer
    ''' <summary>
    ''' Filled from the Lizenz INI section and copied into sevLock's user data; Lizenztest sets
    ''' UserOtherInfo1 to the C: volume ID, or to empty for the demo key, and UserOtherInfo2 holds
    ''' the Lite flag read from UserLiteVersion.
    ''' </summary>
    Public UserName, UserCompany, UserAddress, UserPostalcode,
        UserCity, UserLicenseKey, UserOtherInfo1, UserOtherInfo2 As Object
    Private _Lock As SevSoft.sevLock

    ''' <summary>
    ''' Exposes _Lock; the methods below each build their own local sevLock instead.
    ''' </summary>
    Public Property oLock() As SevSoft.sevLock
        Get
            Return _Lock
        End Get
        Set(ByVal Value As SevSoft.sevLock)
            _Lock = Value
        End Set
    End Property

    ''' <summary>
    ''' Re-registration button. It fills sevLock with the same INI data that Lizenztest uses and
    ''' compares the stored key with the computed one. Depending on whether the stored key matches
    ''' and whether it is the demo key, it asks the user whether to register again or opens
    ''' registration directly.
    ''' </summary>
    Private Sub RadButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadButton4.Click
        Dim oLock As New sevLock("YOUR-SEVLOCK-KEY")

        UserLicenseKey = oDBClasses.IniRead("Lizenz", "UserLicenseKey")
        ' When no key is stored yet, the Lizenz section is seeded with a placeholder identity and
        ' the demo key, so a first run always starts as a demo.
        If UserLicenseKey = "" Then
            oDBClasses.IniWrite("Lizenz", "UserName", "Max Mustermann")
            oDBClasses.IniWrite("Lizenz", "UserCompany", "")
            oDBClasses.IniWrite("Lizenz", "UserAddress", "")
            oDBClasses.IniWrite("Lizenz", "UserPostalcode", "99999")
            oDBClasses.IniWrite("Lizenz", "UserCity", "Musterstadt")
            oDBClasses.IniWrite("Lizenz", "UserLicenseKey", "YOUR-DEMO-LICENSE-KEY")
            oDBClasses.IniWrite("Lizenz", "UserLiteVersion", "")
        End If
        ' The values are read back after seeding, so the fields show what is in the file whether
        ' it was just written or was already there.
        UserName = oDBClasses.IniRead("Lizenz", "UserName")
        UserCompany = oDBClasses.IniRead("Lizenz", "UserCompany")
        UserAddress = oDBClasses.IniRead("Lizenz", "UserAddress")
        UserPostalcode = oDBClasses.IniRead("Lizenz", "UserPostalcode")
        UserCity = oDBClasses.IniRead("Lizenz", "UserCity")
        UserLicenseKey = oDBClasses.IniRead("Lizenz", "UserLicenseKey")
        UserOtherInfo2 = oDBClasses.IniRead("Lizenz", "UserLiteVersion")
        With oLock

            .UserMode = sevLock.sevLockUserMode.sevLockUserModeLocal
            .AppId = "Doc2Archiv"
            Dim localEnum = .ErrCode
            ' All user data is assigned before CreateNewKey, in the same order Lizenztest uses, so
            ' both methods give the key computation the same inputs.
            .UserData(sevLock.sevLockUserData.sevLockUserDataUserName) = UserName
            .UserData(sevLock.sevLockUserData.sevLockUserDataCompany) = UserCompany
            .UserData(sevLock.sevLockUserData.sevLockUserDataAddress) = UserAddress
            .UserData(sevLock.sevLockUserData.sevLockUserDataPostalCode) = UserPostalcode
            .UserData(sevLock.sevLockUserData.sevLockUserDataCity) = UserCity
            ' UserOtherInfo1 is not read from the INI here. It keeps the value Lizenztest set, and
            ' Lizenztest has always run whenever ShowDialog leaves this button visible.
            .UserData(sevLock.sevLockUserData.sevLockUserDataOtherInfo) = UserOtherInfo1
            '    UserOtherinfo II mitgeben für Lite Version
            .UserData(sevLock.sevLockUserData.sevLockUserDataLastCheckDate) = UserOtherInfo2

            Dim oWertChk As String = .CreateNewKey("Doc2Archiv")
            .UserData(sevLock.sevLockUserData.sevLockUserDataLicenseKey) = oWertChk

            ' A match means the stored key equals the key computed for the current data. The inner
            ' test separates the demo key from a real activation. A mismatch opens registration
            ' without asking.
            If UserLicenseKey = oWertChk Then
                If UserLicenseKey = "YOUR-DEMO-LICENSE-KEY" Then

                    Dim myInput As String = ""

                    Dim myText As String = "Hinweis!" & vbCrLf & "Diese Anwendung läuft als Demoversion." & vbCrLf & vbCrLf & "Möchten Sie die Version jetzt registrieren oder lizensieren?"

                    ' JNInputBox returns the typed answer through myInput. Only "N", in any case,
                    ' cancels, so an empty answer or any other text goes on to registration.
                    Dim myErgebnis As DialogResult = JNInputBox.ShowDialog("Möchten Sie die Version jetzt registrieren oder lizensieren?", myText, "", myInput, True)
                    Dim x As String = myInput

                    If UCase(x) = "N" Then

                        Return
                    Else
                        ' The user registry data held by sevLock is removed before the
                        ' registration form opens, so registration starts without the earlier
                        ' entries.
                        .RemoveData(sevLock.sevLockRemoveData.sevLockRemoveDataUserRegistry)
                        'Registrierung aufrufen 
                        FrmRegister.ShowDialog()
                    End If

                Else
                    'Registrierung erneut ausführen?'
                    Dim myInput As String = ""

                    Dim myText As String = "Hinweis!" & vbCrLf & "Diese Anwendung wurde bereits freigeschaltet." & vbCrLf & vbCrLf & "Freischaltung erneut durchführen?"

                    Dim myErgebnis As DialogResult = JNInputBox.ShowDialog("Möchten Sie die Version jetzt neu freischalten?", myText, "", myInput, True)
                    Dim x As String = myInput

                    If UCase(x) = "N" Then
                        'Registrierung abbrechen

                        Return
                    Else
                        .RemoveData(sevLock.sevLockRemoveData.sevLockRemoveDataUserRegistry)
                        'Registrierung aufrufen
                        FrmRegister.ShowDialog()
                    End If

                End If
            Else

                ' Shown non-modally, so this handler returns while the registration form stays
                ' open.
                FrmRegister.Show()

            End If
        End With
    End Sub

    ''' <summary>
    ''' A relative file name, so the shell resolves it against the current working directory and
    ''' opens it with the program associated with PDF files.
    ''' </summary>
    Private Sub RadButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadButton3.Click
        'Hilfe anzeigen
        Process.Start("Doc2Archiv_Hilfe.pdf")
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first because the controls styled below are created there. The
    ''' constructor then loads the Telerik theme package from the images folder beside the
    ''' executable and gives the buttons and text boxes rounded, solid fills.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        'Theme laden

        ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath & "\images\Office2019LightOrange.tssp")

        ' This activates the theme by name, and the name has to match the theme inside the package
        ' loaded just above.
        ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"

        WindowsSettings.EnableRoundedCornersDefaultValue = True

        ' The outer background is transparent and the fill is a rounded rectangle of radius 5, so
        ' only the rounded shape is colored; the controls below repeat the same pattern.
        VButton1.BackColor = Color.Transparent
        VButton1.ButtonElement.Shape = New RoundRectShape(5)
        VButton1.ButtonElement.ButtonFillElement.GradientStyle = GradientStyles.Solid
        VButton1.ButtonElement.ButtonFillElement.BackColor = Color.FromArgb(228, 215, 204)

        VButton2.BackColor = Color.Transparent
        VButton2.ButtonElement.Shape = New RoundRectShape(5)
        VButton2.ButtonElement.ButtonFillElement.GradientStyle = GradientStyles.Solid
        VButton2.ButtonElement.ButtonFillElement.BackColor = Color.FromArgb(228, 215, 204)

        But_OK.BackColor = Color.Transparent
        But_OK.ButtonElement.Shape = New RoundRectShape(5)
        But_OK.ButtonElement.ButtonFillElement.GradientStyle = GradientStyles.Solid
        But_OK.ButtonElement.ButtonFillElement.BackColor = Color.FromArgb(228, 215, 204)

        VTextBox1.BackColor = Color.Transparent
        VTextBox1.TextBoxElement.Shape = New RoundRectShape(5)
        VTextBox1.TextBoxElement.Fill.GradientStyle = GradientStyles.Solid
        VTextBox1.TextBoxElement.Fill.BackColor = Color.FromArgb(255, 255, 255)

        VTextBox2.BackColor = Color.Transparent
        VTextBox2.TextBoxElement.Shape = New RoundRectShape(5)
        VTextBox2.TextBoxElement.Fill.GradientStyle = GradientStyles.Solid
        VTextBox2.TextBoxElement.Fill.BackColor = Color.FromArgb(255, 255, 255)

    End Sub

    ''' <summary>
    ''' License check at startup, called from ShowDialog only for app-edition installs. It seeds the
    ''' demo license on first run and binds non-demo keys to the C: volume ID. It then sets the
    ''' labels and LicOK to licensed or to demo within 30 days, or otherwise asks the user to
    ''' register and ends the process if they decline.
    ''' </summary>
    Private Sub Lizenztest()
        'Lizenz-Test
        'Lizenzierung
        Dim oLock As New sevLock("YOUR-SEVLOCK-KEY")

        UserLicenseKey = oDBClasses.IniRead("Lizenz", "UserLicenseKey")
        If UserLicenseKey = "" Then
            oDBClasses.IniWrite("Lizenz", "UserName", "Max Mustermann")
            oDBClasses.IniWrite("Lizenz", "UserCompany", "")
            oDBClasses.IniWrite("Lizenz", "UserAddress", "")
            oDBClasses.IniWrite("Lizenz", "UserPostalcode", "99999")
            oDBClasses.IniWrite("Lizenz", "UserCity", "Musterstadt")
            oDBClasses.IniWrite("Lizenz", "UserLicenseKey", "YOUR-DEMO-LICENSE-KEY")
            oDBClasses.IniWrite("Lizenz", "UserLiteVersion", "")
        End If
        UserName = oDBClasses.IniRead("Lizenz", "UserName")
        UserCompany = oDBClasses.IniRead("Lizenz", "UserCompany")
        UserAddress = oDBClasses.IniRead("Lizenz", "UserAddress")
        UserPostalcode = oDBClasses.IniRead("Lizenz", "UserPostalcode")
        UserCity = oDBClasses.IniRead("Lizenz", "UserCity")
        UserLicenseKey = oDBClasses.IniRead("Lizenz", "UserLicenseKey")
        UserOtherInfo2 = oDBClasses.IniRead("Lizenz", "UserLiteVersion")
        With oLock

            .UserMode = sevLock.sevLockUserMode.sevLockUserModeLocal
            .AppId = "Doc2Archiv"
            Dim localEnum = .ErrCode

            ' The lock is marked expired unless the last-run date formats to this fixed value. The
            ' branches below set Expired and LicOK again, except the final registration prompt,
            ' where this result stays.
            If .LastRunDate.ToString("ddMMyy") <> "010101" Then
                .Expired = True
                LicOK = False
            End If

            ' A system-time error from sevLock ends the application: the form is closed and End
            ' stops the process, so ShowDialog never returns.
            If .ErrCode = sevLock.sevLockErrCode.sevLockErrInvalidSystemTime Then
                RadMessageBox.Show(Me, "Achtung! Systemdatum wurde zurückgesetzt! Die Anwendung wird geschlossen.", "Lizenzinformation")
                .Expired = True
                LicOK = False
                Me.Close()
                End
            End If

            .UserData(sevLock.sevLockUserData.sevLockUserDataUserName) = UserName
            .UserData(sevLock.sevLockUserData.sevLockUserDataCompany) = UserCompany
            .UserData(sevLock.sevLockUserData.sevLockUserDataAddress) = UserAddress
            .UserData(sevLock.sevLockUserData.sevLockUserDataPostalCode) = UserPostalcode
            .UserData(sevLock.sevLockUserData.sevLockUserDataCity) = UserCity
            ' The demo key gets an empty hardware value, so the demo is not tied to one machine;
            ' any other key is checked with the C: volume ID passed as OtherInfo.
            If UserLicenseKey = "YOUR-DEMO-LICENSE-KEY" Then  'Nur zu Testzwecken
                UserOtherInfo1 = ""
            Else
                UserOtherInfo1 = .VolumeID("C:").ToString
            End If
            .UserData(sevLock.sevLockUserData.sevLockUserDataOtherInfo) = UserOtherInfo1
            '    UserOtherinfo II mitgeben für Lite Version
            .UserData(sevLock.sevLockUserData.sevLockUserDataLastCheckDate) = UserOtherInfo2
            Dim oWertChk As String = .CreateNewKey("Doc2Archiv")
            .UserData(sevLock.sevLockUserData.sevLockUserDataLicenseKey) = oWertChk
            ' Licensed only when the stored key equals the computed one and is not the demo key. A
            ' UserOtherInfo2 of "Ja" selects the Lite suffix and title; any other value appends
            ' "-App".
            If UserLicenseKey = oWertChk And UserLicenseKey <> "YOUR-DEMO-LICENSE-KEY" Then
                RadLabel6.Text = "Lizensiert für diesen PC"
                RadLabel6.Refresh()
                If UserOtherInfo2 = "Ja" Then
                    ' ShowDialog sets RadLabel1 before calling this method, so the suffix is
                    ' appended once per dialog.
                    RadLabel1.Text = RadLabel1.Text & "-Lite"
                    ApplicationTitle.Text = " Suchen und Wiederfinden"
                Else
                    RadLabel1.Text = RadLabel1.Text & "-App"
                End If
                RadLabel1.Refresh()
                .Expired = False
                LicOK = True
            Else
                ' The remaining days are 31 minus DaysUsed; for example, DaysUsed 10 shows "Demo
                ' Restlaufzeit 21 Tage". This label is also set for a non-demo key that does not
                ' match.
                RadLabel6.Text = "Demo Restlaufzeit " & (31 - CInt(.DaysUsed.ToString)) & " Tage"
                RadLabel6.Refresh()
                RadLabel1.Text = RadLabel1.Text & "-App"
                RadLabel1.Refresh()
                ' DaysUsed.ToString is compared with a number, so VB converts the string back to a
                ' number. The demo key passes up to and including day 30, and day 31 falls
                ' through.
                If UserLicenseKey = "YOUR-DEMO-LICENSE-KEY" And .DaysUsed.ToString <= 30 Then
                    .Expired = False
                    LicOK = True
                Else
                    If UserLicenseKey = "YOUR-DEMO-LICENSE-KEY" And .DaysUsed.ToString > 24 And .DaysUsed.ToString <= 30 Then
                        RadMessageBox.Show(Me, "Diese Anwendung läuft als Demoversion. Der Testzeitraum endet in " & 30 - .DaysUsed & " Tagen. Registrieren Sie Ihre Version, um sie weiter verwenden zu können", "Lizenzinformation")
                        .Expired = False
                        LicOK = True
                    Else
                        'Hinweis auf Lizenz muss eingegeben werden!
                        Dim myInputvb As String = ""

                        ' Reached by the demo key after 30 days or by any non-demo key that does
                        ' not match.
                        Dim myTextvb As String = "Hinweis!" & vbCrLf & "Diese Anwendung läuft als Demoversion, der Lizenzkey ist ungültig oder der Testzeitraum von 30 Tagen ist abgelaufen." & vbCrLf & vbCrLf & "Möchten Sie die Version jetzt registrieren oder lizensieren?"

                        Dim myErgebnisvb As DialogResult = JNInputBox.ShowDialog("Möchten Sie die Version jetzt registrieren oder lizensieren?", myTextvb, "", myInputvb, True)
                        Dim xvb As String = myInputvb

                        ' "N" closes the form and End stops the process. Any other answer opens
                        ' FrmRegister modally and then returns with LicOK still False for this
                        ' run.
                        If UCase(xvb) = "N" Then
                            'Registrierung abbrechen
                            Me.Close()
                            End
                        Else
                            'Registrierung aufrufen 
                            FrmRegister.ShowDialog()
                            Return

                        End If
                    End If
                End If
            End If

        End With

        'Lizensierung Ende
    End Sub

    ''' <summary>
    ''' Resolves a host name through DNS and returns the first address in IP. IP is cleared before
    ''' the loop, so it stays empty when resolution throws SocketException or finds no addresses.
    ''' </summary>
    Private Sub GetIPAddress(ByVal Sname As String, ByRef IP As String)
        'macht aus dem Servername1 bei Bedarf die IP
        Dim ipAddress As System.Net.IPAddress() = {}
        Try
            ipAddress = System.Net.Dns.GetHostAddresses(Sname)
        Catch ex As System.Net.Sockets.SocketException
            ' Without an address the server name stays as it was entered.
        End Try
        Dim nummer As Integer
        nummer = 0
        IP = ""
        'Mehrere IP-Adressen, die erste nehmen
        For Each adresse As System.Net.IPAddress In ipAddress
            ' Only the address at position 0 is kept, whichever address family DNS lists first.
            If nummer = 0 Then IP = adresse.ToString

            nummer = nummer + 1
        Next
    End Sub
    ' LogIn: validates a user
    Public Overloads Function ShowDialog(ByVal TitleText As String _
        , ByVal PromptText As String, ByVal DefaultText As String _
        , ByRef EnteredText As String, ByVal BlankValid As Boolean) As DialogResult

        ' The fields are cleared first, so a second call on the same form does not keep values
        ' from the previous configuration.
        Servername1 = ""
        Servername = ""
        Port = ""
        DBtyp = ""
        Scanordner = ""
        DBSelect = ""
        DB1Text = ""
        DB1Name = ""
        DB2Text = ""
        DB2Name = ""
        'Lokale Variablen
        Dim s1, s2, s3
        Try
            Servername1 = oDBClasses.IniRead("Konfiguration", "Servername")
            If Servername1 <> "" Then
                If UCase(Servername1) = "DOC2ARCHIV" Or UCase(Servername1) = "DOC2ARCHIV.LOCAL" Then
                    Dim Ipres As String = ""
                    GetIPAddress(Servername1, Ipres)
                    If Ipres <> "" And UCase(Servername1) = "DOC2ARCHIV" Then Servername1 = Replace(UCase(Servername1), "DOC2ARCHIV", Ipres)
                    If Ipres <> "" And UCase(Servername1) = "DOC2ARCHIV.LOCAL" Then Servername1 = Replace(UCase(Servername1), "DOC2ARCHIV.LOCAL", Ipres)
                End If
            End If
            Servername = Servername1

            RadLabel7.Visible = False
            Datenbank.Visible = False
            ' An empty server means no archive database. OK and settings then skip the user
            ' lookup, and the credential fields, their labels and the password-change button are
            ' hidden.
            If Servername = "" Then
                Archivfunktion = False
                User = ""
                VTextBox1.Visible = False
                VTextBox2.Visible = False
                UsernameLabel.Visible = False
                PasswordLabel.Visible = False
                VButton2.Visible = False
            Else
                Archivfunktion = True
            End If
            DBtyp = oDBClasses.IniRead("Konfiguration", "DBTyp")
            DBArchivName = oDBClasses.IniRead("Konfiguration", "DBArchivName")
            Scanordner = oDBClasses.IniRead("Konfiguration", "Scanordner")
            Port = oDBClasses.IniRead("Konfiguration", "Port")
            PWArchivuser = oDBClasses.IniRead("Konfiguration", "PWArchivuser")
            Programmversion = oDBClasses.IniRead("Konfiguration", "Programmversion")
            XRechnung = oDBClasses.IniRead("Konfiguration", "XRechnungsviewer")
            DBSelect = oDBClasses.IniRead("Konfiguration", "DBSelect")

        Catch ex As Exception
            ' Configuration errors are shown but do not stop the dialog. Fields read before the
            ' failure keep their values, and the rest stay empty from the reset above.
            RadMessageBox.Show(Me, "Doc2Archiv Startfehler. Ursache: " & ex.ToString, "Fehler")
        End Try

        RadLabel1.Text = "Doc2Archiv"

        ' The default title is kept when Programmversion is "Allgemein" or empty.
        If Programmversion <> "Allgemein" And Programmversion <> "" Then RadLabel1.Text = Programmversion
        'Lizenz
        'Lizenzierung
        Dim sev As String = "YOUR-SEVLOCK-KEY"
        Dim oLock As New sevLock(sev)
        ' LicOK stays False until one of the branches below sets it.
        LicOK = False


        RadButton4.Visible = True
        ' Only installs whose directory path contains the app-edition marker run the license
        ' check. All other installs are treated as company-licensed, and the re-registration
        ' button is hidden for them.
        If InStr(UCase(My.Application.Info.DirectoryPath), "DOC2ARCHIVAPP") > 0 Then

            Lizenztest()
        Else
            RadLabel6.Text = "Unternehmenslizenz"
            RadLabel6.Refresh()
            RadButton4.Visible = False
            LicOK = True
        End If


        ' DBSelect holds two entries separated by "|", each written as "display text,database
        ' name". For example, "Archiv A,arch_a|Archiv B,arch_b" gives DB1Text "Archiv A" and
        ' DB1Name "arch_a". Fewer than two entries, or an entry without a comma, makes the index
        ' access throw, outside the Try above.
        If DBSelect <> "" Then
            RadLabel7.Visible = True
            Datenbank.Visible = True
            s1 = Split(DBSelect, "|")
            s2 = Split(s1(0), ",")
            DB1Text = s2(0)
            DB1Name = s2(1)

            s3 = Split(s1(1), ",")
            DB2Text = s3(0)
            DB2Name = s3(1)
            Dim item1 As New RadListDataItem
            item1.Text = DB1Text
            ' The first entry is preselected, so But_OK_Click has a selected item to compare.
            item1.Selected = True
            Datenbank.Items.Add(item1)
            Dim item2 As New RadListDataItem
            item2.Text = DB2Text
            Datenbank.Items.Add(item2)

        End If

        ' ClickOnce-deployed installs show the deployment version; all others show the assembly
        ' version.
        If ApplicationDeployment.IsNetworkDeployed Then
            Version.Text = ApplicationDeployment.CurrentDeployment.CurrentVersion.ToString()
        Else
            Version.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
        End If

        Copyright.Text = "©renverel Software- u. IT-Beratung, 2021-" & Year(Now())

        Dim oProcessname As String = Process.GetCurrentProcess.ProcessName 'according to Microsoft process names are not case sensitive
        Dim ProcessListe() As Process

        ProcessListe = Process.GetProcessesByName(oProcessname)
        Dim oProcess As Process
        ' Counts processes with the same name whose ToString contains the product marker. The
        ' current process is in the list, so a count of 2 means another copy is running; that
        ' shows the message and exits with code 1 before the form appears.
        For Each oProcess In ProcessListe
            If InStr(UCase(oProcess.ToString), "DOC2ARCHIV") > 0 Then zahl = zahl + 1
            If zahl >= 2 Then
                RadMessageBox.Show(Me, "Doc2Archiv läuft bereits! Es kann nur 1x gestartet werden. Schauen Sie in die Taskleiste.", "Fehler")
                Environment.Exit(1)
                End
            End If
        Next


        m_BlankValid = BlankValid

        Me.Text = TitleText


        ' OK, let's show this bad-boy
        MyBase.ShowDialog()

        ' MyBase.ShowDialog blocks until the form closes. m_ReturnText is "OK" only after a
        ' successful OK click, while VButton1 ends the process instead of returning here.
        EnteredText = m_ReturnText

        ' Ret OK or Cancel, depending on which was pressed
        Return Me.DialogResult

    End Function
    ''' <summary>
    ''' Login on OK. The handler maps the database selection to DBArchivName and opens a SQL Server
    ''' connection when DBtyp is "MSSQL" and a MySQL connection for any other value. It then looks
    ''' up an active user by name and password and, on success, sets Loginname, UserID and User and
    ''' closes the form with "OK".
    ''' </summary>
    Private Sub But_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_OK.Click
        Dim SQL As String
        Dim Errmsg As String

        Dim objConnection As SqlConnection
        Dim objConnectionMySql As MySqlConnection

        Dim dtblBenutzer As New System.Data.DataTable

        If Archivfunktion = True Then

            If DBSelect <> "" Then
                ' Maps the selected display text back to its database name; if both display texts
                ' are equal, the second assignment wins.
                If Datenbank.SelectedItem.Text = DB1Text Then DBArchivName = DB1Name
                If Datenbank.SelectedItem.Text = DB2Text Then DBArchivName = DB2Name
            End If

            If DBtyp = "MSSQL" Then
                '###########################################################################################

                Try
                    ' The app-setting template contains the placeholders XXX, YYY, ZZZ and PPP,
                    ' which are replaced by the server, archive database name, port and archive
                    ' password. A failed open shows the message and leaves the dialog open with
                    ' nothing set.
                    objConnection = New SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", Servername), "YYY", DBArchivName), "ZZZ", Port), "PPP", PWArchivuser))
                    objConnection.Open()
                Catch ex As Exception
                    RadMessageBox.Show(Me, "Datenbank existiert nicht.", "Konfigurationsfehler")
                    Exit Sub
                End Try
                Loginname = VTextBox1.Text


                ' The name is matched without regard to case because both sides are upper-cased,
                ' and the password is matched case-sensitively through the collation. Only rows
                ' with LKZ='N' count, and single quotes in the input are doubled.
                SQL = "SELECT * FROM [" & DBArchivName & "].[dbo].[Benutzerverwaltung] WHERE UPPER(Benutzername) = '" & Replace(UCase(VTextBox1.Text), "'", "''") & "' AND Passwort COLLATE Latin1_General_CS_AS = '" & Replace(VTextBox2.Text, "'", "''") & "' AND LKZ='N'"
                Errmsg = ""

                oDBClasses.Load_Tabledata(SQL, dtblBenutzer, objConnection, Errmsg)
                ' With no matching row the connection is closed and the dialog stays open for
                ' another attempt.
                If dtblBenutzer.Rows.Count = 0 Then
                    RadMessageBox.Show("Ungültiger Benutzername oder Passwort!", "Fehler")   '## 2019-01-15
                    dtblBenutzer = Nothing
                    objConnection.Close()
                    Cursor = Cursors.Default
                    Return
                End If
                ' DBtyp is always "MSSQL" in this branch, so the ID column is read.
                If DBtyp = "MSSQL" Then UserID = dtblBenutzer.Rows(0).Item("ID").ToString Else UserID = dtblBenutzer.Rows(0).Item("id").ToString
                dtblBenutzer = Nothing
                objConnection.Close()
                ' The wait cursor is set just before closing and is not reset in this handler.
                Cursor = Cursors.WaitCursor

                ' The user name is stored upper-cased, for example "mmeier" becomes "MMEIER", the
                ' same form the query compared.
                User = UCase(VTextBox1.Text)

                m_ReturnText = "OK"

                Me.Close()

                '###########################################################

            Else
                'MySql
                Try
                    objConnectionMySql = New MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", Servername), "YYY", DBArchivName), "ZZZ", Port), "PPP", PWArchivuser))
                    objConnectionMySql.Open()
                Catch ex As Exception
                    RadMessageBox.Show(Me, "Datenbank existiert nicht.", "Konfigurationsfehler")
                    Exit Sub
                End Try
                Loginname = VTextBox1.Text


                ' BINARY makes the password comparison byte-exact and therefore case-sensitive,
                ' and EscapeString escapes quotes and backslashes in the input. The table name is
                ' unqualified, so it resolves in the connection's database, which is the
                ' DBArchivName substituted for YYY.
                SQL = "SELECT * FROM Benutzerverwaltung WHERE UPPER(Benutzername) = '" & MySqlHelper.EscapeString(UCase(VTextBox1.Text)) & "' AND BINARY Passwort = '" & MySqlHelper.EscapeString(VTextBox2.Text) & "' AND LKZ='N'"
                Errmsg = ""

                oDBClasses.Load_TabledataMySql(SQL, dtblBenutzer, objConnectionMySql, Errmsg)
                If dtblBenutzer.Rows.Count = 0 Then
                    RadMessageBox.Show("Ungültiger Benutzername oder Passwort!", "Fehler")   '## 2019-01-15
                    dtblBenutzer = Nothing
                    objConnectionMySql.Close()
                    Cursor = Cursors.Default
                    Return
                End If
                ' DBtyp is not "MSSQL" in this branch, so the lower-case id column is read.
                If DBtyp = "MSSQL" Then UserID = dtblBenutzer.Rows(0).Item("ID").ToString Else UserID = dtblBenutzer.Rows(0).Item("id").ToString
                dtblBenutzer = Nothing
                objConnectionMySql.Close()
                Cursor = Cursors.WaitCursor

                User = UCase(VTextBox1.Text)

                m_ReturnText = "OK"

                Me.Close()

            End If


        Else
            ' Without an archive database the login always succeeds, with an empty User.
            User = ""
            m_ReturnText = "OK"
            Me.Close()
        End If

    End Sub


    Private Sub VButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VButton1.Click

        ' End stops the whole application, so ShowDialog never returns to its caller after Cancel.
        m_ReturnText = ""
        End

    End Sub


    'SQL,Mysql

    Private Sub RadButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton2.Click
        ' Settings button. When a server is configured, the same user lookup as the OK button runs
        ' and the user must also have the Administrator flag before the settings dialog opens.
        Dim SQL As String
        Dim Errmsg As String


        Dim objConnection As SqlConnection
        Dim objConnectionMySql As MySqlConnection

        Dim dtblBenutzer As New System.Data.DataTable

        ' With a server configured, both fields are required; without one, the settings open
        ' directly in the last branch.
        If Servername <> "" And (VTextBox1.Text = "" Or VTextBox2.Text = "") Then
            RadMessageBox.Show(Me, "Bitte Admin-Benutzername und Passwort eingeben, um in die Einstellungen zu öffnen!", "Fehler")
        Else

            If Archivfunktion = True Then

                If DBtyp = "MSSQL" Then
                    '###########################################################################################

                    Try
                        ' Unlike But_OK_Click, this does not apply the Datenbank selection, so
                        ' DBArchivName is the INI value or whatever an earlier OK click set.
                        objConnection = New SqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("ARCHIVDBConnectionString"), "XXX", Servername), "YYY", DBArchivName), "ZZZ", Port), "PPP", PWArchivuser))

                        objConnection.Open()
                    Catch ex As Exception
                        ' An unreachable database still opens the settings, with Archivfunktion
                        ' False and an empty User, so the connection configuration can be
                        ' corrected there.
                        User = ""
                        Cursor = Cursors.Default
                        Archivfunktion = False
                        Einstellungen.ShowDialog()
                        Einstellungen.Dispose()
                        Exit Sub
                    End Try
                    Loginname = VTextBox1.Text


                    SQL = "SELECT * FROM [Benutzerverwaltung] WHERE UPPER(Benutzername) = '" & Replace(UCase(VTextBox1.Text), "'", "''") & "' AND Passwort COLLATE Latin1_General_CS_AS = '" & Replace(VTextBox2.Text, "'", "''") & "' AND LKZ='N'"
                    Errmsg = ""

                    oDBClasses.Load_Tabledata(SQL, dtblBenutzer, objConnection, Errmsg)
                    If dtblBenutzer.Rows.Count = 0 Then
                        RadMessageBox.Show("Ungültiger Benutzername oder Passwort!", "Fehler")   '## 2019-01-15
                        dtblBenutzer = Nothing
                        objConnection.Close()
                        Cursor = Cursors.Default
                        Return
                    End If

                    ' The Administrator column is read as text. A set Boolean or bit column gives
                    ' "True", so any other value, including False or an empty value, is rejected.
                    If Trim(dtblBenutzer.Rows(0).Item("Administrator").ToString) <> "True" Then         '## 2019-01-15

                        Cursor = Cursors.Default

                        '------------------------------------------------------
                        RadMessageBox.Show("Zugriff nur für Administratoren!", "Fehler")   '## 2019-01-15
                        '------------------------------------------------------
                        dtblBenutzer = Nothing
                        objConnection.Close()
                        Return
                    End If

                    If DBtyp = "MSSQL" Then UserID = dtblBenutzer.Rows(0).Item("ID").ToString Else UserID = dtblBenutzer.Rows(0).Item("id").ToString
                    dtblBenutzer = Nothing
                    objConnection.Close()

                    Cursor = Cursors.Default
                    ' Archivfunktion is set back to True because an earlier failed connection
                    ' attempt may have set it to False.
                    Archivfunktion = True

                    User = UCase(VTextBox1.Text)

                    Einstellungen.ShowDialog()
                    ' Disposing the default instance means the next use of Einstellungen builds a
                    ' new form.
                    Einstellungen.Dispose()

                    '###########################################################
                Else

                    Try
                        ' The MySQL path follows the same steps with the MySQL template and the
                        ' BINARY password query.
                        objConnectionMySql = New MySqlConnection(Replace(Replace(Replace(Replace(ConfigurationManager.AppSettings("MySQLDB"), "XXX", Servername), "YYY", DBArchivName), "ZZZ", Port), "PPP", PWArchivuser))


                        objConnectionMySql.Open()
                    Catch ex As Exception
                        User = ""
                        Cursor = Cursors.Default
                        Archivfunktion = False
                        Einstellungen.ShowDialog()
                        Einstellungen.Dispose()
                        Exit Sub
                    End Try
                    Loginname = VTextBox1.Text


                    SQL = "SELECT * FROM Benutzerverwaltung WHERE UPPER(Benutzername) = '" & MySqlHelper.EscapeString(UCase(VTextBox1.Text)) & "' AND BINARY Passwort = '" & MySqlHelper.EscapeString(VTextBox2.Text) & "' AND LKZ='N'"
                    Errmsg = ""

                    oDBClasses.Load_TabledataMySql(SQL, dtblBenutzer, objConnectionMySql, Errmsg)
                    If dtblBenutzer.Rows.Count = 0 Then
                        RadMessageBox.Show("Ungültiger Benutzername oder Passwort!", "Fehler")   '## 2019-01-15
                        dtblBenutzer = Nothing
                        objConnectionMySql.Close()
                        Cursor = Cursors.Default
                        Return
                    End If

                    If Trim(dtblBenutzer.Rows(0).Item("Administrator").ToString) <> "True" Then         '## 2019-01-15

                        Cursor = Cursors.Default

                        '------------------------------------------------------
                        RadMessageBox.Show("Zugriff nur für Administratoren!", "Fehler")   '## 2019-01-15
                        '------------------------------------------------------
                        dtblBenutzer = Nothing
                        objConnectionMySql.Close()
                        Return
                    End If

                    If DBtyp = "MSSQL" Then UserID = dtblBenutzer.Rows(0).Item("ID").ToString Else UserID = dtblBenutzer.Rows(0).Item("id").ToString
                    dtblBenutzer = Nothing
                    objConnectionMySql.Close()

                    Archivfunktion = True
                    Cursor = Cursors.Default

                    User = UCase(VTextBox1.Text)

                    Einstellungen.ShowDialog()
                    Einstellungen.Dispose()

                End If


            Else
                ' With no server configured, the settings open without a login.
                User = ""
                Cursor = Cursors.Default
                Einstellungen.ShowDialog()
                Einstellungen.Dispose()
            End If
        End If
    End Sub

    Private Sub VButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VButton2.Click
        Dim myAlt, myNew As String
        myAlt = ""
        myNew = ""
        Dim myText As String = "Bitte geben Sie Ihr altes und neues Passwort ein:"
        ' Opens the password-change dialog with empty old and new values and this prompt.
        Passwort.ShowDialog("Kennwortänderung", myText, myAlt, myNew, myAlt, myNew, True)

    End Sub

    ''' <summary>
    ''' Enter in the user name field moves focus to the password field; setting Handled stops
    ''' further processing of the key.
    ''' </summary>
    Private Sub VTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VTextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.VTextBox2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the password field clicks OK, so a login can be finished from the keyboard.
    ''' </summary>
    Private Sub VTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VTextBox2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Me.But_OK.PerformClick()
        End If
    End Sub

    Private Sub LoginForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The size is set on every load, overriding the size from the designer.
        Me.Width = 564
        Me.Height = 400
    End Sub

End Class
