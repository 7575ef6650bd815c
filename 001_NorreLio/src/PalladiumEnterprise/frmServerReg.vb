Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One saved server connection (frmServerRegs fills it and reads it back): where the server is
''' (this computer, another one, or a cloud server with its own login), the SQL login (the default
''' one or the user's), the port and VPN mode.
''' </summary>
Public Class frmServerReg

    Private Sub Location_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocal.CheckedChanged, optRemote.CheckedChanged, optCloud.CheckedChanged
        txtServer.Enabled = Not optLocal.Checked
        txtCloudUser.Enabled = optCloud.Checked
        txtCloudPassword.Enabled = optCloud.Checked
    End Sub

    Private Sub Login_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDefaultPwd.CheckedChanged, optUserDefined.CheckedChanged
        txtUser.Enabled = optUserDefined.Checked
        txtPassword.Enabled = optUserDefined.Checked
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
