Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks a tax code. The caller fills lvwTaxCode with the codes it allows (code, then description
''' as the first sub-item), shows the dialog and, on OK, reads the picked code from
''' lvwTaxCode.SelectedItems(0).Text (and its description from SubItems(1)).
''' </summary>
Public Class frmTaxCodePicker

    Private Sub frmTaxCodePicker_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If lvwTaxCode.Items.Count > 0 AndAlso lvwTaxCode.SelectedItems.Count = 0 Then lvwTaxCode.Items(0).Selected = True
        lvwTaxCode.Focus()
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        OK_Button.Enabled = lvwTaxCode.SelectedItems.Count > 0
    End Sub

    Private Sub lvwTaxCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwTaxCode.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwTaxCode_DoubleClick(sender As Object, e As EventArgs) Handles lvwTaxCode.DoubleClick
        If OK_Button.Enabled Then OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
