' Searches every file of a chosen folder for the typed search terms and lists the matching files
' in a grid. The click handler gets a file list, then sends each path to a reader chosen by its
' extension. PDFs go to OCR helpers, either whole or one page at a time. Word, RTF, HTML and text
' files go through Telerik flow documents, spreadsheets through Telerik workbooks, and XML through
' a streaming reader. Hits are collected in a 1-based array and copied into a DataTable that is
' bound to the grid at the end. The fields Sstop, xlserr, find1, findstring and kk2 are shared
' with other code of the form and carry state across calls.
Imports System.Runtime.InteropServices.Marshal
Imports Telerik.WinControls.UI
Imports BitMiracle.Docotic.Pdf
Imports System.IO
Imports Tesseract
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Streaming
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.FormatProviders.Docx
Imports Telerik.Windows.Documents.Flow.FormatProviders.Doc
Imports Telerik.Windows.Documents.Flow.Model.Editing
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml

Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf
Imports System.Collections.ObjectModel
Imports System.Xml
Imports Telerik.Windows.Documents.Flow.FormatProviders.Txt
Imports Telerik.Windows.Documents.Flow.FormatProviders.Rtf
Imports Telerik.Windows.Documents.Flow.FormatProviders.Html
Imports System.Globalization
Imports Telerik.Windows.Documents.Flow.TextSearch
Imports Telerik.WinControls
Imports Telerik.Windows.Documents.Spreadsheet.Formatting
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.Xls
Imports Telerik.Windows.Documents.Core.FormatProviders

Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Walks the tree depth-first and appends each folder before its own subfolders, in the order
    ''' GetDirectories returns them. For Root holding A (with A1) and B, the list grows to A, A\A1,
    ''' B. StartPath itself is not added. The caller owns the list and nothing is cleared, so
    ''' repeated calls keep appending. A folder GetDirectories cannot read makes it throw, which
    ''' ends the walk.
    ''' </summary>
    Private Sub getSubDirectories(ByVal StartPath As String,
                            ByRef folders As List(Of String))

        For Each folder As String In System.IO.Directory.GetDirectories(StartPath)
            folders.Add(folder)
            getSubDirectories(folder, folders)
        Next
    End Sub
    ''' <summary>
    ''' Runs the whole search synchronously on the UI thread; progress bars, labels and DoEvents
    ''' calls keep the form repainting between files. Each hit puts its path into dateiname_ok, and
    ''' those paths reach the grid table only after the loop.
    ''' </summary>
    Private Sub RadButton6_Click(sender As System.Object, e As System.EventArgs) Handles RadButton6.Click
        Dim pdfFormatProvider As New Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.PdfFormatProvider()
        Dim docxFormatProvider As New Telerik.Windows.Documents.Flow.FormatProviders.Docx.DocxFormatProvider()
        Dim rtfFormatProvider As New Telerik.Windows.Documents.Flow.FormatProviders.Rtf.RtfFormatProvider()
        Dim htmlFormatProvider As New Telerik.Windows.Documents.Flow.FormatProviders.Html.HtmlFormatProvider()
        Dim txtFormatProvider As New Telerik.Windows.Documents.Flow.FormatProviders.Txt.TxtFormatProvider()
        ' Resized below once the file count is known; slot 0 is never filled.
        Dim dateiname_ok(1000) As String

        ' i counts hits and is also the last filled index of dateiname_ok; j counts files
        ' processed, for the progress display.
        Dim i, j As Integer
        Dim f As String
        Dim files As New List(Of String)()

        'Dateiliste erzeugen
        If RadTextBox1.Text <> "" Then
            ' getAllFiles runs before the search text is checked, so its work is done even when
            ' the empty-term message follows.
            files = getAllFiles(RadTextBox1.Text)
        Else
            RadMessageBox.Show(Me, "Bitte Ordner auswählen!", "Fehler")
            Exit Sub
        End If
        ' Each file is listed at most once, so there is room for every file of the folder.
        ReDim dateiname_ok(files.Count)
        If RadTextBox5.Text = "" Then
                RadMessageBox.Show(Me, "Bitte Suchbegriff(e) eingeben!", "Fehler")
            Else

            RadLabel17.Text = "Suchergebnis im Ordner - 0 Datei(en)"
            RadLabel17.Refresh()
            Cursor = Cursors.WaitCursor
            i = 0
            j = 0

            f = ""
            ' Sstop and xlserr are reset for this run. The loop only reads Sstop, so it can change
            ' only through code that runs while DoEvents processes window messages.
            Sstop = 0
            xlserr = 0
            RadLabel16.Text = ""
            RadLabel16.Visible = False

            ProgressBar2.Minimum = 0
            ProgressBar2.Maximum = files.Count
            ProgressBar2.Step = 1
            ProgressBar2.Value1 = 1
            ProgressBar2.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' ProgressBar4 tracks pages of the current PDF and stays at an empty 0..1 range until
            ' a PDF is reached.
            ProgressBar4.Minimum = 0
            ProgressBar4.Maximum = 1
            ProgressBar4.Step = 1
            ProgressBar4.Value1 = 0
            ProgressBar4.Refresh()
            RadLabel24.Text = "OCR"
            RadLabel24.Refresh()
            System.Windows.Forms.Application.DoEvents()

            RadLabel11.Text = "0 Datei(en) von " & files.Count & " verarbeitet"
            RadLabel11.Refresh()


            Dim terms As Object
            ' Built fresh for each run and bound at once, so the grid shows an empty result while
            ' the search runs.
            Dim table = New DataTable

            table.Columns.Add("Id", GetType(Integer))
            table.Columns.Add("Dateiname", GetType(String))

            'Leeren
            RadGridView2.DataSource = table
            RadGridView2.Refresh()

            Try

                ' Uppercases the input and shrinks runs of four, three and then two spaces to one,
                ' so A, two spaces, B becomes A B.
                findstring = Replace(Replace(Replace(UCase(RadTextBox5.Text), "    ", " "), "   ", " "), "  ", " ")
                ' A space is appended before splitting, so "foo bar" gives FOO, BAR and an empty
                ' last element; doubled spaces also give empty elements, which the spreadsheet and
                ' XML checks skip. Declared as Object, so terms.length and terms(ii) are resolved
                ' at run time.
                terms = Split(UCase(RadTextBox5.Text) & " ", " ")

                'OCR ausführen
                'einzeln aufrufen
                For Each elem In files


                    ' Jumping to the Sstop label skips filling and binding the result table, so a
                    ' stopped search leaves the empty table in the grid and only the spreadsheet
                    ' error count is shown.
                    If Sstop = 1 Then
                        GoTo Sstop
                    End If

                    ' Continue For bypasses the counter at NextP, so an entry skipped here does
                    ' not advance the processed count.
                    If elem = "Thumbs.db" Then
                        Continue For
                    End If

                    ' InStr finds the extension anywhere in the path, and only in all-lower or
                    ' all-upper case. The first branch whose test matches handles the file, so the
                    ' order of the branches decides which reader a path gets.
                    If Strings.InStr(elem, ".pdf") > 0 Or Strings.InStr(elem, ".PDF") > 0 Then
                        ' This code reads find1 after each subocr call to learn whether the terms
                        ' were found, so it is cleared before every call.
                        find1 = False

                        ProgressBar4.Minimum = 0
                        ProgressBar4.Maximum = 1
                        ProgressBar4.Step = 1
                        ProgressBar4.Value1 = 0
                        ProgressBar4.Refresh()
                        RadLabel24.Text = "OCR"
                        RadLabel24.Refresh()
                        System.Windows.Forms.Application.DoEvents()

                        ' When subocrtest returns False, the whole file goes to subocr in one
                        ' call. When it returns True, each page is written to a temporary
                        ' single-page PDF and that file goes to subocr instead.
                        If subocrtest(elem) = False Then
                            ' The third argument is the source path; in the page-wise branch it
                            ' stays the same while the first argument becomes the temporary file.
                            subocr(elem, terms, elem)
                            If find1 = True Then
                                i = i + 1
                                dateiname_ok(i) = elem

                            Else

                            End If
                        Else
                            Dim strTempFolder As String
                            ' TMP is tried first, and TEMP only when TMP is unset or empty.
                            strTempFolder = Environ("TMP")
                            If Len(strTempFolder) = 0 Then strTempFolder = Environ("TEMP")

                            ' The source PDF stays open for the whole page loop. f, set next, is
                            ' one temporary name per PDF, built from the current time with spaces
                            ' turned to underscores and dots and colons removed; every page reuses
                            ' it.
                            Using pdfFileSource As New PdfFileSource(File.OpenRead(elem))


                                'Seitenweise
                                f = strTempFolder & "\OCRSeite_" & Replace(Replace(Replace(Now.ToString, " ", "_"), ".", ""), ":", "") & ".pdf"

                                ProgressBar4.Minimum = 0
                                ' Pages are counted from 0, so a three-page PDF gives a 0..2 bar.
                                ProgressBar4.Maximum = pdfFileSource.Pages.Length - 1
                                ProgressBar4.Step = 1
                                ProgressBar4.Value1 = 0
                                ProgressBar4.Refresh()

                                RadLabel24.Text = "OCR"
                                RadLabel24.Refresh()
                                System.Windows.Forms.Application.DoEvents()


                                For ii As Integer = 0 To pdfFileSource.Pages.Length - 1
                                    ' Each page is written as its own PDF, and the writer is
                                    ' closed before subocr reads the file.
                                    Using pdfFileWriter As PdfStreamWriter = New PdfStreamWriter(File.OpenWrite(f))

                                        Dim pdfPageSource As PdfPageSource = pdfFileSource.Pages(ii)
                                        pdfFileWriter.WritePage(pdfPageSource)
                                    End Using
                                    ' Cleared per page, so only this page's result is read below.
                                    find1 = False
                                    subocr(f, terms, elem)
                                    ' File.OpenWrite does not truncate an existing file, so
                                    ' deleting f after each page keeps a shorter page from
                                    ' carrying bytes of the previous one.
                                    My.Computer.FileSystem.DeleteFile(f)
                                    If find1 = True Then
                                        i = i + 1
                                        dateiname_ok(i) = elem

                                        ' On the first matching page the bar jumps to its end. The
                                        ' goto then leaves the page loop and the Using block,
                                        ' which disposes the source, so the file is listed once
                                        ' and its remaining pages are not read.
                                        ProgressBar4.Value1 = pdfFileSource.Pages.Length - 1
                                        ProgressBar4.Refresh()
                                        RadLabel24.Text = "OCR"
                                        RadLabel24.Refresh()
                                        System.Windows.Forms.Application.DoEvents()
                                        GoTo Zweiterprobierter
                                    Else
                                        ProgressBar4.Value1 = ii
                                        ProgressBar4.Refresh()
                                        ' Shows the zero-based index of the page just read.
                                        RadLabel24.Text = "OCR Seite " & ii
                                        RadLabel24.Refresh()
                                        System.Windows.Forms.Application.DoEvents()
                                    End If

                                Next

                            End Using

                        End If


                    ElseIf Strings.InStr(elem, ".doc") > 0 Or Strings.InStr(elem, ".DOC") > 0 Or
                            Strings.InStr(elem, ".docx") > 0 Or Strings.InStr(elem, ".DOCX") > 0 Then
                        ' Paths ending in .DOC, in any case, use the binary Word reader;
                        ' everything else in this branch, .docx included, goes to the DOCX reader.
                        ' The .doc test also matches .docx, so one branch serves both.
                        Dim docxDocument As Telerik.Windows.Documents.Flow.Model.RadFlowDocument = If(UCase(elem).EndsWith(".DOC"), New DocFormatProvider().Import(File.ReadAllBytes(elem)), docxFormatProvider.Import(File.ReadAllBytes(elem)))
                        Dim editor As New Telerik.Windows.Documents.Flow.Model.Editing.RadFlowDocumentEditor(docxDocument)
                        ' The whole search box text is searched as one phrase here, unlike the
                        ' spreadsheet and XML branches, which accept a hit on any single term.
                        Dim findResults As System.Collections.ObjectModel.ReadOnlyCollection(Of Telerik.Windows.Documents.Flow.TextSearch.FindResult) = editor.FindAll(RadTextBox5.Text)
                        If findResults.Count > 0 Then
                            i = i + 1
                            dateiname_ok(i) = elem
                        End If

                    ElseIf Strings.InStr(elem, ".xlsx") > 0 Or Strings.InStr(elem, ".XLSX") > 0 Then
                        Dim workbook As New Workbook
                        Dim formatProvider As IWorkbookFormatProvider = New Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx.XlsxFormatProvider()
                        ' Sets a static culture helper of the spreadsheet library. Once any .xlsx
                        ' file has been read, it stays in effect for every later workbook, .xls
                        ' ones included.
                        Telerik.Windows.Documents.Spreadsheet.Formatting.FormatHelper.CultureHelper = New SpreadsheetCultureHelper(New CultureInfo("de-DE"))

                        Using input As Stream = New FileStream(elem, FileMode.Open, FileAccess.Read)
                            Try
                                ' An import failure adds to xlserr and skips the file; the goto
                                ' leaves the Using block, which closes the stream first.
                                workbook = formatProvider.Import(input)
                            Catch ex As Exception
                                xlserr = xlserr + 1
                                GoTo NextP
                            End Try

                        End Using

                        ' Each non-empty term is searched separately in cell values across the
                        ' whole workbook, ignoring case. The first term with any result jumps to
                        ' Zweiter; if none has one, the file is skipped via NextP.
                        For ii = 0 To terms.length - 1
                            If Trim(terms(ii)) = "" Then Continue For
                            Dim findOptions As Telerik.Windows.Documents.Spreadsheet.Model.FindOptions = New Telerik.Windows.Documents.Spreadsheet.Model.FindOptions With {
                         .FindBy = FindBy.Rows,
                         .FindIn = FindInContentType.Values,
                         .MatchCase = False,
                         .FindWhat = Trim(terms(ii)),
                         .FindWithin = FindWithin.Workbook
                     }

                            Dim findResults5 As IEnumerable(Of Telerik.Windows.Documents.Spreadsheet.Model.FindResult) = workbook.FindAll(findOptions)
                            If findResults5.Count > 0 Then
                                GoTo Zweiter
                            End If
                        Next
                        GoTo NextP
' Reached only by the goto above, so each workbook is listed at most once.
Zweiter:
                        i = i + 1
                        dateiname_ok(i) = elem
                    ElseIf Strings.InStr(elem, ".xls") > 0 Or Strings.InStr(elem, ".XLS") > 0 Then
                        ' Runs the same search as the .xlsx branch, but with the binary Excel
                        ' reader and without setting the culture helper.
                        Dim workbook As New Workbook
                        Dim formatProvider As IWorkbookFormatProvider = New XlsFormatProvider()

                        Using input As Stream = New FileStream(elem, FileMode.Open, FileAccess.Read)

                            Try
                                workbook = formatProvider.Import(input)
                            Catch ex As Exception
                                xlserr = xlserr + 1
                                GoTo NextP
                            End Try

                        End Using

                        For ii = 0 To terms.length - 1
                            If Trim(terms(ii)) = "" Then Continue For
                            Dim findOptions As Telerik.Windows.Documents.Spreadsheet.Model.FindOptions = New Telerik.Windows.Documents.Spreadsheet.Model.FindOptions With {
                        .FindBy = FindBy.Rows,
                        .FindIn = FindInContentType.Values,
                        .MatchCase = False,
                        .FindWhat = Trim(terms(ii)),
                        .FindWithin = FindWithin.Workbook
                        }

                            Dim findResults5 As IEnumerable(Of Telerik.Windows.Documents.Spreadsheet.Model.FindResult) = workbook.FindAll(findOptions)
                            If findResults5.Count > 0 Then
                                GoTo Zweiter2
                            End If
                        Next
                        GoTo NextP
Zweiter2:
                        i = i + 1
                        dateiname_ok(i) = elem
                    ElseIf Strings.InStr(elem, ".rtf") > 0 Or Strings.InStr(elem, ".RTF") > 0 Then
                        Dim radFlowDocument As RadFlowDocument
                        Using input As Stream = File.OpenRead(elem)
                            ' The RTF provider reads the document's text, without its markup.
                            radFlowDocument = rtfFormatProvider.Import(input)
                        End Using
                        Dim editor As New RadFlowDocumentEditor(radFlowDocument)
                        Dim findResults As ReadOnlyCollection(Of Telerik.Windows.Documents.Flow.TextSearch.FindResult) = editor.FindAll(RadTextBox5.Text)

                        If findResults.Count > 0 Then
                            i = i + 1
                            dateiname_ok(i) = elem
                        End If
                    ElseIf Strings.InStr(elem, ".html") > 0 Or Strings.InStr(elem, ".HTML") > 0 Or
                            Strings.InStr(elem, ".htm") > 0 Or Strings.InStr(elem, ".HTM") > 0 Then

                        ' The .htm test also matches .html, so both land here.
                        Dim radFlowDocument As RadFlowDocument
                        Using input As Stream = File.OpenRead(elem)
                            radFlowDocument = htmlFormatProvider.Import(input)
                        End Using
                        Dim editor As New RadFlowDocumentEditor(radFlowDocument)
                        Dim findResults As ReadOnlyCollection(Of Telerik.Windows.Documents.Flow.TextSearch.FindResult) = editor.FindAll(RadTextBox5.Text)

                        If findResults.Count > 0 Then
                            i = i + 1
                            dateiname_ok(i) = elem
                        End If
                    ElseIf Strings.InStr(elem, ".xml") > 0 Or Strings.InStr(elem, ".XML") > 0 Then


                        ' Reads the file as a stream of nodes; with XmlResolver set to Nothing,
                        ' external references such as DTDs are not fetched.
                        Dim RDR As New XmlTextReader(elem)

                        ' Whitespace-only nodes are not reported, and the Trim test below also
                        ' skips values that are blank.
                        RDR.WhitespaceHandling = WhitespaceHandling.None
                        RDR.XmlResolver = Nothing

                        Dim found As Boolean
                        found = False
                        Try
                            While RDR.Read
                                If Trim(RDR.Value) <> "" Then
                                    For m = 0 To terms.length - 1
                                        ' Terms are already uppercased, so uppercasing the trimmed
                                        ' node value makes the match case-insensitive. A term
                                        ' matches as a substring, so BAR matches FOOBAR. The Trim
                                        ' test on the term skips the empty trailing term, since
                                        ' InStr with an empty search string returns 1 and would
                                        ' match every value.
                                        If Trim(terms(m)) <> "" And Strings.InStr(Strings.UCase(Strings.Trim(RDR.Value)), UCase(terms(m))) > 0 Then
                                            found = True
                                            ' At the first hit the goto leaves both loops and the
                                            ' Try, so the rest of the file is not read.
                                            GoTo zw2
                                        End If
                                    Next
                                End If
                            End While
                        Catch ex As XmlException
                            ' A malformed file is no hit; the search goes on with the next file.
                        End Try
' Both a hit and the normal end of the node loop reach here, so the reader is closed in either
' case.
zw2:
                        RDR.Close()

                        If found = True Then
                            i = i + 1
                            dateiname_ok(i) = elem
                        End If

                    ElseIf Strings.InStr(elem, ".txt") > 0 Or Strings.InStr(elem, ".TXT") > 0 Then

                        ' Plain text goes through the same flow-document phrase search as Word,
                        ' RTF and HTML.
                        Dim radFlowDocument As RadFlowDocument
                        Using input As Stream = File.OpenRead(elem)
                            radFlowDocument = txtFormatProvider.Import(input)
                        End Using
                        Dim editor As New RadFlowDocumentEditor(radFlowDocument)
                        Dim findResults As ReadOnlyCollection(Of Telerik.Windows.Documents.Flow.TextSearch.FindResult) = editor.FindAll(RadTextBox5.Text)

                        If findResults.Count > 0 Then
                            i = i + 1
                            dateiname_ok(i) = elem
                        End If

                    Else
                    End If
' Zweiterprobierter and NextP mark the same spot. Every file that reaches here advances the
' processed count, whether it was a hit or not, and also when its extension matched no branch.
Zweiterprobierter:
NextP:

                    j = j + 1

                    ProgressBar2.Value1 = j
                    ProgressBar2.Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    RadLabel11.Text = j & " Datei(en) von " & files.Count & " verarbeitet"
                    RadLabel11.Refresh()

                Next

                ' dateiname_ok is filled from index 1, while the Id column is zero-based.
                For w = 1 To i
                    ' With i = 2 this adds the rows (0, first hit) and (1, second hit); with no
                    ' hits the loop does not run and the table stays empty.
                    table.Rows.Add(w - 1, dateiname_ok(w))
                Next

            Catch ex As Exception
                ' Any exception from a file in the loop, other than the caught spreadsheet import
                ' and XML errors, ends the whole search here, before the result rows are added, so
                ' the grid is bound to the empty table.
                RadMessageBox.Show(Me, ex.ToString(), "Fehler")
                Cursor = Cursors.Default

            End Try

            RadGridView2.DataSource = table
            RadGridView2.Refresh()

            ' kk2 is increased after each search that gets this far. The command column is added
            ' only while kk2 is 0, so repeated searches do not stack duplicate columns. FieldName
            ' binds each row's path to the button, and the icon is loaded from the images folder
            ' next to the executable.
            If kk2 = 0 Then

                Dim c2 As New Telerik.WinControls.UI.GridViewCommandColumn()
                c2.Name = "CommandColumn2_1"
                c2.UseDefaultText = True
                c2.DefaultText = ""
                c2.Image = Image.FromFile(Application.StartupPath & "/images/document_orientation_portrait.png")

                c2.TextAlignment = ContentAlignment.MiddleCenter
                c2.ImageAlignment = ContentAlignment.MiddleCenter
                c2.FieldName = "Dateiname"
                c2.HeaderText = "Anzeige"
                c2.Width = 50

                RadGridView2.MasterTemplate.Columns.Add(c2)

            End If
            RadGridView2.Columns(0).IsVisible = False
            RadGridView2.Refresh()
            kk2 = kk2 + 1
            ' Reports i, the number of files listed in the grid.
            RadLabel17.Text = "Suchergebnis im Ordner - " & Trim(CStr(i)) & " Datei(en)"
            RadLabel17.Refresh()
Sstop:
        ' Both a finished search and a jump from the Sstop check reach here, so the spreadsheet
        ' error count is shown and the cursor is reset either way.
        If xlserr > 0 Then
            RadLabel16.Text = "(" & xlserr & " Excel-Dateifehler)"
            RadLabel16.Visible = True
        End If

        Cursor = Cursors.Default
        End If

    End Sub

End Class
