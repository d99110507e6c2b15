' Supplies German text for four Telerik WinForms controls by subclassing their localization
' providers: the data filter, the calendar, the time picker and the command bar. Each class
' overrides GetLocalizedString with a Select Case that maps the library's string-id constants to
' fixed German strings. Any id a class does not recognise goes to its base provider, so
' untranslated entries still show the library's own text. The classes keep no state and do not
' call one another, so each one works independently of the others.
Imports Doc2Archiv.GermanLocalizations
Imports Telerik.WinControls.UI
Imports System.Windows.Forms





Namespace GermanLocalizations

''' <summary>
''' Represents the German localization provider.
''' </summary>
Public Class GermanDataFilterLocalizationProvider
    Inherits DataFilterLocalizationProvider
    ''' <summary>
    ''' Each Case compares the incoming id with one DataFilterStringId constant and returns at the
    ''' first match. Because the constants differ, the order of the Cases does not change the
    ''' result. This covers the dialog captions, the error message and every filter-operator caption
    ''' listed below.
    ''' </summary>
    Public Overrides Function GetLocalizedString(id As String) As String
        Select Case id
            ' Joined with the description text two Cases below, each operator word forms a German
            ' sentence, e.g. "alle" plus " der folgenden Bedingungen wahr sind:". That is why the
            ' description starts with a space.
            Case DataFilterStringId.LogicalOperatorAnd
                Return "alle"
            Case DataFilterStringId.LogicalOperatorOr
                Return "irgendeine"
            Case DataFilterStringId.LogicalOperatorDescription
                Return " der folgenden Bedingungen wahr sind:"
            Case DataFilterStringId.FieldNullText
                Return "Feld auswählen"
            Case DataFilterStringId.ValueElementNullText
                Return "Wert eingeben"
            Case DataFilterStringId.AddNewButtonText
                Return "Hinzufügen"
            Case DataFilterStringId.AddNewButtonExpression
                Return "Ausdruck"
            Case DataFilterStringId.AddNewButtonGroup
                Return "Gruppe"
            Case DataFilterStringId.DialogTitle
                Return "Datenfilter"
            Case DataFilterStringId.DialogOKButton
                Return "OK"
            Case DataFilterStringId.DialogCancelButton
                Return "Abbruch"
            Case DataFilterStringId.DialogApplyButton
                Return "Zuweisen"
            Case DataFilterStringId.ErrorAddNodeDialogTitle
                Return "Datenfilter Fehler"
            Case DataFilterStringId.ErrorAddNodeDialogText
                ' vbLf adds a single line-feed character, so the message shows as two lines: first
                ' the failure itself, then its likely causes (no data source set, or descriptor
                ' items not added to the control).
                Return "Dem Steuerelement können keine Einträge hinzugefügt werden - fehlende Eigenschaftsdeskriptoren. " & vbLf & "Die Datenquelle ist nicht festgelegt und/oder die Datenfilter-Deskriptorelemente werden nicht zur Auflistung des Steuerelements hinzugefügt."
            Case DataFilterStringId.FilterFunctionsBetween
                Return "zwischen"
            Case DataFilterStringId.FilterFunctionContains
                Return "enthält"
            Case DataFilterStringId.FilterFunctionDoesNotContain
                Return "enthält nicht"
            Case DataFilterStringId.FilterFunctionEndsWith
                Return "endet mit"
            Case DataFilterStringId.FilterFunctionEqualTo
                Return "gleich"
            Case DataFilterStringId.FilterFunctionGreaterThan
                Return "größer als"
            Case DataFilterStringId.FilterFunctionGreaterThanOrEqualTo
                Return "größer als oder gleich"
            Case DataFilterStringId.FilterFunctionIsEmpty
                Return "ist leer"
            Case DataFilterStringId.FilterFunctionIsNull
                Return "ist Null"
            Case DataFilterStringId.FilterFunctionLessThan
                Return "kleiner als"
            Case DataFilterStringId.FilterFunctionLessThanOrEqualTo
                Return "kleiner als oder gleich"
            Case DataFilterStringId.FilterFunctionNoFilter
                Return "kein Filter"
            Case DataFilterStringId.FilterFunctionIsContainedIn
                Return "ist enthalten"
            Case DataFilterStringId.FilterFunctionIsNotContainedIn
                Return "ist nicht enthalten"
            Case DataFilterStringId.FilterFunctionNotBetween
                Return "nicht zwischen"
            Case DataFilterStringId.FilterFunctionNotEqualTo
                Return "nicht gleich"
            Case DataFilterStringId.FilterFunctionNotIsEmpty
                Return "ist nicht leer"
            Case DataFilterStringId.FilterFunctionNotIsNull
                Return "ist nicht Null"
            Case DataFilterStringId.FilterFunctionStartsWith
                Return "beginnt mit"
            Case DataFilterStringId.FilterFunctionsCustom
                Return "Benutzerdefiniert"
        End Select
        ' Reached only when no Case matched. Delegating to MyBase gives every id this class leaves
        ' out the library's default wording instead of no text at all.
        Return MyBase.GetLocalizedString(id)
    End Function

End Class

''' <summary>
''' Only the calendar's clear and today buttons are translated; every other calendar string comes
''' from the base provider through the MyBase call at the end.
''' </summary>
Public Class GermanCalendarLocalizationProvider
    Inherits CalendarLocalizationProvider

    Public Overrides Function GetLocalizedString(ByVal id As String) As String
        Select id
            Case CalendarLocalizationString.CalendarClearButton
                Return "Löschen"

            Case CalendarLocalizationString.CalendarTodayButton
                Return "Heute"
        End Select

        Return MyBase.GetLocalizedString(id)
    End Function
End Class
''' <summary>
''' Translates only the time picker's hour and minute headers and its close button; all other ids
''' fall through to the base provider.
''' </summary>
Public Class GermanTimePickerLocalizationProvider
    Inherits RadTimePickerLocalizationProvider

    Public Overrides Function GetLocalizedString(ByVal id As String) As String
        Select id
            Case DateTimePickerLocalizationString.HourHeaderText
                Return "Stunden"

            Case DateTimePickerLocalizationString.MinutesHeaderText
                Return "Minuten"

            Case DateTimePickerLocalizationString.CloseButtonText
                Return "Schließen"
        End Select

        ' Any id not listed above gets the library default.
        Return MyBase.GetLocalizedString(id)
    End Function
End Class

''' <summary> Manager for command bars supporting the German language. </summary>
Public Class GermanCommandBarLocalizationProvider
    Inherits CommandBarLocalizationProvider
    ''' <summary>
    ''' Covers the customize dialog (title, page titles, move, reset and close buttons) and the
    ''' customize entries of the overflow and context menus. Two separate ids, the overflow-menu and
    ''' context-menu customize entries, return the same "Anpassen..." text. A wording change to one
    ''' usually needs the same change to the other so that the menus stay consistent.
    ''' </summary>
    Public Overrides Function GetLocalizedString(id As String) As String
        Select Case id
            Case CommandBarStringId.CustomizeDialogChooseToolstripLabelText
                Return "Ein Toolstrip zum Neuanordnen auswählen:"
            Case CommandBarStringId.CustomizeDialogCloseButtonText
                Return "Schließen"
            Case CommandBarStringId.CustomizeDialogItemsPageTitle
                Return "Elemente"
            Case CommandBarStringId.CustomizeDialogMoveDownButtonText
                Return "Nach unten verschieben"
            Case CommandBarStringId.CustomizeDialogMoveUpButtonText
                Return "Nach oben verschieben"
            Case CommandBarStringId.CustomizeDialogResetButtonText
                Return "Zurücksetzen"
            Case CommandBarStringId.CustomizeDialogTitle
                Return "Anpassen1"
            Case CommandBarStringId.CustomizeDialogToolstripsPageTitle
                Return "Toolstrips"
            Case CommandBarStringId.OverflowMenuAddOrRemoveButtonsText
                Return "Schaltflächen hinzufügen oder entfernen"
            Case CommandBarStringId.OverflowMenuCustomizeText
                Return "Anpassen..."
            Case CommandBarStringId.ContextMenuCustomizeText
                Return "Anpassen..."
        End Select

        Return MyBase.GetLocalizedString(id)
    End Function
End Class


End Namespace
