' Carries one fiscal year integer, which defaults to zero until assigned.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistory1BalSheetComp

    Public Property intFiscalYr As Integer

End Class
End Namespace
