Imports System.IO
Imports Telerik.WinControls.Themes.Fluent
Imports Telerik.WinControls
Imports System.Globalization
Imports System.Xml
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Fixed
Imports Telerik.Windows.Documents.Fixed.FormatProviders
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Streaming
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Xaml
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Annotations
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports Telerik.Windows.Documents.Fixed.Model.Editing.Tagging
Imports Telerik.Windows.Documents.Fixed.Model.Fonts
Imports Telerik.Windows.Documents.Fixed.Model.Graphics
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports Telerik.Windows.Documents.Fixed.Model.ImportExport
Imports Telerik.Windows.Documents.Flow.Model.Editing
Imports Telerik.Windows.Documents.Flow.Model.Styles
Imports Telerik.Windows.Documents.Flow.Model.Evaluation
Imports Telerik.Windows.Documents.Flow.Model.Fields
Imports Telerik.Windows.Documents.Flow.FormatProviders
Imports Telerik.Windows.Documents.Flow
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.Model.Lists
Imports Telerik.Windows.Documents.Flow.Model.Notes
Imports Telerik.Windows.Documents.Flow.Model.Shapes
Imports Telerik.Windows.Documents.Flow.Model.Tables
Imports Telerik.Windows.Documents.Spreadsheet
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.Xls
Imports Telerik.Windows.Documents.Spreadsheet.Formatting
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Expressions
Imports Telerik.Windows.Documents.Spreadsheet.Model.Styles
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.Windows.Documents.UI

Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Archives the files listed in files1 (ficount entries) under the selected year and month. It
    ''' first checks every file for similar existing entries. Then, for each file, it stores the
    ''' bytes in Dokumente, takes the newest row as docid, extracts text (OCR for PDFs, format
    ''' providers for the other types) and inserts an Archiv row that links the text to docid. At
    ''' the end it reloads RadGridView3.
    ''' </summary>
    Private Sub RadButton8_Click(sender As System.Object, e As System.EventArgs) Handles RadButton8.Click
        Dim inputFile As String
        Dim antwort As String
        Dim frage As String
        Dim fileName As String
        Dim pathParts As Object
        Dim fname As String
        Dim strsql1 As String
        Dim anz As Integer = 0


        Dim docxProvider As Flow.FormatProviders.Docx.DocxFormatProvider = New Flow.FormatProviders.Docx.DocxFormatProvider()
        Dim rtfProvider As Flow.FormatProviders.Rtf.RtfFormatProvider = New Flow.FormatProviders.Rtf.RtfFormatProvider()
        Dim htmlProvider As Flow.FormatProviders.Html.HtmlFormatProvider = New Flow.FormatProviders.Html.HtmlFormatProvider()
        Dim textProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()

        Dim docfilename As String
        Dim inputPath As String
        Dim monat As String
        Dim inhalt As String
        ' Only element 0 is ever set, to a marker text that is handed to subocr together with the
        ' file.
        Dim archiveMarker As Object() = New Object(1) {}
        Dim archiveFile As String
        Dim destFilename As String
        Dim zeit As String

        RadLabel2.Text = "0 Datei(en) verarbeitet"
        RadLabel2.Refresh()


        ' "01" stays when the selected text matches none of the German month names. The variable
        ' is reused further down for the file name.
        monat = "01"
        If RadDropDownList2.SelectedItem.Text = "Januar" Then monat = "01"
        If RadDropDownList2.SelectedItem.Text = "Februar" Then monat = "02"
        If RadDropDownList2.SelectedItem.Text = "März" Then monat = "03"
        If RadDropDownList2.SelectedItem.Text = "April" Then monat = "04"
        If RadDropDownList2.SelectedItem.Text = "Mai" Then monat = "05"
        If RadDropDownList2.SelectedItem.Text = "Juni" Then monat = "06"
        If RadDropDownList2.SelectedItem.Text = "Juli" Then monat = "07"
        If RadDropDownList2.SelectedItem.Text = "August" Then monat = "08"
        If RadDropDownList2.SelectedItem.Text = "September" Then monat = "09"
        If RadDropDownList2.SelectedItem.Text = "Oktober" Then monat = "10"
        If RadDropDownList2.SelectedItem.Text = "November" Then monat = "11"
        If RadDropDownList2.SelectedItem.Text = "Dezember" Then monat = "12"
        ' The folder date always uses day 15. For example, a year text Y with "März" gives
        ' "Y-03-15 00:00:00", and every file of this run is filed under that date.
        ordnerdatum = RadDropDownList1.SelectedItem.Text & "-" & monat & "-15 00:00:00"
        ' This check runs over all files before anything is written. A non-empty result from
        ' LookFiles names a similar archive entry, and declining any one of them ends the whole
        ' run with nothing stored.
        For x As Integer = 0 To (ficount - 1)
            Dim existitem As String
            Dim appendTxt As String
            existitem = ""
            If LoginForm1.DBtyp = "MSSQL" Then
                existitem = LookFiles(files1(x), ordnerdatum)
            Else
                existitem = LookFilesMySQL(files1(x), ordnerdatum)
            End If
            If existitem <> "" Then
                appendTxt = ""
                JNInputBox.ShowDialog("Trotzdem fortfahren?", "Für '" & files1(x) & "' gibt es bereits eine Archivierung mit ähnlichem Namen '" & existitem & "'. Fortfahren?", "", appendTxt, True)
                ' Only an upper-case "J" continues. Any other answer, including a lower-case "j",
                ' leaves the method.
                If appendTxt <> "J" Then
                    Exit Sub
                End If
            End If
        Next
        ' xlserr counts the files that are skipped because they could not be read or the user
        ' cancelled them. It is subtracted from the processed count in the progress text.
        docid = ""
        archiveFile = ""
        xlserr = 0

        If ficount > 0 Then

            ' The bar runs from 1 to ficount + 1 and is set to kk + 2 after each file. With 3
            ' files it shows 2, 3 and 4, and 4 is the maximum.
            ProgressBar1.Minimum = 1
            ProgressBar1.Maximum = ficount + 1
            ProgressBar1.Step = 1
            ProgressBar1.Value1 = 1
            ProgressBar1.Refresh()
            RadLabel2.Text = "0 Datei(en) verarbeitet"
            RadLabel2.Refresh()
            System.Windows.Forms.Application.DoEvents()

            For kk = 0 To ficount - 1
                inputFile = files1(kk)
                Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The timestamp is built from the current time's text, with spaces turned into
                ' underscores and dots and colons removed.
                FileErg = "_" & Replace(Replace(Replace(Now().ToString, " ", "_"), ".", ""), ":", "")
                ' The extension is searched anywhere in the upper-cased path, and the last four or
                ' five characters are replaced by the lower-case form, so "Scan\Brief.DOCX"
                ' becomes "Scan\Brief.docx". .DOCX is tested before .DOC, .HTML before .HTM and
                ' .XLSX before .XLS, because the shorter text is contained in the longer one.
                ' Paths that match none of the tests are left unchanged.
                If InStr(UCase(inputFile), ".PDF") > 0 Then
                    inputFile = Strings.Left(inputFile, Len(inputFile) - 4)
                    inputFile = inputFile & ".pdf"
                Else
                    If InStr(UCase(inputFile), ".DOCX") > 0 Then
                        inputFile = Strings.Left(inputFile, Len(inputFile) - 5)
                        inputFile = inputFile & ".docx"
                    Else
                        If InStr(UCase(inputFile), ".DOC") > 0 Then
                            inputFile = Strings.Left(inputFile, Len(inputFile) - 4)
                            inputFile = inputFile & ".doc"
                        Else
                            If InStr(UCase(inputFile), ".HTML") > 0 Then
                                inputFile = Strings.Left(inputFile, Len(inputFile) - 5)
                                inputFile = inputFile & ".html"
                            Else
                                If InStr(UCase(inputFile), ".HTM") > 0 Then
                                    inputFile = Strings.Left(inputFile, Len(inputFile) - 4)
                                    inputFile = inputFile & ".htm"
                                Else
                                    If InStr(UCase(inputFile), ".RTF") > 0 Then
                                        inputFile = Strings.Left(inputFile, Len(inputFile) - 4)
                                        inputFile = inputFile & ".rtf"
                                    Else
                                        If InStr(UCase(inputFile), ".TXT") > 0 Then
                                            inputFile = Strings.Left(inputFile, Len(inputFile) - 4)
                                            inputFile = inputFile & ".txt"
                                        Else
                                            If InStr(UCase(inputFile), ".XLSX") > 0 Then
                                                inputFile = Strings.Left(inputFile, Len(inputFile) - 5)
                                                inputFile = inputFile & ".xlsx"
                                            Else
                                                If InStr(UCase(inputFile), ".XLS") > 0 Then
                                                    inputFile = Strings.Left(inputFile, Len(inputFile) - 4)
                                                    inputFile = inputFile & ".xls"
                                                Else
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' This per-file bar has two steps, 1 while recognition runs and 2 when the file is
                ' done. Page-wise OCR resets it to the page count.
                ProgressBar3.Minimum = 1
                ProgressBar3.Maximum = 2
                ProgressBar3.Step = 1
                ProgressBar3.Value1 = 1
                ProgressBar3.Refresh()
                RadLabel19.Text = "OCR"
                RadLabel19.Refresh()
                Application.DoEvents()

                inputPath = inputFile

                ' Both text fields must be empty before each file, because page-wise OCR appends
                ' recognizedOCRText1 after every subocr call.
                recognizedOCRText = ""
                recognizedOCRText1 = ""

                'Ordner und Datei extrahieren ************************
                fileName = ""
                ' Appending a backslash before splitting makes the last element empty, so the file
                ' name sits at index Length - 2. For example, "C:\Scan\a.pdf\" splits into "C:",
                ' "Scan", "a.pdf" and "", giving "a.pdf". With an empty path, fileName stays "".
                If inputPath <> "" Then
                    inputPath = inputPath & "\"
                    pathParts = inputPath.Split("\")
                    fileName = pathParts((pathParts.length - 2))
                End If
                inputFolder = inputPath
                monat = fileName

                ' Removing "a.pdf\" from "C:\Scan\a.pdf\" leaves the folder "C:\Scan\".
                ' Path.Combine then rebuilds the full file path in docfilename. Replace removes
                ' every occurrence of the name followed by a backslash.
                inputFolder = Replace(inputFolder, fileName & "\", "")
                docfilename = System.IO.Path.Combine(inputFolder, monat)
                fname = docfilename
                ' Because the extension was lower-cased above, a PDF always matches here. monat
                ' then loses its last four characters (".pdf").
                If InStr(fileName, ".pdf") > 0 Or InStr(fileName, ".PDF") > 0 Then
                    monat = Strings.Left(monat, Len(monat) - 4)
                    ' When RadCheckBox1 is unchecked, the whole PDF becomes one Dokumente row.
                    ' When it is checked, the else branch stores every page as a row of its own.
                    If RadCheckBox1.Checked = False Then
                        destFilename = System.IO.Path.Combine(inputFolder, monat & ".pdf")
                        archiveFile = String.Format(destFilename)
                        ' The file bytes are stored before any text is extracted. docid is then
                        ' read as the last row of Dokumente, so the Archiv row or OCR run refers
                        ' to the document that was just inserted.
                        Dim fileData As Byte() = getFileBytes(archiveFile)
                        If LoginForm1.DBtyp = "MSSQL" Then
                            error_text1 = oDBClasses.DocExecSQLSQL(fileData)
                        Else
                            error_text1 = oDBClasses.DocExecSQLSQLMySql(fileData)
                        End If
                        If error_text1 <> "" Then
                            RadMessageBox.Show(Me, error_text1, "Fehler")
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                        If LoginForm1.DBtyp = "MSSQL" Then
                            docid = oDBClasses.Getlastrow("Dokumente")
                        Else
                            docid = oDBClasses.GetlastrowMySQL("Dokumente")
                        End If
                        ' When subocrtest returns True, the PDF is recognized one page at a time,
                        ' and this method writes the Archiv row itself from the collected text.
                        ' Otherwise subocr gets the whole file with the "*** Archiv ***" marker,
                        ' and no Archiv insert happens in this method for that case.
                        If subocrtest(archiveFile) = False Then
                            archiveMarker(0) = "*** Archiv ***"
                            subocr(archiveFile, archiveMarker, docfilename)
                        Else
                            anz = 0
                            recognizedOCRText = ""
                            Dim tempdir As String
                            ' TMP is preferred and TEMP is used only when TMP is empty.
                            tempdir = Environ("TMP")
                            If Len(tempdir) = 0 Then tempdir = Environ("TEMP")
                            Using source As PdfFileSource = New PdfFileSource(File.OpenRead(docfilename))
                                ' One temporary file name is used for all pages. It is deleted
                                ' after each page, so File.OpenWrite always starts a new file.
                                destFilename = tempdir & "\OCRSeite_" & Replace(Replace(Replace(Now().ToString, " ", "_"), ".", ""), ":", "") & ".pdf"
                                ProgressBar3.Minimum = 1
                                ' The maximum is the page count + 1, so the bar reaches its end
                                ' only after the final reset to 2.
                                ProgressBar3.Maximum = source.Pages.Length + 1
                                ProgressBar3.Step = 1
                                ProgressBar3.Value1 = 1
                                ProgressBar3.Refresh()
                                RadLabel19.Text = "OCR"
                                RadLabel19.Refresh()
                                System.Windows.Forms.Application.DoEvents()

                                For i As Integer = 0 To source.Pages.Length - 1
                                    anz = anz + 1
                                    Using writer As New PdfStreamWriter(File.OpenWrite(destFilename))
                                        Dim page As PdfPageSource = source.Pages(i)
                                        writer.WritePage(page)
                                    End Using

                                    recognizedOCRText1 = ""
                                    ' The "*** Archiv1 ***" marker differs from the whole-file
                                    ' marker. The text subocr leaves in recognizedOCRText1 is
                                    ' appended page by page.
                                    archiveMarker(0) = "*** Archiv1 ***"
                                    subocr(destFilename, archiveMarker, docfilename)
                                    recognizedOCRText = recognizedOCRText & recognizedOCRText1
                                    My.Computer.FileSystem.DeleteFile(destFilename)
                                    ProgressBar3.Value1 = anz
                                    ProgressBar3.Refresh()
                                    RadLabel19.Text = "OCR Seite " & anz
                                    RadLabel19.Refresh()
                                    System.Windows.Forms.Application.DoEvents()
                                Next i

                                ' The placeholder entry "--- Auswahl ---" means no group was
                                ' chosen, and the document is filed under "Allgemein".
                                docgruppe = RadDropDownList7.SelectedItem.Text
                                If docgruppe = "--- Auswahl ---" Then docgruppe = "Allgemein"

                                ' The leading backslash guarantees that the split has at least two
                                ' parts, so the last element is the bare file name even for a path
                                ' without a backslash.
                                fname1 = "\" & archiveFile
                                fndb = Split(fname1, "\")
                                If LoginForm1.DBtyp = "MSSQL" Then
                                    ' Datum is written as the current time's text in the local
                                    ' culture. The group and the file name get doubled single
                                    ' quotes through QuoteSqlText. In the OCR text, quotes are
                                    ' replaced by spaces before it is upper-cased, and docid is
                                    ' inserted as an unquoted number.
                                    strsql1 = "INSERT Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, Docid, Inhalt) VALUES('" & Now() & "','" & ordnerdatum & "','" & QuoteSqlText(docgruppe) & "','" & QuoteSqlText(Trim(fndb(fndb.length - 1))) & "'," & docid & ",'" & UCase(Replace(recognizedOCRText, "'", " ")) & "')"
                                    error_text1 = oDBClasses.ExecSQLSQL(strsql1)
                                Else
                                    ' The first ten characters of the current time's text go
                                    ' through Datum_english as the date part, and the last nine
                                    ' characters supply the space and the time. This expects a
                                    ' fixed-width date and time text.
                                    zeit = oDBClasses.Datum_english(Strings.Left(Now(), 10)) & Strings.Right(Now(), 9)
                                    strsql1 = "INSERT Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, Docid, Inhalt) VALUES('" & zeit & "','" & ordnerdatum & "','" & QuoteSqlText(docgruppe) & "','" & QuoteSqlText(Trim(fndb(fndb.length - 1))) & "'," & docid & ",'" & UCase(Replace(recognizedOCRText, "'", " ")) & "')"
                                    ' Every backslash in the finished statement is doubled,
                                    ' including those in the file name and the text, because
                                    ' MariaDB reads a backslash in a string literal as an escape.
                                    strsql1 = Replace(strsql1, "\", "\\")
                                    error_text1 = oDBClasses.ExecSQLSQLMySql(strsql1)
                                End If
                                If error_text1 <> "" Then
                                    RadMessageBox.Show(Me, error_text1, "Fehler")
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                    Exit Sub
                                End If
                            End Using
                        End If
                        ' The value 2 marks the end of this file's recognition on the two-step
                        ' bar.
                        ProgressBar3.Value1 = 2
                        ProgressBar3.Refresh()
                        RadLabel19.Text = "OCR"
                        RadLabel19.Refresh()
                        System.Windows.Forms.Application.DoEvents()

                    Else
                        ' Each page becomes its own file, is stored as a separate Dokumente row
                        ' with its own docid, is passed to subocr and is deleted afterwards. No
                        ' Archiv row is inserted in this method for these pages.
                        anz = 0
                        Using source2 As PdfFileSource = New PdfFileSource(File.OpenRead(docfilename))
                            ' The "{0}" placeholder is filled with the 1-based page number, giving
                            ' "Rechnung-1.pdf", "Rechnung-2.pdf" and so on. File.Create needs the
                            ' tmp folder to exist already.
                            destFilename = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Doc2Archiv\tmp", monat & "-{0}.pdf")
                            ProgressBar3.Minimum = 1
                            ' The maximum is the page count, because anz runs from 1 to that
                            ' count.
                            ProgressBar3.Maximum = source2.Pages.Length
                            ProgressBar3.Step = 1
                            ProgressBar3.Value1 = 1
                            ProgressBar3.Refresh()
                            RadLabel19.Text = "OCR"
                            RadLabel19.Refresh()
                            System.Windows.Forms.Application.DoEvents()

                            For i2 As Integer = 0 To source2.Pages.Length - 1
                                anz = anz + 1
                                archiveFile = String.Format(destFilename, i2 + 1)
                                Using writer2 As New PdfStreamWriter(File.Create(archiveFile))
                                    Dim page2 As PdfPageSource = source2.Pages(i2)
                                    writer2.WritePage(page2)
                                End Using

                                ' The page file is stored before OCR, so the docid read right
                                ' after the insert belongs to this page.
                                Dim fileData As Byte() = getFileBytes(archiveFile)
                                If LoginForm1.DBtyp = "MSSQL" Then
                                    error_text1 = oDBClasses.DocExecSQLSQL(fileData)
                                Else
                                    error_text1 = oDBClasses.DocExecSQLSQLMySql(fileData)
                                End If
                                If error_text1 <> "" Then
                                    RadMessageBox.Show(Me, error_text1, "Fehler")
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                    Exit Sub
                                End If

                                If LoginForm1.DBtyp = "MSSQL" Then
                                    docid = oDBClasses.Getlastrow("Dokumente")
                                Else
                                    docid = oDBClasses.GetlastrowMySQL("Dokumente")
                                End If

                                archiveMarker(0) = "*** Archiv ***"
                                subocr(archiveFile, archiveMarker, docfilename)
                                ' Deleting the page file keeps the tmp folder empty between runs,
                                ' because every run reuses the same names.
                                My.Computer.FileSystem.DeleteFile(archiveFile)

                                ProgressBar3.Value1 = anz
                                ProgressBar3.Refresh()
                                RadLabel19.Text = "OCR Seite " & anz
                                RadLabel19.Refresh()
                                System.Windows.Forms.Application.DoEvents()

                            Next i2
                        End Using
                    End If
                Else
                    ' For non-PDF files, the archived bytes come from the original path. The type
                    ' test checks the lower- or upper-case extension anywhere in the name, with
                    ' .docx before .doc and .xlsx before .xls because the shorter text is
                    ' contained in the longer one.
                    inhalt = ""
                    archiveFile = fname
                    If InStr(fname, ".docx") > 0 Or InStr(fname, ".DOCX") > 0 Then
                        Dim source As RadFlowDocument
                        Dim dProvider As Flow.FormatProviders.Docx.DocxFormatProvider = New Flow.FormatProviders.Docx.DocxFormatProvider()
                        Using input As Stream = File.OpenRead(fname)
                            source = dProvider.Import(input)
                        End Using

                        Dim txtProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()
                        ' The imported document is exported as plain text, which becomes the
                        ' searchable content.
                        inhalt = txtProvider.Export(source)
                    Else
                        If InStr(fname, ".doc") > 0 Or InStr(fname, ".DOC") > 0 Then
                            Dim source As RadFlowDocument
                            Dim dProvider As Flow.FormatProviders.Doc.DocFormatProvider = New Flow.FormatProviders.Doc.DocFormatProvider()
                            Using input As Stream = File.OpenRead(fname)
                                source = dProvider.Import(input)
                            End Using

                            Dim txtProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()
                            inhalt = txtProvider.Export(source)
                        Else
                            If InStr(fname, ".xlsx") > 0 Or InStr(fname, ".XLSX") > 0 Then
                                Dim workbook As New Workbook()
                                Dim xlsxProvider As New XlsxFormatProvider()
                                ' CultureHelper is assigned on the FormatHelper type itself, so
                                ' the German culture also applies to later spreadsheet formatting
                                ' in the process.
                                FormatHelper.CultureHelper = New SpreadsheetCultureHelper(New CultureInfo("de-DE"))
                                Using input As Stream = New FileStream(fname, FileMode.Open, FileAccess.Read)
                                    Try
                                        ' An unreadable workbook is counted in xlserr and skipped.
                                        ' GoTo Weiter leaves the Using block, which still disposes
                                        ' the stream, and nothing is stored for the file.
                                        workbook = xlsxProvider.Import(input)
                                    Catch ex As Exception
                                        xlserr = xlserr + 1
                                        GoTo Weiter
                                    End Try
                                End Using
                                For Each worksheet As Worksheet In workbook.Worksheets
                                    Dim usedRange As CellRange = worksheet.GetUsedCellRange(New IPropertyDefinition() {CellPropertyDefinitions.ValueProperty})
                                    ' The used range is counted as rows × columns. For example,
                                    ' A1:D300 gives 300 × 4 = 1200 cells, which is above 1000 and
                                    ' triggers the question.
                                    Dim anzzellen As Integer = (usedRange.ToIndex.RowIndex - usedRange.FromIndex.RowIndex + 1) * (usedRange.ToIndex.ColumnIndex - usedRange.FromIndex.ColumnIndex + 1)
                                    If anzzellen > 1000 Then
                                        antwort = ""
                                        frage = "Achtung! Es müssen " & Trim(anzzellen.ToString) & " Zellen (> 1000) digitalisiert werden. Dieses wird sehr lange dauern. Abbrechen?"
                                        JNInputBox.ShowDialog("Digitalisierungsabfrage", frage, "", antwort, True)
                                        ' The question is asked per worksheet. Here "J" or "j"
                                        ' cancels the whole file and counts it in xlserr, and any
                                        ' other answer goes on with the cells.
                                        If UCase(antwort) = "J" Then
                                            xlserr = xlserr + 1
                                            GoTo Weiter
                                        End If
                                    End If
                                    For rowIndex As Integer = usedRange.FromIndex.RowIndex To usedRange.ToIndex.RowIndex

                                        For columnIndex As Integer = usedRange.FromIndex.ColumnIndex To usedRange.ToIndex.ColumnIndex
                                            Dim value As ICellValue = worksheet.Cells(rowIndex, columnIndex).GetValue().Value
                                            Dim format As CellValueFormat = worksheet.Cells(rowIndex, columnIndex).GetFormat().Value

                                            ' Non-text, non-formula cells are first read as dates.
                                            ' Values that map past 01.01.1900 are written as a
                                            ' date without the midnight time, and smaller values
                                            ' are written as numbers. Continue For then moves on
                                            ' to the next cell. A value that cannot be converted
                                            ' to a double falls through to the formatted text
                                            ' below.
                                            If value.ValueType <> CellValueType.Text And value.ValueType <> CellValueType.Formula Then
                                                Try
                                                    Dim db As Double = Convert.ToDouble(value.RawValue)
                                                    Dim dt As DateTime? = FormatHelper.ConvertDoubleToDateTime(db)
                                                    Dim dt2 As DateTime? = dt.Value.Date
                                                    ' CDate parses "01.01.1900" in the current culture.
                                                    If dt2 > CDate("01.01.1900") Then
                                                        inhalt = Trim(inhalt & " " & Replace(dt2.ToString, " 00:00:00", ""))
                                                    Else
                                                        inhalt = Trim(inhalt & " " & db.ToString)
                                                    End If
                                                    Continue For
                                                Catch ex As Exception

                                                End Try

                                                Try
                                                    ' Used only when the date or number path threw. The
                                                    ' value's formatted text is used, and a cell that
                                                    ' also fails here adds nothing.
                                                    Dim text As String = value.GetValueAsString(format)
                                                    inhalt = Trim(inhalt & " " & text)
                                                Catch ex As Exception

                                                End Try
                                            Else

                                                Try
                                                    ' For formulas, the computed result is appended, not
                                                    ' the formula text.
                                                    Dim formulaResult As String = value.GetResultValueAsString(format)
                                                    inhalt = Trim(inhalt & " " & formulaResult)
                                                Catch ex As Exception

                                                End Try
                                            End If
                                        Next columnIndex
                                    Next rowIndex

                                Next worksheet
                            Else
                                ' This branch repeats the .xlsx handling with the XLS provider,
                                ' including the German culture, the error count and the 1000-cell
                                ' question.
                                If InStr(fname, ".xls") > 0 Or InStr(fname, ".XLS") > 0 Then
                                    Dim workbook As New Workbook()
                                    Dim xlsProvider As New XlsFormatProvider()

                                    FormatHelper.CultureHelper = New SpreadsheetCultureHelper(New CultureInfo("de-DE"))
                                    Using input As Stream = New FileStream(fname, FileMode.Open, FileAccess.Read)
                                        Try
                                            workbook = xlsProvider.Import(input)
                                        Catch ex As Exception
                                            xlserr = xlserr + 1
                                            GoTo Weiter
                                        End Try
                                    End Using
                                    For Each worksheet As Worksheet In workbook.Worksheets
                                        ' The used range only considers cells with a value, so
                                        ' formatted but empty cells do not raise the count.
                                        Dim usedRange As CellRange = worksheet.GetUsedCellRange(New IPropertyDefinition() {CellPropertyDefinitions.ValueProperty})
                                        Dim anzzellen As Integer = (usedRange.ToIndex.RowIndex - usedRange.FromIndex.RowIndex + 1) * (usedRange.ToIndex.ColumnIndex - usedRange.FromIndex.ColumnIndex + 1)
                                        If anzzellen > 1000 Then
                                            antwort = ""
                                            frage = "Achtung! Es müssen " & Trim(anzzellen.ToString) & " Zellen (> 1000) digitalisiert werden. Dieses wird sehr lange dauern. Abbrechen?"
                                            JNInputBox.ShowDialog("Digitalisierungsabfrage", frage, "", antwort, True)
                                            If UCase(antwort) = "J" Then
                                                xlserr = xlserr + 1
                                                GoTo Weiter
                                            End If
                                        End If
                                        For rowIndex As Integer = usedRange.FromIndex.RowIndex To usedRange.ToIndex.RowIndex

                                            For columnIndex As Integer = usedRange.FromIndex.ColumnIndex To usedRange.ToIndex.ColumnIndex
                                                Dim value As ICellValue = worksheet.Cells(rowIndex, columnIndex).GetValue().Value
                                                Dim format As CellValueFormat = worksheet.Cells(rowIndex, columnIndex).GetFormat().Value

                                                If value.ValueType <> CellValueType.Text And value.ValueType <> CellValueType.Formula Then
                                                    Try
                                                        Dim db As Double = Convert.ToDouble(value.RawValue)
                                                        Dim dt As DateTime? = FormatHelper.ConvertDoubleToDateTime(db)
                                                        Dim dt2 As DateTime? = dt.Value.Date
                                                        ' The same date threshold as in the .xlsx branch
                                                        ' decides between date and number text.
                                                        If dt2 > CDate("01.01.1900") Then
                                                            inhalt = Trim(inhalt & " " & Replace(dt2.ToString, " 00:00:00", ""))
                                                        Else
                                                            inhalt = Trim(inhalt & " " & db.ToString)
                                                        End If
                                                        Continue For
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        Dim text As String = value.GetValueAsString(format)
                                                        inhalt = Trim(inhalt & " " & text)
                                                    Catch ex As Exception

                                                    End Try
                                                Else

                                                    Try
                                                        Dim formulaResult As String = value.GetResultValueAsString(format)
                                                        inhalt = Trim(inhalt & " " & formulaResult)
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                            Next columnIndex
                                        Next rowIndex

                                    Next worksheet
                                Else

                                    ' RTF and HTML files go through the flow document model and
                                    ' are exported as plain text, like Word files.
                                    If InStr(fname, ".rtf") > 0 Or InStr(fname, ".RTF") > 0 Then
                                        Dim doc As RadFlowDocument
                                        Dim dProvider As Flow.FormatProviders.Rtf.RtfFormatProvider = New Flow.FormatProviders.Rtf.RtfFormatProvider()
                                        Using input As Stream = File.OpenRead(fname)
                                            doc = dProvider.Import(input)
                                        End Using

                                        Dim txtProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()
                                        inhalt = txtProvider.Export(doc)
                                    Else
                                        If InStr(fname, ".html") > 0 Or InStr(fname, ".HTML") > 0 Or InStr(fname, ".htm") > 0 Or InStr(fname, ".HTM") > 0 Then
                                            Dim doc As RadFlowDocument
                                            Dim dProvider As Flow.FormatProviders.Html.HtmlFormatProvider = New Flow.FormatProviders.Html.HtmlFormatProvider()
                                            Using input As Stream = File.OpenRead(fname)
                                                doc = dProvider.Import(input)
                                            End Using

                                            Dim txtProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()
                                            inhalt = txtProvider.Export(doc)
                                        Else
                                            ' With no XmlResolver, external resources and DTDs are
                                            ' not fetched. Read does not visit attributes, so only
                                            ' the non-blank values of text-like nodes are joined
                                            ' with spaces.
                                            If InStr(fname, ".xml") > 0 Or InStr(fname, ".XML") > 0 Then
                                                Dim reader As XmlTextReader
                                                reader = New XmlTextReader(fname)
                                                reader.XmlResolver = Nothing
                                                reader.WhitespaceHandling = WhitespaceHandling.None
                                                Try
                                                    Do While (reader.Read())
                                                        If Trim(reader.Value) <> "" Then
                                                            inhalt = inhalt & " " & Trim(reader.Value)
                                                        End If
                                                    Loop
                                                Catch ex As XmlException
                                                    ' A malformed file is counted as an error and not archived.
                                                    xlserr = xlserr + 1
                                                    GoTo Weiter
                                                Finally
                                                    ' Finally closes the reader also when the catch
                                                    ' jumps to Weiter.
                                                    reader.Close()
                                                End Try
                                            Else
                                                ' A text file is imported and exported again as
                                                ' plain text.
                                                If InStr(fname, ".txt") > 0 Or InStr(fname, ".TXT") > 0 Then
                                                    Dim dProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()
                                                    Dim source As RadFlowDocument
                                                    Using input As Stream = File.OpenRead(fname)
                                                        source = dProvider.Import(input)
                                                    End Using

                                                    Dim txtProvider As Flow.FormatProviders.Txt.TxtFormatProvider = New Flow.FormatProviders.Txt.TxtFormatProvider()
                                                    inhalt = txtProvider.Export(source)
                                                Else
                                                    ' A file of an unknown type is neither stored nor
                                                    ' counted in xlserr, but it still counts as
                                                    ' processed in the progress text.
                                                    GoTo Weiter
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If


                    ' Storing happens only after text extraction succeeded, so a skipped file
                    ' leaves no Dokumente row behind.
                    Dim fileData2 As Byte() = getFileBytes(archiveFile)
                    If LoginForm1.DBtyp = "MSSQL" Then
                        error_text1 = oDBClasses.DocExecSQLSQL(fileData2)
                    Else
                        error_text1 = oDBClasses.DocExecSQLSQLMySql(fileData2)
                    End If
                    If error_text1 <> "" Then
                        RadMessageBox.Show(Me, error_text1, "Fehler")
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    If LoginForm1.DBtyp = "MSSQL" Then
                        docid = oDBClasses.Getlastrow("Dokumente")
                    Else
                        docid = oDBClasses.GetlastrowMySQL("Dokumente")
                    End If
                    ' Tabs, line feeds and form feeds become spaces before upper-casing. Carriage
                    ' returns are kept.
                    inhalt = UCase(Replace(Replace(Replace(inhalt, vbTab, " "), vbLf, " "), vbFormFeed, " "))

                    'Zuordnung Verzeichnis
                    docgruppe = RadDropDownList7.SelectedItem.Text
                    If docgruppe = "--- Auswahl ---" Then docgruppe = "Allgemein"

                    fname1 = "\" & archiveFile
                    fndb = Split(fname1, "\")
                    If LoginForm1.DBtyp = "MSSQL" Then
                        ' Quotes in the content are replaced by spaces, not doubled, and the
                        ' content is upper-cased again before it goes into the insert.
                        strsql1 = "INSERT Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, Docid, Inhalt) VALUES('" & Now() & "','" & ordnerdatum & "','" & QuoteSqlText(docgruppe) & "','" & QuoteSqlText(Trim(fndb(fndb.length - 1))) & "'," & docid & ",'" & UCase(Replace(inhalt, "'", " ")) & "')"
                        error_text1 = oDBClasses.ExecSQLSQL(strsql1)
                    Else
                        zeit = oDBClasses.Datum_english(Strings.Left(Now(), 10)) & Strings.Right(Now(), 9)
                        ' MariaDB column names ignore case, so "docid" here names the same column
                        ' as "Docid".
                        strsql1 = "INSERT Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, docid, Inhalt) VALUES('" & zeit & "','" & ordnerdatum & "','" & QuoteSqlText(docgruppe) & "','" & QuoteSqlText(Trim(fndb(fndb.length - 1))) & "'," & docid & ",'" & UCase(Replace(inhalt, "'", " ")) & "')"
                        strsql1 = Replace(strsql1, "\", "\\")
                        error_text1 = oDBClasses.ExecSQLSQLMySql(strsql1)
                    End If
                    If error_text1 <> "" Then
                        RadMessageBox.Show(Me, error_text1, "Fehler")
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
' Skipped files land here and still move the progress bar and the counters.
Weiter:
                End If
                ' The label shows the files handled so far, minus the errors. For example, at kk =
                ' 4 with one error it reads "4 Datei(en) verarbeitet/archiviert (Fehler: 1)".
                ProgressBar1.Value1 = kk + 2
                ProgressBar1.Refresh()
                RadLabel2.Text = kk + 1 & " Datei(en) verarbeitet und archiviert"
                If xlserr > 0 Then
                    RadLabel2.Text = kk + 1 - xlserr & " Datei(en) verarbeitet/archiviert"
                    RadLabel2.Text = RadLabel2.Text & " (Fehler: " & xlserr & ")"
                End If
                RadLabel2.Refresh()
                System.Windows.Forms.Application.DoEvents()
            Next kk
        Else
            ' With no files, the bar and label are reset and the grid is not reloaded.
            ProgressBar1.Value1 = 0
            ProgressBar1.Refresh()
            RadLabel2.Text = "0 Datei(en) verarbeitet"
            RadLabel2.Refresh()
            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Refresh()
            Exit Sub
        End If
        ' After the loop finishes, kk equals ficount, so the bar reaches its maximum ficount + 1.
        ' For example, with 3 files and 1 error the label reads "2 Datei(en)
        ' verarbeitet/archiviert (XLS-Fehler: 1)".
        ProgressBar1.Value1 = kk + 1
        ProgressBar1.Refresh()
        RadLabel2.Text = kk & " Datei(en) verarbeitet und archiviert"
        If xlserr > 0 Then
            RadLabel2.Text = kk - xlserr & " Datei(en) verarbeitet/archiviert"
            RadLabel2.Text = RadLabel2.Text & " (XLS-Fehler: " & xlserr & ")"
        End If
        RadLabel2.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Me.Cursor = System.Windows.Forms.Cursors.Default


        ' Both texts receive any error from the grid reload and are cleared first.
        DS_Counttext3 = ""
        DS_Counttext4 = ""

        If LoginForm1.DBtyp = "MSSQL" Then
            ' The inner subquery turns each Zugriffsbeschraenkungen row of the current user into
            ' an area name through Bereiche. Archive rows whose Docgruppe is one of those names
            ' are left out. The newest Ordnerdatum is listed first.
            strSQL1a = "Select ID, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv" & " WHERE Docgruppe Not IN (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" & Trim(LoginForm1.UserID) & ") order by Ordnerdatum Desc"
            oDBClasses.Load_RadDatagrid(strSQL1a, Me.RadGridView3, dataTable3, dtSet3, oleConn3, dtCmd3, DS_Counttext3, cbldr3, bSource3)
        Else
            strSQL1a = "Select id, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv" & " WHERE Docgruppe Not IN (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" & Trim(LoginForm1.UserID) & ") order by Ordnerdatum Desc"
            oDBClasses.Load_RadDatagridMySql(strSQL1a, Me.RadGridView3, dataTable3, dtSet3, oleConn4, dtCmd4, DS_Counttext4, cbldr2, bSource3)
        End If
        RadGridView3.Refresh()
        ' The count comes from dataTable3 after the reload, so it reflects only the rows this user
        ' may see.
        RadLabel4.Text = dataTable3.Rows.Count.ToString() & " archivierte Datei(en)"
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Doubles every single quote for use inside a SQL string literal, so "Kunde's Akte" becomes
    ''' "Kunde''s Akte". Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function QuoteSqlText(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
