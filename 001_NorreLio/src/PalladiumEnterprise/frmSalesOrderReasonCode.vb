' A dialog that reports OK or Cancel through DialogResult and then closes. OK stays enabled only
' while both txtCode and txtDesc hold text, and GoodToGo rechecks this on load and whenever either
' text box or chkInactive changes.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesOrderReasonCode

    Private Sub frmSalesOrderReasonCode_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        GoodToGo()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtCode_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown

        'Spaces are not allowed in the code
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            ' Suppressing the key press stops the space reaching txtCode, but only typed spaces
            ' are blocked; pasted text passes this handler.
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As System.EventArgs) Handles txtCode.TextChanged, txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Len counts any character, so a description of only spaces, such as " " with length 1,
        ' still enables OK.
        If Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

End Class
End Namespace
