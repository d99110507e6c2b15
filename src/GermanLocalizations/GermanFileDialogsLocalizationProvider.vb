' Supplies German text for Telerik file dialogs by overriding the provider's string lookup. A
' single Select Case maps each known string id to a fixed German literal, and any id not matched
' falls through to the base provider. The class keeps no state, so each result depends only on the
' id passed in.
Imports Telerik.WinControls.FileDialogs

Namespace GermanLocalizations
Public Class GermanFileDialogsLocalizationProvider
    Inherits FileDialogsLocalizationProvider

    ''' <inheritdoc/>
    Public Overrides Function GetLocalizedString(id As String) As String
        ' Ids are compared as exact strings under the default Binary Option Compare, so an id
        ' differing only in letter case, such as "ok", matches nothing here and goes to the base
        ' provider.
        Select Case id
            Case "OK"
                ' OK and Details return the same word as their id, but being listed here keeps
                ' them from reaching the base method.
                Return "OK"
            Case "Yes"
                Return "Ja"
            Case "No"
                Return "Nein"
            Case "Cancel"
                Return "Abbruch"
            Case "Back"
                Return "Zurück"
            Case "Forward"
                Return "Vorwärts"
            Case "Up"
                Return "Hoch"
            Case "NewFolder"
                Return "Neuer Ordner"
            Case "SearchIn"
                Return "Suchen in"
            Case "SearchResults"
                Return "Suchergebnisse in"
            Case "ExtraLargeIcons"
                Return "Extragroße Symbole"
            Case "LargeIcons"
                Return "Große Symbole"
            Case "MediumIcons"
                Return "Mittlere Symbole"
            Case "SmallIcons"
                Return "Kleine Symbole"
            Case "List"
                Return "Liste"
            Case "Tiles"
                Return "Kacheln"
            Case "Details"
                Return "Details"
            Case "NameHeader"
                Return "Name"
            Case "SizeHeader"
                Return "Größe"
            Case "TypeHeader"
                Return "Typ"
            Case "DateHeader"
                Return "Änderungsdatum"
            ' The FileSizes ids return unit labels, and only the byte unit is a lowercase word
            ' rather than an abbreviation.
            Case "FileSizes_B"
                Return "bytes"
            Case "FileSizes_GB"
                Return "GB"
            Case "FileSizes_KB"
                Return "KB"
            Case "FileSizes_MB"
                Return "MB"
            Case "FileSizes_TB"
                Return "TB"
            Case "OpenFileDialogHeader"
                Return "Datei öffnen"
            ' OpenFolderDialogHeader and OpenFolder are separate ids that happen to return
            ' identical text, so changing one does not change the other.
            Case "OpenFolderDialogHeader"
                Return "Ordner öffnen"
            Case "SaveFileDialogHeader"
                Return "Speichern als"
            Case "FileName"
                Return "Dateiname:"
            Case "Folder"
                Return "Ordner:"
            Case "SaveAsType"
                Return "Speichern als Typ:"
            Case "OpenFolder"
                Return "Ordner öffnen"
            Case "FileFolderType"
                Return "Dateiordner"
            Case "Cut"
                Return "Ausschneiden"
            Case "Copy"
                Return "Kopieren"
            Case "CopyTo"
                Return "Kopieren nach"
            Case "Delete"
                Return "Löschen"
            Case "Edit"
                Return "Bearbeiten"
            Case "MoveTo"
                Return "Bewegen nach"
            Case "Open"
                Return "Öffnen"
            Case "Paste"
                Return "Einfügen"
            Case "Properties"
                Return "Eigenschaften"
            Case "Rename"
                Return "Umbenennen"
            Case "Save"
                Return "Speichern"
            Case "View"
                Return "Ansicht"
            Case "CheckThePath"
                Return "Überprüfen Sie den Pfad und versuchen Sie es erneut."
            Case "ConfirmSave"
                Return "Speichern unter bestätigen"
            ' The returned text starts in lowercase and has no subject of its own.
            Case "FileExists"
                Return "existiert bereits."
            Case "FileNameWrongCharacters"
                ' The doubled quote inside the literal yields one double-quote character in the
                ' returned text.
                Return "Ein Dateiname darf keines der folgenden Zeichen enthalten: \ / : * ? "" < > |"
            Case "InvalidExtensionConfirmation"
                Return "Sind Sie sicher, dass Sie es ändern möchten?"
            Case "InvalidFileName"
                Return "Der Dateiname ist nicht gültig."
            Case "InvalidOrMissingExtension"
                Return "Wenn Sie eine Dateinamenerweiterung ändern, kann die Datei unbrauchbar werden."
            Case "InvalidPath"
                Return "Verzeichnis existiert nicht."
            Case "OpenReadOnly"
                Return "Als schreibgeschützt öffnen"
            Case "ReplacementQuestion"
                Return "Möchten Sie es ersetzen?"
            ' Unknown ids get the base class result.
            Case Else
                ' A Nothing id compares as an empty string in Visual Basic, matches none of the
                ' cases above, and is also passed to the base method unchanged.
                Return MyBase.GetLocalizedString(id)
        End Select
    End Function

End Class
End Namespace
