Namespace NorreLio.PalladiumEnterprise
Public Class frmDataClear

    Private Sub frmDataClear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'label things according tothe business language
        chkCustWithoutSales.Text = PL_NameCustomer & "s Without Sales (No Date Required)"

        ' Hide and untick the exchange rate option when multicurrency is off, so it can neither be
        ' seen nor left selected.
        If Not PL_MulticurrencyEnabled Then
            chkExchangeRate.Visible = False
            chkExchangeRate.Checked = False
        End If

            Dim DPIW As Integer
            Dim DPIH As Integer

            ' The Graphics object is only needed to read the screen DPI. It is disposed straight
            ' away.
            Using G As System.Drawing.Graphics = Me.CreateGraphics
                DPIW = G.DpiX
                DPIH = G.DpiY
            End Using

            ' Only DPI values strictly between 100 and 125 resize the fonts. For example, 120 DPI
            ' is resized, while 96 and 144 are not. A fractional DpiX is rounded when stored in
            ' the Integer.
            If DPIW > 100 And DPIW < 125 Then
                Dim LanguageList As New List(Of String)
                Dim Change As New FontResize
                FontResize.ChangeFontSize(Me, LanguageList)
            End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Return the OK result and close this screen
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'Return the Cancel result and close this screen
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkCustWithoutSales_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustWithoutSales.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkPaidInvandReceipts_CheckedChanged(sender As Object, e As EventArgs) Handles chkPaidInvandReceipts.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkClearedQUSORO_CheckedChanged(sender As Object, e As EventArgs) Handles chkClearedQUSORO.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkPaidInvandPayments_CheckedChanged(sender As Object, e As EventArgs) Handles chkPaidInvandPayments.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkClearedPO_CheckedChanged(sender As Object, e As EventArgs) Handles chkClearedPO.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkBankRecon_CheckedChanged(sender As Object, e As EventArgs) Handles chkBankRecon.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkCashUp_CheckedChanged(sender As Object, e As EventArgs)
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkInventoryTracking_CheckedChanged(sender As Object, e As EventArgs) Handles chkInventoryTracking.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    Private Sub chkVATDetail_CheckedChanged(sender As Object, e As EventArgs) Handles chkVATDetail.CheckedChanged
        'Make sure that there are no more fields required
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK stays enabled while at least one option box or history year is ticked, and is disabled
    ''' otherwise. The order of the tests does not matter because any single tick returns early. The
    ''' OK button starts disabled in the designer, and this routine is the only place that changes
    ''' it.
    ''' </summary>
    Private Sub GoodToGo()
        'All user input should comply with entry requirements


        'Can Continue.

        'Customers
        If chkCustWithoutSales.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Sales Invoices and Receipts
        If chkPaidInvandReceipts.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Quotations and Sales Order
        If chkClearedQUSORO.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Purchase Invoices and Payments
        If chkPaidInvandPayments.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Requisitions and Purchase Orders
        If chkClearedPO.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Can Continue.

        'Banks
        If chkBankRecon.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Inventory Tracking Data
        If chkInventoryTracking.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'VAT Detail
        If chkVATDetail.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Can Continue.

        'Items Without Sales
        If chkItemsWithoutSales.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Company Log
        If chkCoLog.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Closed POS drawers
        If chkPOSDrawers.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Can Continue.

        'Deposit Slips
        If chkDepositSlips.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Journal Entry Documents
        If chkJEDocuments.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Can Continue.

        'Inventory Assembly
        If chkInvAsm.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Inventory Adjustment
        If chkInvAdj.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Inventory Transfer
        If chkInvTrf.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Can Continue.

        'Check If Any Histroy Checked
        If lvwHistory.CheckedItems.Count > 0 Then
            OK_Button.Enabled = True
            Return
        End If

        'Exchange Rate
        If PL_MulticurrencyEnabled And chkExchangeRate.Checked = True Then
            OK_Button.Enabled = True
            Return
        End If

        'Cant Continue
        OK_Button.Enabled = False

    End Sub

    ''' <summary>
    ''' Each assignment raises CheckedChanged and so reruns GoodToGo, which leaves OK enabled.
    ''' History years are not ticked here and must be picked by hand.
    ''' </summary>
    Private Sub cmdCheckAll_Click(sender As Object, e As EventArgs) Handles cmdCheckAll.Click
        'Tick all checkboxes and options 
        chkCustWithoutSales.Checked = True
        chkPaidInvandReceipts.Checked = True
        chkClearedQUSORO.Checked = True
        chkPaidInvandPayments.Checked = True
        chkClearedPO.Checked = True
        chkBankRecon.Checked = True
        chkInventoryTracking.Checked = True
        chkVATDetail.Checked = True
        chkItemsWithoutSales.Checked = True
        chkCoLog.Checked = True
        chkPOSDrawers.Checked = True
        chkDepositSlips.Checked = True
        chkJEDocuments.Checked = True
        ' This is ticked even when the box is hidden. GoodToGo ignores it unless multicurrency is
        ' on.
        chkExchangeRate.Checked = True
        chkInvAsm.Checked = True
        chkInvAdj.Checked = True
        chkInvTrf.Checked = True
    End Sub

    Private Sub lvwHistory_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwHistory.ItemChecked
        ' ItemChecked is used rather than ItemCheck so that CheckedItems already holds the new
        ' state when GoodToGo runs.
        GoodToGo()
    End Sub

    Private Sub chkItemsWithoutSales_CheckedChanged(sender As Object, e As EventArgs) Handles chkItemsWithoutSales.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkCoLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkCoLog.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPOSDrawers_CheckedChanged(sender As Object, e As EventArgs) Handles chkPOSDrawers.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkDepositSlips_CheckedChanged(sender As Object, e As EventArgs) Handles chkDepositSlips.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkJEDocuments_CheckedChanged(sender As Object, e As EventArgs) Handles chkJEDocuments.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkExchangeRate_CheckedChanged(sender As Object, e As EventArgs) Handles chkExchangeRate.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to chkInvAsm.
    ''' </summary>
    Private Sub chkInvAdj_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvAsm.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to chkInvAdj.
    ''' </summary>
    Private Sub chkInvAsm_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvAdj.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkInvTrf_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvTrf.CheckedChanged
        GoodToGo()
    End Sub
End Class
End Namespace
