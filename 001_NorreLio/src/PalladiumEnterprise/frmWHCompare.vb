' Dismisses the form as cancelled when its cancel button is clicked.
Namespace NorreLio.PalladiumEnterprise
Public Class frmWHCompare

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Set before closing so a caller of ShowDialog gets Cancel back.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
End Namespace
