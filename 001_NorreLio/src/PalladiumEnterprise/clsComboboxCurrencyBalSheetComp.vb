' Carries one currency name string, which stays Nothing until assigned; no logic or validation.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyBalSheetComp

    Public Property strCurrName As String

End Class
End Namespace
