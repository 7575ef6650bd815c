' Holds one currency name as a string property, with no logic or checks.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyIncomeGP
    Public Property strCurrName() As String
End Class
End Namespace
