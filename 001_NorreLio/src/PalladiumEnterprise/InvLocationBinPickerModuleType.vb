Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' What the bin picker (winInvLocBinPicker) is opened for: one bin or several, and whether the
''' quantity is added to the bins (receipts) or issued from them.
''' </summary>
Public Enum InvLocationBinPickerModuleType
    SingleSelectAddQty
    SingleSelectIssueQty
    MultipleAddQty
    MultipleIssueQty
End Enum
End Namespace
