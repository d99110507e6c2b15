Imports Telerik.WinControls.UI

Partial Public Class Einstellungen
    Inherits Telerik.WinControls.UI.RadForm

    ' Schutzvariablen instanzieren
    Public Property oLock As sevSoft.sevLock
        Set(value As sevSoft.sevLock)
            Me._Lock = value
        End Set
        Get
            Return Me._Lock
        End Get
    End Property


    ''' <summary>
    ''' Writes "N" into the LKZ column of the user row identified by defaultdata(0, 0) in
    ''' dataTable1. The SQL Server or MySQL helper is chosen by the database type set at login, and
    ''' an empty return string means success.
    ''' </summary>
    Private Sub RadButton4_Click(sender As Object, e As EventArgs) Handles RadButton4.Click
        Dim Message As String
        Dim Value As New Telerik.WinControls.UI.RadTextBoxControl
        Value.Text = "N"
        Message = ""
        If LoginForm1.DBtyp = "MSSQL" Then
            ' The key column is passed as "ID" for SQL Server and as "id" for MySQL.
            Message = oDBClasses.UID_DataGridView1(Tablename, Value, "LKZ", dataTable1, defaultdata, Message, "", "ID", defaultdata(0, 0))
        Else
            Message = oDBClasses.UID_DataGridView1MySQL(Tablename, Value, "LKZ", dataTable1, defaultdata, Message, "", "id", defaultdata(0, 0))
        End If

        If Message = "" Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Telerik.WinControls.RadMessageBox.Show(Me, "Ihre Änderung wurde gespeichert!", "Information")
            RadPageViewPage2.Refresh()
        Else
            MsgBox(Message)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
    End Sub

    Private Sub RadButton3_Click(sender As Object, e As EventArgs) Handles RadButton3.Click
        Dim Prompt As String
        Dim Message As String
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim NewBenutzername As String = ""
        Dim PW As String = ""
        Prompt = "Bitte geben Sie einen neuen Benutzernamen ein:"
        ' The entered name comes back in NewBenutzername and goes unchanged into the insert below,
        ' so an empty name is not rejected.
        DialogResult = InputBox.ShowDialog("Benutzername", Prompt, NewBenutzername, NewBenutzername, True)
        If DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Every new user gets a random initial password of twelve letters, digits, "+" and "/".
        Dim Zufall(8) As Byte
        Using Generator As New System.Security.Cryptography.RNGCryptoServiceProvider
            Generator.GetBytes(Zufall)
        End Using
        ' Nine bytes are a multiple of three, so Base64 turns them into exactly twelve characters
        ' with no "=" padding.
        Dim Initialpasswort As String = Convert.ToBase64String(Zufall)
        Message = ""
        If LoginForm1.DBtyp = "MSSQL" Then
            ' The new user starts as guest only (Administrator 0, Mitarbeiter 0, Gast 1) with LKZ
            ' 'N', and the generated text is stored as it is in Passwort. Base64 output holds no
            ' quote or backslash, so it is inserted without escaping.
            strSQL = "INSERT INTO " & Tablename & " (Benutzername,Passwort,Administrator,Mitarbeiter,Gast,LKZ) VALUES ('" & Replace(NewBenutzername, "'", "''") & "','" & Initialpasswort & "',0,0,1,'N')"
            Message = oDBClasses.ExecSQLSQL(strSQL)
        Else
            strSQL = "INSERT INTO " & Tablename & " (Benutzername,Passwort,Administrator,Mitarbeiter,Gast,LKZ) VALUES ('" & Replace(Replace(NewBenutzername, "\", "\\"), "'", "''") & "','" & Initialpasswort & "',0,0,1,'N')"
            Message = oDBClasses.ExecSQLSQLMySql(strSQL)
        End If

        If Message <> "" Then
            MsgBox(Message)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If LoginForm1.DBtyp = "MSSQL" Then
            strSQL = "SELECT * FROM " & Tablename & " WHERE (LKZ='N' OR LKZ IS NULL) ORDER BY Benutzername "
            ' PW receives the error text of the grid load, not a password. It is shown in Label2,
            ' and an empty string clears the label.
            oDBClasses.Load_RadDatagrid(strSQL, DataGridView1, dataTable1, dtSet, oleConn1, dtCmd, PW, cbldr, myBindingSource)
        Else
            strSQL = "SELECT * FROM " & Tablename & " WHERE LKZ='N' ORDER BY Benutzername "
            oDBClasses.Load_RadDatagridMySql(strSQL, DataGridView1, dataTable1, dtSet, oleConn2, dtCmd2, PW, cbldr2, myBindingSource)
        End If

        SetFormatting_dataGridView1()
        Label2.Text = PW
        Label2.Refresh()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' This message is the only place the generated initial password is shown, so the user must
        ' pass it on from here.
        Telerik.WinControls.RadMessageBox.Show(Me, "Das Initialpasswort für den Benutzer '" & NewBenutzername & "' lautet: '" & Initialpasswort & "'", "Information")
        RadPageViewPage2.Refresh()

    End Sub

End Class
