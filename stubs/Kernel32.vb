' Stand-in for kernel32's GetPrivateProfileStringW and WritePrivateProfileStringA: a managed INI
' file reader and writer with their behaviour ([Section] lines with Key=Value lines below them,
' names compared without case).
Imports System.IO
Imports System.Text

Public Module Kernel32

    ''' <summary>Copies the key's value, or the default when there is none, and returns its length.</summary>
    Public Function GetPrivateProfileStringW(lpAppName As String, lpKeyName As String, lpDefault As String, lpReturnedString As StringBuilder, nSize As Integer, lpFileName As String) As Integer
        Dim value = If(lpDefault, "")
        Dim lines = If(File.Exists(lpFileName), File.ReadAllLines(lpFileName), New String() {})
        Dim index = FindKey(lines, lpAppName, lpKeyName, Nothing)
        If index >= 0 Then value = lines(index).Substring(lines(index).IndexOf("="c) + 1).Trim()
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(0, nSize - 1))
        lpReturnedString.Clear().Append(value)
        Return value.Length
    End Function

    ''' <summary>Sets the key's value, adding the file, the section or the key where missing.</summary>
    Public Function WritePrivateProfileStringA(lpSection As String, lpSetting As String, lpValue As String, lpFileName As String) As Long
        Dim lines = If(File.Exists(lpFileName), File.ReadAllLines(lpFileName).ToList(), New List(Of String))
        Dim sectionEnd As Integer
        Dim index = FindKey(lines.ToArray(), lpSection, lpSetting, sectionEnd)
        Dim entry = lpSetting & "=" & lpValue
        If index >= 0 Then
            lines(index) = entry
        ElseIf sectionEnd >= 0 Then
            lines.Insert(sectionEnd, entry)
        Else
            lines.Add("[" & lpSection & "]")
            lines.Add(entry)
        End If
        File.WriteAllLines(lpFileName, lines)
        Return 1
    End Function

    ''' <summary>The line of the key in the section, or -1; sectionEnd gets the line after the section's last entry, or -1 without the section.</summary>
    Private Function FindKey(lines As String(), section As String, key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection = False
        sectionEnd = -1
        For i = 0 To lines.Length - 1
            Dim line = lines(i).Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection AndAlso line.Contains("=") Then
                If String.Equals(line.Substring(0, line.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
                sectionEnd = i + 1
            End If
        Next
        Return -1
    End Function

End Module
