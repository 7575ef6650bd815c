Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The SMS reminder dialog of frmSMSReminders (new and edit): the customer (tblReminders.strCustName
''' holds the customer number), how many months apart the reminder is sent, the next send date and
''' the message. The caller writes tblReminders.
''' </summary>
Public Class frmSMSReminder

    Private Sub FieldsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustNumber.TextChanged, txtMessage.TextChanged
        GoodToGo()
    End Sub

    Private Sub frmSMSReminder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GoodToGo()
    End Sub

    ''' <summary>OK needs a customer and a message.</summary>
    Private Sub GoodToGo()
        OK_Button.Enabled = Len(Trim(txtCustNumber.Text)) > 0 AndAlso Len(Trim(txtMessage.Text)) > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
