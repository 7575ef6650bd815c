Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The credit note reason code dialog of frmReasonCodes: the same code, description and inactive
''' fields as the sales order reason code dialog, under its own title.
''' </summary>
Public Class frmCreditNoteReasonCode
    Inherits frmSalesOrderReasonCode

    Public Sub New()
        MyBase.New()
        Me.Text = "Credit Note Reason Code"
    End Sub

End Class
End Namespace
