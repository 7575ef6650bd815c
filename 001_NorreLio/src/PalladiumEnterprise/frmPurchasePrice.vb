' A price-picking dialog: the user selects a row in lvwPrices, and the caller learns the outcome
' only from DialogResult. Load relabels column 1 with the vendor name setting and disables OK.
' SetAsVendorCostForm lets a caller retitle the form and two column headers.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasePrice
    Private Sub frmSalesPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvwPrices.Columns(1).Text = mSystemVariables.PL_NameVendors
        ' OK stays disabled until a row is selected.
        OK_Button.Enabled = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwPrices_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPrices.ItemActivate
        ' Activating a row goes through OK's click handler, so it returns OK exactly as the button
        ' does.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwPrices_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPrices.SelectedIndexChanged

        ' Clearing the selection disables OK again.
        If Me.lvwPrices.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Return
        End If

        OK_Button.Enabled = True

    End Sub

    Public Sub SetAsVendorCostForm(ByVal header2 As String, ByVal header1 As String, ByVal formHeader As String)
        Me.ColumnHeader2.Text = header2
        Me.ColumnHeader1.Text = header1
        Me.Text = formHeader
    End Sub
End Class
End Namespace
