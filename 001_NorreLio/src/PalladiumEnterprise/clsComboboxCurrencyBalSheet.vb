' Holds one currency name in an auto-implemented string property, which is Nothing until assigned
' and has no validation.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyBalSheet
    Public Property strCurrName As String
End Class
End Namespace
