' Two classes, each with one property: a currency name and an integer fiscal year.
Namespace NorreLio.PalladiumEnterprise
    Public Class clsComboboxCurrencyTrialBalMovement
        Public Property strCurrName As String
    End Class

    Public Class clsComboboxHistoryTrialBalMovement
        Public Property intFiscalYr As Integer
    End Class
End Namespace
