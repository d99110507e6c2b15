' Supplies German text for the Telerik WinForms PDF viewer by overriding the string lookup of its
' localization provider. Each known UI id returns a fixed German literal, and any other id is
' passed on to the base provider. As a result, ids not listed here keep the base class's text
' instead of coming back empty. All state lives in the literals themselves; the class holds no
' fields, so every call for the same id returns the same string.
Namespace GermanLocalizations
    ''' <summary>
    ''' Inherits PdfViewerLocalizationProvider and changes only the one lookup method, so every
    ''' other behaviour comes from the Telerik base class.
    ''' </summary>
    Public Class GermanPdfViewerLocalizationProvider
        Inherits Telerik.WinControls.UI.Localization.PdfViewerLocalizationProvider

        ''' <summary>
        ''' Maps an id to display text by checking the Case literals from top to bottom. Only the
        ''' first matching Case runs, so a duplicated id would never reach its later entry. A
        ''' Nothing id matches no literal and goes to the base call.
        ''' </summary>
        Public Overrides Function GetLocalizedString(id As String) As String
            Select Case id
                ' The ampersand marks the following character as the menu access key and is not
                ' displayed. For example, "&C - Kopieren" shows "C - Kopieren" with C underlined,
                ' so the visible letter prefix and the mnemonic are the same character.
                Case "ContextMenuCopy" : Return "&C - Kopieren"
                Case "ContextMenuSelectAll" : Return "&Alle auswählen"
                Case "ContextMenuDeselectAll" : Return "&D - Alle abwählen"
                Case "ContextMenuHand" : Return "&Hand"
                Case "ContextMenuSelection" : Return "&S - Auswahl"
                Case "ContextMenuPreviousPage" : Return "&P - Vorherige Seite"
                Case "ContextMenuNextPage" : Return "&Nächste Seite"
                Case "ContextMenuPrint" : Return "&P Drucken..."
                Case "ContextMenuFind" : Return "&F Weitersuchen"
                ' The navigator, tool and search entries below hold plain labels with no
                ' ampersand, so they have no access key.
                Case "NavigatorOpenButton" : Return "öffnen"
                Case "NavigatorPrintButton" : Return "Drucken"
                Case "RotateCounterclockwiseButton" : Return "Gegen den Uhrzeigersinn drehen"
                Case "RotateClockwiseButton" : Return "Im Uhrzeigersinn drehen"
                Case "NavigatorPreviousPageButton" : Return "Vorherige Seite"
                Case "NavigatorNextPageButton" : Return "Nächste Seite"
                Case "NavigatorCurrentPageTextBox" : Return "Aktuelle Seite"
                Case "NavigatorTotalPagesLabel" : Return "Gesamtanzahl Seiten"
                Case "NavigatorZoomInButton" : Return "Vergrößern"
                Case "NavigatorZoomOutButton" : Return "Verkleinern"
                Case "NavigatorZoomDropDown" : Return "Größenauswahl"
                Case "NavigatorHandToolButton" : Return "Verschieben"
                Case "NavigatorSelectToolButton" : Return "Auswahl"
                Case "NavigatorFindNextButton" : Return "Weitersuchen"
                Case "NavigatorFindPreviousButton" : Return "Vorheriges Element"
                Case "NavigatorSearchTextBox" : Return "Suchen"
                Case "NavigatorNoResultMessage" : Return "Es wurden keine Ergebnisse gemäß den angegebenen Kriterien gefunden."
                Case "NavigatorNoResultMessageHeader" : Return "Information"
                Case "NavigatorDefaultStrip" : Return "Standardstreifen"
                Case "PrintPreviewGroupBoxPreview" : Return "Vorschau"
                Case "PrintPreviewGroupBoxOrientation" : Return "Orientierung"
                Case "PrintPreviewGroupBoxSettings" : Return "Einstellungen"
                Case "PrintPreviewButtonPrint" : Return "Drucken"
                Case "PrintPreviewButtonCancel" : Return "Abbrechen"
                Case "PrintPreviewButtonWatermark" : Return "Wasserzeichen"
                Case "PrintPreviewButtonSettings" : Return "Druckeinstellungen"
                ' The braces are composite-format placeholders, filled in order by the caller's
                ' format call, so their indexes must stay as they are. F2 fixes two decimals: a
                ' width of 8.5 and a height of 11 give "8.50 x 11.00 Zoll", with the decimal
                ' separator set by the formatting culture.
                Case "PrintPreviewLabelPageSizeInches" : Return "{0:F2} x {1:F2} Zoll"
                Case "PrintPreviewLabelPageSizeCm" : Return "{0:F2}cm x {1:F2}cm"
                ' {0} receives the scale value and is followed by a literal percent sign, so a
                ' value of 75 renders as "Skalierung: 75%".
                Case "PrintPreviewLabelScale" : Return "Skalierung: {0}%"
                ' {0} is the current page and {1} the total, so 3 and 10 give "Seite 3 von 10";
                ' swapping the indexes would swap the numbers shown.
                Case "PrintPreviewLabelCurrentPage" : Return "Seite {0} von {1}"
                Case "PrintPreviewFormTitle" : Return "Druckvorschau"
                Case "PrintPreviewPrintError" : Return "Fehler beim Drucken des Dokuments!"
                Case "PrintPreviewRadioPortrait" : Return "Portrait"
                Case "PrintPreviewRadioLandscape" : Return "Landscape"
                Case "PrintPreviewRadioAuto" : Return "Auto"
                Case "NavigatorFitToWidthButton" : Return "An die Breite anpassen"
                Case "NavigatorFitToPageButton" : Return "An die ganze Seite anpassen"
                Case "PageThumbnails" : Return "Miniaturansichten"
                Case "SaveButton" : Return "Speichern unter"
                Case "CloseButton" : Return "Beenden"
                Case "NavigatorShowSignatureButton" : Return "Signaturfeld"
                Case "SignatureDialogTitle" : Return "Signaturvalidierungsstatus"
                Case "SignaturePanel_Invalid" : Return "Mindestens eine Signatur ist ungültig."
                Case "SignaturePanel_Unknown" : Return "Mindestens eine Signatur weist Probleme auf."
                Case "SignaturePanel_Valid" : Return "Unterzeichnet und alle Unterschriften sind gültig."
                Case "SignaturePropertiesDialogHeader" : Return "Signaturvalidierungsstatus"
                Case "SignaturePropertiesDialogViewModel_IsDocumentModified_False" : Return "Das Dokument wurde seit der Anwendung dieser Signatur nicht geändert."
                Case "SignaturePropertiesDialogViewModel_IsDocumentModified_True" : Return "Das Dokument wurde seit der Anwendung der Signatur geändert oder beschädigt."
                Case "SignaturePropertiesDialogViewModel_SignatureIsInvalid" : Return "Die Signatur ist ungültig."
                Case "SignaturePropertiesDialogViewModel_SignatureIsUnknown" : Return "Die Gültigkeit der Signatur ist unbekannt."
                ' Unlike the other signature texts, this one ends in a space and has no
                ' placeholder, so anything placed after it is separated by that space.
                Case "SignaturePropertiesDialogViewModel_SignatureIsValid" : Return "Die Unterschrift ist gültig, unterzeichnet von "
                Case "SignaturePropertiesDialogViewModel_SignerValidity_Unknown" : Return "Die Identität des Unterzeichners ist unbekannt."
                Case "SignaturePropertiesDialogViewModel_SignerValidity_UntrustedRoot" : Return "Die Identität des Unterzeichners ist unbekannt, da er nicht in Ihrer Liste vertrauenswürdiger Zertifikate enthalten ist und keines seiner übergeordneten Zertifikate vertrauenswürdig ist."
                Case "SignaturePropertiesDialogViewModel_SignerValidity_Valid" : Return "Die Identität des Unterzeichners ist gültig."
                Case "SelectCertButton" : Return "Auswahl"
                Case "SignButton" : Return "Zeichen"
                Case "EnterAPassTextBox" : Return "Passwort eingeben"
                Case "SelectCertTextBox" : Return "Zertifikat auswählen"

                ' Any id not listed above falls back to the base provider's text. This keeps new
                ' or unlisted ids working without a matching Case here.
                Case Else : Return MyBase.GetLocalizedString(id)
            End Select
        End Function
    End Class
End Namespace
