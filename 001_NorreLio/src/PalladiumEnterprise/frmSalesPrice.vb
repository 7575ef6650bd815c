' Shows a list of prices as a dialog that closes with OK only after a row is chosen, and lets a
' caller retitle it and its two columns to show vendor costs.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesPrice

    ''' <summary>
    ''' OK starts disabled because no row is selected yet.
    ''' </summary>
    Private Sub frmSalesPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OK_Button.Enabled = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwPrices_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPrices.ItemActivate

        ' Activating a row goes through the OK button's click, so the dialog closes with
        ' DialogResult.OK.
        OK_Button.PerformClick()

    End Sub

    Private Sub lvwPrices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPrices.SelectedIndexChanged
        ' With no row selected, OK stays disabled.
        If lvwPrices.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The first argument sets the second column's header.
    ''' </summary>
    Public Sub SetAsVendorCostForm(ByVal header2 As String, ByVal header1 As String, ByVal formHeader As String)
        ColumnHeader2.Text = header2
        ColumnHeader1.Text = header1
        Me.Text = formHeader
    End Sub

End Class
End Namespace
