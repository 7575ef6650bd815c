Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The additional costs already recorded on one purchase invoice line, as the landed-cost dialog
''' fills them in (user, system and journal dates, comment, quantity, unit cost, additional cost,
''' landed unit cost); Close ends the dialog.
''' </summary>
Public Class frmPurchasesPrevAddCost

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
