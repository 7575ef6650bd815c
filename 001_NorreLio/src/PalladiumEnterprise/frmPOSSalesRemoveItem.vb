' Shows a grid dialog that starts on the last row and keeps the selection on column 4 of one row,
' returning OK or Cancel through DialogResult.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSSalesRemoveItem

    Private Sub frmSalesRemoveItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Rows.Count - 1 is the last row's index, so the dialog opens on the bottom row, scrolled
        ' into view.
        flxRemove.Select(flxRemove.Rows.Count - 1, 4, True)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxPriceChg_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxRemove.AfterSelChange
        ' Narrows any new selection to column 4 of its top row.
        flxRemove.Select(e.NewRange.r1, 4, True)
    End Sub
End Class
End Namespace
