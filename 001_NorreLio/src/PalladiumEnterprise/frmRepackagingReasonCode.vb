' Dialog for entering a code and a description, with the OK button enabled only while both text
' boxes hold text. GoodToGo applies that rule when the form loads, on every text change in either
' box and whenever chkInactive is toggled, so the button always matches the current fields. The
' code box rejects typed spaces, and the caller reads the DialogResult set by OK or Cancel.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRepackagingReasonCode

    Private Sub frmRepackagingReasonCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GoodToGo()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown

        ' Setting both Handled and SuppressKeyPress keeps the space out of txtCode, so a typed
        ' code cannot contain spaces.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If

    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged, txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()

        ' Example: code "R1" with an empty description gives lengths 2 and 0, so OK stays
        ' disabled.
        If Len(Me.txtCode.Text) > 0 And Len(Me.txtDesc.Text) > 0 Then
            Me.OK_Button.Enabled = True
        Else
            Me.OK_Button.Enabled = False
        End If

    End Sub

End Class
End Namespace
