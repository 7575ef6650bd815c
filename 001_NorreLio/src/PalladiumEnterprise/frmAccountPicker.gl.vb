Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccountPicker

    ' As the customer and vendor pickers: the revaluation wizard reads whether all accounts were
    ' picked and, if so, the picked ones (keyed by description, the account as value). This
    ' picker picks one account, so the list stays empty.
    Friend blnSelectAll As Boolean = False
    Friend listAccountsNamePicked As New Dictionary(Of String, String)

End Class
End Namespace
