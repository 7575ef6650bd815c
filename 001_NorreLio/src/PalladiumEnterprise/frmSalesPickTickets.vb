' A dialog whose OK and Cancel buttons set the matching DialogResult and close the form, so a
' ShowDialog caller can read which button was pressed.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesPickTickets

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
