' Gives a RadPictureBox German wording for its placeholder text, context menu items, error
' messages and editor dialogs by overriding the provider's string lookup, where each recognised id
' maps to one fixed German phrase.
Imports Telerik.WinControls.UI
Namespace GermanLocalizations
''' <summary>
''' Provides translation for <see cref="RadPictureBox"/> to German language.
''' </summary>
Public Class GermanPictureBoxLocalizationProvider
    Inherits RadPictureBoxLocalizationProvider
    ''' <summary>
    ''' Gets the localized string.
    ''' </summary>
    ''' <param name="id">The id.</param>
    Public Overrides Function GetLocalizedString(ByVal id As String) As String
        ' Ids are compared as strings under the file's Option Compare setting, so under the
        ' default binary mode a differently cased id matches no case, and a Nothing id, treated as
        ' an empty string, matches none either.
        Select Case id
            Case "NoPictureText" : Return "kein Bild"
            Case "CutMenuItem" : Return "Ausschneiden"
            Case "CopyMenuItem" : Return "Kopieren"
            Case "PasteMenuItem" : Return "Einfügen"
            Case "OpenMenuItem" : Return "Öffnen"
            Case "SaveMenuItem" : Return "Speichern"
            Case "RemoveMenuItem" : Return "Löschen"
            Case "EditMenuItem" : Return "Bearbeiten"
            Case "DefaultImageSaveName" : Return "Bild"
            Case "ErrorLoadingImageCaption" : Return "Fehler beim Bildladen"
            Case "ErrorLoadingImageText" : Return "Das Bild kann nicht geladen werden."
            Case "ErrorSavingImageCaption" : Return "Fehler beim Speichern des Bildes."
            Case "ErrorSavingImageText" : Return "Das Bild kann nicht gespeichert werden."
            Case "ImageEditorDialogHeader" : Return "Bildbearbeitungsdialog"
            ' The English label is kept because the same word serves in German.
            Case "ImageEditorDialogOkButton" : Return "OK"
            Case "ImageEditorDialogCancelButton" : Return "Abbrechen"
            Case "EditSvgDialogImageCaption" : Return "Warnung - SVG kann nicht bearbeitet werden"
            ' The vbCrLf breaks the message into two lines, with the warning first and then the
            ' yes-or-no question about converting to a raster image.
            Case "EditSvgDialogImageText" : Return "Das Tool kann SVG-Bilder nicht bearbeiten." & vbCrLf & "Möchten Sie das SVG in ein Rasterbild konvertieren und mit der Bearbeitung beginnen?"
        End Select

        ' Any id not listed above returns the base provider's default wording.
        Return MyBase.GetLocalizedString(id)
    End Function
End Class
End Namespace
