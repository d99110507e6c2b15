Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a scenario on a UI thread of its own, as the program's start does, and answers the
''' windows it opens the way a user would: each expected window gets its step when it is in front,
''' in the order given, and every message box is read and closed.
''' </summary>
Public Class Ui
    Private ReadOnly steps As New List(Of Tuple(Of Type, Func(Of Form, Boolean), Action(Of Form)))
    Private failure As Exception

    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Property Messages As New List(Of String)

    ''' <summary>The button that closes the next message boxes.</summary>
    Public Property MessageAnswer As DialogResult = DialogResult.OK

    ''' <summary>
    ''' The program reads its images beside Application.StartupPath, which under the test host is
    ''' the host's folder: they are put there once.
    ''' </summary>
    Shared Sub New()
        Dim images = Path.Combine(Application.StartupPath, "images")
        Directory.CreateDirectory(images)
        For Each file In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images"))
            IO.File.Copy(file, Path.Combine(images, Path.GetFileName(file)), True)
        Next
    End Sub

    ''' <summary>When a window of type T is in front (and ready, if asked), runs act on it.</summary>
    Public Sub [When](Of T As Form)(act As Action(Of T), Optional ready As Func(Of T, Boolean) = Nothing)
        steps.Add(Tuple.Create(GetType(T), New Func(Of Form, Boolean)(Function(f) ready Is Nothing OrElse ready(CType(f, T))), New Action(Of Form)(Sub(f) act(CType(f, T)))))
    End Sub

    ''' <summary>When a file dialog shows, types the files' full names and presses its Open button.</summary>
    Public Sub WhenFileDialog(ParamArray files As String())
        WhenDialog(Sub(dialog As FileDialog, field As Func(Of String, Object))
                       CType(field("fileNameComboBox"), ComboBox).Text = If(files.Length = 1, files(0), String.Join(" ", files.Select(Function(n) """" & n & """")))
                       CType(field("openSaveButton"), Button).PerformClick()
                   End Sub)
    End Sub

    ''' <summary>When a folder dialog shows, chooses the folder and presses its OK button.</summary>
    Public Sub WhenFolderDialog(folder As String)
        WhenDialog(Sub(dialog As FolderBrowserDialog, field As Func(Of String, Object))
                       GetType(FolderBrowserDialog).GetField("selectedPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(dialog, folder)
                       CType(field("okButton"), Button).PerformClick()
                   End Sub)
    End Sub

    ''' <summary>When one of Mono's common dialogs shows, runs act on the dialog and its private fields.</summary>
    Private Sub WhenDialog(Of T As CommonDialog)(act As Action(Of T, Func(Of String, Object)))
        steps.Add(Tuple.Create(GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic), New Func(Of Form, Boolean)(Function(f) True), New Action(Of Form)(
            Sub(f)
                Dim dialog = CType(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
                act(dialog, Function(name) GetType(T).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog))
            End Sub)))
    End Sub

    ''' <summary>Gives a fresh settings folder for the program (its INI file and tmp folder).</summary>
    Public Shared Function FreshSettings() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "d2a-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", folder)
        Return folder
    End Function

    Public Shared Function Run(scenario As Action(Of Ui), Optional seconds As Integer = 90) As Ui
        Dim ui As New Ui
        Dim thread As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick, AddressOf ui.Tick
                timer.Start()
                Try
                    scenario(ui)
                Catch ex As ThreadAbortException
                    Thread.ResetAbort()
                Catch ex As Exception
                    If ui.failure Is Nothing Then ui.failure = ex
                End Try
                timer.Stop()
                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                    f.Dispose()
                Next
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        If Not thread.Join(seconds * 1000) Then
            thread.Abort()
            thread.Join(10000)
            Throw New TimeoutException("Szenario nicht beendet; offene Schritte: " & ui.steps.Count & ", Meldungen: " & String.Join(" | ", ui.Messages))
        End If
        If ui.failure IsNot Nothing Then Throw New Exception("Szenario fehlgeschlagen; Meldungen: " & String.Join(" | ", ui.Messages), ui.failure)
        Assert.True(ui.steps.Count = 0, "Nicht erschienene Fenster: " & String.Join(", ", ui.steps.Select(Function(s) s.Item1.Name)))
        Return ui
    End Function

    ''' <summary>Acts like a user on the window in front: the last one shown that is still visible.</summary>
    Private Sub Tick(sender As Object, e As EventArgs)
        Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible)
        If f Is Nothing Then Return
        If f.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            f.DialogResult = MessageAnswer
        ElseIf steps.Count > 0 AndAlso steps(0).Item1.IsInstanceOfType(f) AndAlso steps(0).Item2(f) Then
            Dim act = steps(0).Item3
            steps.RemoveAt(0)
            f.BeginInvoke(New MethodInvoker(
                Sub()
                    Try
                        act(f)
                    Catch ex As Exception When Not TypeOf ex Is ThreadAbortException
                        ' A failed step ends the scenario at once: its windows are left, not closed,
                        ' as closing the login would end the program and the test run with it.
                        failure = ex
                        Thread.CurrentThread.Abort()
                    End Try
                End Sub))
        End If
    End Sub
End Class
