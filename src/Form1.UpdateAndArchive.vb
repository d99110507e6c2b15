Imports System.Net.Mail
Imports System.IO
Imports System.Security.AccessControl
Imports System.Net
Imports System.Security.Cryptography
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports System.ComponentModel
Imports sev.Lock
Imports System.Reflection
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports System.Net.WebClient
Imports BitMiracle.Docotic.Pdf
Imports Tesseract
Imports System.Deployment.Application

Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles self-update, archive search, opening and deleting archived documents, and file
    ''' selection for the main form. CheckApplicationUpdate relies on Downloadfile to compare a
    ''' remote version text with the running assembly version. If the user accepts, it writes and
    ''' starts a hidden batch script that uninstalls through msiexec, reinstalls and restarts the
    ''' program. The search button builds a SQL query from the typed terms, the period fields and
    ''' the area dropdown, leaves out areas restricted for the logged-in user, and loads the result
    ''' into RadGridView1 through oDBClasses, choosing the MSSQL or MySQL helpers by
    ''' LoginForm1.DBtyp. Command cells in both grids open a stored document, and RadGridView3 can
    ''' also delete one through DelDoc, which then reloads that grid; form-level state such as
    ''' strSQL1, k, files1 and ficount carries values between handlers.
    ''' </summary>
    Private Shared Function CheckApplicationUpdate() As Boolean
        Dim URLPath = "https://downloads.example/wp-content/uploads/doc2archivapp_x64/Doc2ArchivSetup.msi"
        Dim UpdateBatch = "c:\windows\temp\update.bat"
        Dim UpdateAvail As Boolean
        Dim updatinst As Boolean
        UpdateAvail = False

        ' Downloadfile returns True only when the remote version is newer and the user answered
        ' Yes; otherwise Exit Function returns the implicit result, which is still False because
        ' it was never assigned.
        updatinst = Downloadfile()

        If updatinst = False Then
            UpdateAvail = False
            Exit Function
        End If

        Dim BatchText As String = ""
        Dim CurrentDir As String = System.IO.Directory.GetCurrentDirectory
        BatchText &= "@echo off" & vbCrLf
        ' Three echo requests sent one second apart give a pause of about two seconds before the
        ' uninstall begins.
        BatchText &= "ping localhost -n 3" & vbCrLf
        ' Removes the installed product by its MSI product code; /qr shows a reduced progress UI
        ' instead of the full dialogs.
        BatchText &= "C:\WINDOWS\system32\msiexec.exe /x {A755CB9E-9D8F-42EB-BA83-F131DB6A4162} /qr " & vbCrLf
        ' msiexec accepts a URL as the package source, so the setup is installed straight from
        ' URLPath and needs no separate download.
        BatchText &= "C:\WINDOWS\system32\msiexec.exe /i """ & URLPath & """ /qr" & vbCrLf
        BatchText &= "cd """ & CurrentDir & """" & vbCrLf
        ' The empty quoted string is the window title for start, so the command line that follows
        ' is not taken as the title; restarting with the same command line keeps the original
        ' arguments.
        BatchText &= "start """" " & System.Environment.CommandLine & vbCrLf
        Dim bfile As System.IO.StreamWriter
        ' Any earlier batch file at this fixed path is overwritten.
        bfile = New StreamWriter(UpdateBatch)
        bfile.Write(BatchText)
        bfile.Close()
        Dim startInfo As New System.Diagnostics.ProcessStartInfo
        startInfo.FileName = UpdateBatch
        startInfo.Arguments = ""
        startInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
        Dim p As New System.Diagnostics.Process
        p.StartInfo = startInfo
        ' The script is started but not waited for, so the function returns True while the batch
        ' is still pausing.
        p.Start()
        UpdateAvail = True
        Return UpdateAvail
    End Function

    Private Shared Function Downloadfile() As Boolean
        Dim CurrentVersion As Version
        Dim readVersion As Version

        Dim downloadUrl = "https://downloads.example/wp-content/uploads/doc2archivapp_x64/"
        Dim FileName = "Version_Doc2ArchivSetup.txt"

        Dim strpath As String
        strpath = downloadUrl & FileName
        ' The version file is saved in the startup folder and overwrites the copy from the
        ' previous check.
        FileName = Application.StartupPath + "\" + FileName
        Using client As New WebClient()
            client.DownloadFile(strpath, FileName)
        End Using
        Dim strversion As String = ""
        Using reader As StreamReader = New StreamReader(FileName)
            strversion = reader.ReadToEnd
        End Using
        readVersion = New Version(strversion.Trim())
        CurrentVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version

        If (readVersion > CurrentVersion) Then
            Downloadfile = True
            ' The message shows the untrimmed file text, while the comparison uses the trimmed
            ' text.
            If MsgBox("Information:" & vbCrLf & "Ein Update von Version " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString() & " auf Version " & strversion & "ist verfügbar und kann jetzt installiert werden!" & vbCrLf &
            "Die bisherige Version wird automatisch entfernt und die Neue installiert." & vbCrLf &
            "Ihre Konfiguration und Ihre Daten bleiben erhalten.", vbYesNo) = MsgBoxResult.Yes Then
                ' The True set just before is replaced by the user's answer: Yes keeps True and No
                ' turns it into False.
                Downloadfile = True
            Else
                Downloadfile = False
            End If
        Else
            Downloadfile = False
        End If

    End Function

    ''' <summary>
    ''' Doubles single quotes so a value like O'Neil stays inside a quoted literal. For any database
    ''' type other than MSSQL, backslashes are also doubled because MySQL treats a backslash as an
    ''' escape character, so O'Neil\x becomes O''Neil\\x.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        SqlEscape = Replace(value, "'", "''")
        If LoginForm1.DBtyp <> "MSSQL" Then
            SqlEscape = Replace(SqlEscape, "\", "\\")
        End If
    End Function

    Private Sub RadButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadButton1.Click

        Dim ostring As Object
        Dim ostringtmp As String
        Dim ostringconnector As String
        Dim idx
        RadGridView1.SuspendLayout()

        RadLabel7.Text = "Suchergebnis im Archiv - 0 Datensätze"
        RadLabel7.Refresh()

        ' Collapses runs of spaces. For five spaces, the four-space replace leaves two spaces and
        ' the two-space replace then leaves one. Any empty terms that remain are skipped later by
        ' the Trim checks.
        ostringtmp = Replace(Replace(Replace(UCase(RadTextBox4.Text), "    ", " "), "   ", " "), "  ", " ")

        ' Without "+", the terms are split on spaces and joined with OR. With "+", they are split
        ' on "+" and joined with AND, so "rechnung + mai" gives "RECHNUNG " and " MAI " and
        ' trimming turns them into two AND terms. The appended space keeps a trailing element
        ' after the last term.
        If InStr(ostringtmp, "+") = 0 Then
            ostring = Split(UCase(ostringtmp) & " ", " ")
            ostringconnector = " OR "

        Else
            ostring = Split(UCase(ostringtmp) & " ", "+")
            ostringconnector = " AND "
        End If

        If Trim(RadTextBox4.Text) = "" Then
            RadMessageBox.Show(Me, "Bitte einen Suchbegriff eingeben!", "Fehler")
            RadGridView1.ResumeLayout()
            Exit Sub
        End If

        Dim sortDesc As SortDescriptor

        RadPdfViewer1.UnloadDocument()
        RadPdfViewer1.Refresh()

        ' The period is accepted only when all four year and month fields are set or all four
        ' still hold their defaults; a partial choice is rejected.
        If (jahrstart = "0000" And jahrende = "0000" And monstart = "00" And monende = "00") Or (jahrstart <> "0000" And jahrende <> "0000" And monstart <> "00" And monende <> "00") Then
        Else
            RadMessageBox.Show(Me, "Bitte Zeitraum vollständig auswählen!", "Fehler")
            RadGridView1.ResumeLayout()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The query text ends with "(" on purpose, so the loop below can tell when it is adding
        ' the first term.
        strSQL1 = "Select ID, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv" &
        " WHERE Docgruppe Not IN" &
        " (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" & Trim(LoginForm1.UserID) & ") and ("

        For idx = 0 To ostring.length - 1
            ' The first term that is not empty comes right after the opening parenthesis.
            If strSQL1.EndsWith("(") Then
                If Trim(ostring(idx)) <> "" Then
                    strSQL1 &= "UPPER(Inhalt) Like '%" & SqlEscape(Trim(ostring(idx))) & "%'"
                End If
            Else
                If Trim(ostring(idx)) <> "" Then
                    strSQL1 &= ostringconnector & "UPPER(Inhalt) Like '%" & SqlEscape(Trim(ostring(idx))) & "%'"
                End If
            End If
        Next
        If jahrstart <> "0000" And jahrende <> "0000" And monstart <> "00" And monende <> "00" Then
            ' Day 0 of the month after monende is the last day of monende. For 2023 and month 2,
            ' DateSerial(2023, 3, 0) gives 2023-02-28. Month 12 becomes month 13, which rolls into
            ' the next January, so day 0 gives 31 December.
            strSQL1 &= ") and Ordnerdatum between '" & jahrstart & "-" & monstart & "-01' and '" & Format(DateSerial(CInt(jahrende), CInt(monende) + 1, 0), "yyyy-MM-dd") & "' "
        Else
            strSQL1 &= ") "
        End If

        ' "--- Auswahl ---" is the placeholder for no area filter; any other area is matched as a
        ' substring with LIKE.
        If RadDropDownList8.SelectedItem.Text <> "--- Auswahl ---" Then
            strSQL1 &= " AND Docgruppe LIKE '%" & SqlEscape(RadDropDownList8.SelectedItem.Text) & "%'"
        End If
        strSQL1 &= " order by Ordnerdatum Desc"

        ' The result label further down reads DS_Counttext1 after this call.
        If LoginForm1.DBtyp = "MSSQL" Then
            oDBClasses.Load_RadDatagrid(strSQL1, RadGridView1, dataTable1, dtSet1, oleConn1, dtCmd1, DS_Counttext1, cbldr1, bSource)
        Else
            oDBClasses.Load_RadDatagridMySql(strSQL1, RadGridView1, dataTable1, dtSet1, oleConn2, dtCmd2, DS_Counttext1, cbldr2, bSource)
        End If
        RadGridView1.ClearSelection()

        RadGridView1.CurrentRow = Nothing
        RadGridView1.MasterTemplate.CaseSensitive = False

        RadGridView1.AllowAddNewRow = False
        RadGridView1.AllowDeleteRow = False
        RadGridView1.AllowEditRow = False
        RadGridView1.EnableGrouping = False

        ' Clears any earlier sort and sorts the grid descending by the Belegzuordnung alias, the
        ' same order as the SQL.
        RadGridView1.MasterTemplate.SortDescriptors.Clear()
        sortDesc = New SortDescriptor()
        sortDesc.PropertyName = "Belegzuordnung"
        sortDesc.Direction = System.ComponentModel.ListSortDirection.Descending
        RadGridView1.MasterTemplate.SortDescriptors.Add(sortDesc)

        RadLabel7.Text = "Suchergebnis im Archiv - " & DS_Counttext1
        RadLabel7.Refresh()

        ' k counts the searches, so the Anzeige command column is added only on the first search
        ' and not again each time. Its FieldName Docid makes the cell value the document id that
        ' RadGridView1_CommandCellClick reads.
        If k = 0 Then
            Dim CommandColumn1_1 As GridViewCommandColumn = New GridViewCommandColumn()
            CommandColumn1_1.Name = "CommandColumn1_1"
            CommandColumn1_1.UseDefaultText = True
            CommandColumn1_1.DefaultText = ""
            CommandColumn1_1.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/document_orientation_portrait.png")
            CommandColumn1_1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
            CommandColumn1_1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
            CommandColumn1_1.FieldName = "Docid"
            CommandColumn1_1.HeaderText = "Anzeige"
            CommandColumn1_1.Width = 60
            RadGridView1.MasterTemplate.Columns.Add(CommandColumn1_1)
        End If
        k = k + 1


        RadGridView1.ClearSelection()

        RadGridView1.CurrentRow = Nothing
        RadGridView1.MasterTemplate.CaseSensitive = False
        RadGridView1.TableElement.ScrollToRow(0)

        RadGridView1.AutoSizeColumnsMode = GridViewAutoSizeColumnsMode.Fill

        ' Columns are looked up by the aliases from the SELECT, so renaming an alias in the query
        ' would make these lookups fail.
        RadGridView1.Columns("ID").IsVisible = False
        RadGridView1.Columns("Docid").IsVisible = False
        RadGridView1.Columns("Datum").Width = 80
        RadGridView1.Columns("Datum").IsVisible = True
        Me.RadGridView1.Columns("Datum").FormatString = "{0:dd.MM.yyyy}"
        RadGridView1.Columns("Datum").HeaderText = "Archiviert am"
        RadGridView1.Columns("Belegzuordnung").Width = 80
        RadGridView1.Columns("Belegzuordnung").IsVisible = True
        RadGridView1.Columns("Belegzuordnung").HeaderText = "Belegdatum (15.)"
        ' Only year and month are shown, which fits the header's note that documents are assigned
        ' to the 15th of the month.
        Me.RadGridView1.Columns("Belegzuordnung").FormatString = "{0:yyyy.MM}"
        RadGridView1.Columns("Bereich").Width = 80
        RadGridView1.Columns("Bereich").IsVisible = True
        RadGridView1.Columns("Dateiname").Width = 270
        RadGridView1.Columns("Dateiname").IsVisible = True

        RadGridView1.Refresh()


        Me.Cursor = Cursors.Default
        RadGridView1.ResumeLayout()

    End Sub

    Private Sub RadGridView1_ViewCellFormatting1(sender As Object, e As CellFormattingEventArgs) Handles RadGridView1.ViewCellFormatting
        ' Gives header and group cells a light gray background; data cells keep their default
        ' color.
        If TypeOf e.CellElement Is GridHeaderCellElement OrElse TypeOf e.CellElement Is GridGroupContentCellElement Then
            e.CellElement.BackColor = Color.LightGray
        End If

    End Sub

    Private Sub RadGridView1_CellFormatting(ByVal sender As Object, ByVal e As CellFormattingEventArgs) Handles RadGridView1.CellFormatting
        ' Only the Anzeige command column in this grid gets a tooltip; other cells are left as
        ' they are.
        If TypeOf e.CellElement Is GridCommandCellElement Then
            Dim commandCell As GridCommandCellElement = CType(e.CellElement, GridCommandCellElement)
            Select Case commandCell.ColumnInfo.Name
                Case "CommandColumn1_1"
                    e.CellElement.ToolTipText = ("Dokument anzeigen")
            End Select
        End If
    End Sub

    Private Sub RadButton3_Click_1(sender As Object, e As EventArgs) Handles RadButton3.Click
        Sstop = 1

    End Sub

    Private Sub RadDropDownList7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles RadDropDownList7.SelectedIndexChanged
        If RadDropDownList7 Is Nothing Then
        Else
            ' Choosing Leistungsnachweise ticks the checkbox; other choices leave it as it is.
            If RadDropDownList7.SelectedItem.Text = "Leistungsnachweise" Then
                RadCheckBox1.Checked = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets tooltips by column name for the view and delete command columns of RadGridView3.
    ''' </summary>
    Private Sub RadGridView3_CellFormatting(ByVal sender As Object, ByVal e As CellFormattingEventArgs) Handles RadGridView3.CellFormatting
        If TypeOf e.CellElement Is GridCommandCellElement Then
            Dim commandCell As GridCommandCellElement = CType(e.CellElement, GridCommandCellElement)
            Select Case commandCell.ColumnInfo.Name
                Case "CommandColumn3_1"
                    e.CellElement.ToolTipText = ("Dokument anzeigen")
                Case "CommandColumn3_2"
                    e.CellElement.ToolTipText = ("Dokument endgültig löschen")
            End Select
        End If
    End Sub

    Private Sub RadGridView1_CommandCellClick(sender As Object, e As GridViewCellEventArgs) Handles RadGridView1.CommandCellClick
        Dim DocidSel As String
        Dim dbfilename As String
        Dim ostring As Object
        Dim filename1 As String

        If e.Column.HeaderText = "Anzeige" Then

            ' The cell value is the Docid because the command column is bound to that field.
            DocidSel = e.Value.ToString()

            If LoginForm1.DBtyp = "MSSQL" Then
                dbfilename = oDBClasses.feldread("Archiv", "Docid", Trim(DocidSel), "Dateiname")
            Else
                dbfilename = oDBClasses.feldreadMySQL("Archiv", "Docid", Trim(DocidSel), "Dateiname")
            End If

            ' The leading backslash makes Split always yield a last element holding the bare file
            ' name. "C:\a\b.pdf" gives "b.pdf", and a plain "b.pdf" becomes "\b.pdf", which splits
            ' into "" and "b.pdf".
            dbfilename = "\" & dbfilename

            ostring = Split(dbfilename, "\")
            ' PDF files open in the embedded viewer; all other types go to ShowfilefromDb.
            If InStr(UCase(ostring(ostring.length - 1)), ".PDF") > 0 Then
                filename1 = ""
                ' filename1 starts empty and is loaded into the viewer right after ShowPdfDb
                ' returns.
                ShowPdfDb(DocidSel, ostring(ostring.length - 1), filename1)
                RadPdfViewer1.LoadDocument(filename1)
                ' A document opened at 270 degrees is turned back to 0 degrees.
                If RadPdfViewer1.RotationAngle.ToString() = "Degrees270" Then
                    RadPdfViewer1.Rotate(RotationAngle.Degrees0)
                End If
            Else
                ShowfilefromDb(DocidSel, ostring(ostring.length - 1))
            End If

        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Columns are told apart by header text here, so the view and delete columns must keep the
    ''' headers "Anzeige" and "Löschen".
    ''' </summary>
    Private Sub RadGridView3_CommandCellClick(sender As Object, e As GridViewCellEventArgs) Handles RadGridView3.CommandCellClick

        Dim DocidSel As String
        Dim dbfilename As String
        Dim ostring As Object

        If e.Column.HeaderText = "Anzeige" Then

            DocidSel = e.Value.ToString()
            If LoginForm1.DBtyp = "MSSQL" Then
                dbfilename = oDBClasses.feldread("Archiv", "Docid", Trim(DocidSel), "Dateiname")
            Else
                dbfilename = oDBClasses.feldreadMySQL("Archiv", "Docid", Trim(DocidSel), "Dateiname")
            End If

            dbfilename = "\" & dbfilename

            ostring = Split(dbfilename, "\")

            ShowfilefromDb(DocidSel, ostring(ostring.length - 1))
        End If
        If e.Column.HeaderText = "Löschen" Then

            DocidSel = e.Value.ToString()
            DelDoc(DocidSel)
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Deletes only after the user types J, in either case. The Archiv row and the Dokumente row
    ''' with the same id are removed, with the id put into the SQL unquoted as a number. Both
    ''' deletes run before either error text is checked. Afterwards RadGridView3 is reloaded with
    ''' the full list that this user may see.
    ''' </summary>
    Private Sub DelDoc(Docid As String)


        Dim user_Input As String
        Dim error_text2 As String
        user_Input = ""

        JNInputBox.ShowDialog("Dokument löschen", "Dokument im Archiv wirklich löschen?", "", user_Input, True)

        If UCase(user_Input) <> "J" Then
            Exit Sub
        End If

        If LoginForm1.DBtyp = "MSSQL" Then
            strSQL1 = "DELETE FROM Archiv WHERE (Docid=" & Trim(Docid) & ")"
            error_text1 = oDBClasses.ExecSQLSQL(strSQL1)
            strSQL1 = "DELETE FROM Dokumente WHERE (ID=" & Trim(Docid) & ")"
            error_text2 = oDBClasses.ExecSQLSQL(strSQL1)
        Else
            strSQL1 = "DELETE FROM Archiv WHERE (Docid=" & Trim(Docid) & ")"
            error_text1 = oDBClasses.ExecSQLSQLMySql(strSQL1)
            strSQL1 = "DELETE FROM Dokumente WHERE (id=" & Trim(Docid) & ")"
            error_text2 = oDBClasses.ExecSQLSQLMySql(strSQL1)
        End If

        If error_text1 <> "" Then
            RadMessageBox.Show(Me, error_text1, "Fehler")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If error_text2 <> "" Then
            RadMessageBox.Show(Me, error_text2, "Fehler")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        DS_Counttext3 = ""
        DS_Counttext4 = ""
        ' The two branches differ in the id column spelling and in the connection, command and
        ' counter variables passed to the loaders.
        If LoginForm1.DBtyp = "MSSQL" Then
            strSQL1a = "Select ID, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv" &
"" &
" WHERE Docgruppe Not IN" &
" (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" & Trim(LoginForm1.UserID) & ") order by Ordnerdatum Desc"
            oDBClasses.Load_RadDatagrid(strSQL1a, RadGridView3, dataTable3, dtSet3, oleConn3, dtCmd3, DS_Counttext3, cbldr3, bSource3)
        Else
            strSQL1a = "Select id, Docgruppe as Bereich, Datum, Ordnerdatum as Belegzuordnung, Dateiname, Docid from Archiv" &
"" &
" WHERE Docgruppe Not IN" &
" (SELECT (Select Bereich from Bereiche where ID=Zugriffsbeschraenkungen.BereichID) AS Docgruppe FROM Zugriffsbeschraenkungen WHERE BenutzerID=" & Trim(LoginForm1.UserID) & ") order by Ordnerdatum Desc"
            oDBClasses.Load_RadDatagridMySql(strSQL1a, RadGridView3, dataTable3, dtSet3, oleConn4, dtCmd4, DS_Counttext4, cbldr2, bSource3)
        End If

        RadGridView3.Refresh()
        ' The count comes from the reloaded dataTable3 rows, not from the counter text.
        RadLabel4.Text = dataTable3.Rows.Count.ToString & " archivierte Datei(en)"
        Me.Refresh()

        Exit Sub

    End Sub


    Private Sub RadButton2_Click(sender As Object, e As EventArgs) Handles RadButton2.Click

        Dim fdg As Microsoft.Win32.OpenFileDialog = New Microsoft.Win32.OpenFileDialog
        fdg.FileName = ""
        fdg.Filter = "Office Dateien|*.doc;*.docx;*.xls;*.xlsx;*.htm;*.html;*.pdf;*.rtf;*.txt;*.xml"
        fdg.InitialDirectory = vorlagenpath
        fdg.Multiselect = True
        fdg.Title = "Dateien auswählen"
        RadLabel2.Text = "0 Datei(en) verarbeitet"
        RadLabel2.Refresh()
        RadLabel22.Text = "0 Datei(en) ausgewählt"
        RadLabel22.Refresh()

        ficount = 0
        Me.Cursor = Cursors.WaitCursor

        ' The dialog result is not checked; a cancelled dialog leaves FileNames empty, so ficount
        ' becomes 0.
        fdg.ShowDialog()
        Me.Cursor = Cursors.Default

        ' Selections of more than 255 files are rejected before anything is copied into files1.
        If fdg.FileNames.Length > 255 Then
            RadMessageBox.Show(Me, "Mehr als 255 Dateien ausgewählt.", "Fehler")
            Exit Sub

        End If

        For i As Integer = 0 To fdg.FileNames.Length - 1
            files1(i) = fdg.FileNames(i)
        Next

        ' ficount records how many entries at the start of files1 belong to this selection.
        ficount = fdg.FileNames.Length
        ' Shows the first chosen path and adds ", ..." when more files were chosen.
        RadTextBox2.Text = files1(0)
        If files1(0) <> "" Then
            If ficount > 1 Then

                RadTextBox2.Text &= ", ..."
            End If
            RadLabel22.Text = ficount & " Datei(en) ausgewählt"
            RadLabel22.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Gathers StartPath plus whatever getSubDirectories adds to dirList, then lists the files
    ''' directly inside each folder. Directory.GetFiles throws for an unreadable folder, and nothing
    ''' here catches that.
    ''' </summary>
    Private Function getAllFiles(ByVal StartPath As String) As List(Of String)
        Dim dirList As New List(Of String)
        Dim fileList As New List(Of String)
        dirList.Add(StartPath)
        getSubDirectories(StartPath, dirList)
        For Each dirName As String In dirList
            For Each foundFile As String In Directory.GetFiles(dirName)
                fileList.Add(foundFile)
            Next
        Next
        Return fileList
    End Function


End Class
