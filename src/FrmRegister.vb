' Registers a license for the application. On load, the form reads stored license data from the
' "Lizenz" INI section into its fields and shows the C: volume ID as the hardware ID. The user can
' request a key by mail, and on OK the form checks the entered key against one the sevLock library
' derives from the entered user data. UserLicenseKey is shared state: Load fills it from the INI
' file, txtUserKey_TextChanged overwrites it with any non-empty entry, and cmdOK_Click uses it to
' choose between demo and customer data and messages. A successful check writes the data back to
' the INI file and sets LoginForm1.LicOK.
Imports sevSoft
Imports Telerik.WinControls
Public Class FrmRegister
    Public Property oLock As sevLock
    Private oDBClasses As New DBClasses
    ''' <summary>
    ''' UserLicenseKey is compared with the demo key literal by cmdOK_Click and, after Load, follows
    ''' every non-empty edit of txtUserKey.
    ''' </summary>
    Public UserName, UserCompany, UserAddress, UserPostalcode, UserCity, UserLicenseKey, UserOtherInfo1, UserOtherInfo2 As Object

    ''' <summary>
    ''' Each GotFocus handler puts a hint for its field into lblInfo and an example value into
    ''' Text2; the key field shows the demo key as its example.
    ''' </summary>
    Private Sub txtUserKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserKey.GotFocus
        lblInfo.Text = "Lizenzkey für die Demoversion oder den persönlichen Lizenz-Key eingeben, den Sie" & vbCrLf &
            "per E-Mail erhalten haben. Der Lizenz-Key für die Demoversion lautet:"
        Text2.Text = "3Y46B4-44D455-5C3739-C51514"
        Text2.Visible = True
    End Sub

    ''' <summary>
    ''' Optional fields clear and hide the example box.
    ''' </summary>
    Private Sub txtUserAddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserAddress.GotFocus
        lblInfo.Text = "Diese Eingabe ist optional und muss nicht vorgenommen werden."
        Text2.Text = ""
        Text2.Visible = False
    End Sub

    Private Sub txtUserCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserCity.GotFocus
        lblInfo.Text = "Geben Sie Ihren 'Ort' ein."
        Text2.Text = "Musterstadt"
        Text2.Visible = True
    End Sub

    Private Sub txtUserCompany_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserCompany.GotFocus
        lblInfo.Text = "Diese Eingabe ist optional nicht vorgenommen werden."
        Text2.Text = ""
        Text2.Visible = False
    End Sub

    Private Sub txtUserName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.GotFocus
        lblInfo.Text = "Tragen Sie hier Ihren 'Namen' ein."
        Text2.Text = "Max Mustermann"
        Text2.Visible = True
    End Sub

    Private Sub txtUserPostalcode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserPostalcode.GotFocus
        lblInfo.Text = "Tragen Sie hier Ihre 'PLZ' ein."
        Text2.Text = "99999"
        Text2.Visible = True
    End Sub

    ''' <summary>
    ''' Builds a key request from the current field values, lets the user check it in the
    ''' Mailabfrage dialog, then sends it through MailReport; the body carries every field that
    ''' cmdOK_Click feeds into key creation, including the hardware ID and the Lite flag.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Dim body As String = ""
        Dim von As String

        von = "info@software-vertrieb.example"

        body = "Sehr geehrte Damen und Herren," & vbCrLf & vbCrLf
        body &= "bitte übersenden Sie einen Lizenz-Key für folgende Produktregistrierung:" & vbCrLf & vbCrLf
        body &= "Name=" & txtUserName.Text & vbCrLf
        body &= "Firma=" & txtUserCompany.Text & vbCrLf
        body &= "Strasse=" & txtUserAddress.Text & vbCrLf
        body &= "PLZ=" & txtUserPostalcode.Text & vbCrLf
        body &= "Stadt=" & txtUserCity.Text & vbCrLf
        body &= "PC (Hardware-ID)=" & txtUserOtherInfo1.Text & vbCrLf & vbCrLf
        body &= "Lite-Version=" & txtUserOtherInfo2.Text & vbCrLf & vbCrLf
        body &= "Bitte den Lizenz-Key an folgende E-Mail senden:" & vbCrLf & vbCrLf
        body &= txtMail.Text & vbCrLf & vbCrLf

        Dim header = "Bitte Nachricht überprüfen und absenden:"

        ' Cancel ends here without sending; the cursor is reset only on this path.
        If Mailabfrage.ShowDialog("Lizenz per Mail anfordern", header, von, body, body, von, True) = DialogResult.Cancel Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The timestamp footer is appended after the dialog, so it is in the sent mail but not in
        ' the preview.
        body &= vbCrLf & vbCrLf
        body &= "Gesendet vom Doc2Archiv-Registrierformular am " & Now.ToString & vbCrLf & vbCrLf

        ' The user's address is passed as MailReport's von parameter, which becomes the CC; the
        ' invoice number is trimmed into the subject.
        MailReport(txtMail.Text, "info@software-vertrieb.example", "Anforderung eines Lizenz-Keys von Beispiel Software in Musterort für Rechnungsnummer " & Trim(txtRechnungsnummer.Text), body)

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("https://www.software-vertrieb.example/dokumentenverwaltung")
    End Sub

    ''' <summary>
    ''' The two radio buttons are kept mutually exclusive by hand; the first stores "Ja" in
    ''' txtUserOtherInfo2, the Lite flag used in the mail, the INI file and UD_USER2.
    ''' </summary>
    Private Sub RadRadioButton1_CheckStateChanged(sender As Object, e As EventArgs) Handles RadRadioButton1.CheckStateChanged
        If RadRadioButton1.IsChecked = True Then
            RadRadioButton2.IsChecked = False
            txtUserOtherInfo2.Text = "Ja"
        End If
    End Sub

    ''' <summary>
    ''' The second button clears the Lite flag to an empty string, the same default Load writes on
    ''' first run.
    ''' </summary>
    Private Sub RadRadioButton2_CheckStateChanged(sender As Object, e As EventArgs) Handles RadRadioButton2.CheckStateChanged
        If RadRadioButton2.IsChecked = True Then
            RadRadioButton1.IsChecked = False
            txtUserOtherInfo2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Unlike the optional fields, the example box stays visible here even though it is empty.
    ''' </summary>
    Private Sub txtRechnungsnummer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRechnungsnummer.GotFocus
        lblInfo.Text = "Tragen Sie hier Ihre 'Rechnungsnummer' ein," & vbCrLf &
            "die Sie bei der Bestellung erhalten haben."
        Text2.Text = ""
        Text2.Visible = True
    End Sub

    Private Sub txtMail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMail.GotFocus
        lblInfo.Text = "Tragen Sie hier Ihre 'E-Mailadresse' ein," & vbCrLf &
            "die Sie bei der Bestellung verwendet haben."
        Text2.Text = ""
        Text2.Visible = True
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Validates the key by generating the expected key on a fresh sevLock and comparing; demo mode
    ''' uses fixed demo user data, otherwise the form fields, so any edit to one of those fields
    ''' changes the expected key.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim oLocktmp As sevLock = New sevLock("<SEVLOCK-LICENSE-KEY>")
        With oLocktmp
            ' Clears old user data so that only the values set below feed CreateNewKey.
            .ClearUserData()

            ' Demo mode applies when either the tracked key or the typed key equals the demo
            ' literal; Or evaluates both sides.
            If UserLicenseKey = "3Y46B4-44D455-5C3739-C51514" Or txtUserKey.Text = "3Y46B4-44D455-5C3739-C51514" Then
                .UserData(sevLock.sevLockUserData.UD_NAME) = "Max Mustermann"
                .UserData(sevLock.sevLockUserData.UD_COMPANY) = ""
                .UserData(sevLock.sevLockUserData.UD_ADDRESS) = ""
                .UserData(sevLock.sevLockUserData.UD_POSTALCODE) = "99999"
                .UserData(sevLock.sevLockUserData.UD_CITY) = "Musterstadt"
                .UserData(sevLock.sevLockUserData.UD_USER1) = ""
                .UserData(sevLock.sevLockUserData.UD_USER2) = ""
            Else
                .UserData(sevLock.sevLockUserData.UD_NAME) = txtUserName.Text
                .UserData(sevLock.sevLockUserData.UD_COMPANY) = txtUserCompany.Text
                .UserData(sevLock.sevLockUserData.UD_ADDRESS) = txtUserAddress.Text
                .UserData(sevLock.sevLockUserData.UD_POSTALCODE) = txtUserPostalcode.Text
                .UserData(sevLock.sevLockUserData.UD_CITY) = txtUserCity.Text
                .UserData(sevLock.sevLockUserData.UD_USER1) = txtUserOtherInfo1.Text
                .UserData(sevLock.sevLockUserData.UD_USER2) = txtUserOtherInfo2.Text
            End If

            ' The expected key is derived from the user data just set plus the application id.
            Dim key As String = .CreateNewKey("Doc2Archiv")
            .UserData(sevLock.sevLockUserData.UD_LICENSEKEY) = key

            ' Only an entered key equal to the generated one activates the license.
            If txtUserKey.Text = key Then
                .UserData(sevLock.sevLockUserData.UD_LICENSEKEY) = txtUserKey.Text
                ' The lock saves the user data it was given (demo data in demo mode), while the
                ' INI section below always receives the form field values that Load reads back.
                .SaveUserData()

                oDBClasses.IniWrite("Lizenz", "UserName", txtUserName.Text)
                oDBClasses.IniWrite("Lizenz", "UserCompany", txtUserCompany.Text)
                oDBClasses.IniWrite("Lizenz", "UserAddress", txtUserAddress.Text)
                oDBClasses.IniWrite("Lizenz", "UserPostalcode", txtUserPostalcode.Text)
                oDBClasses.IniWrite("Lizenz", "UserCity", txtUserCity.Text)
                oDBClasses.IniWrite("Lizenz", "UserLicenseKey", txtUserKey.Text)
                oDBClasses.IniWrite("Lizenz", "UserLiteVersion", txtUserOtherInfo2.Text)
                ' Demo and customer activation differ only in the message; both set LicOK and
                ' close the form.
                If UserLicenseKey = "3Y46B4-44D455-5C3739-C51514" Then
                    RadMessageBox.Show(Me, "Herzlichen Glückwunsch. Die Lizenz für die Demoversion wurde aktiviert und läuft 30 Tage.", "Lizenzinformation")
                    LoginForm1.LicOK = True
                    Close()
                Else
                    RadMessageBox.Show(Me, "Herzlichen Glückwunsch. Die Lizenzdaten wurden korrekt eingegeben und aktiviert!", "Lizenzinformation")
                    LoginForm1.LicOK = True
                    Close()
                End If
            Else
                ' On a mismatch, ReadUserData is called on the temporary lock, LicOK is set to
                ' False, and the form stays open for correction.
                .ReadUserData()
                If UserLicenseKey = "3Y46B4-44D455-5C3739-C51514" Then
                    RadMessageBox.Show(Me, "Sorry, aber der eingebene Lizenz-Key ist nicht für die Demoversion gültig!", "Lizenzinformation")
                    LoginForm1.LicOK = False
                Else
                RadMessageBox.Show(Me, "Sorry, aber der eingebene Lizenz-Key passt nicht zu den eingegebenen Lizenzdaten! Überprüfen Sie Ihre Eingaben.", "Lizenzinformation")
                LoginForm1.LicOK = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the theme package from the images folder, seeds the INI section with demo data on
    ''' first run, then copies the INI values into the shared variables and fields.
    ''' </summary>
    Private Sub FrmRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oLocktmp As sevLock = New sevLock("<SEVLOCK-LICENSE-KEY>")

        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(My.Application.Info.DirectoryPath & "\images\Office2019LightOrange.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "Office2019LightOrange"

        UserLicenseKey = oDBClasses.IniRead("Lizenz", "UserLicenseKey")
        ' An empty stored key marks first run; writing the demo key here makes the demo branch of
        ' cmdOK_Click apply afterwards.
        If UserLicenseKey = "" Then
            'Neueinrichtung Ini Lizenz 
            oDBClasses.IniWrite("Lizenz", "UserName", "Max Mustermann")
            oDBClasses.IniWrite("Lizenz", "UserCompany", "")
            oDBClasses.IniWrite("Lizenz", "UserAddress", "")
            oDBClasses.IniWrite("Lizenz", "UserPostalcode", "99999")
            oDBClasses.IniWrite("Lizenz", "UserCity", "Musterstadt")
            oDBClasses.IniWrite("Lizenz", "UserLicenseKey", "3Y46B4-44D455-5C3739-C51514")
            oDBClasses.IniWrite("Lizenz", "UserLiteVersion", "")
        End If
        UserName = oDBClasses.IniRead("Lizenz", "UserName")
        UserCompany = oDBClasses.IniRead("Lizenz", "UserCompany")
        UserAddress = oDBClasses.IniRead("Lizenz", "UserAddress")
        UserPostalcode = oDBClasses.IniRead("Lizenz", "UserPostalcode")
        UserCity = oDBClasses.IniRead("Lizenz", "UserCity")
        UserLicenseKey = oDBClasses.IniRead("Lizenz", "UserLicenseKey")
        UserOtherInfo2 = oDBClasses.IniRead("Lizenz", "UserLiteVersion")
        txtUserName.Text = UserName
        txtUserCompany.Text = UserCompany
        txtUserAddress.Text = UserAddress
        txtUserPostalcode.Text = UserPostalcode
        txtUserCity.Text = UserCity
        txtUserOtherInfo2.Text = UserOtherInfo2

        ' The temporary lock is set to admin mode with user data and given the application id
        ' before its volume ID is read.
        With oLocktmp
            .UserMode = sevLock.sevLockUserMode.UM_ADMIN_WITH_USER_DATA
            .AppId = "Doc2Archiv"

            Dim rc As sevLock.sevLockErrCode = .ErrCode
            ' The C: volume ID becomes the hardware ID shown to the user and later placed in
            ' UD_USER1 and the request mail.
            txtUserOtherInfo1.Text = .VolumeID("C:").ToString
        End With

        ' Setting the key box fires txtUserKey_TextChanged, which writes the same value back into
        ' UserLicenseKey.
        txtUserKey.Text = UserLicenseKey
    End Sub

    ''' <summary>
    ''' Sends an HTML mail from a fixed sender to "an", with "von" as CC, and reports success or the
    ''' exception message in a message box; no exception reaches the caller.
    ''' </summary>
    Private Sub MailReport(von As String, an As String, subject As String, body As String)
        Try
            Dim SmtpMail As New System.Net.Mail.MailMessage
            SmtpMail.From = New System.Net.Mail.MailAddress("it@software-vertrieb.example")
            SmtpMail.To.Add(New System.Net.Mail.MailAddress(an))
            SmtpMail.CC.Add(New System.Net.Mail.MailAddress(von))
            SmtpMail.Subject = subject
            ' Line breaks become HTML breaks; CR is removed first so CRLF yields a single break,
            ' e.g. "PLZ=99999" followed by CRLF becomes "PLZ=99999</br>".
            body = Replace(body, vbCr, "")
            body = Replace(body, vbLf, "</br>")

            SmtpMail.Body = body
            SmtpMail.IsBodyHtml = True

            SmtpMail.Priority = System.Net.Mail.MailPriority.Normal
            ' No host or credentials are set here, so the default SmtpClient constructor takes
            ' them from the application's mail settings configuration; SSL is always enabled.
            Dim SmtpServer = New System.Net.Mail.SmtpClient
            SmtpServer.EnableSsl = True
            SmtpServer.Send(SmtpMail)
            RadMessageBox.Show(Me, "Ihre Lizenz-Anforderung wurde versendet! Sie erhalten eine Kopie der E-Mail. Den Key erhalten Sie innerhalb von 1-2 Werktagen.", "Lizenzinformation")

        Catch ex As Exception
            RadMessageBox.Show(Me, "Fehler beim Mailversand: " & ex.Message, "Lizenzinformation")
        End Try
    End Sub

    ''' <summary>
    ''' Syncs the radio buttons when the flag is loaded as "Ja"; any other value leaves them as they
    ''' are.
    ''' </summary>
    Private Sub txtUserOtherInfo2_TextChanged(sender As Object, e As EventArgs) Handles txtUserOtherInfo2.TextChanged
        If txtUserOtherInfo2.Text = "Ja" Then
            RadRadioButton1.IsChecked = True
            RadRadioButton2.IsChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Empty input keeps the previous UserLicenseKey, so clearing the box does not leave demo mode
    ''' in cmdOK_Click.
    ''' </summary>
    Private Sub txtUserKey_TextChanged(sender As Object, e As EventArgs) Handles txtUserKey.TextChanged
        If txtUserKey.Text <> "" Then
            UserLicenseKey = txtUserKey.Text
        End If
    End Sub
End Class
