Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Lists the Outlook contacts with a mobile number that frmSMSBulk read (name, company, number);
''' the ticked ones are taken as recipients.
''' </summary>
Public Class frmSMSBulkOutlook

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        flxContacts.FinishEditing()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
