#Region "EVOLUTION IMPORTS"
Imports Palladium.DAL
#End Region

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is Friend, so any code in the same assembly can reach it. Renaming or
    ''' removing one means checking for callers outside this form as well.
    ''' </summary>
    Friend WithEvents DeleteRowToolStripMenuItemTC As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' WithEvents turns each of these fields into a property. Assigning a new control detaches the
    ''' Handles-clause handlers from the old instance and attaches them to the new one. Changing a
    ''' field to a plain declaration would break every Handles clause that names it.
    ''' </summary>
    Friend WithEvents cmsInsertDeleteTC As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowBelowToolStripMenuItemTC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlWelcome As System.Windows.Forms.Panel
    ''' <summary>
    ''' The numbers in the ColumnHeader names carry no order. A ListView shows its columns in the
    ''' order they are added to its Columns collection, not by name or by the order they are
    ''' declared here.
    ''' </summary>
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' These two context menus and the one above differ only by suffix. Each has its own insert and
    ''' delete items, and a handler bound to one menu's item never fires for an item on another
    ''' menu.
    ''' </summary>
    Friend WithEvents cmsInsertDeleteASInv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowBelowToolStripMenuItemASInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItemASInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsInsertDeleteASServ As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowBelowToolStripMenuItemASServ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItemASServ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlWizMapTerms As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents flxMapTerms As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lblWizTermsData As System.Windows.Forms.Label
    Friend WithEvents chkWizTerms As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents pnlWizMapTaxCodes As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents flxTaxCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents flxMapTaxCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' cboAccountAR and cboAccountAP are separate controls from cboAcctARc and cboAcctAPc further
    ''' down. Nothing in these declarations links the two pairs, so a value chosen in one pair does
    ''' not appear in the other unless code copies it across.
    ''' </summary>
    Friend WithEvents cboAccountAR As C1.Win.C1List.C1Combo
    Friend WithEvents cboAccountAP As C1.Win.C1List.C1Combo
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtTaxName As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDescSales As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDescPurchases As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblWizTaxCodeData As System.Windows.Forms.Label
    Friend WithEvents chkWizTaxCodeImported As System.Windows.Forms.CheckBox
    Friend WithEvents chkWizTaxCodes As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pnlWizMapGLAcc As System.Windows.Forms.Panel
    Friend WithEvents flxImportGLAccounts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwLegend As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblWizGLData As System.Windows.Forms.Label
    Friend WithEvents chkWizGLAcc As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pnlWizSteps As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkOpenItems As System.Windows.Forms.CheckBox
    Friend WithEvents chkMasterfiles As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkGLTransactions As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendorInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomerInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesPersons As System.Windows.Forms.CheckBox
    Friend WithEvents chkInventory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendors As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents chkGLAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlWizSetupCon As System.Windows.Forms.Panel
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The lblTransfer labels are declared out of numeric order. Declaration order has no effect on
    ''' where they appear. Position and parent come from the properties set on each label and the
    ''' container it is added to.
    ''' </summary>
    Friend WithEvents lblTransfer23 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer22 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer21 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer19 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer04 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer03 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer20 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer18 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer17 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer16 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer15 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer14 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer13 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer12 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer11 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer10 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer09 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer08 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer07 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer06 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer05 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer02 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer01 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblTransferNotDone As System.Windows.Forms.Label
    Friend WithEvents txtDataSourceName As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents pnlWizCreateProjects As System.Windows.Forms.Panel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents flxProjects As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents lblWizProjectsData As System.Windows.Forms.Label
    Friend WithEvents chkWizProjects As System.Windows.Forms.CheckBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents pnlWizHistoryGLTran As System.Windows.Forms.Panel
    Friend WithEvents lblMsgImportGLTranHist As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents gbLinkedAcc As System.Windows.Forms.GroupBox
    Friend WithEvents cboAcctARc As C1.Win.C1List.C1Combo
    Friend WithEvents cboAcctAPc As C1.Win.C1List.C1Combo
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDescARc As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDescAPc As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboGL As System.Windows.Forms.ComboBox
    Friend WithEvents btnImportGLTranHist As System.Windows.Forms.Button
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents chkWizGLTranHist As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlWizOpenItems As System.Windows.Forms.Panel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents chkOpenPO As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenSO As System.Windows.Forms.CheckBox
    Friend WithEvents lblNonStockItems As System.Windows.Forms.Label
    Friend WithEvents chkInvValues As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenItemVend As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenItemCust As System.Windows.Forms.CheckBox
    Friend WithEvents btnImportOpenItems As System.Windows.Forms.Button
    Friend WithEvents lblMsgImportOpenItems As System.Windows.Forms.Label
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents chkWizOpenItem As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents pnlWizHistoryCustInv As System.Windows.Forms.Panel
    Friend WithEvents lblMsgImportCustInvHist As System.Windows.Forms.Label
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents btnImportCustInvHist As System.Windows.Forms.Button
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents chkWizCustInvHist As System.Windows.Forms.CheckBox
    Friend WithEvents lblWizCustInvHist As System.Windows.Forms.Label
    Friend WithEvents pnlWizImportCustomers As System.Windows.Forms.Panel
    Friend WithEvents flxImportCustomers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents gbCustLocations As System.Windows.Forms.GroupBox
    Friend WithEvents lvwCustLocations As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbCustCategories As System.Windows.Forms.GroupBox
    Friend WithEvents lvwCustCategories As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblWizImportCustData As System.Windows.Forms.Label
    Friend WithEvents chkWizImportCust As System.Windows.Forms.CheckBox
    Friend WithEvents lblImportCustomers As System.Windows.Forms.Label
    Friend WithEvents pnlWizMapCurrencyCodes As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents proStatusBar As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents flxAccountSetInv As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents flxAccountSetServ As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents flxUnassignedAS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents btnAssignAS As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblVendors As System.Windows.Forms.Label
    Friend WithEvents lblCustomers As System.Windows.Forms.Label
    Friend WithEvents lblGLAccounts As System.Windows.Forms.Label
    Friend WithEvents lblVendorInvoices As System.Windows.Forms.Label
    Friend WithEvents lblCustomerInvoices As System.Windows.Forms.Label
    Friend WithEvents lblGLTransactions As System.Windows.Forms.Label
    Friend WithEvents lblMasterfiles As System.Windows.Forms.Label
    Friend WithEvents lblSalesPersons As System.Windows.Forms.Label
    Friend WithEvents lblInventory As System.Windows.Forms.Label
    Friend WithEvents lblOpenItems As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label

#Region "DIM VARIABLES"
    ''' <summary>
    ''' Like any Integer field, intWizardStep holds 0 until code assigns it.
    ''' </summary>
    Private intWizardStep As Integer
    ''' <summary>
    ''' All the Boolean fields in this region start as False. Until code sets one, a check on it
    ''' reads False rather than failing, so a missing assignment shows up as a silently false
    ''' condition, not an error.
    ''' </summary>
    Private blnGLAccClass As Boolean
    Private blnCustTaxType As Boolean
    Private blnVendTaxType As Boolean
    Private blnAccSetAsset As Boolean
    Private blnInvAccSet As Boolean
    Private blnServAccSet As Boolean
    ''' <summary>
    ''' strDataSourceName holds Nothing until it is assigned. Calling a String instance method on it
    ''' before then, such as Trim or Length, throws NullReferenceException.
    ''' </summary>
    Private strDataSourceName As String
    Private bitEvo As Boolean
    ''' <summary>
    ''' oAcctLegend holds Nothing until an instance is assigned. Any member reached through it
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private oAcctLegend As clAcctLegend

    ''' <summary>
    ''' A class-level Dim is Private, so dal is visible only inside this class. The Global prefix
    ''' resolves Palladium from the root namespace, so the name cannot bind to a Palladium namespace
    ''' nested under NorreLio or NorreLio.PalladiumEnterprise. The field holds Nothing until a DAL
    ''' instance is assigned.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
#End Region

End Class
End Namespace
