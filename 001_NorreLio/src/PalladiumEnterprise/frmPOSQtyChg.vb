' A dialog around the flxQtyChg grid that keeps the selection on column 2, starting at the last
' row, and sets column 4 of each edited row to True, so the caller can find changed rows after OK.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSQtyChg

    Private Sub frmPOSQtyChg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        flxQtyChg.Select(flxQtyChg.Rows.Count - 1, 2, True)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxQtyChg_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxQtyChg.AfterEdit
        flxQtyChg(e.Row, 4) = True
    End Sub

    Private Sub flxQtyChg_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxQtyChg.AfterSelChange
        ' r1 is the top row of the new range, so a selection of several rows is reduced to its
        ' first row, in column 2.
        flxQtyChg.Select(e.NewRange.r1, 2, True)
    End Sub
End Class
End Namespace
