Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Asks for the new company's name (SetupNewCompany). OK creates the company's empty database,
''' paldb followed by the name, and points cn at it, so SetupNewCompany builds the company there.
''' </summary>
Public Class frmCompanyNew

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            mSystemVariables.MainForm.CreateCompanyDatabase(New clServerSet(clServerSet.PalladiumApplication.Palladium), txtName.Text.Trim)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        OK_Button.Enabled = Len(txtName.Text.Trim) > 0
    End Sub

End Class
End Namespace
