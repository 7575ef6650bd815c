' Handles drill-down, layout and printing for the inventory browser form. A double-click on a
' history grid reads the "Document" text of the current row and checks a permission flag on
' PL_oCurrentUser. It then opens the matching document form or workshop window and loads that
' number into it. A tab change hides every filter control, shows the ones that tab uses, and sets
' the header panel height before calling ResizeGrids and RefreshTabs. Printing needs a non-empty
' txtNumber and opens a modal print preview of the grid on the selected tab.
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    ''' <summary>
    ''' The prefix before the first hyphen of the document number chooses the target. "IJB" opens
    ''' the workshop invoice window, and every other prefix opens the sales invoice form. The empty
    ''' Catch swallows any exception, so a failed open shows the user nothing.
    ''' </summary>
    Private Sub fgcSales_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcSales.MouseDoubleClick
        Try
            Dim strNumber As String
            ' GetDataDisplay returns the cell's displayed text. Cols.Item("Document") needs a
            ' column with that name; if it is missing, the exception lands in the empty Catch.
            strNumber = fgcSales.Grid.GetDataDisplay(fgcSales.Grid.Row, fgcSales.Grid.Cols.Item("Document").Index)

            ' A blank cell, such as a cell in an empty row, exits before anything is opened.
            If Len(strNumber) = 0 Then Exit Sub
            ' A number with no hyphen has no prefix to route on, so it is ignored.
            If strNumber.IndexOf("-") = -1 Then Exit Sub

            ' Substring(0, IndexOf("-")) keeps only the text before the first hyphen, so
            ' "IJB-00012" gives "IJB" and "IN-1-2" gives "IN".
            Select Case strNumber.Substring(0, strNumber.IndexOf("-"))
                Case "IJB"
                    'load workshop
                    If Not PL_oCurrentUser.WSInvoice Then Exit Sub
                    ' The view model gets its document number and loading flag and runs
                    ' LoadInvoiceJob(True) first. Only then is the window built around the loaded
                    ' model and shown.
                    Dim vm As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.Invoice, False)
                    vm.DocNumberForNavigate = strNumber
                    vm.IsLoadingJob = True
                    vm.LoadInvoiceJob(True)
                    Dim newQuotationWindow As New Global.Palladium.Views.Workshop.CreateQuotation(vm)
                    newQuotationWindow.Show()
                Case Else
                    ' A missing permission exits silently, with no message to the user.
                    If Not PL_oCurrentUser.ARSalesInvoices Then Exit Sub
                    Dim frm As frmSales
                    ' The form is shown before LoadInv, so the document loads into an already
                    ' visible form. Every WinForms branch in this file uses this show-then-load
                    ' order.
                    frm = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                    frm.Show()
                    frm.LoadInv(strNumber)
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the sales grid, no prefix is checked here. Any non-empty number is opened as a
    ''' purchase invoice through LoadPI.
    ''' </summary>
    Private Sub fgcPurchases_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcPurchases.MouseDoubleClick
        Try
            Dim strNumber As String
            strNumber = fgcPurchases.Grid.GetDataDisplay(fgcPurchases.Grid.Row, fgcPurchases.Grid.Cols.Item("Document").Index)

            If Len(strNumber) = 0 Then Exit Sub
            If Not PL_oCurrentUser.APPurchaseInvoices Then Exit Sub
            Dim frm As frmPurchases = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
            frm.Show()
            frm.LoadPI(strNumber)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Rows in the open orders grid open as purchase orders through LoadDocument, not LoadPI.
    ''' </summary>
    Private Sub fgcOrders_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcOrders.MouseDoubleClick
        Try
            Dim strNumber As String
            strNumber = fgcOrders.Grid.GetDataDisplay(fgcOrders.Grid.Row, fgcOrders.Grid.Cols.Item("Document").Index)

            If Len(strNumber) = 0 Then Exit Sub
            If Not PL_oCurrentUser.APPurchaseOrders Then Exit Sub
            Dim frm As frmPurchases = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
            frm.Show()
            frm.LoadDocument(strNumber)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Routes the transaction grid's document prefix to many forms, and each branch checks its own
    ''' permission flag. The Select has no Case Else, so an unmatched prefix does nothing.
    ''' </summary>
    Private Sub fgcTransactions_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcTransactions.MouseDoubleClick
        Try

            Dim strNumber As String
            strNumber = fgcTransactions.Grid.GetDataDisplay(fgcTransactions.Grid.Row, fgcTransactions.Grid.Cols.Item("Document").Index)
            If Len(strNumber) = 0 Then Exit Sub
            ' A number with no hyphen is ignored here as well, because routing depends entirely on
            ' the prefix.
            If strNumber.IndexOf("-") = -1 Then Exit Sub

            ' Prefixes must match exactly and case-sensitively. For example, "PI-000123" gives
            ' "PI", while "pi-000123" matches no case.
            Select Case strNumber.Substring(0, strNumber.IndexOf("-"))

                Case "GR" 'GRV
                    If Not PL_oCurrentUser.APReceiving Then Exit Sub
                    Dim frm As New frmWHReceiving
                    frm.Show()
                    frm.LoadGRV(strNumber)


                Case "PI" 'Purchase Invoice
                    If Not PL_oCurrentUser.APPurchaseInvoices Then Exit Sub
                    Dim frm As frmPurchases
                    frm = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    frm.Show()
                    frm.LoadPI(strNumber)

                Case "DA" 'Delivery Advice
                    If Not PL_oCurrentUser.ARDeliveryAdvice Then Exit Sub
                    Dim frm As New frmSalesDeliveryAdvice
                    frm.Show()
                    frm.LoadDeliveryAdvice(strNumber)


                Case "IN" 'Sales Invoice
                    If Not PL_oCurrentUser.ARSalesInvoices Then Exit Sub
                    Dim frmnew As frmSales
                    frmnew = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                    frmnew.Show()
                    frmnew.LoadInv(strNumber)

                Case "SO" 'Sales Order
                    If Not PL_oCurrentUser.ARSalesOrders Then Exit Sub
                    Dim frmnew As frmSales
                    frmnew = New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                    frmnew.Show()
                    frmnew.LoadInv(strNumber)

                Case "PO" 'Purchase Order
                    If Not PL_oCurrentUser.APPurchaseOrders Then Exit Sub
                    Dim frm As frmPurchases
                    frm = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                    frm.Show()
                    frm.LoadDocument(strNumber)


                ' Credit notes use the ARSalesInvoices permission and the same frmSales class,
                ' created with SalesType.CreditNote.
                Case "CN" 'Credit Note
                    If Not PL_oCurrentUser.ARSalesInvoices Then Exit Sub
                    Dim frm As frmSales
                    frm = New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                    frm.Show()
                    frm.LoadInv(strNumber)

                ' Purchase returns use the APPurchaseInvoices permission and load through LoadPI,
                ' like purchase invoices.
                Case "DN" 'Purchase Return
                    If Not PL_oCurrentUser.APPurchaseInvoices Then Exit Sub
                    Dim frm As frmPurchases
                    frm = New frmPurchases(frmPurchases.PurchaseType.PurchaseReturns, False)
                    frm.Show()
                    frm.LoadPI(strNumber)

                Case "IAJ" 'Stock Adjustment
                    If Not PL_oCurrentUser.InvAdjustments Then Exit Sub
                    ' Stock counts and stock adjustments share the "IAJ" prefix, so the row's
                    ' "Trans Type" text decides. CompareTo returns 0 only for the text "Stock
                    ' Count", which opens the count form; any other text opens the adjustment
                    ' form.
                    If fgcTransactions.Grid.GetDataDisplay(fgcTransactions.Grid.Row, fgcTransactions.Grid.Cols.Item("Trans Type").Index).CompareTo("Stock Count") = 0 Then
                        Dim frm As frmInvCountNew
                        frm = New frmInvCountNew
                        frm.Show()
                        frm.LoadDocument(strNumber)
                    Else
                        Dim frm As frmInvAdjustments
                        frm = New frmInvAdjustments
                        ' The adjustment type is set before Show and LoadDocument. The "IIR"
                        ' branch uses this same form class with InvIssReq instead.
                        frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.StockAdj)
                        frm.Show()
                        frm.LoadDocument(strNumber)
                    End If


                Case "ITR" 'Warehouse Transfer
                    If Not PL_oCurrentUser.InvTransfer Then Exit Sub
                    Dim frm As frmInvTransfer
                    ' frmInvTransfer takes its mode as a string. The ITR, IBT, BTR and BRC
                    ' branches differ only in this string and in the permission they check.
                    frm = New frmInvTransfer("WarehouseTransfer")
                    frm.Show()
                    frm.LoadTransfer(strNumber)

                Case "IBT" 'Branch Transfer
                    If Not PL_oCurrentUser.IBTBranchTransfer Then Exit Sub
                    Dim frm As frmInvTransfer
                    frm = New frmInvTransfer("BranchTransfer")
                    frm.Show()
                    frm.LoadTransfer(strNumber)

                Case "BTR" 'Bin Transfer
                    If Not PL_oCurrentUser.BinTransfer Then Exit Sub
                    Dim frm As frmInvTransfer
                    frm = New frmInvTransfer("BinTransfer")
                    frm.Show()
                    frm.LoadTransfer(strNumber)

                Case "BRC"
                    If Not PL_oCurrentUser.IBTBranchTransferReceipt Then Exit Sub
                    Dim frm As frmInvTransfer
                    frm = New frmInvTransfer("BranchTransferReceipt")
                    frm.Show()
                    frm.LoadTransfer(strNumber)


                Case "IAS" 'Inventory Assembly
                    If Not PL_oCurrentUser.InvAssembly Then Exit Sub
                    Dim frm As New frmInvAssembly
                    frm.Show()
                    ' LoadDocument on the assembly form takes a second argument, passed here as
                    ' False.
                    frm.LoadDocument(strNumber, False)

                ' This branch repeats the workshop path from the sales grid: the view model is
                ' loaded first, then the window is built around it.
                Case "IJB"
                    'load workshop
                    If Not PL_oCurrentUser.WSInvoice Then Exit Sub
                    Dim vm As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.Invoice, False)
                    vm.DocNumberForNavigate = strNumber
                    vm.IsLoadingJob = True
                    vm.LoadInvoiceJob(True)
                    Dim newQuotationWindow As New Global.Palladium.Views.Workshop.CreateQuotation(vm)
                    newQuotationWindow.Show()
                Case "IR"
                    'load iroc
                    If Not PL_oCurrentUser.WSInventoryIssue Then Exit Sub
                    ' The requisition view model is built with an empty string and two False
                    ' flags. LoadIRHistory fills it before the window is created.
                    Dim vm As New Global.Palladium.ViewModels.InventoryRequisitionViewModel("", False, False)
                    vm.LoadIRHistory(strNumber)
                    Dim irocWindow As New Global.Palladium.Views.Workshop.InventoryRequisition(vm)
                    irocWindow.Show()

                Case "IIR"
                    If Not PL_oCurrentUser.InvIssReq Then Exit Sub
                    Dim frm As frmInvAdjustments
                    frm = New frmInvAdjustments
                    frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.InvIssReq)
                    frm.Show()
                    frm.LoadDocument(strNumber)
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The handler is empty, so a double-click on the profitability grid does nothing.
    ''' </summary>
    Private Sub fgcProfit_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcProfit.MouseDoubleClick
        'not enough rights
    End Sub

    ''' <summary>
    ''' Every optional control is first reset to hidden, with the refresh button at Y 7 and the
    ''' panel at height 78. Tabs not listed below, such as Information or Pricelist, keep that bare
    ''' layout.
    ''' </summary>
    Private Sub tcBrowser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcBrowser.SelectedIndexChanged
        lblFilter.Visible = False
        cboTimeFrame.Visible = False
        pnlDateCriteria.Visible = False
        lblDoubleClick.Visible = False
        lblShowOrders.Visible = False
        cboShowOrders.Visible = False
        gbxCustFilter.Visible = False
        gbxVendFilter.Visible = False
        btnRefresh.Location = New Point(btnRefresh.Location.X, 7)
        pnlMain.Height = 78

        Select Case tcBrowser.SelectedIndex
            ' Sales orders and branch transfer orders show only the order filter and the
            ' double-click hint. Open orders also show the date criteria panel.
            Case tcBrowser.TabPages.IndexOf(tpSalesOrder)
                lblShowOrders.Visible = True
                cboShowOrders.Visible = True
                lblDoubleClick.Visible = True
            Case tcBrowser.TabPages.IndexOf(tpBranchTransferOrders)
                lblShowOrders.Visible = True
                cboShowOrders.Visible = True
                lblDoubleClick.Visible = True
            Case tcBrowser.TabPages.IndexOf(tpOpenOrders)
                lblShowOrders.Visible = True
                cboShowOrders.Visible = True
                pnlDateCriteria.Visible = True
                lblDoubleClick.Visible = True
            Case tcBrowser.TabPages.IndexOf(tpSales), tcBrowser.TabPages.IndexOf(tpQuotes), tcBrowser.TabPages.IndexOf(tpPurchases), tcBrowser.TabPages.IndexOf(tpTransactions)
                ' Tabs with a time-frame filter move the refresh button down to Y 34 from the
                ' reset position of 7.
                btnRefresh.Location = New Point(btnRefresh.Location.X, 34)
                lblFilter.Visible = True
                cboTimeFrame.Visible = True
                pnlDateCriteria.Visible = True
                lblDoubleClick.Visible = True
            ' Stock aging, files, activity and trends get the same filters as the sales group, but
            ' without the double-click hint.
            Case tcBrowser.TabPages.IndexOf(tpStockAging), tcBrowser.TabPages.IndexOf(tpFiles), tcBrowser.TabPages.IndexOf(tpActivity), tcBrowser.TabPages.IndexOf(tpTrends)
                btnRefresh.Location = New Point(btnRefresh.Location.X, 34)
                lblFilter.Visible = True
                cboTimeFrame.Visible = True
                pnlDateCriteria.Visible = True

        End Select

        ' Or evaluates all three comparisons. The customer filter appears on sales, sales orders
        ' and quotes unless blnHideCustFilter is set.
        If tcBrowser.SelectedIndex = tcBrowser.TabPages.IndexOf(tpSales) Or tcBrowser.SelectedIndex = tcBrowser.TabPages.IndexOf(tpSalesOrder) Or tcBrowser.SelectedIndex = tcBrowser.TabPages.IndexOf(tpQuotes) Then
            gbxCustFilter.Visible = Not blnHideCustFilter

            gbxVendFilter.Visible = False

        ElseIf tcBrowser.SelectedIndex = tcBrowser.TabPages.IndexOf(tpPurchases) Or tcBrowser.SelectedIndex = tcBrowser.TabPages.IndexOf(tpOpenOrders) Then
            gbxCustFilter.Visible = False
            gbxVendFilter.Visible = Not blnHideVendFilter

        End If


        ' The panel grows from 78 to 140 whenever either filter group is visible. For example, the
        ' Purchases tab with blnHideVendFilter False gives a height of 140.
        If gbxCustFilter.Visible = True Or gbxVendFilter.Visible = True Then pnlMain.Height = 140

        ' ResizeGrids and RefreshTabs run after the visibility and height are settled, on every
        ' tab change.
        ResizeGrids()
        RefreshTabs()

    End Sub
#End Region

#Region "Button Event Handlers"
    ''' <summary>
    ''' Prints the grid belonging to the selected tab through a modal preview dialog. Grid wrapper
    ''' controls pass their inner .Grid, while plain grids are passed directly.
    ''' </summary>
    Private Sub tsPrint_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPrint.ButtonClick

        'check if an inventory item has been selected by the user
        Try
            ' Throwing inside the Try sends the message through ErrorDialog, and Exit Sub then
            ' stops printing when no item is chosen.
            If Len(txtNumber.Text) = 0 Then Throw New InvalidUserOperationException("Please select an inventory item to continue.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' Trends and Files show an information message instead of a preview. A tab with no
        ' matching Case prints nothing.
        Select Case tcBrowser.SelectedIndex
            Case tcBrowser.TabPages.IndexOf(tpInformation)
                Dim frm As New frmC1PrintPreview(Me.fgInformation)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpPricelist)
                Dim frm As New frmC1PrintPreview(Me.fgPricelists)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpLocations)
                Dim frm As New frmC1PrintPreview(Me.fgLocations)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpSales)
                Dim frm As New frmC1PrintPreview(Me.fgcSales.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpSalesOrder)
                Dim frm As New frmC1PrintPreview(Me.fgcSalesOrders.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpBranchTransferOrders)
                Dim frm As New frmC1PrintPreview(Me.fgcBranchTransferOrders.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpQuotes)
                Dim frm As New frmC1PrintPreview(Me.fgcQuotes.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpStockAging)
                Dim frm As New frmC1PrintPreview(Me.fgcStockAging.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpPurchases)
                Dim frm As New frmC1PrintPreview(Me.fgcPurchases.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpOpenOrders)
                Dim frm As New frmC1PrintPreview(Me.fgcOrders.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpTransactions)
                Dim frm As New frmC1PrintPreview(Me.fgcTransactions.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpProfitability)
                Dim frm As New frmC1PrintPreview(Me.fgcProfit.Grid)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpTargets)
                Dim frm As New frmC1PrintPreview(Me.fgTargets)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpBOM)
                Dim frm As New frmC1PrintPreview(Me.fgBOM)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpUpsellItems)
                Dim frm As New frmC1PrintPreview(Me.fgUpsellItems)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpVendors)
                Dim frm As New frmC1PrintPreview(Me.fgVendors)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpTrends)
                MessageBox.Show("Trends cannot be Printed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case tcBrowser.TabPages.IndexOf(tpNotes)
                Dim frm As New frmC1PrintPreview(Me.fgNotes)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpExtendedDesc)
                Dim frm As New frmC1PrintPreview(Me.fgExtendedDesc)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpFiles)
                MessageBox.Show("Files cannot be Printed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case tcBrowser.TabPages.IndexOf(tpActivity)
                Dim frm As New frmC1PrintPreview(Me.fgActivity)
                frm.ShowDialog()
            Case tcBrowser.TabPages.IndexOf(tpManufacturing)
                ' The Manufacturing tab prints the grid of whichever tcBOM sub-tab is selected.
                ' Any other sub-tab leaves the handler without printing.
                If tcBOM.SelectedTab Is tpgInventory Then
                    Dim frm As New frmC1PrintPreview(Me.fgManInventory)
                    frm.ShowDialog()
                ElseIf tcBOM.SelectedTab Is tpgLabour Then
                    Dim frm As New frmC1PrintPreview(Me.fgManLabour)
                    frm.ShowDialog()
                ElseIf tcBOM.SelectedTab Is tpgMachinery Then
                    Dim frm As New frmC1PrintPreview(Me.fgManMachinery)
                    frm.ShowDialog()
                ElseIf tcBOM.SelectedTab Is tpgOverheads Then
                    Dim frm As New frmC1PrintPreview(Me.fgManOverhead)
                    frm.ShowDialog()
                End If
            ' Internal requisitions use a grid wrapper, so its inner Grid is what gets passed to
            ' the preview.
            Case tcBrowser.TabPages.IndexOf(tpInternalRequisitions)
                Dim frm As New frmC1PrintPreview(Me.fgcInternalRequisitions.Grid)
                frm.ShowDialog()

        End Select

    End Sub

#End Region

End Class
End Namespace
