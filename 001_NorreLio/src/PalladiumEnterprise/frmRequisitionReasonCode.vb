' Dialog for entering a code, a description and an inactive flag. OK is enabled only while both
' text boxes are non-empty, rechecked on load and on every text or checkbox change. OK and Cancel
' set DialogResult and close.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRequisitionReasonCode

   Private Sub frmRequisitionReasonCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' Run once at load so OK starts disabled when the boxes start empty.
      GoodToGo()
   End Sub
#Region "Form Buttons"
   Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
   End Sub
   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub
#End Region
#Region "Change Events"
   Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
      ' Suppressing the key press keeps typed spaces out of the code; pasted text is not checked
      ' here.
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
#End Region
   Private Sub GoodToGo()
      ' A description of only spaces counts as non-empty; code "A" with an empty description
      ' leaves OK disabled.
      If Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 Then
         OK_Button.Enabled = True
      Else
         OK_Button.Enabled = False
      End If
   End Sub

End Class
End Namespace
