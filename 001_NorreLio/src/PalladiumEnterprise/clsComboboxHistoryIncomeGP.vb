' Holds one fiscal year as an integer property, which reads zero until set.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistoryIncomeGP
    Public Property intFiscalYr() As Integer
End Class
End Namespace
