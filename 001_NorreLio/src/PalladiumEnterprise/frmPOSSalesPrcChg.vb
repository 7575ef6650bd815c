' A grid dialog that keeps the current cell in column 2: on load it selects that column in the
' last row, and every selection change is moved back to column 2 of the row where the new range
' starts. Editing any cell sets column 4 of its row to True. OK and Cancel set DialogResult and
' close the form.
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSSalesPrcChg

    Private Sub frmSalesPrcChg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        flxPriceChg.Select(flxPriceChg.Rows.Count - 1, 2, True)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxPriceChg_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxPriceChg.AfterEdit
        ' Column 4 marks each row the user has edited, so edited rows can be told apart from
        ' untouched ones.
        flxPriceChg(e.Row, 4) = True
    End Sub

    Private Sub flxPriceChg_AfterSelChange(sender As Object, e As RangeEventArgs) Handles flxPriceChg.AfterSelChange
        flxPriceChg.Select(e.NewRange.r1, 2, True)
    End Sub
End Class
End Namespace
