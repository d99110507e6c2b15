' Builds a recursive folder tree, opens documents chosen in a grid and keeps the start and end
' year and month chosen in drop-downs as form fields. A document path from the grid opens in the
' embedded PDF viewer if it ends in ".pdf"; XML goes to the program set in LoginForm1.XRechnung
' when one is set, and anything else is started directly. Stored documents are read by numeric id
' from the Dokumente table, written to a tmp folder under local application data, and then either
' opened at once (ShowfilefromDb) or handed back as a path (ShowPdfDb).
Imports System.IO
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports BitMiracle.Docotic.Pdf
Imports Tesseract
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI.Export
Imports System.Runtime.CompilerServices

Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Walks depth-first, so a node arrives in the tree with its whole subtree. Each node keeps its
    ''' DirectoryInfo in Tag for later lookups.
    ''' </summary>
    Private Sub GetDirectories(subDirs As DirectoryInfo(), nodeToAddTo As TreeNode)

        Dim aNode As TreeNode
        Dim subSubDirs As DirectoryInfo()
        Dim subDir As DirectoryInfo
        For Each subDir In subDirs
            ' Both image indexes are set to 0 here; the "folder" ImageKey is set right after.
            aNode = New TreeNode(subDir.Name, 0, 0)
            aNode.Tag = subDir
            aNode.ImageKey = "folder"
            ' Child folders are walked and attached before this node is added to its parent. A
            ' folder that cannot be read is shown without subfolders.
            Try
                subSubDirs = subDir.GetDirectories()
            Catch ex As UnauthorizedAccessException
                subSubDirs = {}
            End Try
            If subSubDirs.Length <> 0 Then
                GetDirectories(subSubDirs, aNode)
            End If
            aNode.NodeFont = New Font("Segoe UI", 10, FontStyle.Regular, GraphicsUnit.Point, 0)

            nodeToAddTo.Nodes.Add(aNode)
        Next
    End Sub


    Private Sub RadPageViewPage2_Click(sender As Object, e As EventArgs) Handles RadPageViewPage2.Click
        k = 0
    End Sub

    Private Sub RadGridView2_CommandCellClick(sender As Object, e As GridViewCellEventArgs) Handles RadGridView2.CommandCellClick
        ' Only the "Anzeige" command column reacts, and its cell value is taken as a full file
        ' path.
        If e.Column.HeaderText = "Anzeige" Then


            Dim np As String = CStr(e.Value)
            ' Only a path that ends in ".pdf", in any case, opens in the viewer.
            If UCase(np).EndsWith(".PDF") Then
                RadPdfViewer2.LoadDocument(np)
                ' After loading, a view left at 270 degrees is reset to 0; any other angle is
                ' kept.
                If RadPdfViewer2.RotationAngle.ToString = "Degrees270" Then
                    RadPdfViewer2.Rotate(RotationAngle.Degrees0)
                End If
            Else
                ' The ".XML" test matches anywhere in the path, not only at its end. For example,
                ' "C:\a.xml.txt" also goes to the XRechnung program, as long as that setting is
                ' not empty.
                If InStr(UCase(np), ".XML") > 0 And LoginForm1.XRechnung <> "" Then
                    Process.Start(LoginForm1.XRechnung, np)
                Else
                    Process.Start(np)
                End If
            End If
        End If
    End Sub


    Private Sub RadDropDownList3_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles RadDropDownList3.SelectedIndexChanged
        ' The year text is stored as it stands, with no check.
        jahrstart = RadDropDownList3.SelectedItem.Text
    End Sub
    Private Sub RadDropDownList5_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles RadDropDownList5.SelectedIndexChanged
        ' Maps the German month name to a two-digit string, e.g. "März" to "03". Any other text
        ' leaves monstart unchanged.
        If RadDropDownList5.SelectedItem.Text = "Januar" Then monstart = "01"
        If RadDropDownList5.SelectedItem.Text = "Februar" Then monstart = "02"
        If RadDropDownList5.SelectedItem.Text = "März" Then monstart = "03"
        If RadDropDownList5.SelectedItem.Text = "April" Then monstart = "04"
        If RadDropDownList5.SelectedItem.Text = "Mai" Then monstart = "05"
        If RadDropDownList5.SelectedItem.Text = "Juni" Then monstart = "06"
        If RadDropDownList5.SelectedItem.Text = "Juli" Then monstart = "07"
        If RadDropDownList5.SelectedItem.Text = "August" Then monstart = "08"
        If RadDropDownList5.SelectedItem.Text = "September" Then monstart = "09"
        If RadDropDownList5.SelectedItem.Text = "Oktober" Then monstart = "10"
        If RadDropDownList5.SelectedItem.Text = "November" Then monstart = "11"
        If RadDropDownList5.SelectedItem.Text = "Dezember" Then monstart = "12"
    End Sub
    Private Sub RadDropDownList4_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles RadDropDownList4.SelectedIndexChanged
        jahrende = RadDropDownList4.SelectedItem.Text
    End Sub
    Private Sub RadDropDownList6_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles RadDropDownList6.SelectedIndexChanged
        ' Same mapping as for the start month. Unknown text keeps the previous monende.
        If RadDropDownList6.SelectedItem.Text = "Januar" Then monende = "01"
        If RadDropDownList6.SelectedItem.Text = "Februar" Then monende = "02"
        If RadDropDownList6.SelectedItem.Text = "März" Then monende = "03"
        If RadDropDownList6.SelectedItem.Text = "April" Then monende = "04"
        If RadDropDownList6.SelectedItem.Text = "Mai" Then monende = "05"
        If RadDropDownList6.SelectedItem.Text = "Juni" Then monende = "06"
        If RadDropDownList6.SelectedItem.Text = "Juli" Then monende = "07"
        If RadDropDownList6.SelectedItem.Text = "August" Then monende = "08"
        If RadDropDownList6.SelectedItem.Text = "September" Then monende = "09"
        If RadDropDownList6.SelectedItem.Text = "Oktober" Then monende = "10"
        If RadDropDownList6.SelectedItem.Text = "November" Then monende = "11"
        If RadDropDownList6.SelectedItem.Text = "Dezember" Then monende = "12"
    End Sub
    ''' <summary>
    ''' Reads the whole file into memory. CInt throws an OverflowException for files larger than
    ''' Integer.MaxValue bytes.
    ''' </summary>
    Private Function getFileBytes(ByVal currentFilePath As String) As Byte()
        'read the incoming file into a FileStream
        Dim fs As New FileStream(currentFilePath, FileMode.Open, FileAccess.Read)
        Dim fileLength As Integer = CInt(fs.Length)
        'and into a BinaryReader
        Dim br As New BinaryReader(fs)
        'create the byte array where we'll put the data
        getFileBytes = br.ReadBytes(fileLength)
        ' The reader is closed before the stream it wraps.
        br.Close()
        fs.Close()
    End Function
    ''' <summary>
    ''' Loads one document row by id, writes its binary to the tmp folder under Filename and starts
    ''' it. A docid that is not a whole number, such as "abc", exits silently; "42" gives "WHERE id
    ''' = 42".
    ''' </summary>
    Private Sub ShowfilefromDb(docid As String, Filename As String)
        Dim mySelectQuery1 As String
        Dim dt As New DataTable
        Dim docNumber As Long
        If Not Long.TryParse(docid, docNumber) Then Exit Sub
        ' The two queries differ only in the case of the id column name.
        If LoginForm1.DBtyp = "MSSQL" Then
            mySelectQuery1 = "SELECT * FROM Dokumente WHERE id = " + docNumber.ToString

        Else
            mySelectQuery1 = "SELECT * FROM Dokumente WHERE ID = " + docNumber.ToString
        End If
        Dim ds As New DataSet
        ' Any DBtyp other than "MSSQL" is sent to the MySQL loader.
        If LoginForm1.DBtyp = "MSSQL" Then
            oDBClasses.Load_Dataset(mySelectQuery1, ds)
        Else
            oDBClasses.Load_DatasetMySQL(mySelectQuery1, ds)
        End If
        Dim filepath As String
        ' With no table or no matching row, nothing is written or started.
        If ds.Tables.Count <> 0 Then
            dt = ds.Tables(0)
            If dt.Rows.Count > 0 Then
                ' The column value goes straight to WriteAllBytes, so it must hold a byte array.
                Dim Buffer = dt.Rows(0)("Docbinary")
                ' The target is <LocalApplicationData>\Doc2Archiv\tmp\<Filename>. WriteAllBytes
                ' replaces a file of the same name but does not create the folder, so the folder
                ' must already exist.
                filepath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) + "\Doc2Archiv\tmp", Filename)
                System.IO.File.WriteAllBytes(filepath, Buffer)
                ' Uses the same XML routing as the grid handler, applied to the written copy.
                If InStr(UCase(filepath), ".XML") > 0 And LoginForm1.XRechnung <> "" Then
                    Process.Start(LoginForm1.XRechnung, filepath)
                Else
                    Process.Start(filepath)
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Same fetch and write as ShowfilefromDb, but the file is not started. When the id is invalid
    ''' or no row is found, filepath1 is left as the caller passed it, so the caller can compare it
    ''' to see whether a file was written.
    ''' </summary>
    Private Sub ShowPdfDb(docid As String, Filename As String, ByRef filepath1 As String)
        Dim mySelectQuery1 As String
        Dim dt As New DataTable
        Dim docNumber As Long
        If Not Long.TryParse(docid, docNumber) Then Exit Sub

        If LoginForm1.DBtyp = "MSSQL" Then
            mySelectQuery1 = "SELECT * FROM Dokumente WHERE id = " + docNumber.ToString

        Else
            mySelectQuery1 = "SELECT * FROM Dokumente WHERE ID = " + docNumber.ToString
        End If

        Dim ds As New DataSet
        If LoginForm1.DBtyp = "MSSQL" Then
            oDBClasses.Load_Dataset(mySelectQuery1, ds)
        Else
            oDBClasses.Load_DatasetMySQL(mySelectQuery1, ds)
        End If

        If ds.Tables.Count <> 0 Then
            dt = ds.Tables(0)
            If dt.Rows.Count > 0 Then
                Dim Buffer = dt.Rows(0)("Docbinary")
                filepath1 = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) + "\Doc2Archiv\tmp", Filename)
                System.IO.File.WriteAllBytes(filepath1, Buffer)
            End If
        End If
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not when called from
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
