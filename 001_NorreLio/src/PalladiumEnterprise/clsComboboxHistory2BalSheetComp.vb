' Has the same shape as clsComboboxHistory1BalSheetComp: one fiscal year integer, zero until
' assigned.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistory2BalSheetComp

    Public Property intFiscalYr As Integer

End Class
End Namespace
