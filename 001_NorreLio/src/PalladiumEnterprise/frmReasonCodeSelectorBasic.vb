' Modal dialog that shows the current user's name when it loads and closes with OK or Cancel as
' its DialogResult, for the caller to read after ShowDialog returns.
Namespace NorreLio.PalladiumEnterprise
Public Class frmReasonCodeSelectorBasic

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmReasonCodeSelectorBasic_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' mSystemVariables.PL_oCurrentUser must be set before the form loads, because its UserName
        ' is read here.
        Me.txtUser.Text = mSystemVariables.PL_oCurrentUser.UserName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
