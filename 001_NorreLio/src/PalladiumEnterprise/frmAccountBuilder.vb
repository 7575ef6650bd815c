Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Builds an account number for the account card (frmAccount's cmdBuild): the number in the
''' mask the card accepts (1000-0000 to 5999-9999) and the account's type, in the order of the
''' card's type options (full, sub account, subtotal, group heading, group total).
''' </summary>
Public Class frmAccountBuilder
    Inherits System.Windows.Forms.Form

    Friend WithEvents mskAccount As New MaskedTextBox With {.Mask = "0000-0000", .Location = New Point(120, 12), .Width = 120}
    Friend WithEvents cboAcctType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(120, 40), .Width = 180}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(144, 76)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(226, 76)}

    Public Sub New()
        Me.Text = "Account Builder"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(312, 110)
        Me.StartPosition = FormStartPosition.CenterParent
        cboAcctType.Items.AddRange(New Object() {"Full Account (G)", "Sub Account (A)", "Subtotal (S)", "Group Heading (H)", "Group Total (T)"})
        cboAcctType.SelectedIndex = 0
        Me.Controls.AddRange(New Control() {New Label With {.Text = "Account Number:", .Location = New Point(12, 15), .AutoSize = True}, mskAccount,
                                            New Label With {.Text = "Account Type:", .Location = New Point(12, 43), .AutoSize = True}, cboAcctType, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

End Class
End Namespace
