' Builds a contract billing invoice window entirely in code rather than from markup. Each control
' is declared as a WithEvents field, and InitializeComponent nests them into menus, three toolbar
' trays, a header WrapPanel, a four-tab TabControl and a totals WrapPanel inside one DockPanel.
' That method then hooks window, grid, editor and checkbox events to handler methods of the class.
' The items grid binds its columns by FieldName to the properties of TestObject, so the column
' FieldName strings and the TestObject property names must stay identical. The DockPanel docks the
' menu, the trays and the header to the top and the totals to the bottom before the tab control is
' added last, so the tabs fill the remaining centre.
Imports Palladium.Controls
Imports Palladium.BusinessService
Imports Palladium.Common
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.PalladiumEnterprise.PalProcedureDAO
Imports NorreLio.PalladiumEnterprise.PalFunctionDAO
Imports NorreLio.PalladiumEnterprise.frmPurchaseReport
Imports NorreLio.PalladiumEnterprise.PalUserDAO
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Imaging
Imports DevExpress.Xpf.Grid
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Grid.LookUp
Imports DevExpress.Xpo
Imports DevExpress.Printing
Imports System.Windows.Interop
Imports WpfControls = System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Declaration"

    ''' <summary>
    ''' The explicit values fix each member's integer, so converting to or from Integer gives the
    ''' same result even if members are reordered or inserted.
    ''' </summary>
    Friend Enum SalesType
        Invoice = 0
        SalesOrder = 1
        Quote = 2
        CreditRequest = 3
        CreditNote = 4
        ''' <summary>
        ''' ContractBillInvoice is the highest value, 5, and is appended after the credit types
        ''' rather than grouped with Invoice.
        ''' </summary>
        ContractBillInvoice = 5
    End Enum
#End Region

#Region "Controls"
    ''' <summary>
    ''' Top menu bar holding only File and Edit; the navigation and user-entered report items are
    ''' placed under Edit rather than in a menu of their own.
    ''' </summary>
    Friend WithEvents mnuStrip As New WpfControls.Menu
    Friend WithEvents mnuFile As New WpfControls.MenuItem
    Friend WithEvents mnuFileNew As New WpfControls.MenuItem
    Friend WithEvents mnuFileOpen As New WpfControls.MenuItem
    Friend WithEvents mnuFileRecord As New WpfControls.MenuItem
    Friend WithEvents mnuFilePrint As New WpfControls.MenuItem
    Friend WithEvents mnuFilePreview As New WpfControls.MenuItem
    Friend WithEvents mnuFileEmail As New WpfControls.MenuItem
    Friend WithEvents mnuFileFormsSetup As New WpfControls.MenuItem
    Friend WithEvents mnuFileClose As New WpfControls.MenuItem
    Friend WithEvents mnuEdit As New WpfControls.MenuItem
    Friend WithEvents mnuEditAdjust As New WpfControls.MenuItem
    Friend WithEvents mnuNavPrevious As New WpfControls.MenuItem
    Friend WithEvents mnuNavNext As New WpfControls.MenuItem
    Friend WithEvents mnuNavPreviousNumber As New WpfControls.MenuItem
    Friend WithEvents mnuNavNextNumber As New WpfControls.MenuItem
    Friend WithEvents mnuNavHome As New WpfControls.MenuItem
    Friend WithEvents mnuReportUserEntered As New WpfControls.MenuItem
    ''' <summary>
    ''' Tray hosting tbMain, the first toolbar row, with new, open, previous, next, adjust, files
    ''' and CRM buttons in that order.
    ''' </summary>
    Friend WithEvents tbtMain As New WpfControls.ToolBarTray
    Friend WithEvents tbMain As New WpfControls.ToolBar
    Friend WithEvents btnNew As New WpfControls.Button
    Friend WithEvents btnOpen As New WpfControls.Button
    Friend WithEvents btnPrev As New WpfControls.Button
    Friend WithEvents btnNext As New WpfControls.Button
    Friend WithEvents btnAdjust As New WpfControls.Button
    Friend WithEvents btnFiles As New WpfControls.Button
    ''' <summary>
    ''' Set as the content of btnFiles, so it must not be added to any other panel: a WPF element
    ''' can have only one logical parent.
    ''' </summary>
    Friend WithEvents lblAttchFile As New WpfControls.Label
    Friend WithEvents btnCRM As New WpfControls.Button
    ''' <summary>
    ''' Serves as the content of btnCRM, under the same single-parent rule as lblAttchFile.
    ''' </summary>
    Friend WithEvents lblCRM As New WpfControls.TextBlock
    Friend WithEvents tbtMainSub As New WpfControls.ToolBarTray
    Friend WithEvents tbMainSub As New WpfControls.ToolBar
    ''' <summary>
    ''' Its content is txtRecord, which is therefore tied to this button.
    ''' </summary>
    Friend WithEvents btnRecord As New WpfControls.Button
    Friend WithEvents txtRecord As New WpfControls.TextBlock
    ''' <summary>
    ''' A one-item Menu that hosts btnPrint1, so the print button opens a dropdown holding preview
    ''' and e-mail.
    ''' </summary>
    Friend WithEvents bmnuPrintMain1 As New WpfControls.Menu
    Friend WithEvents brdMenuButton As New WpfControls.Border
    ''' <summary>
    ''' A MenuItem despite its name; its Header is brdMenuButton and its children are
    ''' bmnuPrintPreview and bmnuEMail.
    ''' </summary>
    Friend WithEvents btnPrint1 As New WpfControls.MenuItem
    Friend WithEvents bmnuPrintPreview As New WpfControls.MenuItem
    Friend WithEvents bmnuEMail As New WpfControls.MenuItem
    ''' <summary>
    ''' Sits in the second toolbar row after the print menu.
    ''' </summary>
    Friend WithEvents txtPrintPages As New WpfControls.TextBox
    Friend WithEvents btnUserEntered As New WpfControls.Button
    Friend WithEvents btnHome As New WpfControls.Button
    Friend WithEvents tbtSub As New WpfControls.ToolBarTray
    Friend WithEvents tbSub As New WpfControls.ToolBar
    ''' <summary>
    ''' Payment selector on the third toolbar row, followed by the split-payment group.
    ''' </summary>
    Friend WithEvents cboPayment As New WpfControls.ComboBox
    ''' <summary>
    ''' A StackPanel despite its name; it groups btnSplitPayment1 with txtAccountNumber so both sit
    ''' together on the payment toolbar.
    ''' </summary>
    Friend WithEvents btnSplitPayment As New WpfControls.StackPanel
    Friend WithEvents btnSplitPayment1 As New WpfControls.Button
    Friend WithEvents txtAccountNumber As New WpfControls.TextBlock
    ''' <summary>
    ''' The header controls from here to chkBitInactive are added to a WrapPanel in declaration
    ''' order, so that order decides where each one wraps on resize.
    ''' </summary>
    Friend WithEvents lblCustomer As New WpfControls.Label
    Friend WithEvents txtCustomerNumber As New WpfControls.TextBox
    Friend WithEvents cmdFindCustomers As New WpfControls.Button
    Friend WithEvents txtCustomerInfo As New WpfControls.TextBox
    Friend WithEvents lblShipTo As New WpfControls.Label
    Friend WithEvents cboDelLocations As New WpfControls.ComboBox
    Friend WithEvents txtShipTo As New WpfControls.TextBox
    Friend WithEvents cmdFindLocation As New WpfControls.Button
    Friend WithEvents tslMainCoName As New WpfControls.Label
    Friend WithEvents tslCoName As New WpfControls.TextBlock
    Friend WithEvents lblDocType As New WpfControls.Label
    Friend WithEvents txtStatsAccBalance As New WpfControls.TextBox
    Friend WithEvents btnStatsAccBalance As New WpfControls.Button
    Friend WithEvents txtStatsOpenOrders As New WpfControls.TextBox
    Friend WithEvents btnStatsOpenOrders As New WpfControls.Button
    Friend WithEvents txtStatsOpenQuotes As New WpfControls.TextBox
    Friend WithEvents btnStatsOpenQuotes As New WpfControls.Button
    Friend WithEvents lblStatsCreditAvailable As New WpfControls.Label
    Friend WithEvents txtStatsCreditAvailable As New WpfControls.TextBox
    Friend WithEvents btnStatsCreditAvailable As New WpfControls.Button
    ''' <summary>
    ''' Added to the header before lblDocNumber, so in the WrapPanel this box appears ahead of its
    ''' label, and likewise for the create date and reference pairs that follow.
    ''' </summary>
    Friend WithEvents txtDocNumber As New WpfControls.TextBox
    Friend WithEvents lblDocNumber As New WpfControls.Label
    Friend WithEvents dtpCreateDate As New DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents lblContractCreateDate As New WpfControls.Label
    Friend WithEvents txtReferrence As New WpfControls.TextBox
    Friend WithEvents lblReferrence As New WpfControls.Label
    Friend WithEvents lblAdditionalInfo As New WpfControls.Label
    Friend WithEvents txtAdditionalInfo As New WpfControls.TextBox
    Friend WithEvents chkBitInactive As New WpfControls.CheckBox
    ''' <summary>
    ''' Holds the items, notes, options and contract details tabs in that order, and is added last
    ''' to the DockPanel so it takes the space between header and totals.
    ''' </summary>
    Friend WithEvents tcAssets As New WpfControls.TabControl
    Friend WithEvents tiDocItems As New WpfControls.TabItem
    ''' <summary>
    ''' Row objects must expose properties named exactly as each column's FieldName; TestObject
    ''' supplies all of them.
    ''' </summary>
    Friend WithEvents dgDocItems As New GridControl
    ''' <summary>
    ''' Edits through btnNumbers, whose default button is handled by ButtonRemove_Click.
    ''' </summary>
    Friend WithEvents strNumbers As New GridColumn
    Friend WithEvents btnNumbers As New DevExpress.Xpf.Editors.Settings.ButtonEditSettings
    ''' <summary>
    ''' Edits through btnLocations, whose default button is handled by btnLocation_Click.
    ''' </summary>
    Friend WithEvents strLocations As New GridColumn
    Friend WithEvents btnLocations As New DevExpress.Xpf.Editors.Settings.ButtonEditSettings
    Friend WithEvents strDescription As New GridColumn
    Friend WithEvents strQty As New GridColumn
    Friend WithEvents strUnit As New GridColumn
    Friend WithEvents strPrice As New GridColumn
    ''' <summary>
    ''' Hooked for PreviewTextInput to NumericTextBoxInput and LostFocus to txtCalc_Click, so input
    ''' filtering and recalculation are attached to the column object itself.
    ''' </summary>
    Friend WithEvents strDiscount As New GridColumn
    ''' <summary>
    ''' Uses btnTaxCode as its editor and is validated by strTaxCodes_Validate before a value is
    ''' committed.
    ''' </summary>
    Friend WithEvents strTaxCodes As New GridColumn
    Friend WithEvents btnTaxCode As New DevExpress.Xpf.Editors.Settings.ButtonEditSettings
    Friend WithEvents strTaxs As New GridColumn
    Friend WithEvents strAmount As New GridColumn
    ''' <summary>
    ''' Bound to TestObject.strTaxObject, which is typed Object rather than String.
    ''' </summary>
    Friend WithEvents strTaxObject As New GridColumn
    Friend WithEvents strStockQty As New GridColumn
    Friend WithEvents strDiscountTax As New GridColumn
    Friend WithEvents strSellStockUnit As New GridColumn
    ''' <summary>
    ''' Bound to an Integer property despite the str prefix.
    ''' </summary>
    Friend WithEvents strInvType As New GridColumn
    Friend WithEvents blnIsInserted As New GridColumn
    Friend WithEvents decMass As New GridColumn
    Friend WithEvents decVolumetricWeight As New GridColumn
    Friend WithEvents strUnitOfMeasure As New GridColumn
    Friend WithEvents bitDelCost As New GridColumn
    Friend WithEvents intBillingMethod As New GridColumn
    Friend WithEvents decBuyoutCost As New GridColumn
    Friend WithEvents bitVisible As New GridColumn
    ''' <summary>
    ''' Its FieldName is IsUseMTV, not bitMTV, so renaming TestObject.IsUseMTV breaks this binding
    ''' without a compile error.
    ''' </summary>
    Friend WithEvents bitMTV As New GridColumn
    ''' <summary>
    ''' Its FieldName is MinTaxAmount, matching the TestObject property rather than this field name.
    ''' </summary>
    Friend WithEvents decMinTaxAmount As New GridColumn
    ''' <summary>
    ''' The grid's only view; it carries insertRowItem and deleteRowItem in its cell context menu
    ''' and raises the row, editor, focus and key events that InitializeComponent routes to
    ''' handlers.
    ''' </summary>
    Friend WithEvents tableView1 As New TableView
    ''' <summary>
    ''' Added to RowCellMenuCustomizations, so it appears when a row cell is right-clicked; its
    ''' click goes to insertRowItem_ItemClick.
    ''' </summary>
    Friend WithEvents insertRowItem As New DevExpress.Xpf.Bars.BarButtonItem
    ''' <summary>
    ''' Likewise shown in the cell context menu; its click goes to deleteRowItem_ItemClick_1.
    ''' </summary>
    Friend WithEvents deleteRowItem As New DevExpress.Xpf.Bars.BarButtonItem
    Friend WithEvents tiDocNotes As New WpfControls.TabItem
    Friend WithEvents txtNotes As New WpfControls.TextBox
    Friend WithEvents tiDocOptions As New WpfControls.TabItem
    ''' <summary>
    ''' The options tab places each label directly before its combo for fields 1 to 12 in one
    ''' WrapPanel.
    ''' </summary>
    Friend WithEvents lblField1 As New WpfControls.Label
    Friend WithEvents cboField1 As New WpfControls.ComboBox
    Friend WithEvents lblField2 As New WpfControls.Label
    Friend WithEvents cboField2 As New WpfControls.ComboBox
    Friend WithEvents lblField3 As New WpfControls.Label
    Friend WithEvents cboField3 As New WpfControls.ComboBox
    Friend WithEvents lblField4 As New WpfControls.Label
    Friend WithEvents cboField4 As New WpfControls.ComboBox
    Friend WithEvents lblField5 As New WpfControls.Label
    Friend WithEvents cboField5 As New WpfControls.ComboBox
    Friend WithEvents lblField6 As New WpfControls.Label
    Friend WithEvents cboField6 As New WpfControls.ComboBox
    Friend WithEvents lblField7 As New WpfControls.Label
    Friend WithEvents cboField7 As New WpfControls.ComboBox
    Friend WithEvents lblField8 As New WpfControls.Label
    Friend WithEvents cboField8 As New WpfControls.ComboBox
    Friend WithEvents lblField9 As New WpfControls.Label
    Friend WithEvents cboField9 As New WpfControls.ComboBox
    Friend WithEvents lblField10 As New WpfControls.Label
    Friend WithEvents cboField10 As New WpfControls.ComboBox
    Friend WithEvents lblField11 As New WpfControls.Label
    Friend WithEvents cboField11 As New WpfControls.ComboBox
    Friend WithEvents lblField12 As New WpfControls.Label
    Friend WithEvents cboField12 As New WpfControls.ComboBox
    ''' <summary>
    ''' Both date labels are added before both date editors, so fields 13 and 14 do not alternate
    ''' label and editor as fields 1 to 12 do.
    ''' </summary>
    Friend WithEvents lblField13 As New WpfControls.Label
    Friend WithEvents lblField14 As New WpfControls.Label
    Friend WithEvents dtpField13 As New DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents dtpField14 As New DevExpress.Xpf.Editors.DateEdit
    ''' <summary>
    ''' Stacks GroupBox3, GroupBox4 and GroupBox5 vertically as the contract template, billing
    ''' schedule and price increase sections.
    ''' </summary>
    Friend WithEvents tbContDetails As New WpfControls.TabItem
    Friend WithEvents GroupBox3 As New WpfControls.GroupBox
    Friend WithEvents lblContractTemplate As New WpfControls.Label
    ''' <summary>
    ''' Shares pnlContractTemplate with the setup date, in GroupBox3.
    ''' </summary>
    Friend WithEvents cboContratType As New WpfControls.ComboBox
    Friend WithEvents lblSetUpDate As New WpfControls.Label
    Friend WithEvents dtpSetUpDate As New DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents GroupBox4 As New WpfControls.GroupBox
    ''' <summary>
    ''' The billing schedule panel stacks three labels, the frequency combo, the next-date label and
    ''' then all three date editors, so labels and editors are not adjacent.
    ''' </summary>
    Friend WithEvents lblBillingSchedule As New WpfControls.Label
    Friend WithEvents lblBillingEndDate As New WpfControls.Label
    Friend WithEvents lblBillingPeriod As New WpfControls.Label
    Friend WithEvents cboFrequency As New WpfControls.ComboBox
    Friend WithEvents lblNextBillingDate As New WpfControls.Label
    Friend WithEvents dtpBillingSheduleDate As New DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents dtpBillingEndDate As New DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents dtpNextBillingDate As New DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents GroupBox5 As New WpfControls.GroupBox
    ''' <summary>
    ''' Checked and Unchecked go to separate handlers, so each direction of the toggle is handled on
    ''' its own.
    ''' </summary>
    Friend WithEvents chkIncrease As New WpfControls.CheckBox
    Friend WithEvents lblBillTo As New WpfControls.Label
    ''' <summary>
    ''' A SpinEdit whose PreviewTextInput is routed to txtContractPrice_PreviewTextInput to screen
    ''' typed characters.
    ''' </summary>
    Friend WithEvents txtContractPrice As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblIncreaseStartDate As New WpfControls.Label
    Friend WithEvents dtpIncreaseStartDate As New DevExpress.Xpf.Editors.DateEdit
    ''' <summary>
    ''' The totals controls from here to cboSalesPerson fill a WrapPanel docked to the bottom, in
    ''' declaration order.
    ''' </summary>
    Friend WithEvents lblMarginTotal As New WpfControls.Label
    Friend WithEvents nudMarginTotal As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents btnItemsWeight As New WpfControls.Button
    Friend WithEvents nudWeightCL As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents cboDeliveryMethod As New WpfControls.ComboBox
    Friend WithEvents nudVolumetricCL As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudMatrixSubTotal As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudSubTotal As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudDiscount As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblSubTotal As New WpfControls.Label
    Friend WithEvents lblDiscount As New WpfControls.Label
    Friend WithEvents lblDeliveryCost As New WpfControls.Label
    Friend WithEvents btnDeliveryCost As New WpfControls.Button
    Friend WithEvents nudDeliveryCost As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblTax As New WpfControls.Label
    Friend WithEvents nudTax As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblTotal As New WpfControls.Label
    Friend WithEvents nudTotal As New DevExpress.Xpf.Editors.SpinEdit
    ''' <summary>
    ''' A second discount editor placed in the totals panel between nudTotal and nudTaxVat.
    ''' </summary>
    Friend WithEvents nudDiscount_Copy As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudTaxVat As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblWHInfo As New WpfControls.Label
    Friend WithEvents lblTerms As New WpfControls.Label
    Friend WithEvents cboTerms As New WpfControls.ComboBox
    Friend WithEvents lblDepartment As New WpfControls.Label
    Friend WithEvents cboDepartment As New WpfControls.ComboBox
    Friend WithEvents lblExchange As New WpfControls.Label
    ''' <summary>
    ''' Paired with cmdExchange, which follows it in the totals panel.
    ''' </summary>
    Friend WithEvents nudExchange As New DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents cmdExchange As New WpfControls.Button
    Friend WithEvents lblSalesPersonName As New WpfControls.Label
    Friend WithEvents cboSalesPerson As New WpfControls.ComboBox
#End Region

#Region "Layout"
    Private Sub InitializeComponent()
        Dim pnlRoot As New WpfControls.DockPanel
        Dim pnlHeader As New WpfControls.WrapPanel
        Dim pnlOptions As New WpfControls.WrapPanel
        Dim pnlDetails As New WpfControls.StackPanel
        Dim pnlContractTemplate As New WpfControls.StackPanel
        Dim pnlBillingSchedule As New WpfControls.StackPanel
        Dim pnlIncrease As New WpfControls.StackPanel
        Dim pnlTotals As New WpfControls.WrapPanel

        frmContractBill = Me

        ' menu
        For Each item As WpfControls.MenuItem In New WpfControls.MenuItem() {mnuFileNew, mnuFileOpen, mnuFileRecord, mnuFilePrint, mnuFilePreview, mnuFileEmail, mnuFileFormsSetup, mnuFileClose}
            mnuFile.Items.Add(item)
        Next
        For Each item As WpfControls.MenuItem In New WpfControls.MenuItem() {mnuEditAdjust, mnuNavPrevious, mnuNavNext, mnuNavPreviousNumber, mnuNavNextNumber, mnuNavHome, mnuReportUserEntered}
            mnuEdit.Items.Add(item)
        Next
        mnuStrip.Items.Add(mnuFile)
        mnuStrip.Items.Add(mnuEdit)

        ' main toolbar
        btnFiles.Content = lblAttchFile
        btnCRM.Content = lblCRM
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {btnNew, btnOpen, btnPrev, btnNext, btnAdjust, btnFiles, btnCRM}
            tbMain.Items.Add(element)
        Next
        tbtMain.ToolBars.Add(tbMain)

        ' record and print toolbar
        btnRecord.Content = txtRecord
        btnPrint1.Header = brdMenuButton
        btnPrint1.Items.Add(bmnuPrintPreview)
        btnPrint1.Items.Add(bmnuEMail)
        bmnuPrintMain1.Items.Add(btnPrint1)
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {btnRecord, bmnuPrintMain1, txtPrintPages, btnUserEntered, btnHome}
            tbMainSub.Items.Add(element)
        Next
        tbtMainSub.ToolBars.Add(tbMainSub)

        ' payment toolbar
        btnSplitPayment.Children.Add(btnSplitPayment1)
        btnSplitPayment.Children.Add(txtAccountNumber)
        tbSub.Items.Add(cboPayment)
        tbSub.Items.Add(btnSplitPayment)
        tbtSub.ToolBars.Add(tbSub)

        ' document header
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {lblCustomer, txtCustomerNumber, cmdFindCustomers, txtCustomerInfo, lblShipTo, cboDelLocations, txtShipTo, cmdFindLocation, tslMainCoName, tslCoName, lblDocType, txtStatsAccBalance, btnStatsAccBalance, txtStatsOpenOrders, btnStatsOpenOrders, txtStatsOpenQuotes, btnStatsOpenQuotes, lblStatsCreditAvailable, txtStatsCreditAvailable, btnStatsCreditAvailable, txtDocNumber, lblDocNumber, dtpCreateDate, lblContractCreateDate, txtReferrence, lblReferrence, lblAdditionalInfo, txtAdditionalInfo, chkBitInactive}
            pnlHeader.Children.Add(element)
        Next

        ' document items
        strNumbers.FieldName = "strNumbers"
        strNumbers.EditSettings = btnNumbers
        strLocations.FieldName = "strLocations"
        strLocations.EditSettings = btnLocations
        strDescription.FieldName = "strDescription"
        strQty.FieldName = "strQty"
        strUnit.FieldName = "strUnit"
        strPrice.FieldName = "strPrice"
        strDiscount.FieldName = "strDiscount"
        strTaxCodes.FieldName = "strTaxCodes"
        strTaxCodes.EditSettings = btnTaxCode
        strTaxs.FieldName = "strTaxs"
        strAmount.FieldName = "strAmount"
        strTaxObject.FieldName = "strTaxObject"
        strStockQty.FieldName = "strStockQty"
        strDiscountTax.FieldName = "strDiscountTax"
        strSellStockUnit.FieldName = "strSellStockUnit"
        strInvType.FieldName = "strInvType"
        blnIsInserted.FieldName = "blnIsInserted"
        decMass.FieldName = "decMass"
        decVolumetricWeight.FieldName = "decVolumetricWeight"
        strUnitOfMeasure.FieldName = "strUnitOfMeasure"
        bitDelCost.FieldName = "bitDelCost"
        intBillingMethod.FieldName = "intBillingMethod"
        decBuyoutCost.FieldName = "decBuyoutCost"
        bitVisible.FieldName = "bitVisible"
        bitMTV.FieldName = "IsUseMTV"
        decMinTaxAmount.FieldName = "MinTaxAmount"
        For Each column As GridColumn In New GridColumn() {strNumbers, strLocations, strDescription, strQty, strUnit, strPrice, strDiscount, strTaxCodes, strTaxs, strAmount, strTaxObject, strStockQty, strDiscountTax, strSellStockUnit, strInvType, blnIsInserted, decMass, decVolumetricWeight, strUnitOfMeasure, bitDelCost, intBillingMethod, decBuyoutCost, bitVisible, bitMTV, decMinTaxAmount}
            dgDocItems.Columns.Add(column)
        Next
        tableView1.RowCellMenuCustomizations.Add(insertRowItem)
        tableView1.RowCellMenuCustomizations.Add(deleteRowItem)
        dgDocItems.View = tableView1
        tiDocItems.Content = dgDocItems

        ' notes
        tiDocNotes.Content = txtNotes

        ' options
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {lblField1, cboField1, lblField2, cboField2, lblField3, cboField3, lblField4, cboField4, lblField5, cboField5, lblField6, cboField6, lblField7, cboField7, lblField8, cboField8, lblField9, cboField9, lblField10, cboField10, lblField11, cboField11, lblField12, cboField12, lblField13, lblField14, dtpField13, dtpField14}
            pnlOptions.Children.Add(element)
        Next
        tiDocOptions.Content = pnlOptions

        ' contract details
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {lblContractTemplate, cboContratType, lblSetUpDate, dtpSetUpDate}
            pnlContractTemplate.Children.Add(element)
        Next
        GroupBox3.Content = pnlContractTemplate
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {lblBillingSchedule, lblBillingEndDate, lblBillingPeriod, cboFrequency, lblNextBillingDate, dtpBillingSheduleDate, dtpBillingEndDate, dtpNextBillingDate}
            pnlBillingSchedule.Children.Add(element)
        Next
        GroupBox4.Content = pnlBillingSchedule
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {chkIncrease, lblBillTo, txtContractPrice, lblIncreaseStartDate, dtpIncreaseStartDate}
            pnlIncrease.Children.Add(element)
        Next
        GroupBox5.Content = pnlIncrease
        pnlDetails.Children.Add(GroupBox3)
        pnlDetails.Children.Add(GroupBox4)
        pnlDetails.Children.Add(GroupBox5)
        tbContDetails.Content = pnlDetails

        tcAssets.Items.Add(tiDocItems)
        tcAssets.Items.Add(tiDocNotes)
        tcAssets.Items.Add(tiDocOptions)
        tcAssets.Items.Add(tbContDetails)

        ' totals
        For Each element As System.Windows.UIElement In New System.Windows.UIElement() {lblMarginTotal, nudMarginTotal, btnItemsWeight, nudWeightCL, cboDeliveryMethod, nudVolumetricCL, nudMatrixSubTotal, nudSubTotal, nudDiscount, lblSubTotal, lblDiscount, lblDeliveryCost, btnDeliveryCost, nudDeliveryCost, lblTax, nudTax, lblTotal, nudTotal, nudDiscount_Copy, nudTaxVat, lblWHInfo, lblTerms, cboTerms, lblDepartment, cboDepartment, lblExchange, nudExchange, cmdExchange, lblSalesPersonName, cboSalesPerson}
            pnlTotals.Children.Add(element)
        Next

        ' window
        WpfControls.DockPanel.SetDock(mnuStrip, WpfControls.Dock.Top)
        WpfControls.DockPanel.SetDock(tbtMain, WpfControls.Dock.Top)
        WpfControls.DockPanel.SetDock(tbtMainSub, WpfControls.Dock.Top)
        WpfControls.DockPanel.SetDock(tbtSub, WpfControls.Dock.Top)
        WpfControls.DockPanel.SetDock(pnlHeader, WpfControls.Dock.Top)
        WpfControls.DockPanel.SetDock(pnlTotals, WpfControls.Dock.Bottom)
        pnlRoot.Children.Add(mnuStrip)
        pnlRoot.Children.Add(tbtMain)
        pnlRoot.Children.Add(tbtMainSub)
        pnlRoot.Children.Add(tbtSub)
        pnlRoot.Children.Add(pnlHeader)
        pnlRoot.Children.Add(pnlTotals)
        pnlRoot.Children.Add(tcAssets)
        Me.Content = pnlRoot

        ' events
        AddHandler frmContractBill.SizeChanged, AddressOf frmContractBill_SizeChanged
        AddHandler frmContractBill.StateChanged, AddressOf frmContractBill_StateChanged
        AddHandler txtCustomerNumber.TextChanged, AddressOf txtCustomerNumber_TextChanged
        AddHandler txtShipTo.TextChanged, AddressOf txtShipTo_TextChanged
        AddHandler btnNumbers.DefaultButtonClick, AddressOf ButtonRemove_Click
        AddHandler btnLocations.DefaultButtonClick, AddressOf btnLocation_Click
        AddHandler strDiscount.PreviewTextInput, AddressOf NumericTextBoxInput
        AddHandler strDiscount.LostFocus, AddressOf txtCalc_Click
        AddHandler strTaxCodes.Validate, AddressOf strTaxCodes_Validate
        AddHandler btnTaxCode.DefaultButtonClick, AddressOf btnTaxCode_Click
        AddHandler tableView1.InitNewRow, AddressOf TableView_InitNewRow
        AddHandler tableView1.CellValueChanged, AddressOf tableView1_CellValueChanged_1
        AddHandler tableView1.ShowingEditor, AddressOf TableView_ShowingEditor
        AddHandler tableView1.ShownEditor, AddressOf TableView_ShownEditor
        AddHandler tableView1.HiddenEditor, AddressOf tableView1_HiddenEditor
        AddHandler tableView1.PreviewKeyDown, AddressOf tableView1_PreviewKeyDown
        AddHandler tableView1.FocusedColumnChanged, AddressOf tableView1_FocusedColumnChanged
        AddHandler tableView1.FocusedRowChanged, AddressOf tableView1_FocusedRowChanged
        AddHandler insertRowItem.ItemClick, AddressOf insertRowItem_ItemClick
        AddHandler deleteRowItem.ItemClick, AddressOf deleteRowItem_ItemClick_1
        AddHandler chkIncrease.Checked, AddressOf chkIncrease_Checked
        AddHandler chkIncrease.Unchecked, AddressOf chkIncrease_Unchecked
        AddHandler txtContractPrice.PreviewTextInput, AddressOf txtContractPrice_PreviewTextInput
    End Sub
#End Region
End Class
#Region "TestObject Class"
''' <summary>
''' Row model for dgDocItems: each public property matches a column FieldName, and each is a plain
''' field-backed accessor that raises no change notification.
''' </summary>
Public Class TestObject
    ' attributes
    Private strNumbersText As String
    Private strLocationsText As String
    Private strDescriptionText As String
    Private strQtyText As String
    Private strUnitText As String
    Private strPriceText As String
    Private strDiscountText As String
    Private strAmountText As String
    Private strTaxCodesText As String
    Private strTaxsText As String
    ''' <summary>
    ''' Typed Object, so any value can be stored here and readers must cast it.
    ''' </summary>
    Private strTaxObj As Object
    Private strStockQtyText As String
    Private strDiscountTaxText As String
    Private strSellStockUnitText As String
    ''' <summary>
    ''' Integer despite the Text suffix; it starts at 0.
    ''' </summary>
    Private strInvTypeText As Integer
    ''' <summary>
    ''' Starts False, as do bitDelCostBool and _IsUseMTV.
    ''' </summary>
    Private blnIsInsertedBool As Boolean
    ''' <summary>
    ''' Decimal fields here start at 0 until set.
    ''' </summary>
    Private decMassDec As Decimal
    Private decVolumetricWeightDec As Decimal
    Private strUnitOfMeasureText As String
    Private intBillingMethodInt As Integer
    Private bitDelCostBool As Boolean
    ''' <summary>
    ''' The only field with a True initializer, so a newly created row reports bitVisible as True
    ''' while every other Boolean starts False.
    ''' </summary>
    Private bitVisibleBool As Boolean = True
    Private decBuyoutCostDec As Decimal

    'properties
    Public Property strNumbers() As String
        Get
            Return strNumbersText
        End Get
        Set(ByVal value As String)
            strNumbersText = value
        End Set
    End Property
    Public Property strLocations() As String
        Get
            Return strLocationsText
        End Get
        Set(ByVal value As String)
            strLocationsText = value
        End Set
    End Property
    Public Property strDescription() As String
        Get
            Return strDescriptionText
        End Get
        Set(ByVal value As String)
            strDescriptionText = value
        End Set
    End Property
    Public Property strQty() As String
        Get
            Return strQtyText
        End Get
        Set(ByVal value As String)
            strQtyText = value
        End Set
    End Property
    Public Property strUnit() As String
        Get
            Return strUnitText
        End Get
        Set(ByVal value As String)
            strUnitText = value
        End Set
    End Property
    Public Property strPrice() As String
        Get
            Return strPriceText
        End Get
        Set(ByVal value As String)
            strPriceText = value
        End Set
    End Property
    Public Property strDiscount() As String
        Get
            Return strDiscountText
        End Get
        Set(ByVal value As String)
            strDiscountText = value
        End Set
    End Property
    Public Property strAmount() As String
        Get
            Return strAmountText
        End Get
        Set(ByVal value As String)
            strAmountText = value
        End Set
    End Property
  
    ''' <summary>
    ''' Backs the strTaxCodes column, which is edited through btnTaxCode and checked by
    ''' strTaxCodes_Validate.
    ''' </summary>
    Public Property strTaxCodes() As String
        Get
            Return strTaxCodesText
        End Get
        Set(ByVal value As String)
            strTaxCodesText = value
        End Set
    End Property
  
    Public Property strTaxs() As String
        Get
            Return strTaxsText
        End Get
        Set(ByVal value As String)
            strTaxsText = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts and returns any object unchanged; the grid column of the same name shows whatever is
    ''' stored.
    ''' </summary>
    Public Property strTaxObject() As Object
        Get
            Return strTaxObj
        End Get
        Set(ByVal value As Object)
            strTaxObj = value
        End Set
    End Property

    Public Property strStockQty() As String
        Get
            Return strStockQtyText
        End Get
        Set(ByVal value As String)
            strStockQtyText = value
        End Set
    End Property

    Public Property strDiscountTax() As String
        Get
            Return strDiscountTaxText
        End Get
        Set(ByVal value As String)
            strDiscountTaxText = value
        End Set
    End Property

    Public Property strSellStockUnit() As String
        Get
            Return strSellStockUnitText
        End Get
        Set(ByVal value As String)
            strSellStockUnitText = value
        End Set
    End Property

    ''' <summary>
    ''' Declared Integer, so the grid column of this name holds whole numbers even though its name
    ''' suggests text.
    ''' </summary>
    Public Property strInvType() As Integer
        Get
            Return strInvTypeText
        End Get
        Set(ByVal value As Integer)
            strInvTypeText = value
        End Set
    End Property

    Public Property blnIsInserted() As Boolean
        Get
            Return blnIsInsertedBool
        End Get
        Set(ByVal value As Boolean)
            blnIsInsertedBool = value
        End Set
    End Property

    Public Property decMass() As Decimal
        Get
            Return decMassDec
        End Get
        Set(ByVal value As Decimal)
            decMassDec = value
        End Set
    End Property

    Public Property decVolumetricWeight() As Decimal
        Get
            Return decVolumetricWeightDec
        End Get
        Set(ByVal value As Decimal)
            decVolumetricWeightDec = value
        End Set
    End Property

    Public Property strUnitOfMeasure() As String
        Get
            Return strUnitOfMeasureText
        End Get
        Set(ByVal value As String)
            strUnitOfMeasureText = value
        End Set
    End Property
    Public Property intBillingMethod() As Integer
        Get
            Return intBillingMethodInt
        End Get
        Set(ByVal value As Integer)
            intBillingMethodInt = value
        End Set
    End Property

    Public Property bitDelCost() As Boolean
        Get
            Return bitDelCostBool
        End Get
        Set(ByVal value As Boolean)
            bitDelCostBool = value
        End Set
    End Property
    Public Property bitVisible() As Boolean
        Get
            Return bitVisibleBool
        End Get
        Set(ByVal value As Boolean)
            bitVisibleBool = value
        End Set
    End Property
    Public Property decBuyoutCost() As Decimal
        Get
            Return decBuyoutCostDec
        End Get
        Set(ByVal value As Decimal)
            decBuyoutCostDec = value
        End Set
    End Property
#Region "Declaration"
    ''' <summary>
    ''' Exposed as IsUseMTV, the FieldName bound by the bitMTV column.
    ''' </summary>
    Private _IsUseMTV As Boolean = False
    ''' <summary>
    ''' Exposed as MinTaxAmount, the FieldName bound by the decMinTaxAmount column; it is 0 until
    ''' assigned.
    ''' </summary>
    Private _MinTaxAmount As Decimal
#End Region

#Region "Properties"

    ''' <summary>
    ''' The column bitMTV finds this property by the string IsUseMTV, so the name must match
    ''' exactly.
    ''' </summary>
    Public Property IsUseMTV As Boolean
        Get
            Return _IsUseMTV
        End Get
        Set(value As Boolean)
            _IsUseMTV = value
        End Set
    End Property

    ''' <summary>
    ''' Bound by name from decMinTaxAmount; renaming it leaves that column without data.
    ''' </summary>
    Public Property MinTaxAmount As Decimal
        Get
            Return _MinTaxAmount
        End Get
        Set(value As Decimal)
            _MinTaxAmount = value
        End Set
    End Property

#End Region
End Class
#End Region
End Namespace
