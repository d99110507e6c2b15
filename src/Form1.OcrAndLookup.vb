Imports Telerik.WinControls

Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Searches PDFs for terms by text layer or OCR, turns OCR text into archive records, and
    ''' handles folder picking, file deletion and archive name lookups for both database types.
    ''' subocr reads each page's text layer and renders pages without one to a 300 dpi PNG for
    ''' Tesseract with German data. It reports back through shared fields: find1 for a hit,
    ''' recognizedOCRText1 when findtext(0) is "*** Archiv1 ***", or an INSERT into Archiv when it
    ''' is "*** Archiv ***". subocrtest checks only the first page, and the folder search uses it to
    ''' choose between one subocr call and one call per page. LookFiles and LookFilesMySQL run the
    ''' same prefix lookup in each SQL dialect.
    ''' </summary>
    Private Sub subocr(ByRef fname As String, ByRef findtext As Object, ByVal fileString As String)

        Dim i As Integer, k As Object
        Dim PageAmount As Integer
        Dim Strval As String
        Dim Strval1 As String = ""
        Dim dbstring As String = ""
        Dim sql As String = ""
        Dim zeit As String

        Using doc2 As BitMiracle.Docotic.Pdf.PdfDocument = New BitMiracle.Docotic.Pdf.PdfDocument(fname)

            Using engine As New Tesseract.TesseractEngine("tessdata", "deu", Tesseract.EngineMode.LstmOnly) 'language = deu or eng

                ' PageAmount is the last zero-based index, so the loop covers every page; a
                ' document with no pages gives -1 and the loop never runs.
                PageAmount = doc2.PageCount - 1
                For i = 0 To PageAmount

                    Dim page = doc2.Pages(i)
                    Dim text = page.GetText()

                    ' Any page with a non-blank text layer is searched directly; only blank pages
                    ' are rendered and OCRed.
                    If (Not String.IsNullOrEmpty(text.Trim())) Then

                        ' In both archive modes the text layer is collected for storing; the term
                        ' loop below still runs for these pages too.
                        If findtext(0) = "*** Archiv ***" Or findtext(0) = "*** Archiv1 ***" Then
                            Strval1 = Strval1 & text
                        End If
                        ' Ist das eine Direkte Suche im PDF selbst
                        For k = 0 To findtext.length - 1
                            ' Blank elements left by Split are skipped, and the match is a
                            ' case-insensitive substring test, so "ARCH" also hits "Archiv".
                            If Trim(findtext(k)) <> "" And InStr(UCase(text), UCase(findtext(k))) > 0 Then
                                find1 = True
                                ' Jumping out of both Using blocks still disposes the engine and
                                ' the document before the handling at label 3.
                                GoTo 3
                            End If
                        Next

                    Else

                        'Kein Text in den Pdf-Settings gefunden.
                        'OCR-PDF
                        Dim options = BitMiracle.Docotic.Pdf.PdfDrawOptions.Create()
                        ' Renders on a white background at 300 dpi in both directions for
                        ' Tesseract.
                        options.BackgroundColor = New BitMiracle.Docotic.Pdf.PdfRgbColor(255, 255, 255) ' #ffffff
                        options.HorizontalResolution = 300
                        options.VerticalResolution = 300

                        ' The relative name puts the image in the current working directory, one
                        ' file per page index.
                        Dim imageFile = String.Format("page_{0}.png", i)
                        page.[Save](imageFile, options)

                        ' k2 counts rotation retries; label 1 re-enters the Using so the rotated
                        ' image is loaded again.
                        Dim k2 As Integer = 0

1:                      Using img As Tesseract.Pix = Tesseract.Pix.LoadFromFile(imageFile)

                            Using page1 = engine.Process(img)
                                ' A mean confidence under 0.75 gives one retry with the page
                                ' rotated by 90 degrees; a second low result shows a message and
                                ' skips this page's text.
                                If page1.GetMeanConfidence() < 0.75 Then

                                    page.Rotation = BitMiracle.Docotic.Pdf.PdfRotation.Rotate90
                                    page.[Save](imageFile, options)

                                    k2 += 1

                                    If k2 = 1 Then
                                        GoTo 1
                                    Else
                                        ' The percentage is the confidence times 100, rounded by
                                        ' CInt, e.g. 0.6347 gives 63.
                                        RadMessageBox.Show(Me, "Die Texterkennung beträgt nur " & CInt(page1.GetMeanConfidence() * 100.0) & "%. " &
                                                           "Die Seite " & CStr(i + 1) & " des Dokuments " & fileString & " wird nur teilweise analysiert/digitalisiert. " &
                                                           "Scannen Sie das Dokument ggf. noch einmal mit einer höheren Auflösung/Schärfe ein.", "OCR-Information")
                                        ' Label 2 sits inside the outer Using, so page1 and img
                                        ' are disposed and the image file is still deleted below.
                                        GoTo 2
                                    End If

                                End If

                                Strval = page1.GetText

                                ' Outside the archive modes the OCR text is searched term by term;
                                ' inside them it is appended to Strval1 after a space.
                                If findtext(0) <> "*** Archiv ***" And findtext(0) <> "*** Archiv1 ***" Then
                                    ' Ist das eine Direkte Suche im PDF selbst
                                    For k = 0 To findtext.length - 1
                                        If Trim(findtext(k)) <> "" And InStr(UCase(Strval), UCase(findtext(k))) > 0 Then
                                            find1 = True
                                            ' Deleted here because the jump to label 3 skips the
                                            ' delete after the Using block.
                                            System.IO.File.Delete(imageFile)
                                            GoTo 3
                                        End If
                                    Next

                                Else
                                    Strval1 = Strval1 & " " & Strval
                                End If

                            End Using
2:
                        End Using

                        ' Removes the rendered image once the page is OCRed or skipped.
                        System.IO.File.Delete(imageFile)

                    End If

                Next

            End Using

        End Using

3:
        ' Archiv1 mode turns tabs, line feeds and form feeds into spaces and hands the upper-cased
        ' text over through recognizedOCRText1, with no database write.
        If findtext(0) = "*** Archiv1 ***" Then

            recognizedOCRText1 = UCase(Replace(Replace(Replace(Strval1, vbTab, " "), vbLf, " "), vbFormFeed, " "))

            Cursor = System.Windows.Forms.Cursors.Default

        ElseIf findtext(0) = "*** Archiv ***" Then

            'Direkteinstieg in Archiv
            'Direkteinstieg in Archiv
            docgruppe = RadDropDownList7.SelectedItem.Text
            ' The placeholder entry of the drop-down is stored as the group "Allgemein".
            If docgruppe = "--- Auswahl ---" Then docgruppe = "Allgemein"
            ' The leading backslash makes the last Split element the bare file name, e.g.
            ' "C:\a\b.pdf" gives "b.pdf", and a name without a folder still gives itself.
            fname1 = "\" & fname
            fndb = Split(fname1, "\")

            If LoginForm1.DBtyp = "MSSQL" Then

                ' Single quotes in the text become spaces and the text is stored upper-cased; in
                ' the other text fields quotes are doubled.
                sql = "INSERT Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, Docid, Inhalt) VALUES(" &
                      "'" & Now() & "'," &
                      "'" & Replace(ordnerdatum, "'", "''") & "'," &
                      "'" & Replace(docgruppe, "'", "''") & "'," &
                      "'" & Replace(Trim(fndb(fndb.length - 1)), "'", "''") & "'," &
                      docid & "," &
                      "'" & UCase(Replace(Strval1, "'", " ")) & "'" & ")"
                ' Insert the new record
                error_text1 = oDBClasses.ExecSQLSQL(sql)

            Else
                ' The first ten characters of Now's string pass through Datum_english and the last
                ' nine are appended unchanged.
                zeit = oDBClasses.Datum_english(Strings.Left(Now(), 10)) & Strings.Right(Now(), 9)

                sql = "INSERT Archiv (Datum, Ordnerdatum, Docgruppe, Dateiname, Docid, Inhalt) VALUES(" &
                      "'" & zeit & "'," &
                      "'" & Replace(ordnerdatum, "'", "''") & "'," &
                      "'" & Replace(docgruppe, "'", "''") & "'," &
                      "'" & Replace(Trim(fndb(fndb.length - 1)), "'", "''") & "'," &
                      docid & "," &
                      "'" & UCase(Replace(Strval1, "'", " ")) & "'" & ")"

                ' Doubles every backslash in the whole statement for MySQL string literals, after
                ' the quotes have been handled.
                sql = Replace(sql, "\", "\\")

                ' Insert the new record
                error_text1 = oDBClasses.ExecSQLSQLMySql(sql)

            End If

            ' A non-empty error_text1 means the insert failed and is shown to the user.
            If error_text1 <> "" Then
                RadMessageBox.Show(Me, error_text1, "Fehler")
                Cursor = System.Windows.Forms.Cursors.Default

            Else

            End If

        Else

        End If

    End Sub

    ''' <summary>
    ''' Returns True when the first page has no non-blank text layer, which the folder search takes
    ''' as a scan to OCR page by page.
    ''' </summary>
    Private Function subocrtest(ByRef fname As String) As Boolean

        Using doc2 As BitMiracle.Docotic.Pdf.PdfDocument = New BitMiracle.Docotic.Pdf.PdfDocument(fname)

            Dim page = doc2.Pages(0)
            Dim text = page.GetText()

            If (Not String.IsNullOrEmpty(text.Trim())) Then
                Return False
            Else
                Return True
            End If

        End Using

    End Function

    Private Sub RadButton7_Click(sender As Object, e As EventArgs) Handles RadButton7.Click

        Dim folderBrowserDialog1 As New FolderBrowserDialog

        ' Only OK writes the path into RadTextBox1, which the folder search reads as its start
        ' folder.
        If folderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            RadTextBox1.Text = folderBrowserDialog1.SelectedPath
            RadTextBox1.Refresh()
        End If

    End Sub

    Private Sub RadButton3_Click(sender As Object, e As EventArgs)

        Dim Msg As String
        Dim Title As String, DefaultValue As String = ""
        Dim deletefilename As String
        Title = "Datei löschen"

        ' Path of the entry to delete, built from the current folder node and delfilename.
        deletefilename = nodeDirInfo.FullName & "\" & delfilename

        Msg = deletefilename & " wirklich löschen?"   ' Set prompt.

        ' Display message, title, and default value.
        JNInputBox.ShowDialog(Title, Msg, "", DefaultValue, True)
        ' Get user response.

        Select Case UCase(DefaultValue)
            ' Only the answer "J" in either case goes on; anything else does nothing.
            Case "J"
                ' Test of existence.
                If My.Computer.FileSystem.DirectoryExists(deletefilename) Then
                    ' Ordnerlöschen
                    My.Computer.FileSystem.DeleteDirectory(deletefilename,
                                                           Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)

                ElseIf My.Computer.FileSystem.FileExists(deletefilename) Then
                    ' Datei löschen
                    If LoginForm1.DBtyp = "MSSQL" Then
                        strSQL1 = "DELETE FROM Archiv WHERE (Dateiname = '" & Replace(delfilename, "'", "''") & "')"
                        error_text1 = oDBClasses.ExecSQLSQL(strSQL1)

                    Else
                        ' MySqlLiteral escapes backslashes as well as quotes for the MySQL
                        ' dialect.
                        strSQL1 = "DELETE FROM Archiv WHERE (Dateiname = '" & MySqlLiteral(delfilename) & "')"
                        error_text1 = oDBClasses.ExecSQLSQLMySql(strSQL1)

                    End If

                    If error_text1 <> "" Then
                        Telerik.WinControls.RadMessageBox.Show(Me, error_text1, "Fehler")
                        Cursor = System.Windows.Forms.Cursors.Default
                    Else

                        ' The file is deleted only after the database reports no error, so a
                        ' failed DELETE keeps the file.
                        My.Computer.FileSystem.DeleteFile(deletefilename)

                    End If

                End If

            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Returns the newest archived Dateiname that starts with the file's base name in the given
    ''' Ordnerdatum, or "" when nothing matches.
    ''' </summary>
    Private Function LookFiles(ByVal lookfilename As String, ByVal odat As String) As String

        Dim sql As String
        Dim ds As DataSet
        Dim tb As New DataTable
        Dim fnd As String
        Dim fndb

        fnd = ""

        'Suche ob hochgeladene Datei schon vorhanden

        lookfilename = UCase(lookfilename)

        ' The order matters: .DOCX before .DOC, .HTML before .HTM and .XLSX before .XLS, otherwise
        ' "A.DOCX" would turn into "AX". Each replace works anywhere in the name, not just at its
        ' end.
        lookfilename = Replace(UCase(lookfilename), ".PDF", "")
        lookfilename = Replace(UCase(lookfilename), ".DOCX", "")
        lookfilename = Replace(UCase(lookfilename), ".DOC", "")
        lookfilename = Replace(UCase(lookfilename), ".HTML", "")
        lookfilename = Replace(UCase(lookfilename), ".HTM", "")
        lookfilename = Replace(UCase(lookfilename), ".RTF", "")
        lookfilename = Replace(UCase(lookfilename), ".TXT", "")
        lookfilename = Replace(UCase(lookfilename), ".XML", "")
        lookfilename = Replace(UCase(lookfilename), ".XLSX", "")
        lookfilename = Replace(UCase(lookfilename), ".XLS", "")

        fndb = Split(lookfilename, "\")

        ' The trailing % makes a prefix match, so "REPORT" finds "REPORT.PDF" and "REPORT2.PDF";
        ' ordering by ID descending picks the newest row.
        sql = "SELECT Top 1 [ID],[Dateiname] FROM [Archiv] WHERE Upper([Dateiname]) like '" &
              Replace(UCase(Trim(fndb(fndb.length - 1))), "'", "''") & "%' and [Ordnerdatum]='" & Replace(odat, "'", "''") & "' order by [ID] DESC "

        ds = New DataSet

        oDBClasses.Load_Dataset(sql, ds)
        ' No table or no row gives the empty string.
        If ds.Tables.Count = 0 Then
            Return fnd

        End If

        tb = ds.Tables(0)

        If tb.Rows.Count = 0 Then
            Return fnd

        End If

        fnd = Trim(tb.Rows(0)("Dateiname"))

        Return fnd

    End Function

    ''' <summary>
    ''' Same lookup as LookFiles, in MySQL syntax with LIMIT 1, its values escaped by MySqlLiteral.
    ''' </summary>
    Private Function LookFilesMySQL(ByVal lookfilename As String, ByVal odat As String) As String

        Dim sql As String
        Dim ds As DataSet
        Dim tb As New DataTable
        Dim fnd As String
        Dim fndb

        fnd = ""

        'Suche ob hochgeladene Datei schon vorhanden

        lookfilename = UCase(lookfilename)

        lookfilename = Replace(UCase(lookfilename), ".PDF", "")
        lookfilename = Replace(UCase(lookfilename), ".DOCX", "")
        lookfilename = Replace(UCase(lookfilename), ".DOC", "")
        lookfilename = Replace(UCase(lookfilename), ".HTML", "")
        lookfilename = Replace(UCase(lookfilename), ".HTM", "")
        lookfilename = Replace(UCase(lookfilename), ".RTF", "")
        lookfilename = Replace(UCase(lookfilename), ".TXT", "")
        lookfilename = Replace(UCase(lookfilename), ".XML", "")
        lookfilename = Replace(UCase(lookfilename), ".XLSX", "")
        lookfilename = Replace(UCase(lookfilename), ".XLS", "")

        fndb = Split(lookfilename, "\")

        sql = "SELECT id,Dateiname FROM Archiv WHERE Upper(Dateiname) like '" &
              MySqlLiteral(UCase(Trim(fndb(fndb.length - 1)))) & "%' and Ordnerdatum='" & MySqlLiteral(odat) & "' order by id DESC LIMIT 1 "

        ds = New DataSet

        oDBClasses.Load_DatasetMySQL(sql, ds)

        If ds.Tables.Count = 0 Then
            Return fnd

        End If

        tb = ds.Tables(0)

        If tb.Rows.Count = 0 Then
            Return fnd

        End If

        fnd = Trim(tb.Rows(0)("Dateiname"))

        Return fnd

    End Function

    ''' <summary>
    ''' Doubles backslashes and single quotes for a MySQL string literal, e.g. O'Neil\x becomes
    ''' O''Neil\\x.
    ''' </summary>
    Private Shared Function MySqlLiteral(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

End Class
