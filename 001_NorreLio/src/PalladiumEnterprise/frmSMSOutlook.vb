Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Lists the Outlook contacts with a mobile number that frmSMSMessage read (name, company,
''' number); frmSMSMessage takes the number of the selected line.
''' </summary>
Public Class frmSMSOutlook

    Private Sub lvwOutlook_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwOutlook.DoubleClick
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
