' Stand-in for WPF's Microsoft.Win32.OpenFileDialog, which Mono lacks, over the WinForms dialog.
' It gives the chosen paths in Windows form, with backslashes, as the WPF dialog does; Mono takes
' them with MONO_IOMAP=all.
Namespace Microsoft.Win32

    Public Class OpenFileDialog
        Public Property FileName As String = ""
        Public Property FileNames As String() = {}
        Public Property Filter As String
        Public Property InitialDirectory As String
        Public Property Multiselect As Boolean
        Public Property Title As String

        Public Function ShowDialog() As Boolean?
            Using dialog As New System.Windows.Forms.OpenFileDialog With {.FileName = FileName, .Filter = Filter, .InitialDirectory = InitialDirectory, .Multiselect = Multiselect, .Title = Title}
                If dialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
                FileNames = dialog.FileNames.Select(Function(name) name.Replace("/"c, "\"c)).ToArray()
                FileName = FileNames(0)
                Return True
            End Using
        End Function
    End Class

End Namespace
