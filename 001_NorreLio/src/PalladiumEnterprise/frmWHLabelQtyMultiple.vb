' Dialog that puts the customer name into a cell of its labels grid when it loads, then closes
' with an OK or Cancel result for the caller to read.
Namespace NorreLio.PalladiumEnterprise
Public Class frmWHLabelQtyMultiple

    Private Sub frmWHLabelQtyMultiple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        flxLabels(0, 1) = mSystemVariables.PL_NameCustomer
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The result is set before closing so a caller using ShowDialog receives OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
