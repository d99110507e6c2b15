Imports System.IO
Imports Doc2Archiv

Public Class FolderSearchTests

    ''' <summary>Starts without a server, shows the main window on the folder search and does act there.</summary>
    Private Shared Function InFolderSearch(act As Action(Of Ui, Form1)) As Ui
        ' OK is clicked on the login form with nothing entered. The Using disposes Form1 once act
        ' returns, and the returned run collects the messages shown meanwhile, which the tests
        ' read as run.Messages.
        Return Ui.Run(Sub(u)
                          u.When(Of LoginForm1)(Sub(login) login.But_OK.PerformClick())
                          Using main As New Form1()
                              main.Show()
                              act(u, main)
                          End Using
                      End Sub)
    End Function

    ''' <summary>Searches the folder for the terms and gives the files listed.</summary>
    Private Shared Function Search(main As Form1, folder As String, terms As String) As String()
        main.RadTextBox1.Text = folder
        main.RadTextBox5.Text = terms
        main.RadButton6.PerformClick()
        ' The Dateiname column holds full paths, so cutting folder.Length + 1 characters drops the
        ' folder and its separator. For example, folder /tmp/f and /tmp/f/alt/scan.pdf give
        ' alt/scan.pdf. Sorting makes the result independent of the grid's row order.
        Return Archive.Column(main.RadGridView2, "Dateiname").Select(Function(f) f.Substring(folder.Length + 1)).OrderBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub ChooseFolder_SetsIt_AndFolderAndTermsAreNeeded()
        Dim folder = Ui.FreshSettings()
        Dim chosen As String = Nothing
        Dim run = InFolderSearch(Sub(u, main)
                                     ' The first click has neither folder nor terms and gives the
                                     ' first message. RadButton7 then takes the folder from the
                                     ' answered dialog. The last click has a folder but no terms
                                     ' and gives the second message.
                                     main.RadButton6.PerformClick()
                                     u.WhenFolderDialog(folder)
                                     main.RadButton7.PerformClick()
                                     chosen = main.RadTextBox1.Text
                                     main.RadButton6.PerformClick()
                                 End Sub)
        Assert.Equal(folder, chosen)
        Assert.Equal({"Bitte Ordner auswählen!", "Bitte Suchbegriff(e) eingeben!"}, run.Messages)
    End Sub

    <Fact>
    Public Sub Search_ListsTheFilesOfEveryFormatThatHoldTheTerm_AndCountsUnreadableSpreadsheets()
        Dim folder = Ui.FreshSettings()
        ' Write makes eight files per name, so the walk counts 8 + 8 + 3 PDFs + 2 broken
        ' spreadsheets = 21 files.
        Samples.Write(folder, "brief", "Rechnung Nummer 4711")
        Samples.Write(Path.Combine(folder, "alt"), "notiz", "Notiz zur Sitzung")
        Samples.WritePdf(Path.Combine(folder, "brief.pdf"), False, "Rechnung Nummer 4711")
        ' scan.pdf holds its pages only as images, yet the expected list holds it, so the term on
        ' its second page must be read from the image.
        Samples.WritePdf(Path.Combine(folder, "alt", "scan.pdf"), True, "Leer", "Mahnung Nummer 99")
        Samples.WritePdf(Path.Combine(folder, "alt", "notiz.pdf"), False, "Notiz zur Sitzung")
        ' Neither kaputt file is a real workbook. Both still count as processed and are reported
        ' together as the 2 Excel-Dateifehler.
        File.WriteAllText(Path.Combine(folder, "kaputt.xls"), "keine Tabelle")
        File.WriteAllText(Path.Combine(folder, "kaputt.xlsx"), "keine Tabelle")
        Dim found As String() = Nothing
        Dim labels As String() = Nothing
        Dim countsReadable As Boolean
        InFolderSearch(Sub(u, main)
                           found = Search(main, folder, "Nummer")
                           labels = {main.RadLabel11.Text, main.RadLabel16.Text, main.RadLabel17.Text}
                           ' RadLabel16 must be visible, clear of the processed count in
                           ' RadLabel11 and wholly inside the tab page, so its error count can be
                           ' read.
                           countsReadable = main.RadLabel16.Visible AndAlso Not main.RadLabel16.Bounds.IntersectsWith(main.RadLabel11.Bounds) AndAlso
                               main.RadPageViewPage3.ClientRectangle.Contains(main.RadLabel16.Bounds)
                       End Sub)
        ' Ten hits: the eight brief files, brief.pdf and the scan. No notiz file holds Nummer.
        Assert.Equal({"alt/scan.pdf", "brief.doc", "brief.docx", "brief.html", "brief.pdf", "brief.rtf", "brief.txt", "brief.xls", "brief.xlsx", "brief.xml"}, found)
        Assert.Equal({"21 Datei(en) von 21 verarbeitet", "(2 Excel-Dateifehler)", "Suchergebnis im Ordner - 10 Datei(en)"}, labels)
        Assert.True(countsReadable)
    End Sub

    <Fact>
    Public Sub Search_TakesTheTermsOneByOneAndIgnoresCaseInPdfXmlAndSpreadsheets_ButAsOnePhraseWithItsCaseInTexts()
        Dim folder = Ui.FreshSettings()
        Samples.Write(folder, "notiz", "Notiz zur Sitzung")
        Samples.WritePdf(Path.Combine(folder, "mahnung.pdf"), False, "Mahnung")
        Dim found As String() = Nothing
        Dim foundLowerCase As String() = Nothing
        InFolderSearch(Sub(u, main)
                           ' Mahnung Sitzung matches mahnung.pdf and the notiz spreadsheets and
                           ' XML, which take each term alone. It does not match the notiz text
                           ' documents, which need the whole phrase.
                           found = Search(main, folder, "Mahnung Sitzung")
                           ' With sitzung in lowercase only the XML and spreadsheets still match,
                           ' so those ignore case and the text documents do not.
                           foundLowerCase = Search(main, folder, "sitzung")
                       End Sub)
        Assert.Equal({"mahnung.pdf", "notiz.xls", "notiz.xlsx", "notiz.xml"}, found)
        Assert.Equal({"notiz.xls", "notiz.xlsx", "notiz.xml"}, foundLowerCase)
    End Sub

    <Fact>
    Public Sub Search_ReadsRtfAndHtmlAsDocuments_AndGoesOnPastMalformedXmlAndOpenSpreadsheets()
        Dim folder = Ui.FreshSettings()
        Dim files = Samples.Write(folder, "brief", "Rechnung Nummer 4711")
        ' The umlauts exist here only as RTF escapes and HTML entities, so finding Größe in both
        ' files needs them decoded.
        File.WriteAllText(Path.Combine(folder, "umlaut.rtf"), "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0 Gr\'f6{\b \'df}e\par}")
        File.WriteAllText(Path.Combine(folder, "umlaut.html"), "<html><body><p>Gr&ouml;<b>&szlig;</b>e</p></body></html>")
        File.WriteAllText(Path.Combine(folder, "kaputt.xml"), "<Rechnung><Text>Mahnung</Rechnung>")
        Dim found As New List(Of String())
        InFolderSearch(Sub(u, main)
                           found.Add(Search(main, folder, "Größe"))
                           ' files(6) and files(7) are the .xlsx and .xls in Write's return order.
                           ' They are held open during the second search, and the expected list
                           ' still holds them, as it does every brief file despite kaputt.xml.
                           Using xlsx = File.Open(files(6), FileMode.Open, FileAccess.Read, FileShare.Read),
                                 xls = File.Open(files(7), FileMode.Open, FileAccess.Read, FileShare.Read)
                               found.Add(Search(main, folder, "Nummer"))
                           End Using
                       End Sub)
        Assert.Equal({"umlaut.html", "umlaut.rtf"}, found(0))
        Assert.Equal({"brief.doc", "brief.docx", "brief.html", "brief.rtf", "brief.txt", "brief.xls", "brief.xlsx", "brief.xml"}, found(1))
    End Sub

    <Fact>
    Public Sub Stop_EndsTheWalkWithoutAList()
        Dim folder = Ui.FreshSettings()
        ' Four hundred files make the walk long enough to be stopped midway.
        For i = 1 To 400
            File.WriteAllText(Path.Combine(folder, $"brief{i}.txt"), "Rechnung")
        Next
        Dim labels As String() = Nothing
        InFolderSearch(Sub(u, main)
                           ' RadButton3 is to be clicked once ProgressBar2.Value1 exceeds 1, that
                           ' is, while the walk is running.
                           u.When(Of Form1)(Sub(m) m.RadButton3.PerformClick(), Function(m) m.ProgressBar2.Value1 > 1)
                           Search(main, folder, "Rechnung")
                           labels = {main.RadLabel11.Text, main.RadLabel17.Text}
                       End Sub)
        ' Fewer than all 400 files are processed, and the list stays empty although every
        ' processed file held the term.
        Assert.NotEqual("400 Datei(en) von 400 verarbeitet", labels(0))
        Assert.Equal("Suchergebnis im Ordner - 0 Datei(en)", labels(1))
    End Sub

    <Fact>
    Public Sub ShowResult_LoadsAPdfIntoTheViewer_AndGivesXmlToTheXRechnungViewer()
        Dim store = Archive.Create()
        Dim viewer = Archive.FakeViewer(store.Settings)
        ' The XRechnungsviewer setting points at the viewer from Archive.FakeViewer, whose record
        ' Archive.Shown reads back below.
        Call New DBClasses().IniWrite("Konfiguration", "XRechnungsviewer", viewer)
        Samples.WritePdf(Path.Combine(store.ScanFolder, "brief.pdf"), False, "Rechnung", "Seite zwei")
        File.WriteAllText(Path.Combine(store.ScanFolder, "brief.xml"), "<Beleg>Rechnung</Beleg>")
        Dim shown As String = Nothing
        Ui.Run(Sub(u)
                   Archive.Login(u, "admin", "Archiv")
                   Using main As New Form1()
                       main.Show()
                       ' Unlike InFolderSearch, this run logs in against the created store and
                       ' selects the search page itself.
                       main.RadPageView1.SelectedPage = main.RadPageViewPage3
                       Search(main, store.ScanFolder, "Rechnung")
                       For Each row As DataGridViewRow In main.RadGridView2.Rows
                           ' Both rows are clicked. The PDF viewer ends up with brief.pdf and its
                           ' two pages, while the XML path goes to the external viewer.
                           Archive.ClickCell(main.RadGridView2, row, "CommandColumn2_1")
                       Next
                       shown = main.RadPdfViewer2.Text
                   End Using
               End Sub)
        Assert.Equal("brief.pdf" & Environment.NewLine & "2 Seite(n)", shown)
        Assert.Equal(Path.Combine(store.ScanFolder, "brief.xml"), Archive.Shown(viewer))
    End Sub

End Class
