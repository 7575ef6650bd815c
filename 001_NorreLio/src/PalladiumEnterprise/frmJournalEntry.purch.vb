Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    ''' <summary>
    ''' Set by FrmPODocsAwaitingApproval before it shows the form: the journal entry pending the
    ''' approver's decision, loaded once the form's own Load has set it up (as frmPurchases and
    ''' frmSales load theirs).
    ''' </summary>
    Public blnLoadApproverDoc As Boolean
    Public strApproverDocNumber As String

    Private Sub frmJournalEntry_ShownApproverDoc(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If blnLoadApproverDoc Then LoadApprovalDoc(strApproverDocNumber)
    End Sub
End Class
End Namespace
