Imports Doc2Archiv
Imports Doc2Archiv.GermanLocalizations
Imports Telerik.WinControls
Imports Telerik.WinControls.Localization
Imports Telerik.WinControls.UI

Public Class StartTests

    <Fact>
    Public Sub StartWithoutServer_LoginOffersEnterpriseLicence_MainWindowKeepsFolderSearchOnly()
        ' Ui.FreshSettings points XDG_DATA_HOME at a new empty temp folder, so the program starts
        ' without an INI file from an earlier run.
        Ui.FreshSettings()
        ' Filled on the scenario's UI thread and read after Ui.Run returns, which has joined that
        ' thread.
        Dim pages As String() = Nothing
        Ui.Run(Sub(ui)
                   ' Ui's timer runs this step once a visible LoginForm1 is in front; if none
                   ' appears, Run fails because the step stays queued.
                   ui.When(Of LoginForm1)(Sub(login)
                                              Assert.Equal("Anmeldung", login.Text)
                                              Assert.Equal("Unternehmenslizenz", login.RadLabel6.Text)
                                              Assert.False(login.VTextBox1.Visible)
                                              Assert.False(login.RadButton4.Visible)
                                              login.But_OK.PerformClick()
                                          End Sub)
                   ' The Using disposes Form1 so the scenario thread can finish; the page names
                   ' are read while it exists.
                   Using main As New Form1()
                       pages = main.RadPageView1.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray()
                   End Using
               End Sub)
        Assert.Equal({"RadPageViewPage3"}, pages)
        ' These are process-wide settings, so they are checked after Run has ended the scenario
        ' thread.
        Assert.IsType(Of GermanRadGridLocalizationProvider)(LocalizationProvider(Of RadGridLocalizationProvider).CurrentProvider)
        Assert.Equal("Office2019LightOrange", ThemeResolutionService.ApplicationThemeName)
    End Sub

    <Fact>
    Public Sub SettingsButtonOfTheLogin_OpensTheSettingsWithItsFourPages()
        Ui.FreshSettings()
        Dim pages As String() = Nothing
        Ui.Run(Sub(ui)
                   ' Steps run in order, so the settings window must appear before the login's
                   ' second step can match.
                   ui.When(Of LoginForm1)(Sub(login) login.RadButton2.PerformClick())
                   ui.When(Of Einstellungen)(Sub(settings)
                                                 pages = settings.RadPageView1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray()
                                                 settings.Close()
                                             End Sub)
                   ' After the settings close, the login is in front again and this second
                   ' LoginForm1 step matches it.
                   ui.When(Of LoginForm1)(Sub(login) login.But_OK.PerformClick())
                   ' Building and disposing Form1 checks that the main window still opens after
                   ' the settings were visited.
                   Using New Form1()
                   End Using
               End Sub)
        Assert.Equal({"Initialisierung", "Benutzerverwaltung", "Bereichsverwaltung", "Zugriffsbeschränkungen"}, pages)
    End Sub

End Class
