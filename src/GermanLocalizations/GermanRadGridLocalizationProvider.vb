Imports Telerik.WinControls.UI

Namespace GermanLocalizations
''' <summary>
''' Provides translation for <see cref="RadGridView"/> to German language.
''' </summary>
Public Class GermanRadGridLocalizationProvider
    Inherits RadGridLocalizationProvider
    ''' <summary>
    ''' Gets the localized string. Any id not listed here falls through to the base provider.
    ''' </summary>
    ''' <param name="id">The id.</param>
    Public Overrides Function GetLocalizedString(ByVal id As String) As String
        ' Ids are written as plain string literals rather than taken from an id class, so a
        ' literal that differs from the grid's real id by one letter never matches, and the grid
        ' keeps its default text without any error.
        Select Case id
            Case "NoDataText" : Return "Keine Daten vorhanden"
            Case "AddNewRowString" : Return "Hier klicken, um eine neue Zeile hinzuzufügen"
            Case "SearchRowText" : Return "Suchen"
            Case "GroupingPanelDefaultMessage" : Return "Spaltenkopf hierher ziehen, um nach dieser Spalte zu gruppieren"
            Case "SortAscendingMenuItem" : Return "Aufsteigend sortieren"
            Case "SortDescendingMenuItem" : Return "Absteigend sortieren"
            Case "ClearSortingMenuItem" : Return "Sortierung aufheben"
            Case "ColumnChooserMenuItem" : Return "Spaltenauswahl"
            Case "HideMenuItem" : Return "Spalte ausblenden"
            Case "BestFitMenuItem" : Return "Optimale Breite"
            Case "CopyMenuItem" : Return "Kopieren"
            Case "PasteMenuItem" : Return "Einfügen"
            Case "EditMenuItem" : Return "Bearbeiten"
            Case "DeleteRowMenuItem" : Return "Zeile löschen"
            ' These filter texts are kept apart from GermanDataFilterLocalizationProvider's, so
            ' the grid shows "Ungleich" where the data filter shows "nicht gleich", and changing
            ' one leaves the other as it is.
            Case "FilterFunctionContains" : Return "Enthält"
            Case "FilterFunctionDoesNotContain" : Return "Enthält nicht"
            Case "FilterFunctionStartsWith" : Return "Beginnt mit"
            Case "FilterFunctionEndsWith" : Return "Endet mit"
            Case "FilterFunctionEqualTo" : Return "Gleich"
            Case "FilterFunctionNotEqualTo" : Return "Ungleich"
            Case "FilterFunctionNoFilter" : Return "Kein Filter"
            Case "FilterOperatorAnd" : Return "Und"
            Case "FilterOperatorOr" : Return "Oder"
        End Select

        ' This line is reached only when no Case returned. That includes an id of Nothing, which
        ' VB compares as an empty string, so it matches none of the literals above.
        Return MyBase.GetLocalizedString(id)
    End Function
End Class
End Namespace
