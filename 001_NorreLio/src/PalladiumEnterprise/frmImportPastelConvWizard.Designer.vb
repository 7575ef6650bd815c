Namespace NorreLio.PalladiumEnterprise
Partial Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportPastelConvWizard))
        Me.DeleteRowToolStripMenuItemTC = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsInsertDeleteTC = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowBelowToolStripMenuItemTC = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlWelcome = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmsInsertDeleteASInv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowBelowToolStripMenuItemASInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItemASInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsInsertDeleteASServ = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowBelowToolStripMenuItemASServ = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItemASServ = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.pnlWizSteps = New System.Windows.Forms.Panel()
        Me.lblVendors = New System.Windows.Forms.Label()
        Me.lblCustomers = New System.Windows.Forms.Label()
        Me.lblGLAccounts = New System.Windows.Forms.Label()
        Me.lblVendorInvoices = New System.Windows.Forms.Label()
        Me.lblCustomerInvoices = New System.Windows.Forms.Label()
        Me.lblGLTransactions = New System.Windows.Forms.Label()
        Me.lblMasterfiles = New System.Windows.Forms.Label()
        Me.lblSalesPersons = New System.Windows.Forms.Label()
        Me.lblInventory = New System.Windows.Forms.Label()
        Me.lblOpenItems = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkOpenItems = New System.Windows.Forms.CheckBox()
        Me.chkMasterfiles = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkGLTransactions = New System.Windows.Forms.CheckBox()
        Me.chkVendorInvoices = New System.Windows.Forms.CheckBox()
        Me.chkCustomerInvoices = New System.Windows.Forms.CheckBox()
        Me.chkSalesPersons = New System.Windows.Forms.CheckBox()
        Me.chkInventory = New System.Windows.Forms.CheckBox()
        Me.chkVendors = New System.Windows.Forms.CheckBox()
        Me.chkCustomers = New System.Windows.Forms.CheckBox()
        Me.chkGLAccounts = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlWizHistoryGLTran = New System.Windows.Forms.Panel()
        Me.lblMsgImportGLTranHist = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.gbLinkedAcc = New System.Windows.Forms.GroupBox()
        Me.cboAcctARc = New C1.Win.C1List.C1Combo()
        Me.cboAcctAPc = New C1.Win.C1List.C1Combo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDescARc = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDescAPc = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboGL = New System.Windows.Forms.ComboBox()
        Me.btnImportGLTranHist = New System.Windows.Forms.Button()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.chkWizGLTranHist = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlWizMapTaxCodes = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.flxTaxCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.flxMapTaxCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboAccountAR = New C1.Win.C1List.C1Combo()
        Me.cboAccountAP = New C1.Win.C1List.C1Combo()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtTaxName = New System.Windows.Forms.TextBox()
        Me.txtAcctDescSales = New System.Windows.Forms.TextBox()
        Me.txtAcctDescPurchases = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblWizTaxCodeData = New System.Windows.Forms.Label()
        Me.chkWizTaxCodeImported = New System.Windows.Forms.CheckBox()
        Me.chkWizTaxCodes = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.pnlWizMapGLAcc = New System.Windows.Forms.Panel()
        Me.flxImportGLAccounts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lvwLegend = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblWizGLData = New System.Windows.Forms.Label()
        Me.chkWizGLAcc = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnlWizSetupCon = New System.Windows.Forms.Panel()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.lblTransfer23 = New System.Windows.Forms.Label()
        Me.lblTransfer22 = New System.Windows.Forms.Label()
        Me.lblTransfer21 = New System.Windows.Forms.Label()
        Me.lblTransfer19 = New System.Windows.Forms.Label()
        Me.lblTransfer04 = New System.Windows.Forms.Label()
        Me.lblTransfer03 = New System.Windows.Forms.Label()
        Me.lblTransfer20 = New System.Windows.Forms.Label()
        Me.lblTransfer18 = New System.Windows.Forms.Label()
        Me.lblTransfer17 = New System.Windows.Forms.Label()
        Me.lblTransfer16 = New System.Windows.Forms.Label()
        Me.lblTransfer15 = New System.Windows.Forms.Label()
        Me.lblTransfer14 = New System.Windows.Forms.Label()
        Me.lblTransfer13 = New System.Windows.Forms.Label()
        Me.lblTransfer12 = New System.Windows.Forms.Label()
        Me.lblTransfer11 = New System.Windows.Forms.Label()
        Me.lblTransfer10 = New System.Windows.Forms.Label()
        Me.lblTransfer09 = New System.Windows.Forms.Label()
        Me.lblTransfer08 = New System.Windows.Forms.Label()
        Me.lblTransfer07 = New System.Windows.Forms.Label()
        Me.lblTransfer06 = New System.Windows.Forms.Label()
        Me.lblTransfer05 = New System.Windows.Forms.Label()
        Me.lblTransfer02 = New System.Windows.Forms.Label()
        Me.lblTransfer01 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblTransferNotDone = New System.Windows.Forms.Label()
        Me.txtDataSourceName = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pnlWizOpenItems = New System.Windows.Forms.Panel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.chkOpenPO = New System.Windows.Forms.CheckBox()
        Me.chkOpenSO = New System.Windows.Forms.CheckBox()
        Me.lblNonStockItems = New System.Windows.Forms.Label()
        Me.chkInvValues = New System.Windows.Forms.CheckBox()
        Me.chkOpenItemVend = New System.Windows.Forms.CheckBox()
        Me.chkOpenItemCust = New System.Windows.Forms.CheckBox()
        Me.btnImportOpenItems = New System.Windows.Forms.Button()
        Me.lblMsgImportOpenItems = New System.Windows.Forms.Label()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.chkWizOpenItem = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlWizHistoryVendInv = New System.Windows.Forms.Panel()
        Me.lblMsgImportVendInvHist = New System.Windows.Forms.Label()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.btnImportVendInvHist = New System.Windows.Forms.Button()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.chkWizVendInvHist = New System.Windows.Forms.CheckBox()
        Me.lblWizVendInvHist = New System.Windows.Forms.Label()
        Me.pnlWizHistoryCustInv = New System.Windows.Forms.Panel()
        Me.lblMsgImportCustInvHist = New System.Windows.Forms.Label()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.btnImportCustInvHist = New System.Windows.Forms.Button()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.chkWizCustInvHist = New System.Windows.Forms.CheckBox()
        Me.lblWizCustInvHist = New System.Windows.Forms.Label()
        Me.pnlWizImportMasterfiles = New System.Windows.Forms.Panel()
        Me.lblMsgImportMasterfiles = New System.Windows.Forms.Label()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.btnImportMasterfiles = New System.Windows.Forms.Button()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.chkWizMasterfiles = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlWizImportSalesPersons = New System.Windows.Forms.Panel()
        Me.lvwSalesPersons = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.lblWizImportSalesPersonData = New System.Windows.Forms.Label()
        Me.chkWizImportSalesPerson = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlWizImportInventory = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.flxImportInvItem = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.flxImportInvService = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lvwInvLocations = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lvwInvCategories = New System.Windows.Forms.ListView()
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.lblWizImportInvData = New System.Windows.Forms.Label()
        Me.chkWizImportInv = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlWizImportVendors = New System.Windows.Forms.Panel()
        Me.flxImportVendors = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.gbVendCategories = New System.Windows.Forms.GroupBox()
        Me.lvwVendCategories = New System.Windows.Forms.ListView()
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.lblWizImportVendData = New System.Windows.Forms.Label()
        Me.chkWizImportVend = New System.Windows.Forms.CheckBox()
        Me.lblImportVendors = New System.Windows.Forms.Label()
        Me.pnlWizImportCustomers = New System.Windows.Forms.Panel()
        Me.flxImportCustomers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.gbCustLocations = New System.Windows.Forms.GroupBox()
        Me.lvwCustLocations = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.gbCustCategories = New System.Windows.Forms.GroupBox()
        Me.lvwCustCategories = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblWizImportCustData = New System.Windows.Forms.Label()
        Me.chkWizImportCust = New System.Windows.Forms.CheckBox()
        Me.lblImportCustomers = New System.Windows.Forms.Label()
        Me.pnlWizCreateProjects = New System.Windows.Forms.Panel()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.flxProjects = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.lblWizProjectsData = New System.Windows.Forms.Label()
        Me.chkWizProjects = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.pnlWizMapCurrencyCodes = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.flxMapCurrCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblWizCurrencyCodesData = New System.Windows.Forms.Label()
        Me.chkWizCurrencyImported = New System.Windows.Forms.CheckBox()
        Me.chkWizCurrencyCodes = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.pnlWizCreateAccountSets = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.flxAccountSetInv = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.flxAccountSetServ = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.flxUnassignedAS = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.btnAssignAS = New System.Windows.Forms.Button()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.lblWizAccountSetsData = New System.Windows.Forms.Label()
        Me.chkWizAccountSets = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.pnlWizMapTerms = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.flxMapTerms = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblWizTermsData = New System.Windows.Forms.Label()
        Me.chkWizTerms = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.proStatusBar = New System.Windows.Forms.ProgressBar()
        Me.pnlNavigation = New System.Windows.Forms.Panel()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.cmsInsertDeleteTC.SuspendLayout()
        Me.pnlWelcome.SuspendLayout()
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.cmsInsertDeleteASInv.SuspendLayout()
        Me.cmsInsertDeleteASServ.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.pnlWizSteps.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.pnlWizHistoryGLTran.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.gbLinkedAcc.SuspendLayout()
        CType(Me.cboAcctARc,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cboAcctAPc,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel23.SuspendLayout()
        Me.pnlWizMapTaxCodes.SuspendLayout()
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.Panel29.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.flxTaxCodes,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel30.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.flxMapTaxCodes,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel28.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cboAccountAR,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cboAccountAP,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel5.SuspendLayout()
        Me.pnlWizMapGLAcc.SuspendLayout()
        CType(Me.flxImportGLAccounts,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlWizSetupCon.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlWizOpenItems.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.pnlWizHistoryVendInv.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.pnlWizHistoryCustInv.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.pnlWizImportMasterfiles.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.pnlWizImportSalesPersons.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.pnlWizImportInventory.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.flxImportInvItem,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage2.SuspendLayout()
        CType(Me.flxImportInvService,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel13.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.pnlWizImportVendors.SuspendLayout()
        CType(Me.flxImportVendors,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel11.SuspendLayout()
        Me.gbVendCategories.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.pnlWizImportCustomers.SuspendLayout()
        CType(Me.flxImportCustomers,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel9.SuspendLayout()
        Me.gbCustLocations.SuspendLayout()
        Me.gbCustCategories.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.pnlWizCreateProjects.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.flxProjects,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel32.SuspendLayout()
        Me.pnlWizMapCurrencyCodes.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.flxMapCurrCodes,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel6.SuspendLayout()
        Me.pnlWizCreateAccountSets.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer2,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer2.Panel1.SuspendLayout
        Me.SplitContainer2.Panel2.SuspendLayout
        Me.SplitContainer2.SuspendLayout
        Me.Panel10.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.flxAccountSetInv,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage4.SuspendLayout()
        CType(Me.flxAccountSetServ,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel33.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.flxUnassignedAS,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel26.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.pnlWizMapTerms.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.flxMapTerms,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel7.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.pnlNavigation.SuspendLayout()
        Me.SuspendLayout
        '
        'DeleteRowToolStripMenuItemTC
        '
        Me.DeleteRowToolStripMenuItemTC.Name = "DeleteRowToolStripMenuItemTC"
        Me.DeleteRowToolStripMenuItemTC.Size = New System.Drawing.Size(192, 24)
        Me.DeleteRowToolStripMenuItemTC.Text = "Delete Row"
        '
        'cmsInsertDeleteTC
        '
        Me.cmsInsertDeleteTC.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsInsertDeleteTC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowBelowToolStripMenuItemTC, Me.DeleteRowToolStripMenuItemTC})
        Me.cmsInsertDeleteTC.Name = "cmsInsertDelete"
        Me.cmsInsertDeleteTC.Size = New System.Drawing.Size(193, 52)
        '
        'InsertRowBelowToolStripMenuItemTC
        '
        Me.InsertRowBelowToolStripMenuItemTC.Name = "InsertRowBelowToolStripMenuItemTC"
        Me.InsertRowBelowToolStripMenuItemTC.Size = New System.Drawing.Size(192, 24)
        Me.InsertRowBelowToolStripMenuItemTC.Text = "Insert Row Below"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(346, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(291, 37)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data Extractor Utility"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(334, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(315, 28)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Please Follow The Steps Carefully"
        '
        'pnlWelcome
        '
        Me.pnlWelcome.Controls.Add(Me.Label2)
        Me.pnlWelcome.Controls.Add(Me.Label1)
        Me.pnlWelcome.Controls.Add(Me.PictureBox1)
        Me.pnlWelcome.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWelcome.Location = New System.Drawing.Point(0, 0)
        Me.pnlWelcome.Name = "pnlWelcome"
        Me.pnlWelcome.Size = New System.Drawing.Size(984, 97)
        Me.pnlWelcome.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"),System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = false
        '
        'cmsInsertDeleteASInv
        '
        Me.cmsInsertDeleteASInv.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsInsertDeleteASInv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowBelowToolStripMenuItemASInv, Me.DeleteRowToolStripMenuItemASInv})
        Me.cmsInsertDeleteASInv.Name = "cmsInsertDelete"
        Me.cmsInsertDeleteASInv.Size = New System.Drawing.Size(193, 52)
        '
        'InsertRowBelowToolStripMenuItemASInv
        '
        Me.InsertRowBelowToolStripMenuItemASInv.Name = "InsertRowBelowToolStripMenuItemASInv"
        Me.InsertRowBelowToolStripMenuItemASInv.Size = New System.Drawing.Size(192, 24)
        Me.InsertRowBelowToolStripMenuItemASInv.Text = "Insert Row Below"
        '
        'DeleteRowToolStripMenuItemASInv
        '
        Me.DeleteRowToolStripMenuItemASInv.Name = "DeleteRowToolStripMenuItemASInv"
        Me.DeleteRowToolStripMenuItemASInv.Size = New System.Drawing.Size(192, 24)
        Me.DeleteRowToolStripMenuItemASInv.Text = "Delete Row"
        '
        'cmsInsertDeleteASServ
        '
        Me.cmsInsertDeleteASServ.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsInsertDeleteASServ.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowBelowToolStripMenuItemASServ, Me.DeleteRowToolStripMenuItemASServ})
        Me.cmsInsertDeleteASServ.Name = "cmsInsertDelete"
        Me.cmsInsertDeleteASServ.Size = New System.Drawing.Size(193, 52)
        '
        'InsertRowBelowToolStripMenuItemASServ
        '
        Me.InsertRowBelowToolStripMenuItemASServ.Name = "InsertRowBelowToolStripMenuItemASServ"
        Me.InsertRowBelowToolStripMenuItemASServ.Size = New System.Drawing.Size(192, 24)
        Me.InsertRowBelowToolStripMenuItemASServ.Text = "Insert Row Below"
        '
        'DeleteRowToolStripMenuItemASServ
        '
        Me.DeleteRowToolStripMenuItemASServ.Name = "DeleteRowToolStripMenuItemASServ"
        Me.DeleteRowToolStripMenuItemASServ.Size = New System.Drawing.Size(192, 24)
        Me.DeleteRowToolStripMenuItemASServ.Text = "Delete Row"
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.pnlWizOpenItems)
        Me.pnlDetails.Controls.Add(Me.pnlWizSteps)
        Me.pnlDetails.Controls.Add(Me.pnlWizHistoryGLTran)
        Me.pnlDetails.Controls.Add(Me.pnlWizMapTaxCodes)
        Me.pnlDetails.Controls.Add(Me.pnlWizMapGLAcc)
        Me.pnlDetails.Controls.Add(Me.pnlWizSetupCon)
        Me.pnlDetails.Controls.Add(Me.pnlWizHistoryVendInv)
        Me.pnlDetails.Controls.Add(Me.pnlWizHistoryCustInv)
        Me.pnlDetails.Controls.Add(Me.pnlWizImportMasterfiles)
        Me.pnlDetails.Controls.Add(Me.pnlWizImportSalesPersons)
        Me.pnlDetails.Controls.Add(Me.pnlWizImportInventory)
        Me.pnlDetails.Controls.Add(Me.pnlWizImportVendors)
        Me.pnlDetails.Controls.Add(Me.pnlWizImportCustomers)
        Me.pnlDetails.Controls.Add(Me.pnlWizCreateProjects)
        Me.pnlDetails.Controls.Add(Me.pnlWizMapCurrencyCodes)
        Me.pnlDetails.Controls.Add(Me.pnlWizCreateAccountSets)
        Me.pnlDetails.Controls.Add(Me.pnlWizMapTerms)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(0, 97)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlDetails.Size = New System.Drawing.Size(984, 554)
        Me.pnlDetails.TabIndex = 18
        '
        'pnlWizSteps
        '
        Me.pnlWizSteps.Controls.Add(Me.lblVendors)
        Me.pnlWizSteps.Controls.Add(Me.lblCustomers)
        Me.pnlWizSteps.Controls.Add(Me.lblGLAccounts)
        Me.pnlWizSteps.Controls.Add(Me.lblVendorInvoices)
        Me.pnlWizSteps.Controls.Add(Me.lblCustomerInvoices)
        Me.pnlWizSteps.Controls.Add(Me.lblGLTransactions)
        Me.pnlWizSteps.Controls.Add(Me.lblMasterfiles)
        Me.pnlWizSteps.Controls.Add(Me.lblSalesPersons)
        Me.pnlWizSteps.Controls.Add(Me.lblInventory)
        Me.pnlWizSteps.Controls.Add(Me.lblOpenItems)
        Me.pnlWizSteps.Controls.Add(Me.Label42)
        Me.pnlWizSteps.Controls.Add(Me.GroupBox11)
        Me.pnlWizSteps.Controls.Add(Me.chkOpenItems)
        Me.pnlWizSteps.Controls.Add(Me.chkMasterfiles)
        Me.pnlWizSteps.Controls.Add(Me.Label9)
        Me.pnlWizSteps.Controls.Add(Me.Label8)
        Me.pnlWizSteps.Controls.Add(Me.Label6)
        Me.pnlWizSteps.Controls.Add(Me.Label5)
        Me.pnlWizSteps.Controls.Add(Me.Label4)
        Me.pnlWizSteps.Controls.Add(Me.chkGLTransactions)
        Me.pnlWizSteps.Controls.Add(Me.chkVendorInvoices)
        Me.pnlWizSteps.Controls.Add(Me.chkCustomerInvoices)
        Me.pnlWizSteps.Controls.Add(Me.chkSalesPersons)
        Me.pnlWizSteps.Controls.Add(Me.chkInventory)
        Me.pnlWizSteps.Controls.Add(Me.chkVendors)
        Me.pnlWizSteps.Controls.Add(Me.chkCustomers)
        Me.pnlWizSteps.Controls.Add(Me.chkGLAccounts)
        Me.pnlWizSteps.Controls.Add(Me.Label3)
        Me.pnlWizSteps.Location = New System.Drawing.Point(8, 6)
        Me.pnlWizSteps.Name = "pnlWizSteps"
        Me.pnlWizSteps.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizSteps.TabIndex = 21
        '
        'lblVendors
        '
        Me.lblVendors.AutoSize = true
        Me.lblVendors.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendors.Location = New System.Drawing.Point(48, 246)
        Me.lblVendors.Name = "lblVendors"
        Me.lblVendors.Size = New System.Drawing.Size(161, 23)
        Me.lblVendors.TabIndex = 28
        Me.lblVendors.Text = "09 - Import #Vend#"
        '
        'lblCustomers
        '
        Me.lblCustomers.AutoSize = true
        Me.lblCustomers.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomers.Location = New System.Drawing.Point(48, 220)
        Me.lblCustomers.Name = "lblCustomers"
        Me.lblCustomers.Size = New System.Drawing.Size(156, 23)
        Me.lblCustomers.TabIndex = 27
        Me.lblCustomers.Text = "08 - Import #Cust#"
        '
        'lblGLAccounts
        '
        Me.lblGLAccounts.AutoSize = true
        Me.lblGLAccounts.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGLAccounts.Location = New System.Drawing.Point(48, 64)
        Me.lblGLAccounts.Name = "lblGLAccounts"
        Me.lblGLAccounts.Size = New System.Drawing.Size(364, 23)
        Me.lblGLAccounts.TabIndex = 26
        Me.lblGLAccounts.Text = "02 - Create and Map General Ledger Accounts"
        '
        'lblVendorInvoices
        '
        Me.lblVendorInvoices.AutoSize = true
        Me.lblVendorInvoices.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendorInvoices.Location = New System.Drawing.Point(48, 402)
        Me.lblVendorInvoices.Name = "lblVendorInvoices"
        Me.lblVendorInvoices.Size = New System.Drawing.Size(295, 23)
        Me.lblVendorInvoices.TabIndex = 25
        Me.lblVendorInvoices.Text = "15 - Import #Vend# Invoices (History)"
        '
        'lblCustomerInvoices
        '
        Me.lblCustomerInvoices.AutoSize = true
        Me.lblCustomerInvoices.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerInvoices.Location = New System.Drawing.Point(48, 376)
        Me.lblCustomerInvoices.Name = "lblCustomerInvoices"
        Me.lblCustomerInvoices.Size = New System.Drawing.Size(290, 23)
        Me.lblCustomerInvoices.TabIndex = 24
        Me.lblCustomerInvoices.Text = "14 - Import #Cust# Invoices (History)"
        '
        'lblGLTransactions
        '
        Me.lblGLTransactions.AutoSize = true
        Me.lblGLTransactions.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGLTransactions.Location = New System.Drawing.Point(48, 350)
        Me.lblGLTransactions.Name = "lblGLTransactions"
        Me.lblGLTransactions.Size = New System.Drawing.Size(317, 23)
        Me.lblGLTransactions.TabIndex = 23
        Me.lblGLTransactions.Text = "13 - Import General Ledger Transactions"
        '
        'lblMasterfiles
        '
        Me.lblMasterfiles.AutoSize = true
        Me.lblMasterfiles.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMasterfiles.Location = New System.Drawing.Point(48, 324)
        Me.lblMasterfiles.Name = "lblMasterfiles"
        Me.lblMasterfiles.Size = New System.Drawing.Size(183, 23)
        Me.lblMasterfiles.TabIndex = 22
        Me.lblMasterfiles.Text = "12 - Import Masterfiles"
        '
        'lblSalesPersons
        '
        Me.lblSalesPersons.AutoSize = true
        Me.lblSalesPersons.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesPersons.Location = New System.Drawing.Point(48, 298)
        Me.lblSalesPersons.Name = "lblSalesPersons"
        Me.lblSalesPersons.Size = New System.Drawing.Size(203, 23)
        Me.lblSalesPersons.TabIndex = 21
        Me.lblSalesPersons.Text = "11 - Import Sales Persons"
        '
        'lblInventory
        '
        Me.lblInventory.AutoSize = true
        Me.lblInventory.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInventory.Location = New System.Drawing.Point(48, 272)
        Me.lblInventory.Name = "lblInventory"
        Me.lblInventory.Size = New System.Drawing.Size(305, 23)
        Me.lblInventory.TabIndex = 20
        Me.lblInventory.Text = "10 - Import Inventory Items && Services"
        '
        'lblOpenItems
        '
        Me.lblOpenItems.AutoSize = true
        Me.lblOpenItems.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenItems.Location = New System.Drawing.Point(48, 428)
        Me.lblOpenItems.Name = "lblOpenItems"
        Me.lblOpenItems.Size = New System.Drawing.Size(576, 23)
        Me.lblOpenItems.TabIndex = 19
        Me.lblOpenItems.Text = "16 - Import Open Items / Balance Forward, PO's / SO's && Inventory Values"
        '
        'Label42
        '
        Me.Label42.AutoSize = true
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(48, 194)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(266, 23)
        Me.Label42.TabIndex = 18
        Me.Label42.Text = "07 - Create Projects / Job Costing"
        '
        'GroupBox11
        '
        Me.GroupBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox11.Controls.Add(Me.Label31)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.Label45)
        Me.GroupBox11.Controls.Add(Me.Label43)
        Me.GroupBox11.Controls.Add(Me.Label41)
        Me.GroupBox11.Controls.Add(Me.Label23)
        Me.GroupBox11.Controls.Add(Me.Label46)
        Me.GroupBox11.Controls.Add(Me.Label39)
        Me.GroupBox11.Controls.Add(Me.Label33)
        Me.GroupBox11.Controls.Add(Me.Label21)
        Me.GroupBox11.Controls.Add(Me.Label34)
        Me.GroupBox11.Controls.Add(Me.Label19)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(512, 12)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(441, 367)
        Me.GroupBox11.TabIndex = 16
        Me.GroupBox11.TabStop = false
        Me.GroupBox11.Text = "Notes:"
        '
        'Label31
        '
        Me.Label31.AutoSize = true
        Me.Label31.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(51, 325)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(343, 23)
        Me.Label31.TabIndex = 43
        Me.Label31.Text = "Palladium cannot Convert with Open GRV's"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(51, 203)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(366, 46)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "Conversion Utility Converts Pastel Partner Version 11 / 12 / 14 / 17 Databases"
        '
        'Label45
        '
        Me.Label45.AutoSize = true
        Me.Label45.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(51, 78)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(367, 23)
        Me.Label45.TabIndex = 41
        Me.Label45.Text = "Run Data Integrity Check within Pastel Partner"
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Red
        Me.Label43.Location = New System.Drawing.Point(51, 52)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(356, 23)
        Me.Label43.TabIndex = 40
        Me.Label43.Text = "All Open Batches Need to be Posted in Pastel"
        '
        'Label41
        '
        Me.Label41.AutoSize = true
        Me.Label41.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(51, 26)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(308, 23)
        Me.Label41.TabIndex = 39
        Me.Label41.Text = "Data Importer Utility must be Run First"
        '
        'Label23
        '
        Me.Label23.AutoSize = true
        Me.Label23.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(15, 26)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(38, 23)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "01 -"
        '
        'Label46
        '
        Me.Label46.AutoSize = true
        Me.Label46.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Location = New System.Drawing.Point(15, 325)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(40, 23)
        Me.Label46.TabIndex = 37
        Me.Label46.Text = "05 -"
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label39.Location = New System.Drawing.Point(51, 153)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(377, 46)
        Me.Label39.TabIndex = 24
        Me.Label39.Text = "The Conversion Process needs to be Cancelled until the Pastel Data has been Fixed"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label33.Location = New System.Drawing.Point(51, 252)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(377, 69)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "If the Pastel Partner Database is in a Prior Version, the Database will need to b"& _ 
    "e upgraded to Version 11 or a later Version"
        '
        'Label21
        '
        Me.Label21.AutoSize = true
        Me.Label21.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(15, 203)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 23)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "04 -"
        '
        'Label34
        '
        Me.Label34.AutoSize = true
        Me.Label34.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(15, 52)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 23)
        Me.Label34.TabIndex = 17
        Me.Label34.Text = "02 -"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label19.Location = New System.Drawing.Point(51, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(377, 46)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "If Any Issues Raised, Data Needs to be Fixed by a Pastel Consultant"
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(15, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 23)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "03 -"
        '
        'chkOpenItems
        '
        Me.chkOpenItems.AutoSize = true
        Me.chkOpenItems.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpenItems.Location = New System.Drawing.Point(24, 431)
        Me.chkOpenItems.Name = "chkOpenItems"
        Me.chkOpenItems.Size = New System.Drawing.Size(18, 17)
        Me.chkOpenItems.TabIndex = 9
        Me.chkOpenItems.UseVisualStyleBackColor = true
        '
        'chkMasterfiles
        '
        Me.chkMasterfiles.AutoSize = true
        Me.chkMasterfiles.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMasterfiles.Location = New System.Drawing.Point(24, 327)
        Me.chkMasterfiles.Name = "chkMasterfiles"
        Me.chkMasterfiles.Size = New System.Drawing.Size(18, 17)
        Me.chkMasterfiles.TabIndex = 5
        Me.chkMasterfiles.UseVisualStyleBackColor = true
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(48, 168)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(204, 23)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "06 - Map Currency Codes"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(48, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(199, 23)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "05 - Create Account Sets"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(48, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(217, 23)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "04 - Create and Map Terms"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(48, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(249, 23)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "03 - Create and Map Tax Codes"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(444, 23)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "01 - Data Imported from Pervasive SQL to MS SQL Server"
        '
        'chkGLTransactions
        '
        Me.chkGLTransactions.AutoSize = true
        Me.chkGLTransactions.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGLTransactions.Location = New System.Drawing.Point(24, 353)
        Me.chkGLTransactions.Name = "chkGLTransactions"
        Me.chkGLTransactions.Size = New System.Drawing.Size(18, 17)
        Me.chkGLTransactions.TabIndex = 8
        Me.chkGLTransactions.UseVisualStyleBackColor = true
        '
        'chkVendorInvoices
        '
        Me.chkVendorInvoices.AutoSize = true
        Me.chkVendorInvoices.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVendorInvoices.Location = New System.Drawing.Point(24, 405)
        Me.chkVendorInvoices.Name = "chkVendorInvoices"
        Me.chkVendorInvoices.Size = New System.Drawing.Size(18, 17)
        Me.chkVendorInvoices.TabIndex = 7
        Me.chkVendorInvoices.UseVisualStyleBackColor = true
        '
        'chkCustomerInvoices
        '
        Me.chkCustomerInvoices.AutoSize = true
        Me.chkCustomerInvoices.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomerInvoices.Location = New System.Drawing.Point(24, 379)
        Me.chkCustomerInvoices.Name = "chkCustomerInvoices"
        Me.chkCustomerInvoices.Size = New System.Drawing.Size(18, 17)
        Me.chkCustomerInvoices.TabIndex = 6
        Me.chkCustomerInvoices.UseVisualStyleBackColor = true
        '
        'chkSalesPersons
        '
        Me.chkSalesPersons.AutoSize = true
        Me.chkSalesPersons.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSalesPersons.Location = New System.Drawing.Point(24, 301)
        Me.chkSalesPersons.Name = "chkSalesPersons"
        Me.chkSalesPersons.Size = New System.Drawing.Size(18, 17)
        Me.chkSalesPersons.TabIndex = 4
        Me.chkSalesPersons.UseVisualStyleBackColor = true
        '
        'chkInventory
        '
        Me.chkInventory.AutoSize = true
        Me.chkInventory.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInventory.Location = New System.Drawing.Point(24, 275)
        Me.chkInventory.Name = "chkInventory"
        Me.chkInventory.Size = New System.Drawing.Size(18, 17)
        Me.chkInventory.TabIndex = 3
        Me.chkInventory.UseVisualStyleBackColor = true
        '
        'chkVendors
        '
        Me.chkVendors.AutoSize = true
        Me.chkVendors.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVendors.Location = New System.Drawing.Point(24, 249)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(18, 17)
        Me.chkVendors.TabIndex = 2
        Me.chkVendors.UseVisualStyleBackColor = true
        '
        'chkCustomers
        '
        Me.chkCustomers.AutoSize = true
        Me.chkCustomers.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomers.Location = New System.Drawing.Point(24, 223)
        Me.chkCustomers.Name = "chkCustomers"
        Me.chkCustomers.Size = New System.Drawing.Size(18, 17)
        Me.chkCustomers.TabIndex = 1
        Me.chkCustomers.UseVisualStyleBackColor = true
        '
        'chkGLAccounts
        '
        Me.chkGLAccounts.AutoSize = true
        Me.chkGLAccounts.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGLAccounts.Location = New System.Drawing.Point(24, 67)
        Me.chkGLAccounts.Name = "chkGLAccounts"
        Me.chkGLAccounts.Size = New System.Drawing.Size(18, 17)
        Me.chkGLAccounts.TabIndex = 0
        Me.chkGLAccounts.UseVisualStyleBackColor = true
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(272, 23)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Please Mark The Required Steps:"
        '
        'pnlWizHistoryGLTran
        '
        Me.pnlWizHistoryGLTran.Controls.Add(Me.lblMsgImportGLTranHist)
        Me.pnlWizHistoryGLTran.Controls.Add(Me.Panel22)
        Me.pnlWizHistoryGLTran.Controls.Add(Me.Panel23)
        Me.pnlWizHistoryGLTran.Location = New System.Drawing.Point(8, 423)
        Me.pnlWizHistoryGLTran.Name = "pnlWizHistoryGLTran"
        Me.pnlWizHistoryGLTran.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizHistoryGLTran.TabIndex = 35
        '
        'lblMsgImportGLTranHist
        '
        Me.lblMsgImportGLTranHist.AutoSize = true
        Me.lblMsgImportGLTranHist.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgImportGLTranHist.Location = New System.Drawing.Point(4, 217)
        Me.lblMsgImportGLTranHist.Name = "lblMsgImportGLTranHist"
        Me.lblMsgImportGLTranHist.Size = New System.Drawing.Size(0, 23)
        Me.lblMsgImportGLTranHist.TabIndex = 2
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.Label40)
        Me.Panel22.Controls.Add(Me.gbLinkedAcc)
        Me.Panel22.Controls.Add(Me.Label11)
        Me.Panel22.Controls.Add(Me.cboGL)
        Me.Panel22.Controls.Add(Me.btnImportGLTranHist)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Location = New System.Drawing.Point(0, 36)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(969, 231)
        Me.Panel22.TabIndex = 0
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(21, 137)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(940, 55)
        Me.Label40.TabIndex = 22
        Me.Label40.Text = "When setting up Linked Accounts, a Current Earnings GL Account must be captured w"& _ 
    "ith No Opening Balance.  Palladium doesn't allow the same GL Account for Retaine"& _ 
    "d Earnings and Current Earnings."
        '
        'gbLinkedAcc
        '
        Me.gbLinkedAcc.Controls.Add(Me.cboAcctARc)
        Me.gbLinkedAcc.Controls.Add(Me.cboAcctAPc)
        Me.gbLinkedAcc.Controls.Add(Me.Label14)
        Me.gbLinkedAcc.Controls.Add(Me.txtDescARc)
        Me.gbLinkedAcc.Controls.Add(Me.Label15)
        Me.gbLinkedAcc.Controls.Add(Me.txtDescAPc)
        Me.gbLinkedAcc.Location = New System.Drawing.Point(7, 44)
        Me.gbLinkedAcc.Name = "gbLinkedAcc"
        Me.gbLinkedAcc.Size = New System.Drawing.Size(460, 88)
        Me.gbLinkedAcc.TabIndex = 2
        Me.gbLinkedAcc.TabStop = false
        Me.gbLinkedAcc.Text = "Control Accounts:"
        '
        'cboAcctARc
        '
        Me.cboAcctARc.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboAcctARc.AutoCompletion = true
        Me.cboAcctARc.Caption = ""
        Me.cboAcctARc.CaptionHeight = 17
        Me.cboAcctARc.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAcctARc.ColumnCaptionHeight = 17
        Me.cboAcctARc.ColumnFooterHeight = 17
        Me.cboAcctARc.ContentHeight = 21
        Me.cboAcctARc.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboAcctARc.DropDownWidth = 530
        Me.cboAcctARc.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboAcctARc.EditorFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctARc.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAcctARc.EditorHeight = 21
        Me.cboAcctARc.ExtendRightColumn = true
        Me.cboAcctARc.Images.Add(CType(resources.GetObject("cboAcctARc.Images"),System.Drawing.Image))
        Me.cboAcctARc.ItemHeight = 15
        Me.cboAcctARc.LimitToList = true
        Me.cboAcctARc.Location = New System.Drawing.Point(154, 53)
        Me.cboAcctARc.MatchEntryTimeout = CType(100,Long)
        Me.cboAcctARc.MaxDropDownItems = CType(10,Short)
        Me.cboAcctARc.MaxLength = 32767
        Me.cboAcctARc.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboAcctARc.Name = "cboAcctARc"
        Me.cboAcctARc.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboAcctARc.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctARc.Size = New System.Drawing.Size(84, 27)
        Me.cboAcctARc.SuperBack = true
        Me.cboAcctARc.TabIndex = 1
        Me.cboAcctARc.PropBag = resources.GetString("cboAcctARc.PropBag")
        '
        'cboAcctAPc
        '
        Me.cboAcctAPc.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboAcctAPc.AutoCompletion = true
        Me.cboAcctAPc.Caption = ""
        Me.cboAcctAPc.CaptionHeight = 17
        Me.cboAcctAPc.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAcctAPc.ColumnCaptionHeight = 17
        Me.cboAcctAPc.ColumnFooterHeight = 17
        Me.cboAcctAPc.ContentHeight = 21
        Me.cboAcctAPc.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboAcctAPc.DropDownWidth = 530
        Me.cboAcctAPc.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboAcctAPc.EditorFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctAPc.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAcctAPc.EditorHeight = 21
        Me.cboAcctAPc.ExtendRightColumn = true
        Me.cboAcctAPc.Images.Add(CType(resources.GetObject("cboAcctAPc.Images"),System.Drawing.Image))
        Me.cboAcctAPc.ItemHeight = 15
        Me.cboAcctAPc.LimitToList = true
        Me.cboAcctAPc.Location = New System.Drawing.Point(154, 21)
        Me.cboAcctAPc.MatchEntryTimeout = CType(100,Long)
        Me.cboAcctAPc.MaxDropDownItems = CType(10,Short)
        Me.cboAcctAPc.MaxLength = 32767
        Me.cboAcctAPc.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboAcctAPc.Name = "cboAcctAPc"
        Me.cboAcctAPc.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboAcctAPc.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctAPc.Size = New System.Drawing.Size(84, 27)
        Me.cboAcctAPc.SuperBack = true
        Me.cboAcctAPc.TabIndex = 0
        Me.cboAcctAPc.PropBag = resources.GetString("cboAcctAPc.PropBag")
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Location = New System.Drawing.Point(13, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(135, 19)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Accounts Receivable:"
        '
        'txtDescARc
        '
        Me.txtDescARc.Location = New System.Drawing.Point(244, 53)
        Me.txtDescARc.Name = "txtDescARc"
        Me.txtDescARc.ReadOnly = true
        Me.txtDescARc.Size = New System.Drawing.Size(205, 26)
        Me.txtDescARc.TabIndex = 3
        Me.txtDescARc.TabStop = false
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Location = New System.Drawing.Point(13, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(119, 19)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Accounts Payable:"
        '
        'txtDescAPc
        '
        Me.txtDescAPc.Location = New System.Drawing.Point(244, 21)
        Me.txtDescAPc.Name = "txtDescAPc"
        Me.txtDescAPc.ReadOnly = true
        Me.txtDescAPc.Size = New System.Drawing.Size(205, 26)
        Me.txtDescAPc.TabIndex = 2
        Me.txtDescAPc.TabStop = false
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(21, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 19)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Selection:"
        '
        'cboGL
        '
        Me.cboGL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGL.FormattingEnabled = true
        Me.cboGL.Location = New System.Drawing.Point(93, 13)
        Me.cboGL.MaxDropDownItems = 20
        Me.cboGL.Name = "cboGL"
        Me.cboGL.Size = New System.Drawing.Size(172, 27)
        Me.cboGL.TabIndex = 0
        '
        'btnImportGLTranHist
        '
        Me.btnImportGLTranHist.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportGLTranHist.Image = My.Resources.Resources.Import
        Me.btnImportGLTranHist.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportGLTranHist.Location = New System.Drawing.Point(24, 192)
        Me.btnImportGLTranHist.Name = "btnImportGLTranHist"
        Me.btnImportGLTranHist.Size = New System.Drawing.Size(76, 27)
        Me.btnImportGLTranHist.TabIndex = 3
        Me.btnImportGLTranHist.Text = "Import"
        Me.btnImportGLTranHist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImportGLTranHist.UseVisualStyleBackColor = true
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.chkWizGLTranHist)
        Me.Panel23.Controls.Add(Me.Label12)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel23.Location = New System.Drawing.Point(0, 0)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(969, 36)
        Me.Panel23.TabIndex = 1
        '
        'chkWizGLTranHist
        '
        Me.chkWizGLTranHist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizGLTranHist.AutoSize = true
        Me.chkWizGLTranHist.Location = New System.Drawing.Point(884, 7)
        Me.chkWizGLTranHist.Name = "chkWizGLTranHist"
        Me.chkWizGLTranHist.Size = New System.Drawing.Size(76, 23)
        Me.chkWizGLTranHist.TabIndex = 1
        Me.chkWizGLTranHist.Text = "Loaded"
        Me.chkWizGLTranHist.UseVisualStyleBackColor = true
        Me.chkWizGLTranHist.Visible = false
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(376, 28)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "13 - Import General Ledger Transactions"
        '
        'pnlWizMapTaxCodes
        '
        Me.pnlWizMapTaxCodes.Controls.Add(Me.SplitContainer1)
        Me.pnlWizMapTaxCodes.Controls.Add(Me.Panel28)
        Me.pnlWizMapTaxCodes.Controls.Add(Me.Panel5)
        Me.pnlWizMapTaxCodes.Location = New System.Drawing.Point(8, 103)
        Me.pnlWizMapTaxCodes.Name = "pnlWizMapTaxCodes"
        Me.pnlWizMapTaxCodes.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizMapTaxCodes.TabIndex = 24
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 150)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel29)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel30)
        Me.SplitContainer1.Size = New System.Drawing.Size(969, 0)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.TabIndex = 7
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.GroupBox4)
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel29.Location = New System.Drawing.Point(0, 0)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(969, 25)
        Me.Panel29.TabIndex = 6
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.flxTaxCodes)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(947, 6)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "Standard Palladium Tax Codes"
        '
        'flxTaxCodes
        '
        Me.flxTaxCodes.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxTaxCodes.AutoClipboard = true
        Me.flxTaxCodes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxTaxCodes.ColumnInfo = resources.GetString("flxTaxCodes.ColumnInfo")
        Me.flxTaxCodes.ContextMenuStrip = Me.cmsInsertDeleteTC
        Me.flxTaxCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxTaxCodes.ExtendLastCol = true
        Me.flxTaxCodes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxTaxCodes.Location = New System.Drawing.Point(3, 22)
        Me.flxTaxCodes.Name = "flxTaxCodes"
        Me.flxTaxCodes.Rows.Count = 1
        Me.flxTaxCodes.Rows.DefaultSize = 25
        Me.flxTaxCodes.Size = New System.Drawing.Size(941, 0)
        Me.flxTaxCodes.StyleInfo = resources.GetString("flxTaxCodes.StyleInfo")
        Me.flxTaxCodes.TabIndex = 0
        Me.flxTaxCodes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel30
        '
        Me.Panel30.Controls.Add(Me.GroupBox2)
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel30.Location = New System.Drawing.Point(0, 0)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(969, 25)
        Me.Panel30.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.flxMapTaxCodes)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(947, 0)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Mapping Tax Codes"
        '
        'flxMapTaxCodes
        '
        Me.flxMapTaxCodes.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMapTaxCodes.AutoClipboard = true
        Me.flxMapTaxCodes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxMapTaxCodes.ColumnInfo = resources.GetString("flxMapTaxCodes.ColumnInfo")
        Me.flxMapTaxCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMapTaxCodes.ExtendLastCol = true
        Me.flxMapTaxCodes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMapTaxCodes.Location = New System.Drawing.Point(3, 22)
        Me.flxMapTaxCodes.Name = "flxMapTaxCodes"
        Me.flxMapTaxCodes.Rows.Count = 1
        Me.flxMapTaxCodes.Rows.DefaultSize = 25
        Me.flxMapTaxCodes.Size = New System.Drawing.Size(941, 0)
        Me.flxMapTaxCodes.StyleInfo = resources.GetString("flxMapTaxCodes.StyleInfo")
        Me.flxMapTaxCodes.TabIndex = 0
        Me.flxMapTaxCodes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel28
        '
        Me.Panel28.Controls.Add(Me.GroupBox1)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel28.Location = New System.Drawing.Point(0, 36)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(969, 114)
        Me.Panel28.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboAccountAR)
        Me.GroupBox1.Controls.Add(Me.cboAccountAP)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtTaxName)
        Me.GroupBox1.Controls.Add(Me.txtAcctDescSales)
        Me.GroupBox1.Controls.Add(Me.txtAcctDescPurchases)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(962, 94)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Tax Authorities"
        '
        'cboAccountAR
        '
        Me.cboAccountAR.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboAccountAR.AutoCompletion = true
        Me.cboAccountAR.Caption = ""
        Me.cboAccountAR.CaptionHeight = 17
        Me.cboAccountAR.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAccountAR.ColumnCaptionHeight = 17
        Me.cboAccountAR.ColumnFooterHeight = 17
        Me.cboAccountAR.ContentHeight = 21
        Me.cboAccountAR.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboAccountAR.DropDownWidth = 530
        Me.cboAccountAR.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboAccountAR.EditorFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccountAR.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccountAR.EditorHeight = 21
        Me.cboAccountAR.ExtendRightColumn = true
        Me.cboAccountAR.Images.Add(CType(resources.GetObject("cboAccountAR.Images"),System.Drawing.Image))
        Me.cboAccountAR.ItemHeight = 15
        Me.cboAccountAR.LimitToList = true
        Me.cboAccountAR.Location = New System.Drawing.Point(654, 55)
        Me.cboAccountAR.MatchEntryTimeout = CType(100,Long)
        Me.cboAccountAR.MaxDropDownItems = CType(10,Short)
        Me.cboAccountAR.MaxLength = 32767
        Me.cboAccountAR.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboAccountAR.Name = "cboAccountAR"
        Me.cboAccountAR.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboAccountAR.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAccountAR.Size = New System.Drawing.Size(100, 27)
        Me.cboAccountAR.SuperBack = true
        Me.cboAccountAR.TabIndex = 2
        Me.cboAccountAR.PropBag = resources.GetString("cboAccountAR.PropBag")
        '
        'cboAccountAP
        '
        Me.cboAccountAP.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboAccountAP.AutoCompletion = true
        Me.cboAccountAP.Caption = ""
        Me.cboAccountAP.CaptionHeight = 17
        Me.cboAccountAP.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAccountAP.ColumnCaptionHeight = 17
        Me.cboAccountAP.ColumnFooterHeight = 17
        Me.cboAccountAP.ContentHeight = 21
        Me.cboAccountAP.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboAccountAP.DropDownWidth = 530
        Me.cboAccountAP.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboAccountAP.EditorFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccountAP.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAccountAP.EditorHeight = 21
        Me.cboAccountAP.ExtendRightColumn = true
        Me.cboAccountAP.Images.Add(CType(resources.GetObject("cboAccountAP.Images"),System.Drawing.Image))
        Me.cboAccountAP.ItemHeight = 15
        Me.cboAccountAP.LimitToList = true
        Me.cboAccountAP.Location = New System.Drawing.Point(189, 55)
        Me.cboAccountAP.MatchEntryTimeout = CType(100,Long)
        Me.cboAccountAP.MaxDropDownItems = CType(10,Short)
        Me.cboAccountAP.MaxLength = 32767
        Me.cboAccountAP.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboAccountAP.Name = "cboAccountAP"
        Me.cboAccountAP.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cboAccountAP.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAccountAP.Size = New System.Drawing.Size(100, 27)
        Me.cboAccountAP.SuperBack = true
        Me.cboAccountAP.TabIndex = 1
        Me.cboAccountAP.PropBag = resources.GetString("cboAccountAP.PropBag")
        '
        'Label26
        '
        Me.Label26.AutoSize = true
        Me.Label26.Location = New System.Drawing.Point(6, 26)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(140, 19)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Sales Tax / VAT Name:"
        '
        'txtTaxName
        '
        Me.txtTaxName.Location = New System.Drawing.Point(189, 23)
        Me.txtTaxName.MaxLength = 10
        Me.txtTaxName.Name = "txtTaxName"
        Me.txtTaxName.Size = New System.Drawing.Size(294, 26)
        Me.txtTaxName.TabIndex = 0
        '
        'txtAcctDescSales
        '
        Me.txtAcctDescSales.Location = New System.Drawing.Point(761, 55)
        Me.txtAcctDescSales.Name = "txtAcctDescSales"
        Me.txtAcctDescSales.ReadOnly = true
        Me.txtAcctDescSales.Size = New System.Drawing.Size(188, 26)
        Me.txtAcctDescSales.TabIndex = 7
        Me.txtAcctDescSales.TabStop = false
        '
        'txtAcctDescPurchases
        '
        Me.txtAcctDescPurchases.Location = New System.Drawing.Point(295, 55)
        Me.txtAcctDescPurchases.Name = "txtAcctDescPurchases"
        Me.txtAcctDescPurchases.ReadOnly = true
        Me.txtAcctDescPurchases.Size = New System.Drawing.Size(188, 26)
        Me.txtAcctDescPurchases.TabIndex = 5
        Me.txtAcctDescPurchases.TabStop = false
        '
        'Label27
        '
        Me.Label27.AutoSize = true
        Me.Label27.Location = New System.Drawing.Point(502, 58)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(146, 19)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Sales Control Account:"
        '
        'Label28
        '
        Me.Label28.AutoSize = true
        Me.Label28.Location = New System.Drawing.Point(6, 58)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(177, 19)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Purchases Control Account:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblWizTaxCodeData)
        Me.Panel5.Controls.Add(Me.chkWizTaxCodeImported)
        Me.Panel5.Controls.Add(Me.chkWizTaxCodes)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(969, 36)
        Me.Panel5.TabIndex = 3
        '
        'lblWizTaxCodeData
        '
        Me.lblWizTaxCodeData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizTaxCodeData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizTaxCodeData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizTaxCodeData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizTaxCodeData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizTaxCodeData.Name = "lblWizTaxCodeData"
        Me.lblWizTaxCodeData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizTaxCodeData.TabIndex = 3
        Me.lblWizTaxCodeData.Text = "Data Loaded From Palladium"
        Me.lblWizTaxCodeData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizTaxCodeImported
        '
        Me.chkWizTaxCodeImported.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizTaxCodeImported.AutoSize = true
        Me.chkWizTaxCodeImported.Location = New System.Drawing.Point(806, 7)
        Me.chkWizTaxCodeImported.Name = "chkWizTaxCodeImported"
        Me.chkWizTaxCodeImported.Size = New System.Drawing.Size(88, 23)
        Me.chkWizTaxCodeImported.TabIndex = 1
        Me.chkWizTaxCodeImported.Text = "Imported"
        Me.chkWizTaxCodeImported.UseVisualStyleBackColor = true
        Me.chkWizTaxCodeImported.Visible = false
        '
        'chkWizTaxCodes
        '
        Me.chkWizTaxCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizTaxCodes.AutoSize = true
        Me.chkWizTaxCodes.Location = New System.Drawing.Point(888, 7)
        Me.chkWizTaxCodes.Name = "chkWizTaxCodes"
        Me.chkWizTaxCodes.Size = New System.Drawing.Size(76, 23)
        Me.chkWizTaxCodes.TabIndex = 2
        Me.chkWizTaxCodes.Text = "Loaded"
        Me.chkWizTaxCodes.UseVisualStyleBackColor = true
        Me.chkWizTaxCodes.Visible = false
        '
        'Label25
        '
        Me.Label25.AutoSize = true
        Me.Label25.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(295, 28)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "03 - Create and Map Tax Codes"
        '
        'pnlWizMapGLAcc
        '
        Me.pnlWizMapGLAcc.Controls.Add(Me.flxImportGLAccounts)
        Me.pnlWizMapGLAcc.Controls.Add(Me.Panel3)
        Me.pnlWizMapGLAcc.Controls.Add(Me.Panel2)
        Me.pnlWizMapGLAcc.Location = New System.Drawing.Point(8, 71)
        Me.pnlWizMapGLAcc.Name = "pnlWizMapGLAcc"
        Me.pnlWizMapGLAcc.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizMapGLAcc.TabIndex = 23
        '
        'flxImportGLAccounts
        '
        Me.flxImportGLAccounts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportGLAccounts.AutoClipboard = true
        Me.flxImportGLAccounts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportGLAccounts.ColumnInfo = resources.GetString("flxImportGLAccounts.ColumnInfo")
        Me.flxImportGLAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportGLAccounts.ExtendLastCol = true
        Me.flxImportGLAccounts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportGLAccounts.Location = New System.Drawing.Point(0, 181)
        Me.flxImportGLAccounts.Name = "flxImportGLAccounts"
        Me.flxImportGLAccounts.Rows.Count = 1
        Me.flxImportGLAccounts.Rows.DefaultSize = 25
        Me.flxImportGLAccounts.Size = New System.Drawing.Size(969, 0)
        Me.flxImportGLAccounts.StyleInfo = resources.GetString("flxImportGLAccounts.StyleInfo")
        Me.flxImportGLAccounts.TabIndex = 0
        Me.flxImportGLAccounts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label37)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 36)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(969, 145)
        Me.Panel3.TabIndex = 2
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label37.AutoSize = true
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label37.Location = New System.Drawing.Point(358, 124)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(569, 19)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "Palladium Accounts can be changed, and the correct Account Class will be Availabl"& _ 
    "e"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lvwLegend)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(274, 134)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Legend"
        '
        'lvwLegend
        '
        Me.lvwLegend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwLegend.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.lvwLegend.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwLegend.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader14})
        Me.lvwLegend.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwLegend.Location = New System.Drawing.Point(17, 21)
        Me.lvwLegend.MultiSelect = false
        Me.lvwLegend.Name = "lvwLegend"
        Me.lvwLegend.Size = New System.Drawing.Size(242, 100)
        Me.lvwLegend.TabIndex = 0
        Me.lvwLegend.UseCompatibleStateImageBehavior = false
        Me.lvwLegend.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Width = 0
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Width = 120
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblWizGLData)
        Me.Panel2.Controls.Add(Me.chkWizGLAcc)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(969, 36)
        Me.Panel2.TabIndex = 1
        '
        'lblWizGLData
        '
        Me.lblWizGLData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizGLData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizGLData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizGLData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizGLData.Name = "lblWizGLData"
        Me.lblWizGLData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWizGLData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizGLData.TabIndex = 2
        Me.lblWizGLData.Text = "Data Loaded From Palladium"
        Me.lblWizGLData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizGLAcc
        '
        Me.chkWizGLAcc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizGLAcc.AutoSize = true
        Me.chkWizGLAcc.Location = New System.Drawing.Point(884, 7)
        Me.chkWizGLAcc.Name = "chkWizGLAcc"
        Me.chkWizGLAcc.Size = New System.Drawing.Size(76, 23)
        Me.chkWizGLAcc.TabIndex = 1
        Me.chkWizGLAcc.Text = "Loaded"
        Me.chkWizGLAcc.UseVisualStyleBackColor = true
        Me.chkWizGLAcc.Visible = false
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(432, 28)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "02 - Create and Map General Ledger Accounts"
        '
        'pnlWizSetupCon
        '
        Me.pnlWizSetupCon.Controls.Add(Me.GroupBox10)
        Me.pnlWizSetupCon.Controls.Add(Me.Panel4)
        Me.pnlWizSetupCon.Controls.Add(Me.lblTransferNotDone)
        Me.pnlWizSetupCon.Controls.Add(Me.txtDataSourceName)
        Me.pnlWizSetupCon.Controls.Add(Me.Label24)
        Me.pnlWizSetupCon.Location = New System.Drawing.Point(8, 39)
        Me.pnlWizSetupCon.Name = "pnlWizSetupCon"
        Me.pnlWizSetupCon.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizSetupCon.TabIndex = 22
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lblTransfer23)
        Me.GroupBox10.Controls.Add(Me.lblTransfer22)
        Me.GroupBox10.Controls.Add(Me.lblTransfer21)
        Me.GroupBox10.Controls.Add(Me.lblTransfer19)
        Me.GroupBox10.Controls.Add(Me.lblTransfer04)
        Me.GroupBox10.Controls.Add(Me.lblTransfer03)
        Me.GroupBox10.Controls.Add(Me.lblTransfer20)
        Me.GroupBox10.Controls.Add(Me.lblTransfer18)
        Me.GroupBox10.Controls.Add(Me.lblTransfer17)
        Me.GroupBox10.Controls.Add(Me.lblTransfer16)
        Me.GroupBox10.Controls.Add(Me.lblTransfer15)
        Me.GroupBox10.Controls.Add(Me.lblTransfer14)
        Me.GroupBox10.Controls.Add(Me.lblTransfer13)
        Me.GroupBox10.Controls.Add(Me.lblTransfer12)
        Me.GroupBox10.Controls.Add(Me.lblTransfer11)
        Me.GroupBox10.Controls.Add(Me.lblTransfer10)
        Me.GroupBox10.Controls.Add(Me.lblTransfer09)
        Me.GroupBox10.Controls.Add(Me.lblTransfer08)
        Me.GroupBox10.Controls.Add(Me.lblTransfer07)
        Me.GroupBox10.Controls.Add(Me.lblTransfer06)
        Me.GroupBox10.Controls.Add(Me.lblTransfer05)
        Me.GroupBox10.Controls.Add(Me.lblTransfer02)
        Me.GroupBox10.Controls.Add(Me.lblTransfer01)
        Me.GroupBox10.Location = New System.Drawing.Point(15, 75)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(750, 355)
        Me.GroupBox10.TabIndex = 78
        Me.GroupBox10.TabStop = false
        '
        'lblTransfer23
        '
        Me.lblTransfer23.AutoSize = true
        Me.lblTransfer23.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer23.Location = New System.Drawing.Point(413, 182)
        Me.lblTransfer23.Name = "lblTransfer23"
        Me.lblTransfer23.Size = New System.Drawing.Size(91, 20)
        Me.lblTransfer23.TabIndex = 124
        Me.lblTransfer23.Text = "19 - Projects"
        '
        'lblTransfer22
        '
        Me.lblTransfer22.AutoSize = true
        Me.lblTransfer22.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer22.Location = New System.Drawing.Point(413, 156)
        Me.lblTransfer22.Name = "lblTransfer22"
        Me.lblTransfer22.Size = New System.Drawing.Size(169, 20)
        Me.lblTransfer22.TabIndex = 122
        Me.lblTransfer22.Text = "18 - Cash Book Currency"
        '
        'lblTransfer21
        '
        Me.lblTransfer21.AutoSize = true
        Me.lblTransfer21.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer21.Location = New System.Drawing.Point(413, 286)
        Me.lblTransfer21.Name = "lblTransfer21"
        Me.lblTransfer21.Size = New System.Drawing.Size(109, 20)
        Me.lblTransfer21.TabIndex = 121
        Me.lblTransfer21.Text = "23 - Open Items"
        '
        'lblTransfer19
        '
        Me.lblTransfer19.AutoSize = true
        Me.lblTransfer19.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer19.Location = New System.Drawing.Point(413, 260)
        Me.lblTransfer19.Name = "lblTransfer19"
        Me.lblTransfer19.Size = New System.Drawing.Size(170, 20)
        Me.lblTransfer19.TabIndex = 120
        Me.lblTransfer19.Text = "22 - Ledger Transactions"
        '
        'lblTransfer04
        '
        Me.lblTransfer04.AutoSize = true
        Me.lblTransfer04.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer04.Location = New System.Drawing.Point(413, 234)
        Me.lblTransfer04.Name = "lblTransfer04"
        Me.lblTransfer04.Size = New System.Drawing.Size(123, 20)
        Me.lblTransfer04.TabIndex = 119
        Me.lblTransfer04.Text = "21 - History Lines"
        '
        'lblTransfer03
        '
        Me.lblTransfer03.AutoSize = true
        Me.lblTransfer03.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer03.Location = New System.Drawing.Point(413, 208)
        Me.lblTransfer03.Name = "lblTransfer03"
        Me.lblTransfer03.Size = New System.Drawing.Size(139, 20)
        Me.lblTransfer03.TabIndex = 118
        Me.lblTransfer03.Text = "20 - History Header"
        '
        'lblTransfer20
        '
        Me.lblTransfer20.AutoSize = true
        Me.lblTransfer20.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer20.Location = New System.Drawing.Point(413, 130)
        Me.lblTransfer20.Name = "lblTransfer20"
        Me.lblTransfer20.Size = New System.Drawing.Size(197, 20)
        Me.lblTransfer20.TabIndex = 117
        Me.lblTransfer20.Text = "17 - Multi Store Transactions"
        '
        'lblTransfer18
        '
        Me.lblTransfer18.AutoSize = true
        Me.lblTransfer18.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer18.Location = New System.Drawing.Point(413, 104)
        Me.lblTransfer18.Name = "lblTransfer18"
        Me.lblTransfer18.Size = New System.Drawing.Size(162, 20)
        Me.lblTransfer18.TabIndex = 116
        Me.lblTransfer18.Text = "16 - Ledger Parameters"
        '
        'lblTransfer17
        '
        Me.lblTransfer17.AutoSize = true
        Me.lblTransfer17.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer17.Location = New System.Drawing.Point(413, 78)
        Me.lblTransfer17.Name = "lblTransfer17"
        Me.lblTransfer17.Size = New System.Drawing.Size(129, 20)
        Me.lblTransfer17.TabIndex = 115
        Me.lblTransfer17.Text = "15 - Currency Files"
        '
        'lblTransfer16
        '
        Me.lblTransfer16.AutoSize = true
        Me.lblTransfer16.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer16.Location = New System.Drawing.Point(413, 52)
        Me.lblTransfer16.Name = "lblTransfer16"
        Me.lblTransfer16.Size = New System.Drawing.Size(118, 20)
        Me.lblTransfer16.TabIndex = 114
        Me.lblTransfer16.Text = "14 - Multi Stores"
        '
        'lblTransfer15
        '
        Me.lblTransfer15.AutoSize = true
        Me.lblTransfer15.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer15.Location = New System.Drawing.Point(413, 26)
        Me.lblTransfer15.Name = "lblTransfer15"
        Me.lblTransfer15.Size = New System.Drawing.Size(151, 20)
        Me.lblTransfer15.TabIndex = 113
        Me.lblTransfer15.Text = "13 - Inventory Groups"
        '
        'lblTransfer14
        '
        Me.lblTransfer14.AutoSize = true
        Me.lblTransfer14.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer14.Location = New System.Drawing.Point(48, 312)
        Me.lblTransfer14.Name = "lblTransfer14"
        Me.lblTransfer14.Size = New System.Drawing.Size(175, 20)
        Me.lblTransfer14.TabIndex = 112
        Me.lblTransfer14.Text = "12 - Inventory Categories"
        '
        'lblTransfer13
        '
        Me.lblTransfer13.AutoSize = true
        Me.lblTransfer13.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer13.Location = New System.Drawing.Point(48, 286)
        Me.lblTransfer13.Name = "lblTransfer13"
        Me.lblTransfer13.Size = New System.Drawing.Size(100, 20)
        Me.lblTransfer13.TabIndex = 111
        Me.lblTransfer13.Text = "11 - Inventory"
        '
        'lblTransfer12
        '
        Me.lblTransfer12.AutoSize = true
        Me.lblTransfer12.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer12.Location = New System.Drawing.Point(48, 260)
        Me.lblTransfer12.Name = "lblTransfer12"
        Me.lblTransfer12.Size = New System.Drawing.Size(169, 20)
        Me.lblTransfer12.TabIndex = 110
        Me.lblTransfer12.Text = "10 - Supplier Categories"
        '
        'lblTransfer11
        '
        Me.lblTransfer11.AutoSize = true
        Me.lblTransfer11.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer11.Location = New System.Drawing.Point(48, 234)
        Me.lblTransfer11.Name = "lblTransfer11"
        Me.lblTransfer11.Size = New System.Drawing.Size(143, 20)
        Me.lblTransfer11.TabIndex = 109
        Me.lblTransfer11.Text = "09 - Supplier Master"
        '
        'lblTransfer10
        '
        Me.lblTransfer10.AutoSize = true
        Me.lblTransfer10.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer10.Location = New System.Drawing.Point(48, 208)
        Me.lblTransfer10.Name = "lblTransfer10"
        Me.lblTransfer10.Size = New System.Drawing.Size(151, 20)
        Me.lblTransfer10.TabIndex = 108
        Me.lblTransfer10.Text = "08 - Salesman Master"
        '
        'lblTransfer09
        '
        Me.lblTransfer09.AutoSize = true
        Me.lblTransfer09.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer09.Location = New System.Drawing.Point(48, 182)
        Me.lblTransfer09.Name = "lblTransfer09"
        Me.lblTransfer09.Size = New System.Drawing.Size(164, 20)
        Me.lblTransfer09.TabIndex = 107
        Me.lblTransfer09.Text = "07 - Delivery Addresses"
        '
        'lblTransfer08
        '
        Me.lblTransfer08.AutoSize = true
        Me.lblTransfer08.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer08.Location = New System.Drawing.Point(48, 156)
        Me.lblTransfer08.Name = "lblTransfer08"
        Me.lblTransfer08.Size = New System.Drawing.Size(177, 20)
        Me.lblTransfer08.TabIndex = 106
        Me.lblTransfer08.Text = "06 - Customer Categories"
        '
        'lblTransfer07
        '
        Me.lblTransfer07.AutoSize = true
        Me.lblTransfer07.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer07.Location = New System.Drawing.Point(48, 130)
        Me.lblTransfer07.Name = "lblTransfer07"
        Me.lblTransfer07.Size = New System.Drawing.Size(151, 20)
        Me.lblTransfer07.TabIndex = 105
        Me.lblTransfer07.Text = "05 - Customer Master"
        '
        'lblTransfer06
        '
        Me.lblTransfer06.AutoSize = true
        Me.lblTransfer06.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer06.Location = New System.Drawing.Point(48, 104)
        Me.lblTransfer06.Name = "lblTransfer06"
        Me.lblTransfer06.Size = New System.Drawing.Size(140, 20)
        Me.lblTransfer06.TabIndex = 104
        Me.lblTransfer06.Text = "04 - Tax Description"
        '
        'lblTransfer05
        '
        Me.lblTransfer05.AutoSize = true
        Me.lblTransfer05.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer05.Location = New System.Drawing.Point(48, 78)
        Me.lblTransfer05.Name = "lblTransfer05"
        Me.lblTransfer05.Size = New System.Drawing.Size(137, 20)
        Me.lblTransfer05.TabIndex = 103
        Me.lblTransfer05.Text = "03 - Tax Parameters"
        '
        'lblTransfer02
        '
        Me.lblTransfer02.AutoSize = true
        Me.lblTransfer02.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer02.Location = New System.Drawing.Point(48, 52)
        Me.lblTransfer02.Name = "lblTransfer02"
        Me.lblTransfer02.Size = New System.Drawing.Size(172, 20)
        Me.lblTransfer02.TabIndex = 102
        Me.lblTransfer02.Text = "02 - Financial Categories"
        '
        'lblTransfer01
        '
        Me.lblTransfer01.AutoSize = true
        Me.lblTransfer01.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer01.Location = New System.Drawing.Point(48, 26)
        Me.lblTransfer01.Name = "lblTransfer01"
        Me.lblTransfer01.Size = New System.Drawing.Size(134, 20)
        Me.lblTransfer01.TabIndex = 101
        Me.lblTransfer01.Text = "01 - Ledger Master"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(969, 36)
        Me.Panel4.TabIndex = 10
        '
        'Label22
        '
        Me.Label22.AutoSize = true
        Me.Label22.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(533, 28)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "01 - Data Imported from Pervasive SQL to MS SQL Server"
        '
        'lblTransferNotDone
        '
        Me.lblTransferNotDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblTransferNotDone.AutoSize = true
        Me.lblTransferNotDone.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransferNotDone.ForeColor = System.Drawing.Color.Red
        Me.lblTransferNotDone.Location = New System.Drawing.Point(596, 44)
        Me.lblTransferNotDone.Name = "lblTransferNotDone"
        Me.lblTransferNotDone.Size = New System.Drawing.Size(353, 23)
        Me.lblTransferNotDone.TabIndex = 56
        Me.lblTransferNotDone.Text = "Data Importer Utility needs to be run first."
        Me.lblTransferNotDone.Visible = false
        '
        'txtDataSourceName
        '
        Me.txtDataSourceName.Location = New System.Drawing.Point(144, 44)
        Me.txtDataSourceName.Name = "txtDataSourceName"
        Me.txtDataSourceName.ReadOnly = true
        Me.txtDataSourceName.Size = New System.Drawing.Size(333, 26)
        Me.txtDataSourceName.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.AutoSize = true
        Me.Label24.Location = New System.Drawing.Point(12, 47)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(126, 19)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Data Source Name:"
        '
        'pnlWizOpenItems
        '
        Me.pnlWizOpenItems.Controls.Add(Me.Panel19)
        Me.pnlWizOpenItems.Controls.Add(Me.lblMsgImportOpenItems)
        Me.pnlWizOpenItems.Controls.Add(Me.Panel27)
        Me.pnlWizOpenItems.Location = New System.Drawing.Point(8, 519)
        Me.pnlWizOpenItems.Name = "pnlWizOpenItems"
        Me.pnlWizOpenItems.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizOpenItems.TabIndex = 36
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.chkOpenPO)
        Me.Panel19.Controls.Add(Me.chkOpenSO)
        Me.Panel19.Controls.Add(Me.lblNonStockItems)
        Me.Panel19.Controls.Add(Me.chkInvValues)
        Me.Panel19.Controls.Add(Me.chkOpenItemVend)
        Me.Panel19.Controls.Add(Me.chkOpenItemCust)
        Me.Panel19.Controls.Add(Me.btnImportOpenItems)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 36)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(969, 196)
        Me.Panel19.TabIndex = 7
        '
        'chkOpenPO
        '
        Me.chkOpenPO.AutoSize = true
        Me.chkOpenPO.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpenPO.Location = New System.Drawing.Point(15, 126)
        Me.chkOpenPO.Name = "chkOpenPO"
        Me.chkOpenPO.Size = New System.Drawing.Size(261, 27)
        Me.chkOpenPO.TabIndex = 4
        Me.chkOpenPO.Text = "Import Open Purchase Orders"
        Me.chkOpenPO.UseVisualStyleBackColor = true
        '
        'chkOpenSO
        '
        Me.chkOpenSO.AutoSize = true
        Me.chkOpenSO.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpenSO.Location = New System.Drawing.Point(15, 96)
        Me.chkOpenSO.Name = "chkOpenSO"
        Me.chkOpenSO.Size = New System.Drawing.Size(230, 27)
        Me.chkOpenSO.TabIndex = 3
        Me.chkOpenSO.Text = "Import Open Sales Orders"
        Me.chkOpenSO.UseVisualStyleBackColor = true
        '
        'lblNonStockItems
        '
        Me.lblNonStockItems.AutoSize = true
        Me.lblNonStockItems.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonStockItems.ForeColor = System.Drawing.Color.Red
        Me.lblNonStockItems.Location = New System.Drawing.Point(236, 69)
        Me.lblNonStockItems.Name = "lblNonStockItems"
        Me.lblNonStockItems.Size = New System.Drawing.Size(407, 20)
        Me.lblNonStockItems.TabIndex = 6
        Me.lblNonStockItems.Text = "Opening Balances for Non-Stock Items won't be Imported."
        Me.lblNonStockItems.Visible = false
        '
        'chkInvValues
        '
        Me.chkInvValues.AutoSize = true
        Me.chkInvValues.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInvValues.Location = New System.Drawing.Point(15, 66)
        Me.chkInvValues.Name = "chkInvValues"
        Me.chkInvValues.Size = New System.Drawing.Size(215, 27)
        Me.chkInvValues.TabIndex = 2
        Me.chkInvValues.Text = "Import Inventory Values"
        Me.chkInvValues.UseVisualStyleBackColor = true
        '
        'chkOpenItemVend
        '
        Me.chkOpenItemVend.AutoSize = true
        Me.chkOpenItemVend.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpenItemVend.Location = New System.Drawing.Point(15, 36)
        Me.chkOpenItemVend.Name = "chkOpenItemVend"
        Me.chkOpenItemVend.Size = New System.Drawing.Size(384, 27)
        Me.chkOpenItemVend.TabIndex = 1
        Me.chkOpenItemVend.Text = "Import #Vend# Open Items / Balance Forward"
        Me.chkOpenItemVend.UseVisualStyleBackColor = true
        '
        'chkOpenItemCust
        '
        Me.chkOpenItemCust.AutoSize = true
        Me.chkOpenItemCust.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpenItemCust.Location = New System.Drawing.Point(15, 6)
        Me.chkOpenItemCust.Name = "chkOpenItemCust"
        Me.chkOpenItemCust.Size = New System.Drawing.Size(379, 27)
        Me.chkOpenItemCust.TabIndex = 0
        Me.chkOpenItemCust.Text = "Import #Cust# Open Items / Balance Forward"
        Me.chkOpenItemCust.UseVisualStyleBackColor = true
        '
        'btnImportOpenItems
        '
        Me.btnImportOpenItems.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportOpenItems.Image = My.Resources.Resources.Import
        Me.btnImportOpenItems.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportOpenItems.Location = New System.Drawing.Point(15, 159)
        Me.btnImportOpenItems.Name = "btnImportOpenItems"
        Me.btnImportOpenItems.Size = New System.Drawing.Size(76, 27)
        Me.btnImportOpenItems.TabIndex = 5
        Me.btnImportOpenItems.Text = "Import"
        Me.btnImportOpenItems.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImportOpenItems.UseVisualStyleBackColor = true
        '
        'lblMsgImportOpenItems
        '
        Me.lblMsgImportOpenItems.AutoSize = true
        Me.lblMsgImportOpenItems.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgImportOpenItems.Location = New System.Drawing.Point(4, 237)
        Me.lblMsgImportOpenItems.Name = "lblMsgImportOpenItems"
        Me.lblMsgImportOpenItems.Size = New System.Drawing.Size(0, 23)
        Me.lblMsgImportOpenItems.TabIndex = 8
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.chkWizOpenItem)
        Me.Panel27.Controls.Add(Me.Label16)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel27.Location = New System.Drawing.Point(0, 0)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(969, 36)
        Me.Panel27.TabIndex = 0
        '
        'chkWizOpenItem
        '
        Me.chkWizOpenItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizOpenItem.AutoSize = true
        Me.chkWizOpenItem.Location = New System.Drawing.Point(884, 7)
        Me.chkWizOpenItem.Name = "chkWizOpenItem"
        Me.chkWizOpenItem.Size = New System.Drawing.Size(76, 23)
        Me.chkWizOpenItem.TabIndex = 0
        Me.chkWizOpenItem.Text = "Loaded"
        Me.chkWizOpenItem.UseVisualStyleBackColor = true
        Me.chkWizOpenItem.Visible = false
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(685, 28)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "16 - Import Open Items / Balance Forward, PO's / SO's && Inventory Values"
        '
        'pnlWizHistoryVendInv
        '
        Me.pnlWizHistoryVendInv.Controls.Add(Me.lblMsgImportVendInvHist)
        Me.pnlWizHistoryVendInv.Controls.Add(Me.Panel20)
        Me.pnlWizHistoryVendInv.Controls.Add(Me.Panel21)
        Me.pnlWizHistoryVendInv.Location = New System.Drawing.Point(8, 487)
        Me.pnlWizHistoryVendInv.Name = "pnlWizHistoryVendInv"
        Me.pnlWizHistoryVendInv.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizHistoryVendInv.TabIndex = 34
        '
        'lblMsgImportVendInvHist
        '
        Me.lblMsgImportVendInvHist.AutoSize = true
        Me.lblMsgImportVendInvHist.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgImportVendInvHist.Location = New System.Drawing.Point(4, 88)
        Me.lblMsgImportVendInvHist.Name = "lblMsgImportVendInvHist"
        Me.lblMsgImportVendInvHist.Size = New System.Drawing.Size(0, 23)
        Me.lblMsgImportVendInvHist.TabIndex = 32
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.btnImportVendInvHist)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(0, 36)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(969, 48)
        Me.Panel20.TabIndex = 0
        '
        'btnImportVendInvHist
        '
        Me.btnImportVendInvHist.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportVendInvHist.Image = My.Resources.Resources.Import
        Me.btnImportVendInvHist.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportVendInvHist.Location = New System.Drawing.Point(7, 6)
        Me.btnImportVendInvHist.Name = "btnImportVendInvHist"
        Me.btnImportVendInvHist.Size = New System.Drawing.Size(76, 27)
        Me.btnImportVendInvHist.TabIndex = 0
        Me.btnImportVendInvHist.Text = "Import"
        Me.btnImportVendInvHist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImportVendInvHist.UseVisualStyleBackColor = true
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.chkWizVendInvHist)
        Me.Panel21.Controls.Add(Me.lblWizVendInvHist)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel21.Location = New System.Drawing.Point(0, 0)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(969, 36)
        Me.Panel21.TabIndex = 1
        '
        'chkWizVendInvHist
        '
        Me.chkWizVendInvHist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizVendInvHist.AutoSize = true
        Me.chkWizVendInvHist.Location = New System.Drawing.Point(884, 6)
        Me.chkWizVendInvHist.Name = "chkWizVendInvHist"
        Me.chkWizVendInvHist.Size = New System.Drawing.Size(76, 23)
        Me.chkWizVendInvHist.TabIndex = 1
        Me.chkWizVendInvHist.Text = "Loaded"
        Me.chkWizVendInvHist.UseVisualStyleBackColor = true
        Me.chkWizVendInvHist.Visible = false
        '
        'lblWizVendInvHist
        '
        Me.lblWizVendInvHist.AutoSize = true
        Me.lblWizVendInvHist.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizVendInvHist.Location = New System.Drawing.Point(3, 3)
        Me.lblWizVendInvHist.Name = "lblWizVendInvHist"
        Me.lblWizVendInvHist.Size = New System.Drawing.Size(357, 28)
        Me.lblWizVendInvHist.TabIndex = 0
        Me.lblWizVendInvHist.Text = "15 - Import #Vend# Invoices (History)"
        '
        'pnlWizHistoryCustInv
        '
        Me.pnlWizHistoryCustInv.Controls.Add(Me.lblMsgImportCustInvHist)
        Me.pnlWizHistoryCustInv.Controls.Add(Me.Panel17)
        Me.pnlWizHistoryCustInv.Controls.Add(Me.Panel18)
        Me.pnlWizHistoryCustInv.Location = New System.Drawing.Point(8, 455)
        Me.pnlWizHistoryCustInv.Name = "pnlWizHistoryCustInv"
        Me.pnlWizHistoryCustInv.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizHistoryCustInv.TabIndex = 33
        '
        'lblMsgImportCustInvHist
        '
        Me.lblMsgImportCustInvHist.AutoSize = true
        Me.lblMsgImportCustInvHist.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgImportCustInvHist.Location = New System.Drawing.Point(4, 88)
        Me.lblMsgImportCustInvHist.Name = "lblMsgImportCustInvHist"
        Me.lblMsgImportCustInvHist.Size = New System.Drawing.Size(0, 23)
        Me.lblMsgImportCustInvHist.TabIndex = 32
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.btnImportCustInvHist)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(0, 36)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(969, 48)
        Me.Panel17.TabIndex = 0
        '
        'btnImportCustInvHist
        '
        Me.btnImportCustInvHist.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportCustInvHist.Image = My.Resources.Resources.Import
        Me.btnImportCustInvHist.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportCustInvHist.Location = New System.Drawing.Point(7, 6)
        Me.btnImportCustInvHist.Name = "btnImportCustInvHist"
        Me.btnImportCustInvHist.Size = New System.Drawing.Size(76, 27)
        Me.btnImportCustInvHist.TabIndex = 0
        Me.btnImportCustInvHist.Text = "Import"
        Me.btnImportCustInvHist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImportCustInvHist.UseVisualStyleBackColor = true
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.chkWizCustInvHist)
        Me.Panel18.Controls.Add(Me.lblWizCustInvHist)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(0, 0)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(969, 36)
        Me.Panel18.TabIndex = 1
        '
        'chkWizCustInvHist
        '
        Me.chkWizCustInvHist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizCustInvHist.AutoSize = true
        Me.chkWizCustInvHist.Location = New System.Drawing.Point(884, 7)
        Me.chkWizCustInvHist.Name = "chkWizCustInvHist"
        Me.chkWizCustInvHist.Size = New System.Drawing.Size(76, 23)
        Me.chkWizCustInvHist.TabIndex = 1
        Me.chkWizCustInvHist.Text = "Loaded"
        Me.chkWizCustInvHist.UseVisualStyleBackColor = true
        Me.chkWizCustInvHist.Visible = false
        '
        'lblWizCustInvHist
        '
        Me.lblWizCustInvHist.AutoSize = true
        Me.lblWizCustInvHist.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizCustInvHist.Location = New System.Drawing.Point(3, 3)
        Me.lblWizCustInvHist.Name = "lblWizCustInvHist"
        Me.lblWizCustInvHist.Size = New System.Drawing.Size(351, 28)
        Me.lblWizCustInvHist.TabIndex = 0
        Me.lblWizCustInvHist.Text = "14 - Import #Cust# Invoices (History)"
        '
        'pnlWizImportMasterfiles
        '
        Me.pnlWizImportMasterfiles.Controls.Add(Me.lblMsgImportMasterfiles)
        Me.pnlWizImportMasterfiles.Controls.Add(Me.Panel24)
        Me.pnlWizImportMasterfiles.Controls.Add(Me.Panel25)
        Me.pnlWizImportMasterfiles.Location = New System.Drawing.Point(8, 391)
        Me.pnlWizImportMasterfiles.Name = "pnlWizImportMasterfiles"
        Me.pnlWizImportMasterfiles.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizImportMasterfiles.TabIndex = 32
        '
        'lblMsgImportMasterfiles
        '
        Me.lblMsgImportMasterfiles.AutoSize = true
        Me.lblMsgImportMasterfiles.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgImportMasterfiles.Location = New System.Drawing.Point(4, 88)
        Me.lblMsgImportMasterfiles.Name = "lblMsgImportMasterfiles"
        Me.lblMsgImportMasterfiles.Size = New System.Drawing.Size(0, 23)
        Me.lblMsgImportMasterfiles.TabIndex = 32
        '
        'Panel24
        '
        Me.Panel24.Controls.Add(Me.btnImportMasterfiles)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel24.Location = New System.Drawing.Point(0, 36)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(969, 48)
        Me.Panel24.TabIndex = 0
        '
        'btnImportMasterfiles
        '
        Me.btnImportMasterfiles.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportMasterfiles.Image = My.Resources.Resources.Import
        Me.btnImportMasterfiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportMasterfiles.Location = New System.Drawing.Point(7, 6)
        Me.btnImportMasterfiles.Name = "btnImportMasterfiles"
        Me.btnImportMasterfiles.Size = New System.Drawing.Size(76, 27)
        Me.btnImportMasterfiles.TabIndex = 0
        Me.btnImportMasterfiles.Text = "Import"
        Me.btnImportMasterfiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImportMasterfiles.UseVisualStyleBackColor = true
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.chkWizMasterfiles)
        Me.Panel25.Controls.Add(Me.Label13)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel25.Location = New System.Drawing.Point(0, 0)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(969, 36)
        Me.Panel25.TabIndex = 1
        '
        'chkWizMasterfiles
        '
        Me.chkWizMasterfiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizMasterfiles.AutoSize = true
        Me.chkWizMasterfiles.Location = New System.Drawing.Point(884, 6)
        Me.chkWizMasterfiles.Name = "chkWizMasterfiles"
        Me.chkWizMasterfiles.Size = New System.Drawing.Size(76, 23)
        Me.chkWizMasterfiles.TabIndex = 1
        Me.chkWizMasterfiles.Text = "Loaded"
        Me.chkWizMasterfiles.UseVisualStyleBackColor = true
        Me.chkWizMasterfiles.Visible = false
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(219, 28)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "12 - Import Masterfiles"
        '
        'pnlWizImportSalesPersons
        '
        Me.pnlWizImportSalesPersons.Controls.Add(Me.lvwSalesPersons)
        Me.pnlWizImportSalesPersons.Controls.Add(Me.Panel31)
        Me.pnlWizImportSalesPersons.Location = New System.Drawing.Point(8, 359)
        Me.pnlWizImportSalesPersons.Name = "pnlWizImportSalesPersons"
        Me.pnlWizImportSalesPersons.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizImportSalesPersons.TabIndex = 31
        '
        'lvwSalesPersons
        '
        Me.lvwSalesPersons.BackColor = System.Drawing.SystemColors.Window
        Me.lvwSalesPersons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader18})
        Me.lvwSalesPersons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSalesPersons.FullRowSelect = true
        Me.lvwSalesPersons.HideSelection = false
        Me.lvwSalesPersons.Location = New System.Drawing.Point(0, 36)
        Me.lvwSalesPersons.MultiSelect = false
        Me.lvwSalesPersons.Name = "lvwSalesPersons"
        Me.lvwSalesPersons.ShowGroups = false
        Me.lvwSalesPersons.Size = New System.Drawing.Size(969, 0)
        Me.lvwSalesPersons.TabIndex = 0
        Me.lvwSalesPersons.UseCompatibleStateImageBehavior = false
        Me.lvwSalesPersons.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Code"
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Name"
        Me.ColumnHeader16.Width = 300
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Inactive"
        Me.ColumnHeader18.Width = 80
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.lblWizImportSalesPersonData)
        Me.Panel31.Controls.Add(Me.chkWizImportSalesPerson)
        Me.Panel31.Controls.Add(Me.Label10)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel31.Location = New System.Drawing.Point(0, 0)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(969, 36)
        Me.Panel31.TabIndex = 1
        '
        'lblWizImportSalesPersonData
        '
        Me.lblWizImportSalesPersonData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizImportSalesPersonData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizImportSalesPersonData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizImportSalesPersonData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizImportSalesPersonData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizImportSalesPersonData.Name = "lblWizImportSalesPersonData"
        Me.lblWizImportSalesPersonData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizImportSalesPersonData.TabIndex = 9
        Me.lblWizImportSalesPersonData.Text = "Data Loaded From Palladium"
        Me.lblWizImportSalesPersonData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizImportSalesPerson
        '
        Me.chkWizImportSalesPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizImportSalesPerson.AutoSize = true
        Me.chkWizImportSalesPerson.Location = New System.Drawing.Point(884, 7)
        Me.chkWizImportSalesPerson.Name = "chkWizImportSalesPerson"
        Me.chkWizImportSalesPerson.Size = New System.Drawing.Size(76, 23)
        Me.chkWizImportSalesPerson.TabIndex = 1
        Me.chkWizImportSalesPerson.Text = "Loaded"
        Me.chkWizImportSalesPerson.UseVisualStyleBackColor = true
        Me.chkWizImportSalesPerson.Visible = false
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(240, 28)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "11 - Import Sales Persons"
        '
        'pnlWizImportInventory
        '
        Me.pnlWizImportInventory.Controls.Add(Me.TabControl1)
        Me.pnlWizImportInventory.Controls.Add(Me.Panel13)
        Me.pnlWizImportInventory.Controls.Add(Me.Panel15)
        Me.pnlWizImportInventory.Location = New System.Drawing.Point(8, 327)
        Me.pnlWizImportInventory.Name = "pnlWizImportInventory"
        Me.pnlWizImportInventory.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizImportInventory.TabIndex = 30
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 217)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(117, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(969, 0)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.flxImportInvItem)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(961, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Items"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'flxImportInvItem
        '
        Me.flxImportInvItem.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportInvItem.AutoClipboard = true
        Me.flxImportInvItem.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportInvItem.ColumnInfo = resources.GetString("flxImportInvItem.ColumnInfo")
        Me.flxImportInvItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportInvItem.ExtendLastCol = true
        Me.flxImportInvItem.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportInvItem.Location = New System.Drawing.Point(3, 3)
        Me.flxImportInvItem.Name = "flxImportInvItem"
        Me.flxImportInvItem.Rows.Count = 1
        Me.flxImportInvItem.Rows.DefaultSize = 25
        Me.flxImportInvItem.Size = New System.Drawing.Size(955, 0)
        Me.flxImportInvItem.StyleInfo = resources.GetString("flxImportInvItem.StyleInfo")
        Me.flxImportInvItem.TabIndex = 0
        Me.flxImportInvItem.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.flxImportInvService)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(961, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Services"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'flxImportInvService
        '
        Me.flxImportInvService.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportInvService.AutoClipboard = true
        Me.flxImportInvService.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportInvService.ColumnInfo = resources.GetString("flxImportInvService.ColumnInfo")
        Me.flxImportInvService.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportInvService.ExtendLastCol = true
        Me.flxImportInvService.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportInvService.Location = New System.Drawing.Point(3, 3)
        Me.flxImportInvService.Name = "flxImportInvService"
        Me.flxImportInvService.Rows.Count = 1
        Me.flxImportInvService.Rows.DefaultSize = 25
        Me.flxImportInvService.Size = New System.Drawing.Size(955, 0)
        Me.flxImportInvService.StyleInfo = resources.GetString("flxImportInvService.StyleInfo")
        Me.flxImportInvService.TabIndex = 0
        Me.flxImportInvService.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.GroupBox7)
        Me.Panel13.Controls.Add(Me.GroupBox8)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 36)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(969, 181)
        Me.Panel13.TabIndex = 1
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lvwInvLocations)
        Me.GroupBox7.Location = New System.Drawing.Point(297, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(279, 167)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = false
        Me.GroupBox7.Text = "Inventory Locations"
        '
        'lvwInvLocations
        '
        Me.lvwInvLocations.BackColor = System.Drawing.SystemColors.Window
        Me.lvwInvLocations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader13})
        Me.lvwInvLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwInvLocations.FullRowSelect = true
        Me.lvwInvLocations.HideSelection = false
        Me.lvwInvLocations.Location = New System.Drawing.Point(3, 22)
        Me.lvwInvLocations.MultiSelect = false
        Me.lvwInvLocations.Name = "lvwInvLocations"
        Me.lvwInvLocations.ShowGroups = false
        Me.lvwInvLocations.Size = New System.Drawing.Size(273, 142)
        Me.lvwInvLocations.TabIndex = 0
        Me.lvwInvLocations.UseCompatibleStateImageBehavior = false
        Me.lvwInvLocations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Code"
        Me.ColumnHeader12.Width = 70
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Location"
        Me.ColumnHeader13.Width = 160
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lvwInvCategories)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(279, 167)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = false
        Me.GroupBox8.Text = "Inventory Categories"
        '
        'lvwInvCategories
        '
        Me.lvwInvCategories.BackColor = System.Drawing.SystemColors.Window
        Me.lvwInvCategories.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader23})
        Me.lvwInvCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwInvCategories.FullRowSelect = true
        Me.lvwInvCategories.HideSelection = false
        Me.lvwInvCategories.Location = New System.Drawing.Point(3, 22)
        Me.lvwInvCategories.MultiSelect = false
        Me.lvwInvCategories.Name = "lvwInvCategories"
        Me.lvwInvCategories.ShowGroups = false
        Me.lvwInvCategories.Size = New System.Drawing.Size(273, 142)
        Me.lvwInvCategories.TabIndex = 0
        Me.lvwInvCategories.UseCompatibleStateImageBehavior = false
        Me.lvwInvCategories.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Code"
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Description"
        Me.ColumnHeader23.Width = 160
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.lblWizImportInvData)
        Me.Panel15.Controls.Add(Me.chkWizImportInv)
        Me.Panel15.Controls.Add(Me.Label7)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(969, 36)
        Me.Panel15.TabIndex = 2
        '
        'lblWizImportInvData
        '
        Me.lblWizImportInvData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizImportInvData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizImportInvData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizImportInvData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizImportInvData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizImportInvData.Name = "lblWizImportInvData"
        Me.lblWizImportInvData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizImportInvData.TabIndex = 8
        Me.lblWizImportInvData.Text = "Data Loaded From Palladium"
        Me.lblWizImportInvData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizImportInv
        '
        Me.chkWizImportInv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizImportInv.AutoSize = true
        Me.chkWizImportInv.Location = New System.Drawing.Point(884, 7)
        Me.chkWizImportInv.Name = "chkWizImportInv"
        Me.chkWizImportInv.Size = New System.Drawing.Size(76, 23)
        Me.chkWizImportInv.TabIndex = 1
        Me.chkWizImportInv.Text = "Loaded"
        Me.chkWizImportInv.UseVisualStyleBackColor = true
        Me.chkWizImportInv.Visible = false
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(265, 28)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "10 - Import Inventory Items"
        '
        'pnlWizImportVendors
        '
        Me.pnlWizImportVendors.Controls.Add(Me.flxImportVendors)
        Me.pnlWizImportVendors.Controls.Add(Me.Panel11)
        Me.pnlWizImportVendors.Controls.Add(Me.Panel12)
        Me.pnlWizImportVendors.Location = New System.Drawing.Point(8, 295)
        Me.pnlWizImportVendors.Name = "pnlWizImportVendors"
        Me.pnlWizImportVendors.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizImportVendors.TabIndex = 29
        '
        'flxImportVendors
        '
        Me.flxImportVendors.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportVendors.AutoClipboard = true
        Me.flxImportVendors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportVendors.ColumnInfo = resources.GetString("flxImportVendors.ColumnInfo")
        Me.flxImportVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportVendors.ExtendLastCol = true
        Me.flxImportVendors.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportVendors.Location = New System.Drawing.Point(0, 217)
        Me.flxImportVendors.Name = "flxImportVendors"
        Me.flxImportVendors.Rows.Count = 1
        Me.flxImportVendors.Rows.DefaultSize = 25
        Me.flxImportVendors.Size = New System.Drawing.Size(969, 0)
        Me.flxImportVendors.StyleInfo = resources.GetString("flxImportVendors.StyleInfo")
        Me.flxImportVendors.TabIndex = 0
        Me.flxImportVendors.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.gbVendCategories)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 36)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(969, 181)
        Me.Panel11.TabIndex = 1
        '
        'gbVendCategories
        '
        Me.gbVendCategories.Controls.Add(Me.lvwVendCategories)
        Me.gbVendCategories.Location = New System.Drawing.Point(7, 3)
        Me.gbVendCategories.Name = "gbVendCategories"
        Me.gbVendCategories.Size = New System.Drawing.Size(281, 167)
        Me.gbVendCategories.TabIndex = 0
        Me.gbVendCategories.TabStop = false
        Me.gbVendCategories.Text = "#Vend# Categories"
        '
        'lvwVendCategories
        '
        Me.lvwVendCategories.BackColor = System.Drawing.SystemColors.Window
        Me.lvwVendCategories.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader20, Me.ColumnHeader21})
        Me.lvwVendCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwVendCategories.FullRowSelect = true
        Me.lvwVendCategories.HideSelection = false
        Me.lvwVendCategories.Location = New System.Drawing.Point(3, 22)
        Me.lvwVendCategories.MultiSelect = false
        Me.lvwVendCategories.Name = "lvwVendCategories"
        Me.lvwVendCategories.ShowGroups = false
        Me.lvwVendCategories.Size = New System.Drawing.Size(275, 142)
        Me.lvwVendCategories.TabIndex = 0
        Me.lvwVendCategories.UseCompatibleStateImageBehavior = false
        Me.lvwVendCategories.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Code"
        Me.ColumnHeader20.Width = 70
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Description"
        Me.ColumnHeader21.Width = 160
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.lblWizImportVendData)
        Me.Panel12.Controls.Add(Me.chkWizImportVend)
        Me.Panel12.Controls.Add(Me.lblImportVendors)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(969, 36)
        Me.Panel12.TabIndex = 2
        '
        'lblWizImportVendData
        '
        Me.lblWizImportVendData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizImportVendData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizImportVendData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizImportVendData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizImportVendData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizImportVendData.Name = "lblWizImportVendData"
        Me.lblWizImportVendData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizImportVendData.TabIndex = 8
        Me.lblWizImportVendData.Text = "Data Loaded From Palladium"
        Me.lblWizImportVendData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizImportVend
        '
        Me.chkWizImportVend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizImportVend.AutoSize = true
        Me.chkWizImportVend.Location = New System.Drawing.Point(884, 7)
        Me.chkWizImportVend.Name = "chkWizImportVend"
        Me.chkWizImportVend.Size = New System.Drawing.Size(76, 23)
        Me.chkWizImportVend.TabIndex = 1
        Me.chkWizImportVend.Text = "Loaded"
        Me.chkWizImportVend.UseVisualStyleBackColor = true
        Me.chkWizImportVend.Visible = false
        '
        'lblImportVendors
        '
        Me.lblImportVendors.AutoSize = true
        Me.lblImportVendors.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportVendors.Location = New System.Drawing.Point(3, 3)
        Me.lblImportVendors.Name = "lblImportVendors"
        Me.lblImportVendors.Size = New System.Drawing.Size(194, 28)
        Me.lblImportVendors.TabIndex = 0
        Me.lblImportVendors.Text = "09 - Import #Vend#"
        '
        'pnlWizImportCustomers
        '
        Me.pnlWizImportCustomers.Controls.Add(Me.flxImportCustomers)
        Me.pnlWizImportCustomers.Controls.Add(Me.Panel9)
        Me.pnlWizImportCustomers.Controls.Add(Me.Panel8)
        Me.pnlWizImportCustomers.Location = New System.Drawing.Point(8, 263)
        Me.pnlWizImportCustomers.Name = "pnlWizImportCustomers"
        Me.pnlWizImportCustomers.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizImportCustomers.TabIndex = 28
        '
        'flxImportCustomers
        '
        Me.flxImportCustomers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportCustomers.AutoClipboard = true
        Me.flxImportCustomers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportCustomers.ColumnInfo = resources.GetString("flxImportCustomers.ColumnInfo")
        Me.flxImportCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportCustomers.ExtendLastCol = true
        Me.flxImportCustomers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportCustomers.Location = New System.Drawing.Point(0, 217)
        Me.flxImportCustomers.Name = "flxImportCustomers"
        Me.flxImportCustomers.Rows.Count = 1
        Me.flxImportCustomers.Rows.DefaultSize = 25
        Me.flxImportCustomers.Size = New System.Drawing.Size(969, 0)
        Me.flxImportCustomers.StyleInfo = resources.GetString("flxImportCustomers.StyleInfo")
        Me.flxImportCustomers.TabIndex = 0
        Me.flxImportCustomers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.gbCustLocations)
        Me.Panel9.Controls.Add(Me.gbCustCategories)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 36)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(969, 181)
        Me.Panel9.TabIndex = 1
        '
        'gbCustLocations
        '
        Me.gbCustLocations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.gbCustLocations.Controls.Add(Me.lvwCustLocations)
        Me.gbCustLocations.Location = New System.Drawing.Point(292, 3)
        Me.gbCustLocations.Name = "gbCustLocations"
        Me.gbCustLocations.Size = New System.Drawing.Size(669, 167)
        Me.gbCustLocations.TabIndex = 1
        Me.gbCustLocations.TabStop = false
        Me.gbCustLocations.Text = "#Cust# Locations"
        '
        'lvwCustLocations
        '
        Me.lvwCustLocations.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCustLocations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader27})
        Me.lvwCustLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCustLocations.FullRowSelect = true
        Me.lvwCustLocations.HideSelection = false
        Me.lvwCustLocations.Location = New System.Drawing.Point(3, 22)
        Me.lvwCustLocations.MultiSelect = false
        Me.lvwCustLocations.Name = "lvwCustLocations"
        Me.lvwCustLocations.ShowGroups = false
        Me.lvwCustLocations.Size = New System.Drawing.Size(663, 142)
        Me.lvwCustLocations.TabIndex = 0
        Me.lvwCustLocations.UseCompatibleStateImageBehavior = false
        Me.lvwCustLocations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Code"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Location"
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Street 1"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Street 2"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "City"
        Me.ColumnHeader7.Width = 80
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Province"
        Me.ColumnHeader10.Width = 100
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Postal"
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Salesman"
        Me.ColumnHeader27.Width = 100
        '
        'gbCustCategories
        '
        Me.gbCustCategories.Controls.Add(Me.lvwCustCategories)
        Me.gbCustCategories.Location = New System.Drawing.Point(7, 3)
        Me.gbCustCategories.Name = "gbCustCategories"
        Me.gbCustCategories.Size = New System.Drawing.Size(274, 167)
        Me.gbCustCategories.TabIndex = 0
        Me.gbCustCategories.TabStop = false
        Me.gbCustCategories.Text = "#Cust# Categories"
        '
        'lvwCustCategories
        '
        Me.lvwCustCategories.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCustCategories.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwCustCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCustCategories.FullRowSelect = true
        Me.lvwCustCategories.HideSelection = false
        Me.lvwCustCategories.Location = New System.Drawing.Point(3, 22)
        Me.lvwCustCategories.MultiSelect = false
        Me.lvwCustCategories.Name = "lvwCustCategories"
        Me.lvwCustCategories.ShowGroups = false
        Me.lvwCustCategories.Size = New System.Drawing.Size(268, 142)
        Me.lvwCustCategories.TabIndex = 0
        Me.lvwCustCategories.UseCompatibleStateImageBehavior = false
        Me.lvwCustCategories.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Code"
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 160
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lblWizImportCustData)
        Me.Panel8.Controls.Add(Me.chkWizImportCust)
        Me.Panel8.Controls.Add(Me.lblImportCustomers)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(969, 36)
        Me.Panel8.TabIndex = 2
        '
        'lblWizImportCustData
        '
        Me.lblWizImportCustData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizImportCustData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizImportCustData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizImportCustData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizImportCustData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizImportCustData.Name = "lblWizImportCustData"
        Me.lblWizImportCustData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizImportCustData.TabIndex = 7
        Me.lblWizImportCustData.Text = "Data Loaded From Palladium"
        Me.lblWizImportCustData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizImportCust
        '
        Me.chkWizImportCust.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizImportCust.AutoSize = true
        Me.chkWizImportCust.Location = New System.Drawing.Point(884, 7)
        Me.chkWizImportCust.Name = "chkWizImportCust"
        Me.chkWizImportCust.Size = New System.Drawing.Size(76, 23)
        Me.chkWizImportCust.TabIndex = 1
        Me.chkWizImportCust.Text = "Loaded"
        Me.chkWizImportCust.UseVisualStyleBackColor = true
        Me.chkWizImportCust.Visible = false
        '
        'lblImportCustomers
        '
        Me.lblImportCustomers.AutoSize = true
        Me.lblImportCustomers.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportCustomers.Location = New System.Drawing.Point(3, 3)
        Me.lblImportCustomers.Name = "lblImportCustomers"
        Me.lblImportCustomers.Size = New System.Drawing.Size(187, 28)
        Me.lblImportCustomers.TabIndex = 0
        Me.lblImportCustomers.Text = "08 - Import #Cust#"
        '
        'pnlWizCreateProjects
        '
        Me.pnlWizCreateProjects.Controls.Add(Me.GroupBox12)
        Me.pnlWizCreateProjects.Controls.Add(Me.Panel32)
        Me.pnlWizCreateProjects.Location = New System.Drawing.Point(8, 231)
        Me.pnlWizCreateProjects.Name = "pnlWizCreateProjects"
        Me.pnlWizCreateProjects.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizCreateProjects.TabIndex = 37
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.flxProjects)
        Me.GroupBox12.Location = New System.Drawing.Point(7, 36)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.GroupBox12.Size = New System.Drawing.Size(899, 0)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = false
        '
        'flxProjects
        '
        Me.flxProjects.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxProjects.AutoClipboard = true
        Me.flxProjects.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxProjects.ColumnInfo = resources.GetString("flxProjects.ColumnInfo")
        Me.flxProjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxProjects.ExtendLastCol = true
        Me.flxProjects.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxProjects.Location = New System.Drawing.Point(6, 22)
        Me.flxProjects.Name = "flxProjects"
        Me.flxProjects.Rows.Count = 1
        Me.flxProjects.Rows.DefaultSize = 25
        Me.flxProjects.Size = New System.Drawing.Size(887, 0)
        Me.flxProjects.StyleInfo = resources.GetString("flxProjects.StyleInfo")
        Me.flxProjects.TabIndex = 0
        Me.flxProjects.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel32
        '
        Me.Panel32.Controls.Add(Me.lblWizProjectsData)
        Me.Panel32.Controls.Add(Me.chkWizProjects)
        Me.Panel32.Controls.Add(Me.Label44)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel32.Location = New System.Drawing.Point(0, 0)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(969, 36)
        Me.Panel32.TabIndex = 0
        '
        'lblWizProjectsData
        '
        Me.lblWizProjectsData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizProjectsData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizProjectsData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizProjectsData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizProjectsData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizProjectsData.Name = "lblWizProjectsData"
        Me.lblWizProjectsData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizProjectsData.TabIndex = 5
        Me.lblWizProjectsData.Text = "Data Loaded From Palladium"
        Me.lblWizProjectsData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizProjects
        '
        Me.chkWizProjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizProjects.AutoSize = true
        Me.chkWizProjects.Location = New System.Drawing.Point(884, 7)
        Me.chkWizProjects.Name = "chkWizProjects"
        Me.chkWizProjects.Size = New System.Drawing.Size(76, 23)
        Me.chkWizProjects.TabIndex = 1
        Me.chkWizProjects.Text = "Loaded"
        Me.chkWizProjects.UseVisualStyleBackColor = true
        Me.chkWizProjects.Visible = false
        '
        'Label44
        '
        Me.Label44.AutoSize = true
        Me.Label44.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(3, 3)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(317, 28)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "07 - Create Projects / Job Costing"
        '
        'pnlWizMapCurrencyCodes
        '
        Me.pnlWizMapCurrencyCodes.Controls.Add(Me.GroupBox5)
        Me.pnlWizMapCurrencyCodes.Controls.Add(Me.Panel6)
        Me.pnlWizMapCurrencyCodes.Location = New System.Drawing.Point(8, 199)
        Me.pnlWizMapCurrencyCodes.Name = "pnlWizMapCurrencyCodes"
        Me.pnlWizMapCurrencyCodes.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizMapCurrencyCodes.TabIndex = 27
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.flxMapCurrCodes)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.GroupBox5.Size = New System.Drawing.Size(686, 0)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = false
        '
        'flxMapCurrCodes
        '
        Me.flxMapCurrCodes.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMapCurrCodes.AutoClipboard = true
        Me.flxMapCurrCodes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxMapCurrCodes.ColumnInfo = resources.GetString("flxMapCurrCodes.ColumnInfo")
        Me.flxMapCurrCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMapCurrCodes.ExtendLastCol = true
        Me.flxMapCurrCodes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMapCurrCodes.Location = New System.Drawing.Point(6, 22)
        Me.flxMapCurrCodes.Name = "flxMapCurrCodes"
        Me.flxMapCurrCodes.Rows.Count = 1
        Me.flxMapCurrCodes.Rows.DefaultSize = 25
        Me.flxMapCurrCodes.Size = New System.Drawing.Size(674, 0)
        Me.flxMapCurrCodes.StyleInfo = resources.GetString("flxMapCurrCodes.StyleInfo")
        Me.flxMapCurrCodes.TabIndex = 0
        Me.flxMapCurrCodes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblWizCurrencyCodesData)
        Me.Panel6.Controls.Add(Me.chkWizCurrencyImported)
        Me.Panel6.Controls.Add(Me.chkWizCurrencyCodes)
        Me.Panel6.Controls.Add(Me.Label29)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(969, 36)
        Me.Panel6.TabIndex = 1
        '
        'lblWizCurrencyCodesData
        '
        Me.lblWizCurrencyCodesData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizCurrencyCodesData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizCurrencyCodesData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizCurrencyCodesData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizCurrencyCodesData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizCurrencyCodesData.Name = "lblWizCurrencyCodesData"
        Me.lblWizCurrencyCodesData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizCurrencyCodesData.TabIndex = 6
        Me.lblWizCurrencyCodesData.Text = "Data Loaded From Palladium"
        Me.lblWizCurrencyCodesData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizCurrencyImported
        '
        Me.chkWizCurrencyImported.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizCurrencyImported.AutoSize = true
        Me.chkWizCurrencyImported.Location = New System.Drawing.Point(806, 7)
        Me.chkWizCurrencyImported.Name = "chkWizCurrencyImported"
        Me.chkWizCurrencyImported.Size = New System.Drawing.Size(88, 23)
        Me.chkWizCurrencyImported.TabIndex = 1
        Me.chkWizCurrencyImported.Text = "Imported"
        Me.chkWizCurrencyImported.UseVisualStyleBackColor = true
        Me.chkWizCurrencyImported.Visible = false
        '
        'chkWizCurrencyCodes
        '
        Me.chkWizCurrencyCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizCurrencyCodes.AutoSize = true
        Me.chkWizCurrencyCodes.Location = New System.Drawing.Point(888, 7)
        Me.chkWizCurrencyCodes.Name = "chkWizCurrencyCodes"
        Me.chkWizCurrencyCodes.Size = New System.Drawing.Size(76, 23)
        Me.chkWizCurrencyCodes.TabIndex = 2
        Me.chkWizCurrencyCodes.Text = "Loaded"
        Me.chkWizCurrencyCodes.UseVisualStyleBackColor = true
        Me.chkWizCurrencyCodes.Visible = false
        '
        'Label29
        '
        Me.Label29.AutoSize = true
        Me.Label29.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(3, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(242, 28)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "06 - Map Currency Codes"
        '
        'pnlWizCreateAccountSets
        '
        Me.pnlWizCreateAccountSets.Controls.Add(Me.Panel1)
        Me.pnlWizCreateAccountSets.Controls.Add(Me.Panel14)
        Me.pnlWizCreateAccountSets.Location = New System.Drawing.Point(8, 167)
        Me.pnlWizCreateAccountSets.Name = "pnlWizCreateAccountSets"
        Me.pnlWizCreateAccountSets.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizCreateAccountSets.TabIndex = 26
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(6)
        Me.Panel1.Size = New System.Drawing.Size(969, 0)
        Me.Panel1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(6, 6)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel10)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel33)
        Me.SplitContainer2.Size = New System.Drawing.Size(957, 0)
        Me.SplitContainer2.SplitterDistance = 25
        Me.SplitContainer2.TabIndex = 40
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.TabControl2)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(957, 25)
        Me.Panel10.TabIndex = 6
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(174, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(957, 25)
        Me.TabControl2.TabIndex = 2
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.flxAccountSetInv)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(949, 0)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Inventory"
        Me.TabPage3.UseVisualStyleBackColor = true
        '
        'flxAccountSetInv
        '
        Me.flxAccountSetInv.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAccountSetInv.AutoClipboard = true
        Me.flxAccountSetInv.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxAccountSetInv.ColumnInfo = resources.GetString("flxAccountSetInv.ColumnInfo")
        Me.flxAccountSetInv.ContextMenuStrip = Me.cmsInsertDeleteASInv
        Me.flxAccountSetInv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAccountSetInv.ExtendLastCol = true
        Me.flxAccountSetInv.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxAccountSetInv.Location = New System.Drawing.Point(3, 3)
        Me.flxAccountSetInv.Name = "flxAccountSetInv"
        Me.flxAccountSetInv.Rows.Count = 1
        Me.flxAccountSetInv.Rows.DefaultSize = 25
        Me.flxAccountSetInv.Size = New System.Drawing.Size(943, 0)
        Me.flxAccountSetInv.StyleInfo = resources.GetString("flxAccountSetInv.StyleInfo")
        Me.flxAccountSetInv.TabIndex = 1
        Me.flxAccountSetInv.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.flxAccountSetServ)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(949, 0)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Services"
        Me.TabPage4.UseVisualStyleBackColor = true
        '
        'flxAccountSetServ
        '
        Me.flxAccountSetServ.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAccountSetServ.AutoClipboard = true
        Me.flxAccountSetServ.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxAccountSetServ.ColumnInfo = resources.GetString("flxAccountSetServ.ColumnInfo")
        Me.flxAccountSetServ.ContextMenuStrip = Me.cmsInsertDeleteASServ
        Me.flxAccountSetServ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAccountSetServ.ExtendLastCol = true
        Me.flxAccountSetServ.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxAccountSetServ.Location = New System.Drawing.Point(3, 3)
        Me.flxAccountSetServ.Name = "flxAccountSetServ"
        Me.flxAccountSetServ.Rows.Count = 1
        Me.flxAccountSetServ.Rows.DefaultSize = 25
        Me.flxAccountSetServ.Size = New System.Drawing.Size(943, 0)
        Me.flxAccountSetServ.StyleInfo = resources.GetString("flxAccountSetServ.StyleInfo")
        Me.flxAccountSetServ.TabIndex = 1
        Me.flxAccountSetServ.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel33
        '
        Me.Panel33.Controls.Add(Me.GroupBox9)
        Me.Panel33.Controls.Add(Me.Panel26)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel33.Location = New System.Drawing.Point(0, 0)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(957, 25)
        Me.Panel33.TabIndex = 7
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.flxUnassignedAS)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.Location = New System.Drawing.Point(0, 39)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(957, 0)
        Me.GroupBox9.TabIndex = 40
        Me.GroupBox9.TabStop = false
        Me.GroupBox9.Text = "Unassigned"
        '
        'flxUnassignedAS
        '
        Me.flxUnassignedAS.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxUnassignedAS.AutoClipboard = true
        Me.flxUnassignedAS.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxUnassignedAS.ColumnInfo = resources.GetString("flxUnassignedAS.ColumnInfo")
        Me.flxUnassignedAS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxUnassignedAS.ExtendLastCol = true
        Me.flxUnassignedAS.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxUnassignedAS.Location = New System.Drawing.Point(3, 22)
        Me.flxUnassignedAS.Name = "flxUnassignedAS"
        Me.flxUnassignedAS.Rows.Count = 1
        Me.flxUnassignedAS.Rows.DefaultSize = 25
        Me.flxUnassignedAS.Size = New System.Drawing.Size(951, 0)
        Me.flxUnassignedAS.StyleInfo = resources.GetString("flxUnassignedAS.StyleInfo")
        Me.flxUnassignedAS.TabIndex = 2
        Me.flxUnassignedAS.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.btnAssignAS)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel26.Location = New System.Drawing.Point(0, 0)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(957, 39)
        Me.Panel26.TabIndex = 39
        '
        'btnAssignAS
        '
        Me.btnAssignAS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAssignAS.Image = My.Resources.Resources.Export
        Me.btnAssignAS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAssignAS.Location = New System.Drawing.Point(449, 6)
        Me.btnAssignAS.Name = "btnAssignAS"
        Me.btnAssignAS.Size = New System.Drawing.Size(74, 26)
        Me.btnAssignAS.TabIndex = 0
        Me.btnAssignAS.Text = "Assign"
        Me.btnAssignAS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAssignAS.UseVisualStyleBackColor = true
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.lblWizAccountSetsData)
        Me.Panel14.Controls.Add(Me.chkWizAccountSets)
        Me.Panel14.Controls.Add(Me.Label32)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(969, 36)
        Me.Panel14.TabIndex = 0
        '
        'lblWizAccountSetsData
        '
        Me.lblWizAccountSetsData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizAccountSetsData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizAccountSetsData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizAccountSetsData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizAccountSetsData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizAccountSetsData.Name = "lblWizAccountSetsData"
        Me.lblWizAccountSetsData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizAccountSetsData.TabIndex = 5
        Me.lblWizAccountSetsData.Text = "Data Loaded From Palladium"
        Me.lblWizAccountSetsData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizAccountSets
        '
        Me.chkWizAccountSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizAccountSets.AutoSize = true
        Me.chkWizAccountSets.Location = New System.Drawing.Point(884, 7)
        Me.chkWizAccountSets.Name = "chkWizAccountSets"
        Me.chkWizAccountSets.Size = New System.Drawing.Size(76, 23)
        Me.chkWizAccountSets.TabIndex = 1
        Me.chkWizAccountSets.Text = "Loaded"
        Me.chkWizAccountSets.UseVisualStyleBackColor = true
        Me.chkWizAccountSets.Visible = false
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(3, 3)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(236, 28)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "05 - Create Account Sets"
        '
        'pnlWizMapTerms
        '
        Me.pnlWizMapTerms.Controls.Add(Me.GroupBox6)
        Me.pnlWizMapTerms.Controls.Add(Me.Panel7)
        Me.pnlWizMapTerms.Location = New System.Drawing.Point(8, 135)
        Me.pnlWizMapTerms.Name = "pnlWizMapTerms"
        Me.pnlWizMapTerms.Size = New System.Drawing.Size(969, 29)
        Me.pnlWizMapTerms.TabIndex = 25
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.flxMapTerms)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 36)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(9, 3, 9, 9)
        Me.GroupBox6.Size = New System.Drawing.Size(569, 0)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = false
        '
        'flxMapTerms
        '
        Me.flxMapTerms.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMapTerms.AutoClipboard = true
        Me.flxMapTerms.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxMapTerms.ColumnInfo = resources.GetString("flxMapTerms.ColumnInfo")
        Me.flxMapTerms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMapTerms.ExtendLastCol = true
        Me.flxMapTerms.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMapTerms.Location = New System.Drawing.Point(9, 22)
        Me.flxMapTerms.Name = "flxMapTerms"
        Me.flxMapTerms.Rows.Count = 1
        Me.flxMapTerms.Rows.DefaultSize = 25
        Me.flxMapTerms.Size = New System.Drawing.Size(551, 0)
        Me.flxMapTerms.StyleInfo = resources.GetString("flxMapTerms.StyleInfo")
        Me.flxMapTerms.TabIndex = 0
        Me.flxMapTerms.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.lblWizTermsData)
        Me.Panel7.Controls.Add(Me.chkWizTerms)
        Me.Panel7.Controls.Add(Me.Label30)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(969, 36)
        Me.Panel7.TabIndex = 1
        '
        'lblWizTermsData
        '
        Me.lblWizTermsData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblWizTermsData.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWizTermsData.ForeColor = System.Drawing.Color.Blue
        Me.lblWizTermsData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWizTermsData.Location = New System.Drawing.Point(675, 8)
        Me.lblWizTermsData.Name = "lblWizTermsData"
        Me.lblWizTermsData.Size = New System.Drawing.Size(282, 20)
        Me.lblWizTermsData.TabIndex = 4
        Me.lblWizTermsData.Text = "Data Loaded From Palladium"
        Me.lblWizTermsData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkWizTerms
        '
        Me.chkWizTerms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkWizTerms.AutoSize = true
        Me.chkWizTerms.Location = New System.Drawing.Point(884, 7)
        Me.chkWizTerms.Name = "chkWizTerms"
        Me.chkWizTerms.Size = New System.Drawing.Size(76, 23)
        Me.chkWizTerms.TabIndex = 1
        Me.chkWizTerms.Text = "Loaded"
        Me.chkWizTerms.UseVisualStyleBackColor = true
        Me.chkWizTerms.Visible = false
        '
        'Label30
        '
        Me.Label30.AutoSize = true
        Me.Label30.Font = New System.Drawing.Font("Segoe UI Semibold", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(259, 28)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "04 - Create and Map Terms"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlProgress)
        Me.pnlBottom.Controls.Add(Me.pnlNavigation)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 651)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(984, 82)
        Me.pnlBottom.TabIndex = 19
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.lblStatus)
        Me.pnlProgress.Controls.Add(Me.proStatusBar)
        Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlProgress.Location = New System.Drawing.Point(0, -5)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(984, 45)
        Me.pnlProgress.TabIndex = 19
        Me.pnlProgress.Visible = false
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = true
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(4, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 19)
        Me.lblStatus.TabIndex = 18
        '
        'proStatusBar
        '
        Me.proStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.proStatusBar.Location = New System.Drawing.Point(0, 20)
        Me.proStatusBar.Name = "proStatusBar"
        Me.proStatusBar.Size = New System.Drawing.Size(984, 25)
        Me.proStatusBar.TabIndex = 17
        '
        'pnlNavigation
        '
        Me.pnlNavigation.Controls.Add(Me.btnSkip)
        Me.pnlNavigation.Controls.Add(Me.Cancel_Button)
        Me.pnlNavigation.Controls.Add(Me.btnNext)
        Me.pnlNavigation.Controls.Add(Me.btnPrevious)
        Me.pnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNavigation.Location = New System.Drawing.Point(0, 40)
        Me.pnlNavigation.Name = "pnlNavigation"
        Me.pnlNavigation.Size = New System.Drawing.Size(984, 42)
        Me.pnlNavigation.TabIndex = 18
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSkip.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkip.Image = CType(resources.GetObject("btnSkip.Image"),System.Drawing.Image)
        Me.btnSkip.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSkip.Location = New System.Drawing.Point(594, 8)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(74, 27)
        Me.btnSkip.TabIndex = 2
        Me.btnSkip.Text = "Skip"
        Me.btnSkip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSkip.UseVisualStyleBackColor = true
        Me.btnSkip.Visible = false
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(885, 8)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 27)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = true
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNext.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.Location = New System.Drawing.Point(497, 8)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 27)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next"
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNext.UseVisualStyleBackColor = true
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrevious.Enabled = false
        Me.btnPrevious.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(404, 8)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(81, 27)
        Me.btnPrevious.TabIndex = 0
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrevious.UseVisualStyleBackColor = true
        '
        'frmImportPastelConvWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 19!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(984, 733)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlWelcome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(798, 635)
        Me.Name = "frmImportPastelConvWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Extractor Utility"
        Me.cmsInsertDeleteTC.ResumeLayout(false)
        Me.pnlWelcome.ResumeLayout(false)
        Me.pnlWelcome.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsInsertDeleteASInv.ResumeLayout(false)
        Me.cmsInsertDeleteASServ.ResumeLayout(false)
        Me.pnlDetails.ResumeLayout(false)
        Me.pnlWizSteps.ResumeLayout(false)
        Me.pnlWizSteps.PerformLayout
        Me.GroupBox11.ResumeLayout(false)
        Me.GroupBox11.PerformLayout
        Me.pnlWizHistoryGLTran.ResumeLayout(false)
        Me.pnlWizHistoryGLTran.PerformLayout
        Me.Panel22.ResumeLayout(false)
        Me.Panel22.PerformLayout
        Me.gbLinkedAcc.ResumeLayout(false)
        Me.gbLinkedAcc.PerformLayout
        CType(Me.cboAcctARc,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cboAcctAPc,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel23.ResumeLayout(false)
        Me.Panel23.PerformLayout
        Me.pnlWizMapTaxCodes.ResumeLayout(false)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        Me.Panel29.ResumeLayout(false)
        Me.GroupBox4.ResumeLayout(false)
        CType(Me.flxTaxCodes,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel30.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        CType(Me.flxMapTaxCodes,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel28.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        CType(Me.cboAccountAR,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cboAccountAP,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel5.ResumeLayout(false)
        Me.Panel5.PerformLayout
        Me.pnlWizMapGLAcc.ResumeLayout(false)
        CType(Me.flxImportGLAccounts,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.pnlWizSetupCon.ResumeLayout(false)
        Me.pnlWizSetupCon.PerformLayout
        Me.GroupBox10.ResumeLayout(false)
        Me.GroupBox10.PerformLayout
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        Me.pnlWizOpenItems.ResumeLayout(false)
        Me.pnlWizOpenItems.PerformLayout
        Me.Panel19.ResumeLayout(false)
        Me.Panel19.PerformLayout
        Me.Panel27.ResumeLayout(false)
        Me.Panel27.PerformLayout
        Me.pnlWizHistoryVendInv.ResumeLayout(false)
        Me.pnlWizHistoryVendInv.PerformLayout
        Me.Panel20.ResumeLayout(false)
        Me.Panel21.ResumeLayout(false)
        Me.Panel21.PerformLayout
        Me.pnlWizHistoryCustInv.ResumeLayout(false)
        Me.pnlWizHistoryCustInv.PerformLayout
        Me.Panel17.ResumeLayout(false)
        Me.Panel18.ResumeLayout(false)
        Me.Panel18.PerformLayout
        Me.pnlWizImportMasterfiles.ResumeLayout(false)
        Me.pnlWizImportMasterfiles.PerformLayout
        Me.Panel24.ResumeLayout(false)
        Me.Panel25.ResumeLayout(false)
        Me.Panel25.PerformLayout
        Me.pnlWizImportSalesPersons.ResumeLayout(false)
        Me.Panel31.ResumeLayout(false)
        Me.Panel31.PerformLayout
        Me.pnlWizImportInventory.ResumeLayout(false)
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        CType(Me.flxImportInvItem,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPage2.ResumeLayout(false)
        CType(Me.flxImportInvService,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel13.ResumeLayout(false)
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox8.ResumeLayout(false)
        Me.Panel15.ResumeLayout(false)
        Me.Panel15.PerformLayout
        Me.pnlWizImportVendors.ResumeLayout(false)
        CType(Me.flxImportVendors,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel11.ResumeLayout(false)
        Me.gbVendCategories.ResumeLayout(false)
        Me.Panel12.ResumeLayout(false)
        Me.Panel12.PerformLayout
        Me.pnlWizImportCustomers.ResumeLayout(false)
        CType(Me.flxImportCustomers,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel9.ResumeLayout(false)
        Me.gbCustLocations.ResumeLayout(false)
        Me.gbCustCategories.ResumeLayout(false)
        Me.Panel8.ResumeLayout(false)
        Me.Panel8.PerformLayout
        Me.pnlWizCreateProjects.ResumeLayout(false)
        Me.GroupBox12.ResumeLayout(false)
        CType(Me.flxProjects,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel32.ResumeLayout(false)
        Me.Panel32.PerformLayout
        Me.pnlWizMapCurrencyCodes.ResumeLayout(false)
        Me.GroupBox5.ResumeLayout(false)
        CType(Me.flxMapCurrCodes,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel6.ResumeLayout(false)
        Me.Panel6.PerformLayout
        Me.pnlWizCreateAccountSets.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.SplitContainer2.Panel1.ResumeLayout(false)
        Me.SplitContainer2.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer2,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer2.ResumeLayout(false)
        Me.Panel10.ResumeLayout(false)
        Me.TabControl2.ResumeLayout(false)
        Me.TabPage3.ResumeLayout(false)
        CType(Me.flxAccountSetInv,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPage4.ResumeLayout(false)
        CType(Me.flxAccountSetServ,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel33.ResumeLayout(false)
        Me.GroupBox9.ResumeLayout(false)
        CType(Me.flxUnassignedAS,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel26.ResumeLayout(false)
        Me.Panel14.ResumeLayout(false)
        Me.Panel14.PerformLayout
        Me.pnlWizMapTerms.ResumeLayout(false)
        Me.GroupBox6.ResumeLayout(false)
        CType(Me.flxMapTerms,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel7.ResumeLayout(false)
        Me.Panel7.PerformLayout
        Me.pnlBottom.ResumeLayout(false)
        Me.pnlProgress.ResumeLayout(false)
        Me.pnlProgress.PerformLayout
        Me.pnlNavigation.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
End Namespace
