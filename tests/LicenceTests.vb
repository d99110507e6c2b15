Imports System.IO
Imports Doc2Archiv

Public Class LicenceTests

    ''' <summary>
    ''' Folder shared with the test services: the offered version file is written below it, and sent
    ''' mails are read from its mail/new folder.
    ''' </summary>
    Private Const Servers As String = "/tmp/d2a-servers"
    Private Const DemoKey As String = "3Y46B4-44D455-5C3739-C51514"

    ''' <summary>
    ''' Starts the program as it runs when installed: from a folder named DOC2ARCHIVAPP, with the
    ''' update host (.ci/services) offering the version given; started in that folder or in its parent.
    ''' </summary>
    Private Shared Function StartInstalled(version As String, Optional fromParent As Boolean = False) As Process
        ' Each start gets fresh settings, the offered version and its own DOC2ARCHIVAPP folder
        ' under a unique temp directory.
        Ui.FreshSettings()
        File.WriteAllText(Path.Combine(Servers, "update/wp-content/uploads/doc2archivapp_x64/Version_Doc2ArchivSetup.txt"), version)
        Dim folder = Path.Combine(Path.GetTempPath(), "d2a-" & Guid.NewGuid().ToString("N"), "DOC2ARCHIVAPP")
        Directory.CreateDirectory(folder)
        ' The trailing /. makes cp -a copy the contents of the build folder rather than the folder
        ' itself. Standard error is read to the end before WaitForExit so a full pipe cannot block
        ' the copy, and that text becomes the assert message.
        Using copy = Process.Start(New ProcessStartInfo("cp", $"-a ""{Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".")}"" ""{folder}""") With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim errors = copy.StandardError.ReadToEnd()
            copy.WaitForExit()
            Assert.True(copy.ExitCode = 0, errors)
        End Using
        ' With fromParent the working folder is the parent and the exe is reached through
        ' DOC2ARCHIVAPP/. The caller owns the returned process and must end it.
        Return Process.Start(New ProcessStartInfo("mono", If(fromParent, "DOC2ARCHIVAPP/", "") & "Doc2Archiv.exe") With {.UseShellExecute = False, .WorkingDirectory = If(fromParent, Path.GetDirectoryName(folder), folder)})
    End Function

    ''' <summary>Waits for the window whose title fits the pattern and answers it with the keys.</summary>
    Private Shared Sub Answer(title As String, keys As String)
        ' Focusing with --sync before sending keys makes them reach this window and not whichever
        ' had focus.
        Archive.Xdotool($"windowfocus --sync {Archive.Window(title)}")
        Archive.Xdotool("key " & keys)
    End Sub

    <Fact>
    Public Sub InstalledStart_FromAnyFolder_OffersANewerUpdate_ThenTheExpiredDemoAsksToRegister_AndNoEndsIt()
        ' 1.1 is offered as newer. In both dialogs Tab moves off the focused button and space
        ' presses the next one, which for the registration question is the Nein the failure text
        ' names.
        Using program = StartInstalled("1.1", fromParent:=True)
            Try
                Answer("^Doc2Archiv$", "Tab space")
                Answer("jetzt registrieren oder lizensieren", "Tab space")
                Assert.True(program.WaitForExit(20000), "Das Programm läuft nach ""Nein"" weiter.")
            Finally
                ' Whether the assert passed or failed, a program still running is killed, so no
                ' process outlives the test.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub InstalledStart_WithoutUpdate_YesOpensTheRegistration_AsDoesTheLicenceButton_AndTheLicenceStaysRefused()
        Using program = StartInstalled("1.0.0.0")
            Try
                ' Space alone presses the focused button of the registration question.
                Answer("jetzt registrieren oder lizensieren", "space")
                Assert.Equal("", Archive.Xdotool("search --onlyvisible --name ^Doc2Archiv$"))
                ' The clicks go to fixed points in the named windows. The login click at 458,25
                ' brings registration back, and the final login click at 510,373 must let the
                ' program end.
                Archive.Click("^Anwendung registrieren und lizensieren$", 584, 391)
                Archive.Click("^Anmeldung$", 458, 25)
                Archive.Click("^Anwendung registrieren und lizensieren$", 584, 391)
                Archive.Click("^Anmeldung$", 510, 373)
                Assert.True(program.WaitForExit(20000), "Das Programm läuft ohne Lizenz weiter.")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Registration_ShowsTheStoredData_AndRefusesAKeyThatDoesNotMatch()
        Ui.FreshSettings()
        Dim db As New DBClasses
        ' Each entry is split at its =, so UserAddress= stores an empty value.
        For Each entry In {"UserName=Erika Muster", "UserCompany=Muster GmbH", "UserAddress=", "UserPostalcode=12345", "UserCity=Musterhausen", "UserLicenseKey=ABCD-1234", "UserLiteVersion=Ja"}
            db.IniWrite("Lizenz", entry.Split("="c)(0), entry.Split("="c)(1))
        Next
        Dim shown As New List(Of String)
        Dim run = Ui.Run(Sub(u)
                             u.When(Of FrmRegister)(Sub(register)
                                                        ' The window shows the stored name, city and key,
                                                        ' with RadRadioButton1 checked.
                                                        shown.AddRange({register.txtUserName.Text, register.txtUserCity.Text, register.txtUserKey.Text, CStr(register.RadRadioButton1.IsChecked)})
                                                        ' Focusing txtMail puts its hint into lblInfo.
                                                        register.txtMail.Focus()
                                                        shown.Add(register.lblInfo.Text)
                                                        ' Checking RadRadioButton2 unchecks RadRadioButton1
                                                        ' and leaves txtUserOtherInfo2 empty.
                                                        register.RadRadioButton2.IsChecked = True
                                                        shown.AddRange({register.txtUserOtherInfo2.Text, CStr(register.RadRadioButton1.IsChecked)})
                                                        ' The stored key does not fit the stored data, which
                                                        ' gives the first refusal. DemoKey then gives the
                                                        ' second, in that order in run.Messages.
                                                        register.cmdOK.PerformClick()
                                                        register.txtUserKey.Text = DemoKey
                                                        register.cmdOK.PerformClick()
                                                        register.Close()
                                                    End Sub)
                             Global.Doc2Archiv.My.MyProject.Forms.FrmRegister.ShowDialog()
                         End Sub)
        Assert.Equal({"Erika Muster", "Musterhausen", "ABCD-1234", "True", "Tragen Sie hier Ihre 'E-Mailadresse' ein," & vbCrLf & "die Sie bei der Bestellung verwendet haben.", "", "False"}, shown)
        Assert.Equal({"Sorry, aber der eingebene Lizenz-Key passt nicht zu den eingegebenen Lizenzdaten! Überprüfen Sie Ihre Eingaben.",
                      "Sorry, aber der eingebene Lizenz-Key ist nicht für die Demoversion gültig!"}, run.Messages)
        ' Neither refusal changes the stored key or UserLiteVersion.
        Assert.Equal({"ABCD-1234", "Ja"}, {db.IniRead("Lizenz", "UserLicenseKey"), db.IniRead("Lizenz", "UserLiteVersion")})
    End Sub

    <Fact>
    Public Sub KeyRequest_ShowsTheMailForChecking_AndSendsIt_UnlessCancelled()
        Ui.FreshSettings()
        Dim mails = Path.Combine(Servers, "mail", "new")
        ' Files already present are noted so Except and Single can pick out the one new mail.
        ' Single also fails if the cancelled request sent one too.
        Dim before = Directory.GetFiles(mails)
        Dim checkedText As String = Nothing
        Dim run = Ui.Run(Sub(u)
                             u.When(Of FrmRegister)(Sub(register)
                                                        register.txtMail.Text = "kunde@example.org"
                                                        register.txtRechnungsnummer.Text = "R-42"
                                                        ' Of the two clicks, the first check window edits
                                                        ' and sends, the second is cancelled, so only one
                                                        ' sent message is expected.
                                                        register.RadButton1.PerformClick()
                                                        register.RadButton1.PerformClick()
                                                        register.Close()
                                                    End Sub)
                             u.When(Of Mailabfrage)(Sub(check)
                                                        checkedText = check.Text & "|" & check.Lbl_Prompt.Text & "|" & check.VTextBox1.Text
                                                        ' Changing the greeting shows that text edited in
                                                        ' the check window is what gets sent.
                                                        check.VTextBox2.Text = check.VTextBox2.Text.Replace("Sehr geehrte", "Liebe")
                                                        check.But_OK.PerformClick()
                                                    End Sub)
                             u.When(Of Mailabfrage)(Sub(check) check.But_Cancel.PerformClick())
                             Global.Doc2Archiv.My.MyProject.Forms.FrmRegister.ShowDialog()
                         End Sub)
        Assert.Equal("Lizenz per Mail anfordern|Bitte Nachricht überprüfen und absenden:|info@software-vertrieb.example", checkedText)
        Assert.Equal({"Ihre Lizenz-Anforderung wurde versendet! Sie erhalten eine Kopie der E-Mail. Den Key erhalten Sie innerhalb von 1-2 Werktagen."}, run.Messages)
        ' The first blank line splits the mail into headers and body.
        Dim mail = File.ReadAllText(Directory.GetFiles(mails).Except(before).Single()).Split({vbLf & vbLf}, 2, StringSplitOptions.None)
        Assert.Contains("To: info@software-vertrieb.example" & vbLf & "Cc: kunde@example.org", mail(0))
        Assert.Contains("Rechnungsnummer=20R-42", mail(0))
        ' The body is Base64 spread over lines, so line feeds are removed before decoding it as
        ' UTF-8.
        Dim body = Text.Encoding.UTF8.GetString(Convert.FromBase64String(mail(1).Replace(vbLf, "")))
        Assert.Contains("Liebe Damen und Herren,</br></br>bitte übersenden Sie", body)
        Assert.Contains("Name=Max Mustermann</br>Firma=</br>", body)
    End Sub

End Class
