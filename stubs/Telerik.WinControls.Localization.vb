' Stand-in for the localization providers of Telerik UI for WinForms and the string ids that
' GermanLocalizations uses. A provider returns an empty text for an id it does not know.
Imports Telerik.WinControls.Localization

Namespace Telerik.WinControls.UI

    ''' <summary>
    ''' Each provider class here has an empty body and adds no texts of its own, unlike Telerik,
    ''' whose base providers return built-in English texts for their ids, so the MyBase fallbacks in
    ''' the German providers never yield English wording with this stub.
    ''' </summary>
    Public Class RadGridLocalizationProvider
        Inherits LocalizationProvider(Of RadGridLocalizationProvider)
    End Class

    Public Class RadTimePickerLocalizationProvider
        Inherits LocalizationProvider(Of RadTimePickerLocalizationProvider)
    End Class

    Public Class PrintDialogsLocalizationProvider
        Inherits LocalizationProvider(Of PrintDialogsLocalizationProvider)
    End Class

    Public Class DataFilterLocalizationProvider
        Inherits LocalizationProvider(Of DataFilterLocalizationProvider)
    End Class

    Public Class CalendarLocalizationProvider
        Inherits LocalizationProvider(Of CalendarLocalizationProvider)
    End Class

    Public Class RadPictureBoxLocalizationProvider
        Inherits LocalizationProvider(Of RadPictureBoxLocalizationProvider)
    End Class

    Public Class CommandBarLocalizationProvider
        Inherits LocalizationProvider(Of CommandBarLocalizationProvider)
    End Class

    Public NotInheritable Class CalendarLocalizationString
        Public Const CalendarClearButton As String = "CalendarClearButton"
        Public Const CalendarTodayButton As String = "CalendarTodayButton"
    End Class

    Public NotInheritable Class CommandBarStringId
        Public Const ContextMenuCustomizeText As String = "ContextMenuCustomizeText"
        Public Const CustomizeDialogChooseToolstripLabelText As String = "CustomizeDialogChooseToolstripLabelText"
        Public Const CustomizeDialogCloseButtonText As String = "CustomizeDialogCloseButtonText"
        Public Const CustomizeDialogItemsPageTitle As String = "CustomizeDialogItemsPageTitle"
        Public Const CustomizeDialogMoveDownButtonText As String = "CustomizeDialogMoveDownButtonText"
        Public Const CustomizeDialogMoveUpButtonText As String = "CustomizeDialogMoveUpButtonText"
        Public Const CustomizeDialogResetButtonText As String = "CustomizeDialogResetButtonText"
        Public Const CustomizeDialogTitle As String = "CustomizeDialogTitle"
        Public Const CustomizeDialogToolstripsPageTitle As String = "CustomizeDialogToolstripsPageTitle"
        Public Const OverflowMenuAddOrRemoveButtonsText As String = "OverflowMenuAddOrRemoveButtonsText"
        Public Const OverflowMenuCustomizeText As String = "OverflowMenuCustomizeText"
    End Class

    Public NotInheritable Class DataFilterStringId
        Public Const AddNewButtonExpression As String = "AddNewButtonExpression"
        Public Const AddNewButtonGroup As String = "AddNewButtonGroup"
        Public Const AddNewButtonText As String = "AddNewButtonText"
        Public Const DialogApplyButton As String = "DialogApplyButton"
        Public Const DialogCancelButton As String = "DialogCancelButton"
        Public Const DialogOKButton As String = "DialogOKButton"
        Public Const DialogTitle As String = "DialogTitle"
        Public Const ErrorAddNodeDialogText As String = "ErrorAddNodeDialogText"
        Public Const ErrorAddNodeDialogTitle As String = "ErrorAddNodeDialogTitle"
        Public Const FieldNullText As String = "FieldNullText"
        Public Const FilterFunctionContains As String = "FilterFunctionContains"
        Public Const FilterFunctionDoesNotContain As String = "FilterFunctionDoesNotContain"
        Public Const FilterFunctionEndsWith As String = "FilterFunctionEndsWith"
        Public Const FilterFunctionEqualTo As String = "FilterFunctionEqualTo"
        Public Const FilterFunctionGreaterThan As String = "FilterFunctionGreaterThan"
        Public Const FilterFunctionGreaterThanOrEqualTo As String = "FilterFunctionGreaterThanOrEqualTo"
        Public Const FilterFunctionIsContainedIn As String = "FilterFunctionIsContainedIn"
        Public Const FilterFunctionIsEmpty As String = "FilterFunctionIsEmpty"
        Public Const FilterFunctionIsNotContainedIn As String = "FilterFunctionIsNotContainedIn"
        Public Const FilterFunctionIsNull As String = "FilterFunctionIsNull"
        Public Const FilterFunctionLessThan As String = "FilterFunctionLessThan"
        Public Const FilterFunctionLessThanOrEqualTo As String = "FilterFunctionLessThanOrEqualTo"
        Public Const FilterFunctionNoFilter As String = "FilterFunctionNoFilter"
        Public Const FilterFunctionNotBetween As String = "FilterFunctionNotBetween"
        Public Const FilterFunctionNotEqualTo As String = "FilterFunctionNotEqualTo"
        Public Const FilterFunctionNotIsEmpty As String = "FilterFunctionNotIsEmpty"
        Public Const FilterFunctionNotIsNull As String = "FilterFunctionNotIsNull"
        Public Const FilterFunctionStartsWith As String = "FilterFunctionStartsWith"
        Public Const FilterFunctionsBetween As String = "FilterFunctionsBetween"
        Public Const FilterFunctionsCustom As String = "FilterFunctionsCustom"
        Public Const LogicalOperatorAnd As String = "LogicalOperatorAnd"
        Public Const LogicalOperatorDescription As String = "LogicalOperatorDescription"
        Public Const LogicalOperatorOr As String = "LogicalOperatorOr"
        Public Const ValueElementNullText As String = "ValueElementNullText"
    End Class

    Public NotInheritable Class DateTimePickerLocalizationString
        Public Const CloseButtonText As String = "CloseButtonText"
        Public Const HourHeaderText As String = "HourHeaderText"
        Public Const MinutesHeaderText As String = "MinutesHeaderText"
    End Class

End Namespace

Namespace Telerik.WinControls.UI.Localization

    Public Class PdfViewerLocalizationProvider
        Inherits LocalizationProvider(Of PdfViewerLocalizationProvider)
    End Class

End Namespace

Namespace Telerik.WinControls.FileDialogs

    Public Class FileDialogsLocalizationProvider
        Inherits LocalizationProvider(Of FileDialogsLocalizationProvider)
    End Class

End Namespace
