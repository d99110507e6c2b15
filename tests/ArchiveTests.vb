Imports System.IO
Imports System.Text
Imports Doc2Archiv

''' <summary>
''' Each test builds its own archive database with Archive.Create and drives Form1 inside Ui.Run;
''' most then check the stored rows with queries run as the server's administrator.
''' </summary>
Public Class ArchiveTests

    ''' <summary>Logs in as admin, shows the main window and does act there.</summary>
    Private Shared Function InMainWindow(act As Action(Of Ui, Form1), Optional user As String = "admin", Optional password As String = "Archiv") As Ui
        ' The login answer is queued before New Form1, the same order Archive.Create uses. The
        ' returned Ui is where a test reads Messages from.
        Return Ui.Run(Sub(u)
                          Archive.Login(u, user, password)
                          Using main As New Form1()
                              main.Show()
                              act(u, main)
                          End Using
                      End Sub)
    End Function

    ''' <summary>Chooses the files in March 2025 of the area and presses "Archivieren".</summary>
    Private Shared Sub ArchiveFiles(u As Ui, main As Form1, files As String(), Optional area As Integer = 1, Optional question As Action(Of JNInputBox) = Nothing)
        ' The archiving controls are on RadPageViewPage1, so that page is selected first; the
        ' search tests switch to RadPageViewPage2 afterwards.
        main.RadPageView1.SelectedPage = main.RadPageViewPage1
        ' The file dialog's answer has to be queued before the RadButton2 click that opens the
        ' dialog.
        u.WhenFileDialog(files)
        main.RadButton2.PerformClick()
        ' A question handler is queued only when one is given. It is queued after the files are
        ' chosen and before the RadButton8 click whose archiving may ask.
        If question IsNot Nothing Then u.When(question)
        ' Together these indices give the folder date 2025-03-15 that the tests assert.
        ' ArchivingANameAgainInTheSameMonth shows that index 3 of RadDropDownList2 gives
        ' 2025-04-15 instead.
        main.RadDropDownList1.SelectedIndex = 25
        main.RadDropDownList2.SelectedIndex = 2
        ' area defaults to 1; the area search test passes 2 after adding a second row to Bereiche.
        main.RadDropDownList7.SelectedIndex = area
        main.RadButton8.PerformClick()
    End Sub

    <Fact>
    Public Sub SelectFiles_ShowsTheFirstAndTheCount()
        Dim store = Archive.Create()
        Dim files = Samples.Write(store.ScanFolder, "brief", "Rechnung")
        Dim shown As String() = Nothing
        InMainWindow(Sub(u, main)
                         ' With two files chosen, the text box shows only the first followed by ",
                         ' ...", and the label carries the count.
                         u.WhenFileDialog(files(0), files(1))
                         main.RadButton2.PerformClick()
                         shown = {main.RadTextBox2.Text, main.RadLabel22.Text}
                     End Sub)
        ' The expected path uses backslashes, so the forward-slash path is converted before
        ' comparing.
        Assert.Equal({files(0).Replace("/", "\") & ", ...", "2 Datei(en) ausgewählt"}, shown)
    End Sub

    <Fact>
    Public Sub Archive_StoresTextAndFileOfEveryFormat_AlsoOfAnOpenFile_AndCountsUnreadableSpreadsheetsAndXml()
        Dim store = Archive.Create()
        Dim files = Samples.Write(store.ScanFolder, "brief", "Rechnung Nummer 4711").ToList()
        ' Both broken files hold the same text with mismatched tags, one under a spreadsheet name
        ' and one under an XML name. They are appended after the samples.
        For Each broken In {"kaputt.xlsx", "kaputt.xml"}
            File.WriteAllText(Path.Combine(store.ScanFolder, broken), "<Tabelle>keine Tabelle</Rechnung>")
            files.Add(Path.Combine(store.ScanFolder, broken))
        Next
        Dim labels As String() = Nothing
        InMainWindow(Sub(u, main)
                         ' The first file stays open with read sharing for the whole archiving
                         ' run, so archiving must read a file that another handle holds open.
                         Using File.Open(files(0), FileMode.Open, FileAccess.Read, FileShare.Read)
                             ArchiveFiles(u, main, files.ToArray())
                         End Using
                         labels = {main.RadLabel2.Text, main.RadLabel4.Text}
                     End Sub)
        ' The two unreadable files are counted as XLS errors in the first label.
        Assert.Equal({"8 Datei(en) verarbeitet/archiviert (XLS-Fehler: 2)", "8 archivierte Datei(en)"}, labels)
        Dim rows = store.Query("SELECT Dateiname, Docgruppe, Ordnerdatum, Inhalt, Docbinary FROM Archiv JOIN Dokumente ON Dokumente.id = Archiv.docid ORDER BY Archiv.id").Rows.Cast(Of DataRow).ToList()
        ' Take(8) makes the stored rows match the first eight chosen files in order. Because each
        ' row must carry the sample text checked below, the broken files appended last are
        ' expected not to be among them.
        Assert.Equal(files.Take(8).Select(Function(f) Path.GetFileName(f)), rows.Select(Function(r) r("Dateiname").ToString()))
        For Each row In rows
            ' Inhalt is a byte column holding UTF-8 text, and the expected strings show it
            ' upper-cased.
            Dim text = Encoding.UTF8.GetString(CType(row("Inhalt"), Byte()))
            ' Rows whose name ends in .doc are checked against their own phrase instead of the
            ' text passed to Samples.Write.
            Assert.Contains(If(row("Dateiname").ToString().EndsWith(".doc"), "KURZBRIEF NUMMER 12 FÜR MÜLLER", "RECHNUNG NUMMER 4711"), text)
            Assert.DoesNotContain("SKRIPT", text)
            Assert.Equal("Allgemein", row("Docgruppe"))
            Assert.Equal(New Date(2025, 3, 15), row("Ordnerdatum"))
            ' The stored binary must equal the file on disk byte for byte; the file is found by
            ' the row's name as a path suffix.
            Assert.Equal(File.ReadAllBytes(files.First(Function(f) f.EndsWith(row("Dateiname").ToString()))), CType(row("Docbinary"), Byte()))
        Next
    End Sub

    <Fact>
    Public Sub Spreadsheets_GiveDatesAsDatesSmallNumbersAsNumbersAndFormulasAsTheirResults()
        Dim store = Archive.Create()
        ' Only names containing ".xls" are kept. files(2) below assumes exactly two remain, so
        ' formel.xlsx becomes the third file and the third row.
        Dim files = Samples.Write(store.ScanFolder, "tabelle", "Umsatz").Where(Function(f) f.Contains(".xls")).ToList()
        Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook
        Dim row = book.CreateSheet("Tabelle1").CreateRow(0)
        row.CreateCell(0).SetCellValue("Netto")
        ' The formula cell also gets the cached string "Nettobetrag". The expected text holds that
        ' result, not the formula.
        row.CreateCell(1).SetCellFormula("A1&""betrag""")
        row.GetCell(1).SetCellValue("Nettobetrag")
        files.Add(Path.Combine(store.ScanFolder, "formel.xlsx"))
        Using output = File.Create(files(2))
            book.Write(output)
        End Using
        InMainWindow(Sub(u, main) ArchiveFiles(u, main, files.ToArray()))
        ' Dates are expected as day.month.year and small numbers with a decimal comma, e.g. 0,5.
        Assert.Equal({"UMSATZ 15.03.2026 0,5", "UMSATZ 15.03.2026 0,5", "NETTO NETTOBETRAG"},
                     store.Query("SELECT Inhalt FROM Archiv ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) Encoding.UTF8.GetString(CType(r(0), Byte()))))
    End Sub

    <Fact>
    Public Sub ArchivingANameAgainInTheSameMonth_AsksFirst()
        Dim store = Archive.Create()
        Dim files = Samples.Write(store.ScanFolder, "brief", "Rechnung")
        Dim question As String = Nothing
        InMainWindow(Sub(u, main)
                         ArchiveFiles(u, main, {files(0)})
                         ' The same file archived again in the same month raises the question; its
                         ' title and prompt are recorded and the box is cancelled.
                         ArchiveFiles(u, main, {files(0)}, question:=Sub(box)
                                                                          question = box.Text & ": " & box.Lbl_Prompt.Text
                                                                          box.But_Cancel.PerformClick()
                                                                      End Sub)
                         ' The file stays chosen after the cancel, so only the month changes, to
                         ' index 3, and archiving is pressed again.
                         main.RadDropDownList2.SelectedIndex = 3
                         main.RadButton8.PerformClick()
                     End Sub)
        Assert.Equal("Trotzdem fortfahren?: Für '" & files(0).Replace("/", "\") & "' gibt es bereits eine Archivierung mit ähnlichem Namen 'brief.txt'. Fortfahren?", question)
        ' Two rows result: the cancelled run stored nothing, and the April run stored the second
        ' copy.
        Assert.Equal({"brief.txt 2025-03-15", "brief.txt 2025-04-15"},
                     store.Query("SELECT CONCAT(Dateiname, ' ', DATE(Ordnerdatum)) FROM Archiv ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub ArchiveList_ShowsADocumentFromTheDatabase_AndDeletesOneForAdmins()
        Dim store = Archive.Create()
        Dim files = Samples.Write(store.ScanFolder, "brief", "Rechnung")
        ' The script appends its argument to viewer.sh.log. Written into the configuration as
        ' XRechnungsviewer, it records what showing brief.xml hands over.
        Dim viewer = Archive.FakeViewer(store.Settings)
        Call New DBClasses().IniWrite("Konfiguration", "XRechnungsviewer", viewer)
        Dim listed As String() = Nothing
        Dim count As String = Nothing
        InMainWindow(Sub(u, main)
                         ArchiveFiles(u, main, {files(0), files(1)})
                         ' The second source file is deleted after archiving, so what is shown
                         ' later cannot come from it.
                         File.Delete(files(1))
                         ' Clicking CommandColumn3_1 shows brief.xml. The assertions expect the
                         ' database copy to be written to Doc2Archiv/tmp under the settings
                         ' folder.
                         Archive.ClickCell(main.RadGridView3, Archive.Row(main.RadGridView3, "Dateiname", "brief.xml"), "CommandColumn3_1")
                         ' The OK answer is queued ahead of the CommandColumn3_2 click on
                         ' brief.txt, which the assertions show removes that entry.
                         u.When(Of JNInputBox)(Sub(box) box.But_OK.PerformClick())
                         Archive.ClickCell(main.RadGridView3, Archive.Row(main.RadGridView3, "Dateiname", "brief.txt"), "CommandColumn3_2")
                         listed = Archive.Column(main.RadGridView3, "Dateiname")
                         count = main.RadLabel4.Text
                     End Sub)
        ' Shown polls the log up to 100 times, 100 ms apart, because the script runs as its own
        ' process.
        Assert.EndsWith("tmp/brief.xml", Archive.Shown(viewer))
        Assert.Equal("<?xml version=""1.0""?><Rechnung><Text>Rechnung</Text></Rechnung>", File.ReadAllText(Path.Combine(store.Settings, "Doc2Archiv", "tmp", "brief.xml")))
        ' Deleting removes the entry from both Archiv and Dokumente, leaving one row in each.
        Assert.Equal("1 1", store.Scalar("SELECT CONCAT((SELECT COUNT(*) FROM Archiv), ' ', (SELECT COUNT(*) FROM Dokumente))"))
        Assert.Equal("1 archivierte Datei(en)", count)
        Assert.Equal({"brief.xml"}, listed)
    End Sub

    <Fact>
    Public Sub Search_FindsAnyOfTheTerms_WithinTheChosenArea()
        Dim store = Archive.Create()
        ' Adding this row makes area index 2 available for the third file.
        store.Query("INSERT INTO Bereiche (Bereich, LKZ) VALUES ('Steuern', 'N')")
        Dim first = Samples.Write(Path.Combine(store.ScanFolder, "a"), "rechnung", "Rechnung Nummer 4711")
        Dim second = Samples.Write(Path.Combine(store.ScanFolder, "b"), "mahnung", "Mahnung zur Rechnung")
        Dim third = Samples.Write(Path.Combine(store.ScanFolder, "c"), "steuer", "Steuerbescheid")
        Dim found As New List(Of String())
        Dim header As String = Nothing
        InMainWindow(Sub(u, main)
                         ArchiveFiles(u, main, {first(0), second(0)})
                         ArchiveFiles(u, main, {third(0)}, area:=2)
                         main.RadPageView1.SelectedPage = main.RadPageViewPage2
                         main.RadDropDownList8.SelectedIndex = 0
                         ' Runs of spaces, leading ones included, separate the terms, and a hit
                         ' needs any one term. "mahnung" and "steuerbescheid" give mahnung.txt and
                         ' steuer.txt; "4711" and "steuerbescheid" give rechnung.txt and
                         ' steuer.txt.
                         For Each terms In {" mahnung   steuerbescheid", "4711 steuerbescheid"}
                             main.RadTextBox4.Text = terms
                             main.RadButton1.PerformClick()
                             ' The names are sorted because the grid's order for several hits is
                             ' not asserted.
                             found.Add(Archive.Column(main.RadGridView1, "Dateiname").OrderBy(Function(n) n).ToArray())
                         Next
                         ' With index 2 and the last terms still typed, only steuer.txt, archived
                         ' under area 2, remains.
                         main.RadDropDownList8.SelectedIndex = 2
                         main.RadButton1.PerformClick()
                         found.Add(Archive.Column(main.RadGridView1, "Dateiname"))
                         ' A single hit gives the singular "1 Datensatz" in the label.
                         header = main.RadGridView1.Columns("CommandColumn1_1").HeaderText & " / " & main.RadLabel7.Text
                     End Sub)
        Assert.Equal({"mahnung.txt", "steuer.txt"}, found(0))
        Assert.Equal({"rechnung.txt", "steuer.txt"}, found(1))
        Assert.Equal({"steuer.txt"}, found(2))
        Assert.Equal("Anzeige / Suchergebnis im Archiv - 1 Datensatz", header)
    End Sub

    <Fact>
    Public Sub Search_JoinsTermsWithPlus_AndWantsTheWholePeriodOrNone()
        Dim store = Archive.Create()
        Dim first = Samples.Write(Path.Combine(store.ScanFolder, "a"), "rechnung", "Rechnung Nummer 4711")
        Dim second = Samples.Write(Path.Combine(store.ScanFolder, "b"), "mahnung", "Mahnung zur Rechnung")
        Dim found As New List(Of String())
        Dim run = InMainWindow(Sub(u, main)
                                   ArchiveFiles(u, main, {first(0), second(0)})
                                   main.RadPageView1.SelectedPage = main.RadPageViewPage2
                                   ' A blank term raises the first recorded message, and no result
                                   ' is collected for that click.
                                   main.RadTextBox4.Text = " "
                                   main.RadButton1.PerformClick()
                                   ' "+" requires both terms: only "Mahnung zur Rechnung" holds
                                   ' both rechnung and mahnung.
                                   main.RadTextBox4.Text = "rechnung + mahnung"
                                   main.RadButton1.PerformClick()
                                   found.Add(Archive.Column(main.RadGridView1, "Dateiname"))
                                   ' Choosing only the start of the period raises the second
                                   ' message, because the search needs both ends or neither.
                                   main.RadDropDownList3.SelectedIndex = 25
                                   main.RadDropDownList5.SelectedIndex = 0
                                   main.RadButton1.PerformClick()
                                   main.RadDropDownList4.SelectedIndex = 25
                                   ' An end at index 1 matches nothing; index 2 brings mahnung.txt
                                   ' back, so the archived date falls only inside the wider
                                   ' period.
                                   main.RadDropDownList6.SelectedIndex = 1
                                   main.RadButton1.PerformClick()
                                   found.Add(Archive.Column(main.RadGridView1, "Dateiname"))
                                   main.RadDropDownList6.SelectedIndex = 2
                                   main.RadButton1.PerformClick()
                                   found.Add(Archive.Column(main.RadGridView1, "Dateiname"))
                               End Sub)
        ' Only the blank search and the half-chosen period raise messages, in that order.
        Assert.Equal({"Bitte einen Suchbegriff eingeben!", "Bitte Zeitraum vollständig auswählen!"}, run.Messages)
        Assert.Equal({"mahnung.txt"}, found(0))
        Assert.Equal(New String() {}, found(1))
        Assert.Equal({"mahnung.txt"}, found(2))
    End Sub

    <Fact>
    Public Sub ArchivePdf_StoresTheTextLayer_OrTheOcrTextOfEachPage()
        Dim store = Archive.Create()
        Dim text = Path.Combine(store.ScanFolder, "brief.pdf")
        Dim scan = Path.Combine(store.ScanFolder, "scan.pdf")
        ' The text PDF has one page holding two lines; the scan has two image pages that must go
        ' through OCR.
        Samples.WritePdf(text, False, "Rechnung Nummer 4711" & vbLf & "Zitronenfalter")
        Samples.WritePdf(scan, True, "Mahnung für Müller", "Zweite Seite")
        InMainWindow(Sub(u, main) ArchiveFiles(u, main, {text, scan}))
        Dim rows = store.Query("SELECT Dateiname, Inhalt FROM Archiv ORDER BY id").Rows.Cast(Of DataRow).ToList()
        Assert.Equal({"brief.pdf", "scan.pdf"}, rows.Select(Function(r) r(0).ToString()))
        Assert.Matches("^RECHNUNG NUMMER 4711\s+ZITRONENFALTER$", Encoding.UTF8.GetString(CType(rows(0)(1), Byte())))
        ' OCR output may carry extra spaces, so the pattern allows them around and between the
        ' page texts.
        Assert.Matches("^ *MAHNUNG FÜR MÜLLER *ZWEITE SEITE *$", Encoding.UTF8.GetString(CType(rows(1)(1), Byte())))
    End Sub

    <Fact>
    Public Sub Leistungsnachweise_ArchiveEachPageAsADocument_OverALongerPageFileOfAnEarlierRun()
        Dim store = Archive.Create()
        Dim pdf = Path.Combine(store.ScanFolder, "nachweis.pdf")
        Samples.WritePdf(pdf, False, "Nachweis Januar", "Nachweis Februar")
        Dim earlier = Path.Combine(store.Settings, "Doc2Archiv", "tmp", "nachweis-1.pdf")
        ' A 100000-byte file is left under a page file name in tmp. Trailing bytes from it after a
        ' page's %%EOF would fail the checks below.
        File.WriteAllText(earlier, New String("#"c, 100000))
        InMainWindow(Sub(u, main)
                         main.RadCheckBox1.Checked = True
                         ArchiveFiles(u, main, {pdf})
                     End Sub)
        Dim rows = store.Query("SELECT Inhalt, Docbinary FROM Archiv JOIN Dokumente ON Dokumente.id = Archiv.docid ORDER BY Archiv.id").Rows.Cast(Of DataRow).ToList()
        Assert.Equal({"NACHWEIS JANUAR", "NACHWEIS FEBRUAR"}, rows.Select(Function(r) Encoding.UTF8.GetString(CType(r(0), Byte()))))
        For Each row In rows
            ' Each stored page must end in %%EOF once trailing whitespace is trimmed, and must
            ' open in PdfPig as a one-page document.
            Assert.EndsWith("%%EOF", Encoding.ASCII.GetString(CType(row(1), Byte())).TrimEnd())
            Using page = UglyToad.PdfPig.PdfDocument.Open(CType(row(1), Byte()))
                Assert.Equal(1, page.NumberOfPages)
            End Using
        Next
        Assert.False(File.Exists(earlier))
    End Sub

    <Fact>
    Public Sub SearchResult_ShowsAPdfInTheViewer()
        Dim store = Archive.Create()
        Dim pdf = Path.Combine(store.ScanFolder, "brief.pdf")
        Samples.WritePdf(pdf, False, "Rechnung Nummer 4711", "Seite zwei")
        Dim shown As String = Nothing
        InMainWindow(Sub(u, main)
                         ArchiveFiles(u, main, {pdf})
                         ' The source PDF is deleted, so the viewer can only get the document from
                         ' the database.
                         File.Delete(pdf)
                         main.RadPageView1.SelectedPage = main.RadPageViewPage2
                         main.RadTextBox4.Text = "4711"
                         main.RadButton1.PerformClick()
                         Archive.ClickCell(main.RadGridView1, main.RadGridView1.Rows(0), "CommandColumn1_1")
                         shown = main.RadPdfViewer1.Text
                     End Sub)
        ' The viewer text is expected to give the name and the page count: 2 for the two pages
        ' written.
        Assert.Equal("brief.pdf" & Environment.NewLine & "2 Seite(n)", shown)
    End Sub

    <Fact>
    Public Sub ScanOnItsSide_IsReadAgainAfterAQuarterTurn()
        Dim store = Archive.Create()
        Dim scan = Path.Combine(store.ScanFolder, "quer.pdf")
        ' As in the scan test, the first flag makes an image page; per the test's name, the extra
        ' flag lays it on its side.
        Samples.WritePdf(scan, True, True, {"Rechnung Nummer 4711"})
        InMainWindow(Sub(u, main) ArchiveFiles(u, main, {scan}))
        ' The pattern has no anchors, so other OCR text around the phrase is allowed.
        Assert.Matches("RECHNUNG NUMMER 4711", Encoding.UTF8.GetString(CType(store.Query("SELECT Inhalt FROM Archiv").Rows(0)(0), Byte())))
    End Sub

End Class
