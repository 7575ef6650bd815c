Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One line of a journal entry as clGLEntry.GetCreditDebitEntries hands it to the journal report
''' (clFormJEReport): the account, the side, the amount in home currency and the formula.
''' </summary>
Public Class cJEEntry
    Public GLNumber As String
    Public AmountIsCredit As Boolean
    Public AmountHome As Decimal
    Public Formula As String
End Class
End Namespace
