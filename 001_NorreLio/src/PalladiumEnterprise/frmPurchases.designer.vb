Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchases))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDecline = New System.Windows.Forms.ToolStripButton()
        Me.btnApprove = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnCredit = New System.Windows.Forms.ToolStripButton()
        Me.btnConvert = New System.Windows.Forms.ToolStripButton()
        Me.btnCopySO = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnLabels = New System.Windows.Forms.ToolStripButton()
        Me.btnSeperator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnConvertGRV = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnRecall = New System.Windows.Forms.ToolStripButton()
        Me.btnSeperatorRecall = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOrderForm = New System.Windows.Forms.ToolStripButton()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOptional = New System.Windows.Forms.ToolStripButton()
        Me.tssSubmit = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSubmit = New System.Windows.Forms.ToolStripButton()
        Me.mnuChangeVend = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSalesDocNo = New System.Windows.Forms.TextBox()
        Me.lblSalesDocNo = New System.Windows.Forms.Label()
        Me.cboRevisionNumbers = New System.Windows.Forms.ComboBox()
        Me.btnRevisionNumberDetails = New System.Windows.Forms.Button()
        Me.txtAddInfo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.lblReqDate = New System.Windows.Forms.Label()
        Me.dtpReqDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.txtVendInvNo = New System.Windows.Forms.TextBox()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.pnlStats = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtStatsAccBalance = New System.Windows.Forms.TextBox()
        Me.lblStatsCreditAvailable = New System.Windows.Forms.Label()
        Me.btnStatsAccBalance = New System.Windows.Forms.Button()
        Me.txtStatsCreditAvailable = New System.Windows.Forms.TextBox()
        Me.txtStatsOpenOrders = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnStatsCreditAvailable = New System.Windows.Forms.Button()
        Me.txtStatsOpenQuotes = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnStatsOpenOrders = New System.Windows.Forms.Button()
        Me.btnStatsOpenQuotes = New System.Windows.Forms.Button()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.txtShipTo = New System.Windows.Forms.TextBox()
        Me.lblShipTo = New System.Windows.Forms.Label()
        Me.txtVendorInfo = New System.Windows.Forms.TextBox()
        Me.cboDelLocations = New System.Windows.Forms.ComboBox()
        Me.lblVend = New System.Windows.Forms.Label()
        Me.chkBookmark = New System.Windows.Forms.CheckBox()
        Me.lblDocType = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboBuyer = New System.Windows.Forms.ComboBox()
        Me.lblBuyer = New System.Windows.Forms.Label()
        Me.cboApprovers = New System.Windows.Forms.ComboBox()
        Me.lblApprovers = New System.Windows.Forms.Label()
        Me.tlItemWeights = New System.Windows.Forms.TableLayoutPanel()
        Me.nudVolumetricCL = New System.Windows.Forms.NumericUpDown()
        Me.nudWeightCL = New System.Windows.Forms.NumericUpDown()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnItemsWeight = New System.Windows.Forms.Button()
        Me.lblTotalWeight = New System.Windows.Forms.Label()
        Me.lblVolumetricTotal = New System.Windows.Forms.Label()
        Me.tlpCostVariance = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.numLastInvioceCost = New System.Windows.Forms.NumericUpDown()
        Me.numStandardCost = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.numAverageCost = New System.Windows.Forms.NumericUpDown()
        Me.numLastInvioceCostVar = New System.Windows.Forms.NumericUpDown()
        Me.numAverageCostVar = New System.Windows.Forms.NumericUpDown()
        Me.numStandardCostVar = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboStatusType = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tlpTotals = New System.Windows.Forms.TableLayoutPanel()
        Me.nudDiscountVAT = New System.Windows.Forms.NumericUpDown()
        Me.nudDiscountPerc = New System.Windows.Forms.NumericUpDown()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudDiscount = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudSubTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudVAT = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTerms = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.grpStatus = New System.Windows.Forms.GroupBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlWHInfo = New System.Windows.Forms.Panel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblWHInfo = New System.Windows.Forms.Label()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolPayment = New System.Windows.Forms.ToolStrip()
        Me.lblPayment = New System.Windows.Forms.ToolStripLabel()
        Me.cboPayment = New System.Windows.Forms.ToolStripComboBox()
        Me.txtAcctNumber = New System.Windows.Forms.ToolStripLabel()
        Me.txtAcctDesc = New System.Windows.Forms.ToolStripLabel()
        Me.cmdPaymentAcct = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnChangeDocInfo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdditionalCosts = New System.Windows.Forms.ToolStripButton()
        Me.btnViewPrice = New System.Windows.Forms.ToolStripButton()
        Me.btnPayments = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeperatorRecall = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopySO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConvertGRV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSubmit = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSubmit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileFormsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCredit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditChangeReferenceNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEditChangeVend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewConvDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptional = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewPrice = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemEnquiries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchases = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseOrderForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPurchasesCenters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchasesProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdditionalCosts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssetsReallocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tsbHistory = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbPurchaseHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPurchaseOrderHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPurchaseQuoteHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssHistory = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPayWarning = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnItemImport = New System.Windows.Forms.Button()
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnPurchaseHistory = New System.Windows.Forms.Button()
        Me.btnInvEnquiries = New System.Windows.Forms.Button()
        Me.btnViewImages = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgItems = New System.Windows.Forms.TabPage()
        Me.flxPurchases = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgOptions = New System.Windows.Forms.TabPage()
        Me.cboField12 = New System.Windows.Forms.ComboBox()
        Me.cboField11 = New System.Windows.Forms.ComboBox()
        Me.cboField10 = New System.Windows.Forms.ComboBox()
        Me.cboField9 = New System.Windows.Forms.ComboBox()
        Me.cboField8 = New System.Windows.Forms.ComboBox()
        Me.cboField7 = New System.Windows.Forms.ComboBox()
        Me.cboField6 = New System.Windows.Forms.ComboBox()
        Me.cboField5 = New System.Windows.Forms.ComboBox()
        Me.cboField4 = New System.Windows.Forms.ComboBox()
        Me.cboField3 = New System.Windows.Forms.ComboBox()
        Me.cboField2 = New System.Windows.Forms.ComboBox()
        Me.cboField1 = New System.Windows.Forms.ComboBox()
        Me.lblField12 = New System.Windows.Forms.Label()
        Me.lblField11 = New System.Windows.Forms.Label()
        Me.lblField10 = New System.Windows.Forms.Label()
        Me.lblField9 = New System.Windows.Forms.Label()
        Me.lblField8 = New System.Windows.Forms.Label()
        Me.lblField7 = New System.Windows.Forms.Label()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.tpgDocRef = New System.Windows.Forms.TabPage()
        Me.txtARCustNumber = New System.Windows.Forms.TextBox()
        Me.lblARCustNumber = New System.Windows.Forms.Label()
        Me.txtARRef = New System.Windows.Forms.TextBox()
        Me.lblARRef = New System.Windows.Forms.Label()
        Me.tpgBudget = New System.Windows.Forms.TabPage()
        Me.flxBudget = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgApprover = New System.Windows.Forms.TabPage()
        Me.flxApprovers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.tooltipForApproverData = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlStats.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tlItemWeights.SuspendLayout()
        CType(Me.nudVolumetricCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.tlpCostVariance.SuspendLayout()
        CType(Me.numLastInvioceCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStandardCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAverageCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLastInvioceCostVar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAverageCostVar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStandardCostVar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.tlpTotals.SuspendLayout()
        CType(Me.nudDiscountVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscountPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStatus.SuspendLayout()
        Me.pnlWHInfo.SuspendLayout()
        Me.cmsInsertDelete.SuspendLayout()
        Me.toolPayment.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgItems.SuspendLayout()
        CType(Me.flxPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tpgDocRef.SuspendLayout()
        Me.tpgBudget.SuspendLayout()
        CType(Me.flxBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgApprover.SuspendLayout()
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnDecline, Me.btnApprove, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator6, Me.btnAdjust, Me.btnCredit, Me.btnConvert, Me.btnCopySO, Me.btnHome, Me.ToolStripSeparator7, Me.btnUserEntered, Me.btnJournal, Me.ToolStripSeparator2, Me.txtNoCopies, Me.bmnuPrintMain, Me.btnLabels, Me.btnSeperator22, Me.btnRecord, Me.btnConvertGRV, Me.ToolStripSeparator3, Me.btnSave, Me.btnRecall, Me.btnSeperatorRecall, Me.btnOrderForm, Me.btnCenters, Me.btnProject, Me.btnFiles, Me.ToolStripSeparator5, Me.btnOptional, Me.tssSubmit, Me.btnSubmit, Me.mnuChangeVend})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1225, 27)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 24)
        Me.btnNew.Text = "New"
        Me.btnNew.ToolTipText = "New Document"
        '
        'btnDecline
        '
        Me.btnDecline.AccessibleName = "btnDecline"
        Me.btnDecline.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDecline.Image = CType(resources.GetObject("btnDecline.Image"), System.Drawing.Image)
        Me.btnDecline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDecline.Name = "btnDecline"
        Me.btnDecline.Size = New System.Drawing.Size(70, 24)
        Me.btnDecline.Tag = "Decline"
        Me.btnDecline.Text = "Decline"
        Me.btnDecline.Visible = False
        '
        'btnApprove
        '
        Me.btnApprove.AccessibleName = "btnApprove"
        Me.btnApprove.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnApprove.Image = CType(resources.GetObject("btnApprove.Image"), System.Drawing.Image)
        Me.btnApprove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnApprove.Name = "btnApprove"
        Me.btnApprove.Size = New System.Drawing.Size(76, 24)
        Me.btnApprove.Tag = "Approve"
        Me.btnApprove.Text = "Approve"
        Me.btnApprove.Visible = False
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(60, 24)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(24, 24)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(24, 24)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(65, 24)
        Me.btnAdjust.Text = "Adjust"
        '
        'btnCredit
        '
        Me.btnCredit.Image = My.Resources.Resources._Loop
        Me.btnCredit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCredit.Name = "btnCredit"
        Me.btnCredit.Size = New System.Drawing.Size(66, 24)
        Me.btnCredit.Text = "Return"
        Me.btnCredit.ToolTipText = "Reverse Supplier Invoice"
        '
        'btnConvert
        '
        Me.btnConvert.Image = My.Resources.Resources.Repeat
        Me.btnConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(73, 24)
        Me.btnConvert.Text = "Convert"
        '
        'btnCopySO
        '
        Me.btnCopySO.Image = My.Resources.Resources.Copy
        Me.btnCopySO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopySO.Name = "btnCopySO"
        Me.btnCopySO.Size = New System.Drawing.Size(77, 24)
        Me.btnCopySO.Text = "Copy SO"
        Me.btnCopySO.ToolTipText = "Create Purchase Order from Sales Orders"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(24, 24)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(24, 24)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(24, 24)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'txtNoCopies
        '
        Me.txtNoCopies.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtNoCopies.MaxLength = 1
        Me.txtNoCopies.Name = "txtNoCopies"
        Me.txtNoCopies.Size = New System.Drawing.Size(25, 27)
        Me.txtNoCopies.Text = "1"
        Me.txtNoCopies.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNoCopies.ToolTipText = "Number of Copies"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(68, 24)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(119, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(119, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(119, 26)
        Me.bmnuEmail.Text = "Email"
        '
        'btnLabels
        '
        Me.btnLabels.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnLabels.Image = My.Resources.Resources.Shipping_Label_Printer
        Me.btnLabels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(64, 24)
        Me.btnLabels.Text = "Labels"
        '
        'btnSeperator22
        '
        Me.btnSeperator22.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSeperator22.Name = "btnSeperator22"
        Me.btnSeperator22.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(64, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'btnConvertGRV
        '
        Me.btnConvertGRV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnConvertGRV.Image = CType(resources.GetObject("btnConvertGRV.Image"), System.Drawing.Image)
        Me.btnConvertGRV.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConvertGRV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvertGRV.Name = "btnConvertGRV"
        Me.btnConvertGRV.Size = New System.Drawing.Size(24, 24)
        Me.btnConvertGRV.Text = "GRV"
        Me.btnConvertGRV.ToolTipText = "Convert GRV"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save for Recall Later"
        '
        'btnRecall
        '
        Me.btnRecall.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRecall.Image = My.Resources.Resources.Paste
        Me.btnRecall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecall.Name = "btnRecall"
        Me.btnRecall.Size = New System.Drawing.Size(24, 24)
        Me.btnRecall.Text = "Recall"
        Me.btnRecall.ToolTipText = "Recall a Saved Transaction"
        '
        'btnSeperatorRecall
        '
        Me.btnSeperatorRecall.Name = "btnSeperatorRecall"
        Me.btnSeperatorRecall.Size = New System.Drawing.Size(6, 27)
        '
        'btnOrderForm
        '
        Me.btnOrderForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOrderForm.Image = My.Resources.Resources.Purchase_Order_Add
        Me.btnOrderForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOrderForm.Name = "btnOrderForm"
        Me.btnOrderForm.Size = New System.Drawing.Size(24, 24)
        Me.btnOrderForm.Text = "Order"
        Me.btnOrderForm.ToolTipText = "Order Form"
        '
        'btnCenters
        '
        Me.btnCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.btnCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenters.Name = "btnCenters"
        Me.btnCenters.Size = New System.Drawing.Size(71, 24)
        Me.btnCenters.Text = "Centers"
        Me.btnCenters.ToolTipText = "Centers (Allocate / View)"
        '
        'btnProject
        '
        Me.btnProject.Image = My.Resources.Resources.Hardhat
        Me.btnProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(68, 24)
        Me.btnProject.Text = "Project"
        Me.btnProject.ToolTipText = "Projects (Allocate / View)"
        '
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(92, 24)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnOptional
        '
        Me.btnOptional.Image = My.Resources.Resources.Format_Headings
        Me.btnOptional.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptional.Name = "btnOptional"
        Me.btnOptional.Size = New System.Drawing.Size(58, 24)
        Me.btnOptional.Text = "Lines"
        Me.btnOptional.ToolTipText = "Line Optional Fields"
        '
        'tssSubmit
        '
        Me.tssSubmit.Name = "tssSubmit"
        Me.tssSubmit.Size = New System.Drawing.Size(6, 27)
        '
        'btnSubmit
        '
        Me.btnSubmit.Image = My.Resources.Resources.Synchronize
        Me.btnSubmit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(80, 24)
        Me.btnSubmit.Text = "e-Submit"
        Me.btnSubmit.ToolTipText = "Submit eCommerce Order"
        '
        'mnuChangeVend
        '
        Me.mnuChangeVend.Enabled = False
        Me.mnuChangeVend.Image = My.Resources.Resources.User_Home_Female_Find
        Me.mnuChangeVend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuChangeVend.Name = "mnuChangeVend"
        Me.mnuChangeVend.Size = New System.Drawing.Size(115, 24)
        Me.mnuChangeVend.Text = "Change #Vend#"
        Me.mnuChangeVend.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtSalesDocNo)
        Me.Panel1.Controls.Add(Me.lblSalesDocNo)
        Me.Panel1.Controls.Add(Me.cboRevisionNumbers)
        Me.Panel1.Controls.Add(Me.btnRevisionNumberDetails)
        Me.Panel1.Controls.Add(Me.txtAddInfo)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtSource)
        Me.Panel1.Controls.Add(Me.lblSource)
        Me.Panel1.Controls.Add(Me.lblReqDate)
        Me.Panel1.Controls.Add(Me.dtpReqDate)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Controls.Add(Me.txtVendInvNo)
        Me.Panel1.Controls.Add(Me.lblRef)
        Me.Panel1.Controls.Add(Me.pnlStats)
        Me.Panel1.Controls.Add(Me.btnLocation)
        Me.Panel1.Controls.Add(Me.cmdVendLookup)
        Me.Panel1.Controls.Add(Me.txtVendNumber)
        Me.Panel1.Controls.Add(Me.txtShipTo)
        Me.Panel1.Controls.Add(Me.lblShipTo)
        Me.Panel1.Controls.Add(Me.txtVendorInfo)
        Me.Panel1.Controls.Add(Me.cboDelLocations)
        Me.Panel1.Controls.Add(Me.lblVend)
        Me.Panel1.Controls.Add(Me.chkBookmark)
        Me.Panel1.Controls.Add(Me.lblDocType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1225, 185)
        Me.Panel1.TabIndex = 3
        '
        'txtSalesDocNo
        '
        Me.txtSalesDocNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSalesDocNo.Location = New System.Drawing.Point(1034, 133)
        Me.txtSalesDocNo.MaxLength = 30
        Me.txtSalesDocNo.Name = "txtSalesDocNo"
        Me.txtSalesDocNo.ReadOnly = True
        Me.txtSalesDocNo.Size = New System.Drawing.Size(182, 22)
        Me.txtSalesDocNo.TabIndex = 16
        '
        'lblSalesDocNo
        '
        Me.lblSalesDocNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSalesDocNo.AutoSize = True
        Me.lblSalesDocNo.Location = New System.Drawing.Point(940, 136)
        Me.lblSalesDocNo.Name = "lblSalesDocNo"
        Me.lblSalesDocNo.Size = New System.Drawing.Size(80, 13)
        Me.lblSalesDocNo.TabIndex = 28
        Me.lblSalesDocNo.Text = "Sales Doc No.:"
        '
        'cboRevisionNumbers
        '
        Me.cboRevisionNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRevisionNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.cboRevisionNumbers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRevisionNumbers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRevisionNumbers.FormattingEnabled = True
        Me.cboRevisionNumbers.ItemHeight = 15
        Me.cboRevisionNumbers.Location = New System.Drawing.Point(1150, 14)
        Me.cboRevisionNumbers.Name = "cboRevisionNumbers"
        Me.cboRevisionNumbers.Size = New System.Drawing.Size(40, 21)
        Me.cboRevisionNumbers.TabIndex = 10
        '
        'btnRevisionNumberDetails
        '
        Me.btnRevisionNumberDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRevisionNumberDetails.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRevisionNumberDetails.Location = New System.Drawing.Point(1191, 13)
        Me.btnRevisionNumberDetails.Name = "btnRevisionNumberDetails"
        Me.btnRevisionNumberDetails.Size = New System.Drawing.Size(25, 23)
        Me.btnRevisionNumberDetails.TabIndex = 11
        Me.btnRevisionNumberDetails.Text = "..."
        Me.btnRevisionNumberDetails.UseVisualStyleBackColor = True
        '
        'txtAddInfo
        '
        Me.txtAddInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddInfo.Location = New System.Drawing.Point(1034, 109)
        Me.txtAddInfo.MaxLength = 50
        Me.txtAddInfo.Name = "txtAddInfo"
        Me.txtAddInfo.Size = New System.Drawing.Size(182, 22)
        Me.txtAddInfo.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(940, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Additional Info:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(1034, 85)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(182, 22)
        Me.txtReference.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(940, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Reference #:"
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.Location = New System.Drawing.Point(1034, 157)
        Me.txtSource.MaxLength = 30
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(182, 22)
        Me.txtSource.TabIndex = 17
        '
        'lblSource
        '
        Me.lblSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSource.AutoSize = True
        Me.lblSource.Location = New System.Drawing.Point(940, 160)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(45, 13)
        Me.lblSource.TabIndex = 26
        Me.lblSource.Text = "Source:"
        '
        'lblReqDate
        '
        Me.lblReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReqDate.AutoSize = True
        Me.lblReqDate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReqDate.Location = New System.Drawing.Point(940, 64)
        Me.lblReqDate.Name = "lblReqDate"
        Me.lblReqDate.Size = New System.Drawing.Size(57, 13)
        Me.lblReqDate.TabIndex = 22
        Me.lblReqDate.Text = "Required:"
        '
        'dtpReqDate
        '
        Me.dtpReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpReqDate.Location = New System.Drawing.Point(1034, 61)
        Me.dtpReqDate.Name = "dtpReqDate"
        Me.dtpReqDate.Size = New System.Drawing.Size(182, 22)
        Me.dtpReqDate.TabIndex = 13
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(1034, 37)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(182, 22)
        Me.dtpDocDate.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(940, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(940, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(1034, 13)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(114, 22)
        Me.txtDocNumber.TabIndex = 9
        Me.txtDocNumber.TabStop = False
        '
        'txtVendInvNo
        '
        Me.txtVendInvNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVendInvNo.Location = New System.Drawing.Point(1034, 133)
        Me.txtVendInvNo.MaxLength = 50
        Me.txtVendInvNo.Name = "txtVendInvNo"
        Me.txtVendInvNo.Size = New System.Drawing.Size(182, 22)
        Me.txtVendInvNo.TabIndex = 16
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(940, 136)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(65, 13)
        Me.lblRef.TabIndex = 25
        Me.lblRef.Text = "#VendInv#:"
        '
        'pnlStats
        '
        Me.pnlStats.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStats.Controls.Add(Me.Label18)
        Me.pnlStats.Controls.Add(Me.txtStatsAccBalance)
        Me.pnlStats.Controls.Add(Me.lblStatsCreditAvailable)
        Me.pnlStats.Controls.Add(Me.btnStatsAccBalance)
        Me.pnlStats.Controls.Add(Me.txtStatsCreditAvailable)
        Me.pnlStats.Controls.Add(Me.txtStatsOpenOrders)
        Me.pnlStats.Controls.Add(Me.Label16)
        Me.pnlStats.Controls.Add(Me.btnStatsCreditAvailable)
        Me.pnlStats.Controls.Add(Me.txtStatsOpenQuotes)
        Me.pnlStats.Controls.Add(Me.Label17)
        Me.pnlStats.Controls.Add(Me.btnStatsOpenOrders)
        Me.pnlStats.Controls.Add(Me.btnStatsOpenQuotes)
        Me.pnlStats.Location = New System.Drawing.Point(638, 33)
        Me.pnlStats.Name = "pnlStats"
        Me.pnlStats.Size = New System.Drawing.Size(288, 103)
        Me.pnlStats.TabIndex = 18
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Outstanding Invoices:"
        '
        'txtStatsAccBalance
        '
        Me.txtStatsAccBalance.Location = New System.Drawing.Point(129, 4)
        Me.txtStatsAccBalance.Multiline = True
        Me.txtStatsAccBalance.Name = "txtStatsAccBalance"
        Me.txtStatsAccBalance.ReadOnly = True
        Me.txtStatsAccBalance.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsAccBalance.TabIndex = 0
        Me.txtStatsAccBalance.TabStop = False
        Me.txtStatsAccBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatsCreditAvailable
        '
        Me.lblStatsCreditAvailable.AutoSize = True
        Me.lblStatsCreditAvailable.Location = New System.Drawing.Point(3, 79)
        Me.lblStatsCreditAvailable.Name = "lblStatsCreditAvailable"
        Me.lblStatsCreditAvailable.Size = New System.Drawing.Size(70, 13)
        Me.lblStatsCreditAvailable.TabIndex = 11
        Me.lblStatsCreditAvailable.Text = "Credit Used:"
        '
        'btnStatsAccBalance
        '
        Me.btnStatsAccBalance.Enabled = False
        Me.btnStatsAccBalance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsAccBalance.Location = New System.Drawing.Point(257, 4)
        Me.btnStatsAccBalance.Name = "btnStatsAccBalance"
        Me.btnStatsAccBalance.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsAccBalance.TabIndex = 1
        Me.btnStatsAccBalance.Text = "..."
        Me.btnStatsAccBalance.UseVisualStyleBackColor = True
        '
        'txtStatsCreditAvailable
        '
        Me.txtStatsCreditAvailable.Location = New System.Drawing.Point(129, 76)
        Me.txtStatsCreditAvailable.Multiline = True
        Me.txtStatsCreditAvailable.Name = "txtStatsCreditAvailable"
        Me.txtStatsCreditAvailable.ReadOnly = True
        Me.txtStatsCreditAvailable.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsCreditAvailable.TabIndex = 6
        Me.txtStatsCreditAvailable.TabStop = False
        Me.txtStatsCreditAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStatsOpenOrders
        '
        Me.txtStatsOpenOrders.Location = New System.Drawing.Point(129, 28)
        Me.txtStatsOpenOrders.Multiline = True
        Me.txtStatsOpenOrders.Name = "txtStatsOpenOrders"
        Me.txtStatsOpenOrders.ReadOnly = True
        Me.txtStatsOpenOrders.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsOpenOrders.TabIndex = 2
        Me.txtStatsOpenOrders.TabStop = False
        Me.txtStatsOpenOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 55)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Open Requisitions:"
        '
        'btnStatsCreditAvailable
        '
        Me.btnStatsCreditAvailable.Enabled = False
        Me.btnStatsCreditAvailable.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsCreditAvailable.Location = New System.Drawing.Point(257, 76)
        Me.btnStatsCreditAvailable.Name = "btnStatsCreditAvailable"
        Me.btnStatsCreditAvailable.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsCreditAvailable.TabIndex = 7
        Me.btnStatsCreditAvailable.Text = "..."
        Me.btnStatsCreditAvailable.UseVisualStyleBackColor = True
        '
        'txtStatsOpenQuotes
        '
        Me.txtStatsOpenQuotes.Location = New System.Drawing.Point(129, 52)
        Me.txtStatsOpenQuotes.Multiline = True
        Me.txtStatsOpenQuotes.Name = "txtStatsOpenQuotes"
        Me.txtStatsOpenQuotes.ReadOnly = True
        Me.txtStatsOpenQuotes.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsOpenQuotes.TabIndex = 4
        Me.txtStatsOpenQuotes.TabStop = False
        Me.txtStatsOpenQuotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 31)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Open Orders:"
        '
        'btnStatsOpenOrders
        '
        Me.btnStatsOpenOrders.Enabled = False
        Me.btnStatsOpenOrders.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsOpenOrders.Location = New System.Drawing.Point(257, 28)
        Me.btnStatsOpenOrders.Name = "btnStatsOpenOrders"
        Me.btnStatsOpenOrders.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsOpenOrders.TabIndex = 3
        Me.btnStatsOpenOrders.Text = "..."
        Me.btnStatsOpenOrders.UseVisualStyleBackColor = True
        '
        'btnStatsOpenQuotes
        '
        Me.btnStatsOpenQuotes.Enabled = False
        Me.btnStatsOpenQuotes.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsOpenQuotes.Location = New System.Drawing.Point(257, 52)
        Me.btnStatsOpenQuotes.Name = "btnStatsOpenQuotes"
        Me.btnStatsOpenQuotes.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsOpenQuotes.TabIndex = 5
        Me.btnStatsOpenQuotes.Text = "..."
        Me.btnStatsOpenQuotes.UseVisualStyleBackColor = True
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = False
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(247, 64)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(29, 24)
        Me.btnLocation.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.btnLocation, "Opens the location in Google Maps" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Address Format:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Company Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Street 1 Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "City Postal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Country")
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(247, 37)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(29, 20)
        Me.cmdVendLookup.TabIndex = 3
        Me.cmdVendLookup.UseVisualStyleBackColor = True
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(15, 37)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtVendNumber.TabIndex = 2
        Me.txtVendNumber.TabStop = False
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(282, 64)
        Me.txtShipTo.MaxLength = 500
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(226, 112)
        Me.txtShipTo.TabIndex = 8
        '
        'lblShipTo
        '
        Me.lblShipTo.AutoSize = True
        Me.lblShipTo.Location = New System.Drawing.Point(279, 16)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(48, 13)
        Me.lblShipTo.TabIndex = 6
        Me.lblShipTo.Text = "Ship To:"
        '
        'txtVendorInfo
        '
        Me.txtVendorInfo.Location = New System.Drawing.Point(15, 64)
        Me.txtVendorInfo.Multiline = True
        Me.txtVendorInfo.Name = "txtVendorInfo"
        Me.txtVendorInfo.ReadOnly = True
        Me.txtVendorInfo.Size = New System.Drawing.Size(226, 112)
        Me.txtVendorInfo.TabIndex = 4
        Me.txtVendorInfo.TabStop = False
        '
        'cboDelLocations
        '
        Me.cboDelLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelLocations.DropDownWidth = 300
        Me.cboDelLocations.FormattingEnabled = True
        Me.cboDelLocations.Location = New System.Drawing.Point(282, 37)
        Me.cboDelLocations.Name = "cboDelLocations"
        Me.cboDelLocations.Size = New System.Drawing.Size(226, 21)
        Me.cboDelLocations.TabIndex = 7
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Location = New System.Drawing.Point(12, 16)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(50, 13)
        Me.lblVend.TabIndex = 1
        Me.lblVend.Text = "#Vend#:"
        '
        'chkBookmark
        '
        Me.chkBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBookmark.Image = CType(resources.GetObject("chkBookmark.Image"), System.Drawing.Image)
        Me.chkBookmark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBookmark.Location = New System.Drawing.Point(767, 134)
        Me.chkBookmark.Name = "chkBookmark"
        Me.chkBookmark.Size = New System.Drawing.Size(92, 26)
        Me.chkBookmark.TabIndex = 19
        Me.chkBookmark.Text = "Bookmark"
        Me.chkBookmark.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBookmark.UseVisualStyleBackColor = True
        '
        'lblDocType
        '
        Me.lblDocType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocType.ForeColor = System.Drawing.Color.Gray
        Me.lblDocType.Location = New System.Drawing.Point(12, 6)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(1201, 23)
        Me.lblDocType.TabIndex = 0
        Me.lblDocType.Text = "INVOICE"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.cboBuyer)
        Me.Panel2.Controls.Add(Me.lblBuyer)
        Me.Panel2.Controls.Add(Me.cboApprovers)
        Me.Panel2.Controls.Add(Me.lblApprovers)
        Me.Panel2.Controls.Add(Me.tlItemWeights)
        Me.Panel2.Controls.Add(Me.tlpCostVariance)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.cboStatusType)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.lblTerms)
        Me.Panel2.Controls.Add(Me.lblDepartment)
        Me.Panel2.Controls.Add(Me.cmdExchange)
        Me.Panel2.Controls.Add(Me.cboDepartment)
        Me.Panel2.Controls.Add(Me.lblExchange)
        Me.Panel2.Controls.Add(Me.cboTerms)
        Me.Panel2.Controls.Add(Me.nudExchange)
        Me.Panel2.Controls.Add(Me.grpStatus)
        Me.Panel2.Controls.Add(Me.pnlWHInfo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 454)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1225, 160)
        Me.Panel2.TabIndex = 5
        '
        'cboBuyer
        '
        Me.cboBuyer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboBuyer.DisplayMember = "UserName"
        Me.cboBuyer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuyer.FormattingEnabled = True
        Me.cboBuyer.Location = New System.Drawing.Point(124, 18)
        Me.cboBuyer.MaxDropDownItems = 20
        Me.cboBuyer.Name = "cboBuyer"
        Me.cboBuyer.Size = New System.Drawing.Size(167, 21)
        Me.cboBuyer.TabIndex = 0
        '
        'lblBuyer
        '
        Me.lblBuyer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBuyer.AutoSize = True
        Me.lblBuyer.Location = New System.Drawing.Point(12, 21)
        Me.lblBuyer.Name = "lblBuyer"
        Me.lblBuyer.Size = New System.Drawing.Size(52, 13)
        Me.lblBuyer.TabIndex = 10
        Me.lblBuyer.Text = "#Buyer#:"
        '
        'cboApprovers
        '
        Me.cboApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboApprovers.DisplayMember = "UserName"
        Me.cboApprovers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprovers.DropDownWidth = 280
        Me.cboApprovers.FormattingEnabled = True
        Me.cboApprovers.Location = New System.Drawing.Point(124, 45)
        Me.cboApprovers.MaxDropDownItems = 20
        Me.cboApprovers.Name = "cboApprovers"
        Me.cboApprovers.Size = New System.Drawing.Size(167, 21)
        Me.cboApprovers.TabIndex = 1
        Me.cboApprovers.ValueMember = "Username"
        Me.cboApprovers.Visible = False
        '
        'lblApprovers
        '
        Me.lblApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblApprovers.AutoSize = True
        Me.lblApprovers.Location = New System.Drawing.Point(12, 48)
        Me.lblApprovers.Name = "lblApprovers"
        Me.lblApprovers.Size = New System.Drawing.Size(111, 13)
        Me.lblApprovers.TabIndex = 11
        Me.lblApprovers.Text = "Available Approvers:"
        Me.lblApprovers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblApprovers.Visible = False
        '
        'tlItemWeights
        '
        Me.tlItemWeights.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlItemWeights.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlItemWeights.ColumnCount = 2
        Me.tlItemWeights.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlItemWeights.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlItemWeights.Controls.Add(Me.nudVolumetricCL, 1, 1)
        Me.tlItemWeights.Controls.Add(Me.nudWeightCL, 1, 0)
        Me.tlItemWeights.Controls.Add(Me.Panel5, 0, 0)
        Me.tlItemWeights.Controls.Add(Me.lblVolumetricTotal, 0, 1)
        Me.tlItemWeights.Location = New System.Drawing.Point(436, 45)
        Me.tlItemWeights.Name = "tlItemWeights"
        Me.tlItemWeights.RowCount = 2
        Me.tlItemWeights.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlItemWeights.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlItemWeights.Size = New System.Drawing.Size(205, 57)
        Me.tlItemWeights.TabIndex = 9
        '
        'nudVolumetricCL
        '
        Me.nudVolumetricCL.DecimalPlaces = 3
        Me.nudVolumetricCL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVolumetricCL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVolumetricCL.Location = New System.Drawing.Point(95, 32)
        Me.nudVolumetricCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVolumetricCL.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVolumetricCL.Name = "nudVolumetricCL"
        Me.nudVolumetricCL.ReadOnly = True
        Me.nudVolumetricCL.Size = New System.Drawing.Size(106, 22)
        Me.nudVolumetricCL.TabIndex = 2
        Me.nudVolumetricCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVolumetricCL.ThousandsSeparator = True
        Me.nudVolumetricCL.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudWeightCL
        '
        Me.nudWeightCL.DecimalPlaces = 3
        Me.nudWeightCL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWeightCL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWeightCL.Location = New System.Drawing.Point(95, 4)
        Me.nudWeightCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWeightCL.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWeightCL.Name = "nudWeightCL"
        Me.nudWeightCL.ReadOnly = True
        Me.nudWeightCL.Size = New System.Drawing.Size(106, 22)
        Me.nudWeightCL.TabIndex = 1
        Me.nudWeightCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeightCL.ThousandsSeparator = True
        Me.nudWeightCL.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnItemsWeight)
        Me.Panel5.Controls.Add(Me.lblTotalWeight)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(90, 27)
        Me.Panel5.TabIndex = 5
        '
        'btnItemsWeight
        '
        Me.btnItemsWeight.Location = New System.Drawing.Point(59, 3)
        Me.btnItemsWeight.Name = "btnItemsWeight"
        Me.btnItemsWeight.Size = New System.Drawing.Size(27, 21)
        Me.btnItemsWeight.TabIndex = 0
        Me.btnItemsWeight.Text = "..."
        Me.btnItemsWeight.UseVisualStyleBackColor = True
        '
        'lblTotalWeight
        '
        Me.lblTotalWeight.AutoSize = True
        Me.lblTotalWeight.Location = New System.Drawing.Point(4, 7)
        Me.lblTotalWeight.Name = "lblTotalWeight"
        Me.lblTotalWeight.Size = New System.Drawing.Size(48, 13)
        Me.lblTotalWeight.TabIndex = 1
        Me.lblTotalWeight.Text = "Weight:"
        '
        'lblVolumetricTotal
        '
        Me.lblVolumetricTotal.AutoSize = True
        Me.lblVolumetricTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVolumetricTotal.Location = New System.Drawing.Point(4, 29)
        Me.lblVolumetricTotal.Name = "lblVolumetricTotal"
        Me.lblVolumetricTotal.Size = New System.Drawing.Size(84, 27)
        Me.lblVolumetricTotal.TabIndex = 6
        Me.lblVolumetricTotal.Text = "Volumetric:"
        Me.lblVolumetricTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpCostVariance
        '
        Me.tlpCostVariance.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpCostVariance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tlpCostVariance.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpCostVariance.ColumnCount = 3
        Me.tlpCostVariance.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.tlpCostVariance.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.80952!))
        Me.tlpCostVariance.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCostVariance.Controls.Add(Me.Label11, 0, 3)
        Me.tlpCostVariance.Controls.Add(Me.Label12, 0, 2)
        Me.tlpCostVariance.Controls.Add(Me.numLastInvioceCost, 1, 1)
        Me.tlpCostVariance.Controls.Add(Me.numStandardCost, 1, 3)
        Me.tlpCostVariance.Controls.Add(Me.Label13, 0, 1)
        Me.tlpCostVariance.Controls.Add(Me.numAverageCost, 1, 2)
        Me.tlpCostVariance.Controls.Add(Me.numLastInvioceCostVar, 2, 1)
        Me.tlpCostVariance.Controls.Add(Me.numAverageCostVar, 2, 2)
        Me.tlpCostVariance.Controls.Add(Me.numStandardCostVar, 2, 3)
        Me.tlpCostVariance.Controls.Add(Me.Label10, 2, 0)
        Me.tlpCostVariance.Location = New System.Drawing.Point(640, 45)
        Me.tlpCostVariance.Name = "tlpCostVariance"
        Me.tlpCostVariance.RowCount = 4
        Me.tlpCostVariance.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCostVariance.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCostVariance.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCostVariance.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCostVariance.Size = New System.Drawing.Size(333, 113)
        Me.tlpCostVariance.TabIndex = 7
        Me.tlpCostVariance.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 27)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Standard Cost:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(135, 27)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Moving Average Cost:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numLastInvioceCost
        '
        Me.numLastInvioceCost.DecimalPlaces = 2
        Me.numLastInvioceCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numLastInvioceCost.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numLastInvioceCost.Location = New System.Drawing.Point(146, 32)
        Me.numLastInvioceCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numLastInvioceCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.numLastInvioceCost.Name = "numLastInvioceCost"
        Me.numLastInvioceCost.ReadOnly = True
        Me.numLastInvioceCost.Size = New System.Drawing.Size(72, 22)
        Me.numLastInvioceCost.TabIndex = 0
        Me.numLastInvioceCost.TabStop = False
        Me.numLastInvioceCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numLastInvioceCost.ThousandsSeparator = True
        Me.numLastInvioceCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numStandardCost
        '
        Me.numStandardCost.DecimalPlaces = 2
        Me.numStandardCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numStandardCost.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numStandardCost.Location = New System.Drawing.Point(146, 88)
        Me.numStandardCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numStandardCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.numStandardCost.Name = "numStandardCost"
        Me.numStandardCost.ReadOnly = True
        Me.numStandardCost.Size = New System.Drawing.Size(72, 22)
        Me.numStandardCost.TabIndex = 4
        Me.numStandardCost.TabStop = False
        Me.numStandardCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numStandardCost.ThousandsSeparator = True
        Me.numStandardCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(135, 27)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Last Purchase Unit Cost:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numAverageCost
        '
        Me.numAverageCost.DecimalPlaces = 2
        Me.numAverageCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numAverageCost.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numAverageCost.Location = New System.Drawing.Point(146, 60)
        Me.numAverageCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numAverageCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.numAverageCost.Name = "numAverageCost"
        Me.numAverageCost.ReadOnly = True
        Me.numAverageCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.numAverageCost.Size = New System.Drawing.Size(72, 22)
        Me.numAverageCost.TabIndex = 2
        Me.numAverageCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numAverageCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numLastInvioceCostVar
        '
        Me.numLastInvioceCostVar.BackColor = System.Drawing.SystemColors.Control
        Me.numLastInvioceCostVar.DecimalPlaces = 2
        Me.numLastInvioceCostVar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numLastInvioceCostVar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numLastInvioceCostVar.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numLastInvioceCostVar.Location = New System.Drawing.Point(225, 32)
        Me.numLastInvioceCostVar.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numLastInvioceCostVar.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.numLastInvioceCostVar.Name = "numLastInvioceCostVar"
        Me.numLastInvioceCostVar.ReadOnly = True
        Me.numLastInvioceCostVar.Size = New System.Drawing.Size(104, 22)
        Me.numLastInvioceCostVar.TabIndex = 1
        Me.numLastInvioceCostVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numLastInvioceCostVar.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numAverageCostVar
        '
        Me.numAverageCostVar.BackColor = System.Drawing.SystemColors.Control
        Me.numAverageCostVar.DecimalPlaces = 2
        Me.numAverageCostVar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numAverageCostVar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numAverageCostVar.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numAverageCostVar.Location = New System.Drawing.Point(225, 60)
        Me.numAverageCostVar.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numAverageCostVar.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.numAverageCostVar.Name = "numAverageCostVar"
        Me.numAverageCostVar.ReadOnly = True
        Me.numAverageCostVar.Size = New System.Drawing.Size(104, 22)
        Me.numAverageCostVar.TabIndex = 3
        Me.numAverageCostVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numAverageCostVar.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numStandardCostVar
        '
        Me.numStandardCostVar.BackColor = System.Drawing.SystemColors.Control
        Me.numStandardCostVar.DecimalPlaces = 2
        Me.numStandardCostVar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numStandardCostVar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numStandardCostVar.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numStandardCostVar.Location = New System.Drawing.Point(225, 88)
        Me.numStandardCostVar.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numStandardCostVar.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.numStandardCostVar.Name = "numStandardCostVar"
        Me.numStandardCostVar.ReadOnly = True
        Me.numStandardCostVar.Size = New System.Drawing.Size(104, 22)
        Me.numStandardCostVar.TabIndex = 5
        Me.numStandardCostVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numStandardCostVar.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(225, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 27)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Variance in %"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Status:"
        '
        'cboStatusType
        '
        Me.cboStatusType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboStatusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusType.DropDownWidth = 280
        Me.cboStatusType.FormattingEnabled = True
        Me.cboStatusType.Location = New System.Drawing.Point(124, 68)
        Me.cboStatusType.MaxDropDownItems = 20
        Me.cboStatusType.Name = "cboStatusType"
        Me.cboStatusType.Size = New System.Drawing.Size(167, 21)
        Me.cboStatusType.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tlpTotals)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(972, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(253, 139)
        Me.Panel3.TabIndex = 8
        '
        'tlpTotals
        '
        Me.tlpTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpTotals.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tlpTotals.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpTotals.ColumnCount = 3
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpTotals.Controls.Add(Me.nudDiscountVAT, 1, 2)
        Me.tlpTotals.Controls.Add(Me.nudDiscountPerc, 1, 1)
        Me.tlpTotals.Controls.Add(Me.lblTotalAmt, 0, 3)
        Me.tlpTotals.Controls.Add(Me.nudTotal, 2, 3)
        Me.tlpTotals.Controls.Add(Me.Label7, 0, 2)
        Me.tlpTotals.Controls.Add(Me.nudDiscount, 2, 1)
        Me.tlpTotals.Controls.Add(Me.Label4, 0, 1)
        Me.tlpTotals.Controls.Add(Me.nudSubTotal, 2, 0)
        Me.tlpTotals.Controls.Add(Me.nudVAT, 2, 2)
        Me.tlpTotals.Controls.Add(Me.Label6, 0, 0)
        Me.tlpTotals.Location = New System.Drawing.Point(0, 24)
        Me.tlpTotals.Name = "tlpTotals"
        Me.tlpTotals.RowCount = 4
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotals.Size = New System.Drawing.Size(253, 113)
        Me.tlpTotals.TabIndex = 0
        '
        'nudDiscountVAT
        '
        Me.nudDiscountVAT.DecimalPlaces = 2
        Me.nudDiscountVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscountVAT.Location = New System.Drawing.Point(79, 60)
        Me.nudDiscountVAT.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscountVAT.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscountVAT.Name = "nudDiscountVAT"
        Me.nudDiscountVAT.Size = New System.Drawing.Size(56, 22)
        Me.nudDiscountVAT.TabIndex = 6
        Me.nudDiscountVAT.TabStop = False
        Me.nudDiscountVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscountVAT.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudDiscountVAT.Visible = False
        '
        'nudDiscountPerc
        '
        Me.nudDiscountPerc.DecimalPlaces = 2
        Me.nudDiscountPerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscountPerc.Location = New System.Drawing.Point(79, 32)
        Me.nudDiscountPerc.Name = "nudDiscountPerc"
        Me.nudDiscountPerc.Size = New System.Drawing.Size(56, 22)
        Me.nudDiscountPerc.TabIndex = 3
        Me.nudDiscountPerc.TabStop = False
        Me.nudDiscountPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscountPerc.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(4, 85)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(68, 27)
        Me.lblTotalAmt.TabIndex = 8
        Me.lblTotalAmt.Text = "Total:"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(142, 88)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(107, 22)
        Me.nudTotal.TabIndex = 9
        Me.nudTotal.TabStop = False
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 27)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Tax:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDiscount
        '
        Me.nudDiscount.DecimalPlaces = 2
        Me.nudDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscount.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDiscount.Location = New System.Drawing.Point(142, 32)
        Me.nudDiscount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscount.Name = "nudDiscount"
        Me.nudDiscount.ReadOnly = True
        Me.nudDiscount.Size = New System.Drawing.Size(107, 22)
        Me.nudDiscount.TabIndex = 4
        Me.nudDiscount.TabStop = False
        Me.nudDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscount.ThousandsSeparator = True
        Me.nudDiscount.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 27)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Discount %:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudSubTotal
        '
        Me.nudSubTotal.DecimalPlaces = 2
        Me.nudSubTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSubTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSubTotal.Location = New System.Drawing.Point(142, 4)
        Me.nudSubTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudSubTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudSubTotal.Name = "nudSubTotal"
        Me.nudSubTotal.ReadOnly = True
        Me.nudSubTotal.Size = New System.Drawing.Size(107, 22)
        Me.nudSubTotal.TabIndex = 1
        Me.nudSubTotal.TabStop = False
        Me.nudSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSubTotal.ThousandsSeparator = True
        Me.nudSubTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudVAT
        '
        Me.nudVAT.DecimalPlaces = 2
        Me.nudVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVAT.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVAT.Location = New System.Drawing.Point(142, 60)
        Me.nudVAT.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVAT.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVAT.Name = "nudVAT"
        Me.nudVAT.ReadOnly = True
        Me.nudVAT.Size = New System.Drawing.Size(107, 22)
        Me.nudVAT.TabIndex = 7
        Me.nudVAT.TabStop = False
        Me.nudVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVAT.ThousandsSeparator = True
        Me.nudVAT.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 27)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Subtotal:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTerms
        '
        Me.lblTerms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTerms.AutoSize = True
        Me.lblTerms.Location = New System.Drawing.Point(12, 117)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(39, 13)
        Me.lblTerms.TabIndex = 14
        Me.lblTerms.Text = "Terms:"
        '
        'lblDepartment
        '
        Me.lblDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(12, 94)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(71, 13)
        Me.lblDepartment.TabIndex = 13
        Me.lblDepartment.Text = "Department:"
        '
        'cmdExchange
        '
        Me.cmdExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = My.Resources.Resources.Refresh
        Me.cmdExchange.Location = New System.Drawing.Point(261, 136)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(30, 21)
        Me.cmdExchange.TabIndex = 6
        Me.cmdExchange.UseVisualStyleBackColor = True
        '
        'cboDepartment
        '
        Me.cboDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 280
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(124, 91)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(167, 21)
        Me.cboDepartment.TabIndex = 3
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(12, 139)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 15
        Me.lblExchange.Text = "Exchange:"
        '
        'cboTerms
        '
        Me.cboTerms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerms.DropDownWidth = 280
        Me.cboTerms.FormattingEnabled = True
        Me.cboTerms.Location = New System.Drawing.Point(124, 114)
        Me.cboTerms.MaxDropDownItems = 20
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.Size = New System.Drawing.Size(167, 21)
        Me.cboTerms.TabIndex = 4
        '
        'nudExchange
        '
        Me.nudExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(124, 137)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(131, 22)
        Me.nudExchange.TabIndex = 5
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpStatus
        '
        Me.grpStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpStatus.Controls.Add(Me.lblStatus)
        Me.grpStatus.Location = New System.Drawing.Point(297, 102)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(337, 53)
        Me.grpStatus.TabIndex = 16
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "Status"
        Me.grpStatus.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(6, 16)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(325, 32)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Status Label"
        Me.lblStatus.Visible = False
        '
        'pnlWHInfo
        '
        Me.pnlWHInfo.Controls.Add(Me.lblMessage)
        Me.pnlWHInfo.Controls.Add(Me.lblWHInfo)
        Me.pnlWHInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWHInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlWHInfo.Name = "pnlWHInfo"
        Me.pnlWHInfo.Size = New System.Drawing.Size(1225, 21)
        Me.pnlWHInfo.TabIndex = 17
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblMessage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Red
        Me.lblMessage.Location = New System.Drawing.Point(1182, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(43, 15)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "Label3"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMessage.Visible = False
        '
        'lblWHInfo
        '
        Me.lblWHInfo.AutoSize = True
        Me.lblWHInfo.Location = New System.Drawing.Point(2, 2)
        Me.lblWHInfo.Name = "lblWHInfo"
        Me.lblWHInfo.Size = New System.Drawing.Size(46, 13)
        Me.lblWHInfo.TabIndex = 0
        Me.lblWHInfo.Text = "Label10"
        Me.lblWHInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmsInsertDelete
        '
        Me.cmsInsertDelete.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsInsertDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsInsertDelete.Name = "cmsInsertDelete"
        Me.cmsInsertDelete.Size = New System.Drawing.Size(167, 48)
        '
        'InsertRowAboveToolStripMenuItem
        '
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'toolPayment
        '
        Me.toolPayment.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.toolPayment.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.toolPayment.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolPayment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPayment, Me.cboPayment, Me.txtAcctNumber, Me.txtAcctDesc, Me.cmdPaymentAcct, Me.ToolStripSeparator9, Me.btnChangeDocInfo, Me.ToolStripSeparator10, Me.btnAdditionalCosts, Me.btnViewPrice, Me.btnPayments})
        Me.toolPayment.Location = New System.Drawing.Point(0, 51)
        Me.toolPayment.Name = "toolPayment"
        Me.toolPayment.Size = New System.Drawing.Size(1225, 27)
        Me.toolPayment.TabIndex = 2
        Me.toolPayment.Text = "ToolStrip2"
        '
        'lblPayment
        '
        Me.lblPayment.Name = "lblPayment"
        Me.lblPayment.Size = New System.Drawing.Size(57, 24)
        Me.lblPayment.Text = "Payment:"
        '
        'cboPayment
        '
        Me.cboPayment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayment.Items.AddRange(New Object() {"On Account", "Cash", "#ck#", "EFT", "Credit Card"})
        Me.cboPayment.Name = "cboPayment"
        Me.cboPayment.Size = New System.Drawing.Size(90, 27)
        '
        'txtAcctNumber
        '
        Me.txtAcctNumber.Name = "txtAcctNumber"
        Me.txtAcctNumber.Size = New System.Drawing.Size(55, 24)
        Me.txtAcctNumber.Text = "00000000"
        '
        'txtAcctDesc
        '
        Me.txtAcctDesc.Name = "txtAcctDesc"
        Me.txtAcctDesc.Size = New System.Drawing.Size(52, 24)
        Me.txtAcctDesc.Text = "Account"
        '
        'cmdPaymentAcct
        '
        Me.cmdPaymentAcct.Image = My.Resources.Resources.Accounts
        Me.cmdPaymentAcct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPaymentAcct.Name = "cmdPaymentAcct"
        Me.cmdPaymentAcct.Size = New System.Drawing.Size(72, 24)
        Me.cmdPaymentAcct.Text = "Change"
        Me.cmdPaymentAcct.ToolTipText = "Change Account"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'btnChangeDocInfo
        '
        Me.btnChangeDocInfo.Image = My.Resources.Resources.Document_Edit
        Me.btnChangeDocInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangeDocInfo.Name = "btnChangeDocInfo"
        Me.btnChangeDocInfo.Size = New System.Drawing.Size(111, 24)
        Me.btnChangeDocInfo.Text = "Document Info"
        Me.btnChangeDocInfo.ToolTipText = "Change Document Info"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'btnAdditionalCosts
        '
        Me.btnAdditionalCosts.Image = My.Resources.Resources.Freight_Car
        Me.btnAdditionalCosts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAdditionalCosts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdditionalCosts.Name = "btnAdditionalCosts"
        Me.btnAdditionalCosts.Size = New System.Drawing.Size(118, 24)
        Me.btnAdditionalCosts.Text = "Additional Costs"
        Me.btnAdditionalCosts.ToolTipText = "Additional Costs Adjustment"
        '
        'btnViewPrice
        '
        Me.btnViewPrice.Image = My.Resources.Resources.Analyze_Information
        Me.btnViewPrice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewPrice.Name = "btnViewPrice"
        Me.btnViewPrice.Size = New System.Drawing.Size(138, 24)
        Me.btnViewPrice.Text = "Price && Stock Check"
        Me.btnViewPrice.ToolTipText = "Price & Stock Check"
        '
        'btnPayments
        '
        Me.btnPayments.Image = My.Resources.Resources.Document_Black_List
        Me.btnPayments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPayments.Name = "btnPayments"
        Me.btnPayments.Size = New System.Drawing.Size(136, 24)
        Me.btnPayments.Text = "Allocated Payments"
        Me.btnPayments.ToolTipText = "Allocated Payments"
        Me.btnPayments.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuNavigate, Me.mnuPurchases, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1225, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileSave, Me.mnuFileRecall, Me.mnuSeperatorRecall, Me.mnuFileConvert, Me.mnuCopySO, Me.mnuFileConvertGRV, Me.mnuFileRemove, Me.tsmSubmit, Me.mnuFileSubmit, Me.ToolStripSeparator8, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.Resources.Save
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileSave.Text = "&Save Document"
        '
        'mnuFileRecall
        '
        Me.mnuFileRecall.Image = My.Resources.Resources.Paste
        Me.mnuFileRecall.Name = "mnuFileRecall"
        Me.mnuFileRecall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileRecall.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileRecall.Text = "Recall Document"
        '
        'mnuSeperatorRecall
        '
        Me.mnuSeperatorRecall.Name = "mnuSeperatorRecall"
        Me.mnuSeperatorRecall.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFileConvert
        '
        Me.mnuFileConvert.Image = My.Resources.Resources.Repeat
        Me.mnuFileConvert.Name = "mnuFileConvert"
        Me.mnuFileConvert.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuFileConvert.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileConvert.Text = "&Convert Document..."
        '
        'mnuCopySO
        '
        Me.mnuCopySO.Image = My.Resources.Resources.Copy
        Me.mnuCopySO.Name = "mnuCopySO"
        Me.mnuCopySO.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuCopySO.Size = New System.Drawing.Size(262, 26)
        Me.mnuCopySO.Text = "Copy SO..."
        '
        'mnuFileConvertGRV
        '
        Me.mnuFileConvertGRV.Image = My.Resources.Resources.Delivery_Truck_Furniture
        Me.mnuFileConvertGRV.Name = "mnuFileConvertGRV"
        Me.mnuFileConvertGRV.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileConvertGRV.Text = "Convert GRV..."
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileRemove.Text = "Re&move Document..."
        '
        'tsmSubmit
        '
        Me.tsmSubmit.Name = "tsmSubmit"
        Me.tsmSubmit.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFileSubmit
        '
        Me.mnuFileSubmit.Image = My.Resources.Resources.Synchronize
        Me.mnuFileSubmit.Name = "mnuFileSubmit"
        Me.mnuFileSubmit.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSubmit.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileSubmit.Text = "Submit &Document"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(262, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(262, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuFileEmail
        '
        Me.mnuFileEmail.Image = My.Resources.Resources.Email
        Me.mnuFileEmail.Name = "mnuFileEmail"
        Me.mnuFileEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileEmail.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileEmail.Text = "&Email"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFileFormsSetup
        '
        Me.mnuFileFormsSetup.Image = My.Resources.Resources.Menu
        Me.mnuFileFormsSetup.Name = "mnuFileFormsSetup"
        Me.mnuFileFormsSetup.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileFormsSetup.Text = "&Forms Setup..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(259, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust, Me.mnuEditCredit, Me.ToolStripMenuItem9, Me.mnuEditChangeReferenceNotes, Me.mnuFileEditChangeVend})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(235, 26)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuEditCredit
        '
        Me.mnuEditCredit.Image = My.Resources.Resources._Loop
        Me.mnuEditCredit.Name = "mnuEditCredit"
        Me.mnuEditCredit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCredit.Size = New System.Drawing.Size(235, 26)
        Me.mnuEditCredit.Text = "&Reverse Document..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditChangeReferenceNotes
        '
        Me.mnuEditChangeReferenceNotes.Image = My.Resources.Resources.Document_Edit
        Me.mnuEditChangeReferenceNotes.Name = "mnuEditChangeReferenceNotes"
        Me.mnuEditChangeReferenceNotes.Size = New System.Drawing.Size(235, 26)
        Me.mnuEditChangeReferenceNotes.Text = "Change Document &Info..."
        '
        'mnuFileEditChangeVend
        '
        Me.mnuFileEditChangeVend.Enabled = False
        Me.mnuFileEditChangeVend.Image = My.Resources.Resources.User_Home_Female_Find
        Me.mnuFileEditChangeVend.Name = "mnuFileEditChangeVend"
        Me.mnuFileEditChangeVend.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuFileEditChangeVend.Size = New System.Drawing.Size(235, 26)
        Me.mnuFileEditChangeVend.Text = "Change #Vend#"
        Me.mnuFileEditChangeVend.Visible = False
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewConvDoc, Me.mnuOptional, Me.ToolStripMenuItem11, Me.mnuViewPrice, Me.ToolStripSeparator11, Me.mnuItemEnquiries, Me.mnuViewImages, Me.mnuItemImport})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'mnuViewConvDoc
        '
        Me.mnuViewConvDoc.Name = "mnuViewConvDoc"
        Me.mnuViewConvDoc.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuViewConvDoc.Size = New System.Drawing.Size(228, 26)
        Me.mnuViewConvDoc.Text = "&Document Converting"
        '
        'mnuOptional
        '
        Me.mnuOptional.Image = My.Resources.Resources.Format_Headings
        Me.mnuOptional.Name = "mnuOptional"
        Me.mnuOptional.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuOptional.Size = New System.Drawing.Size(228, 26)
        Me.mnuOptional.Text = "&Line Optional Fields"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(225, 6)
        '
        'mnuViewPrice
        '
        Me.mnuViewPrice.Image = My.Resources.Resources.Analyze_Information
        Me.mnuViewPrice.Name = "mnuViewPrice"
        Me.mnuViewPrice.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewPrice.Size = New System.Drawing.Size(228, 26)
        Me.mnuViewPrice.Text = "&Price && Stock Check..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(225, 6)
        '
        'mnuItemEnquiries
        '
        Me.mnuItemEnquiries.Enabled = False
        Me.mnuItemEnquiries.Image = My.Resources.Resources.Package_Closed_Information__2_
        Me.mnuItemEnquiries.Name = "mnuItemEnquiries"
        Me.mnuItemEnquiries.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuItemEnquiries.Size = New System.Drawing.Size(228, 26)
        Me.mnuItemEnquiries.Text = "Item Enquiries"
        '
        'mnuViewImages
        '
        Me.mnuViewImages.Enabled = False
        Me.mnuViewImages.Image = My.Resources.Resources.Art2
        Me.mnuViewImages.Name = "mnuViewImages"
        Me.mnuViewImages.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuViewImages.Size = New System.Drawing.Size(228, 26)
        Me.mnuViewImages.Text = "View Images"
        '
        'mnuItemImport
        '
        Me.mnuItemImport.Enabled = False
        Me.mnuItemImport.Image = My.Resources.Resources.Remote_Control
        Me.mnuItemImport.Name = "mnuItemImport"
        Me.mnuItemImport.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuItemImport.Size = New System.Drawing.Size(228, 26)
        Me.mnuItemImport.Text = "Item Import"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPrevious, Me.mnuNavNext, Me.ToolStripMenuItem7, Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem8, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPrevious
        '
        Me.mnuNavPrevious.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPrevious.Name = "mnuNavPrevious"
        Me.mnuNavPrevious.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuNavPrevious.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavPrevious.Text = "&Previous Document (#Vend#)"
        '
        'mnuNavNext
        '
        Me.mnuNavNext.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNext.Name = "mnuNavNext"
        Me.mnuNavNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuNavNext.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavNext.Text = "&Next Document (#Vend#)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(253, 6)
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(253, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuPurchases
        '
        Me.mnuPurchases.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPurchaseDiscount, Me.mnuPurchaseOrderForm, Me.ToolStripMenuItem3, Me.mnuPurchasesCenters, Me.mnuPurchasesProjects, Me.mnuAdditionalCosts, Me.mnuAssetsReallocate})
        Me.mnuPurchases.Name = "mnuPurchases"
        Me.mnuPurchases.Size = New System.Drawing.Size(72, 20)
        Me.mnuPurchases.Text = "&Purchases"
        '
        'mnuPurchaseDiscount
        '
        Me.mnuPurchaseDiscount.Image = My.Resources.Resources.Sign_Percentage___Green
        Me.mnuPurchaseDiscount.Name = "mnuPurchaseDiscount"
        Me.mnuPurchaseDiscount.Size = New System.Drawing.Size(283, 26)
        Me.mnuPurchaseDiscount.Text = "&Discount Document..."
        Me.mnuPurchaseDiscount.Visible = False
        '
        'mnuPurchaseOrderForm
        '
        Me.mnuPurchaseOrderForm.Image = My.Resources.Resources.Purchase_Order_Add
        Me.mnuPurchaseOrderForm.Name = "mnuPurchaseOrderForm"
        Me.mnuPurchaseOrderForm.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuPurchaseOrderForm.Size = New System.Drawing.Size(283, 26)
        Me.mnuPurchaseOrderForm.Text = "&Order Form..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(280, 6)
        '
        'mnuPurchasesCenters
        '
        Me.mnuPurchasesCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.mnuPurchasesCenters.Name = "mnuPurchasesCenters"
        Me.mnuPurchasesCenters.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuPurchasesCenters.Size = New System.Drawing.Size(283, 26)
        Me.mnuPurchasesCenters.Text = "&Centers (Allocate / View)"
        '
        'mnuPurchasesProjects
        '
        Me.mnuPurchasesProjects.Image = My.Resources.Resources.Hardhat
        Me.mnuPurchasesProjects.Name = "mnuPurchasesProjects"
        Me.mnuPurchasesProjects.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuPurchasesProjects.Size = New System.Drawing.Size(283, 26)
        Me.mnuPurchasesProjects.Text = "Projects (Allocate / View)"
        '
        'mnuAdditionalCosts
        '
        Me.mnuAdditionalCosts.Image = My.Resources.Resources.Freight_Car
        Me.mnuAdditionalCosts.Name = "mnuAdditionalCosts"
        Me.mnuAdditionalCosts.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuAdditionalCosts.Size = New System.Drawing.Size(283, 26)
        Me.mnuAdditionalCosts.Text = "&Additional Costs..."
        '
        'mnuAssetsReallocate
        '
        Me.mnuAssetsReallocate.Image = My.Resources.Resources.Manufacturing
        Me.mnuAssetsReallocate.Name = "mnuAssetsReallocate"
        Me.mnuAssetsReallocate.Size = New System.Drawing.Size(283, 26)
        Me.mnuAssetsReallocate.Text = "Assets Reallocate Cost"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportJournalEntry, Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportJournalEntry
        '
        Me.mnuReportJournalEntry.Image = My.Resources.Resources.General_Ledger
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(227, 26)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(227, 26)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbHistory, Me.lblPayWarning, Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 614)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1225, 26)
        Me.stsCompany.TabIndex = 6
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tsbHistory
        '
        Me.tsbHistory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPurchaseHistory, Me.tsbPurchaseOrderHistory, Me.tsbPurchaseQuoteHistory, Me.tssHistory, Me.tsbBookmarks})
        Me.tsbHistory.Image = CType(resources.GetObject("tsbHistory.Image"), System.Drawing.Image)
        Me.tsbHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistory.Name = "tsbHistory"
        Me.tsbHistory.Size = New System.Drawing.Size(183, 24)
        Me.tsbHistory.Text = "Copy Purchase Documents"
        '
        'tsbPurchaseHistory
        '
        Me.tsbPurchaseHistory.Image = CType(resources.GetObject("tsbPurchaseHistory.Image"), System.Drawing.Image)
        Me.tsbPurchaseHistory.Name = "tsbPurchaseHistory"
        Me.tsbPurchaseHistory.Size = New System.Drawing.Size(203, 26)
        Me.tsbPurchaseHistory.Text = "Purchase History"
        '
        'tsbPurchaseOrderHistory
        '
        Me.tsbPurchaseOrderHistory.Image = My.Resources.Resources.Medical_Invoice_Information
        Me.tsbPurchaseOrderHistory.Name = "tsbPurchaseOrderHistory"
        Me.tsbPurchaseOrderHistory.Size = New System.Drawing.Size(203, 26)
        Me.tsbPurchaseOrderHistory.Text = "Purchase Order History"
        '
        'tsbPurchaseQuoteHistory
        '
        Me.tsbPurchaseQuoteHistory.Image = My.Resources.Resources.Transaction_Information
        Me.tsbPurchaseQuoteHistory.Name = "tsbPurchaseQuoteHistory"
        Me.tsbPurchaseQuoteHistory.Size = New System.Drawing.Size(203, 26)
        Me.tsbPurchaseQuoteHistory.Text = "Purchase Quote History"
        '
        'tssHistory
        '
        Me.tssHistory.Name = "tssHistory"
        Me.tssHistory.Size = New System.Drawing.Size(200, 6)
        '
        'tsbBookmarks
        '
        Me.tsbBookmarks.Image = My.Resources.Resources.Ping
        Me.tsbBookmarks.Name = "tsbBookmarks"
        Me.tsbBookmarks.Size = New System.Drawing.Size(203, 26)
        Me.tsbBookmarks.Text = "Bookmarks"
        '
        'lblPayWarning
        '
        Me.lblPayWarning.ForeColor = System.Drawing.Color.Red
        Me.lblPayWarning.Image = CType(resources.GetObject("lblPayWarning.Image"), System.Drawing.Image)
        Me.lblPayWarning.Name = "lblPayWarning"
        Me.lblPayWarning.Size = New System.Drawing.Size(195, 21)
        Me.lblPayWarning.Text = "Non-Account Payment Method"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(693, 21)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(139, 21)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'btnItemImport
        '
        Me.btnItemImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnItemImport.Enabled = False
        Me.btnItemImport.Image = My.Resources.Resources.Remote_Control
        Me.btnItemImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnItemImport.Location = New System.Drawing.Point(900, -1)
        Me.btnItemImport.Name = "btnItemImport"
        Me.btnItemImport.Size = New System.Drawing.Size(107, 23)
        Me.btnItemImport.TabIndex = 1
        Me.btnItemImport.Text = "   Item Import"
        Me.btnItemImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnItemImport, "Columns Required: Number & Quantity")
        Me.btnItemImport.UseVisualStyleBackColor = True
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(resources.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnItemImport)
        Me.Panel4.Controls.Add(Me.btnPurchaseHistory)
        Me.Panel4.Controls.Add(Me.btnInvEnquiries)
        Me.Panel4.Controls.Add(Me.btnViewImages)
        Me.Panel4.Controls.Add(Me.TabControl1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 263)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1225, 191)
        Me.Panel4.TabIndex = 4
        '
        'btnPurchaseHistory
        '
        Me.btnPurchaseHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPurchaseHistory.Enabled = False
        Me.btnPurchaseHistory.Image = My.Resources.Resources.Menu
        Me.btnPurchaseHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPurchaseHistory.Location = New System.Drawing.Point(781, -1)
        Me.btnPurchaseHistory.Name = "btnPurchaseHistory"
        Me.btnPurchaseHistory.Size = New System.Drawing.Size(120, 23)
        Me.btnPurchaseHistory.TabIndex = 0
        Me.btnPurchaseHistory.Text = "Purchase History"
        Me.btnPurchaseHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPurchaseHistory.UseVisualStyleBackColor = True
        '
        'btnInvEnquiries
        '
        Me.btnInvEnquiries.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInvEnquiries.Enabled = False
        Me.btnInvEnquiries.Image = My.Resources.Resources.Package_Closed_Information__2_
        Me.btnInvEnquiries.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInvEnquiries.Location = New System.Drawing.Point(1006, -1)
        Me.btnInvEnquiries.Name = "btnInvEnquiries"
        Me.btnInvEnquiries.Size = New System.Drawing.Size(107, 23)
        Me.btnInvEnquiries.TabIndex = 2
        Me.btnInvEnquiries.Text = " Item Enquiries"
        Me.btnInvEnquiries.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInvEnquiries.UseVisualStyleBackColor = True
        '
        'btnViewImages
        '
        Me.btnViewImages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewImages.Enabled = False
        Me.btnViewImages.Image = My.Resources.Resources.Art2
        Me.btnViewImages.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewImages.Location = New System.Drawing.Point(1112, -1)
        Me.btnViewImages.Name = "btnViewImages"
        Me.btnViewImages.Size = New System.Drawing.Size(107, 23)
        Me.btnViewImages.TabIndex = 3
        Me.btnViewImages.Text = "  View Images"
        Me.btnViewImages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewImages.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgItems)
        Me.TabControl1.Controls.Add(Me.tpgOptions)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.tpgDocRef)
        Me.TabControl1.Controls.Add(Me.tpgBudget)
        Me.TabControl1.Controls.Add(Me.tpgApprover)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(20, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1225, 191)
        Me.TabControl1.TabIndex = 0
        '
        'tpgItems
        '
        Me.tpgItems.Controls.Add(Me.flxPurchases)
        Me.tpgItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgItems.Name = "tpgItems"
        Me.tpgItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgItems.Size = New System.Drawing.Size(1217, 165)
        Me.tpgItems.TabIndex = 0
        Me.tpgItems.Text = "Document Items"
        Me.tpgItems.UseVisualStyleBackColor = True
        '
        'flxPurchases
        '
        Me.flxPurchases.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPurchases.AllowEditing = False
        Me.flxPurchases.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPurchases.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPurchases.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxPurchases.ColumnInfo = resources.GetString("flxPurchases.ColumnInfo")
        Me.flxPurchases.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPurchases.ExtendLastCol = True
        Me.flxPurchases.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxPurchases.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxPurchases.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPurchases.Location = New System.Drawing.Point(3, 3)
        Me.flxPurchases.Name = "flxPurchases"
        Me.flxPurchases.Rows.Count = 13
        Me.flxPurchases.Rows.DefaultSize = 21
        Me.flxPurchases.Size = New System.Drawing.Size(1211, 159)
        Me.flxPurchases.StyleInfo = resources.GetString("flxPurchases.StyleInfo")
        Me.flxPurchases.TabIndex = 0
        Me.flxPurchases.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'tpgOptions
        '
        Me.tpgOptions.Controls.Add(Me.cboField12)
        Me.tpgOptions.Controls.Add(Me.cboField11)
        Me.tpgOptions.Controls.Add(Me.cboField10)
        Me.tpgOptions.Controls.Add(Me.cboField9)
        Me.tpgOptions.Controls.Add(Me.cboField8)
        Me.tpgOptions.Controls.Add(Me.cboField7)
        Me.tpgOptions.Controls.Add(Me.cboField6)
        Me.tpgOptions.Controls.Add(Me.cboField5)
        Me.tpgOptions.Controls.Add(Me.cboField4)
        Me.tpgOptions.Controls.Add(Me.cboField3)
        Me.tpgOptions.Controls.Add(Me.cboField2)
        Me.tpgOptions.Controls.Add(Me.cboField1)
        Me.tpgOptions.Controls.Add(Me.lblField12)
        Me.tpgOptions.Controls.Add(Me.lblField11)
        Me.tpgOptions.Controls.Add(Me.lblField10)
        Me.tpgOptions.Controls.Add(Me.lblField9)
        Me.tpgOptions.Controls.Add(Me.lblField8)
        Me.tpgOptions.Controls.Add(Me.lblField7)
        Me.tpgOptions.Controls.Add(Me.lblField6)
        Me.tpgOptions.Controls.Add(Me.lblField5)
        Me.tpgOptions.Controls.Add(Me.lblField4)
        Me.tpgOptions.Controls.Add(Me.lblField3)
        Me.tpgOptions.Controls.Add(Me.lblField2)
        Me.tpgOptions.Controls.Add(Me.lblField1)
        Me.tpgOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpgOptions.Name = "tpgOptions"
        Me.tpgOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOptions.Size = New System.Drawing.Size(1217, 165)
        Me.tpgOptions.TabIndex = 1
        Me.tpgOptions.Text = "Document Options"
        Me.tpgOptions.UseVisualStyleBackColor = True
        '
        'cboField12
        '
        Me.cboField12.FormattingEnabled = True
        Me.cboField12.Location = New System.Drawing.Point(549, 116)
        Me.cboField12.MaxDropDownItems = 25
        Me.cboField12.MaxLength = 100
        Me.cboField12.Name = "cboField12"
        Me.cboField12.Size = New System.Drawing.Size(226, 21)
        Me.cboField12.TabIndex = 11
        '
        'cboField11
        '
        Me.cboField11.FormattingEnabled = True
        Me.cboField11.Location = New System.Drawing.Point(549, 94)
        Me.cboField11.MaxDropDownItems = 25
        Me.cboField11.MaxLength = 100
        Me.cboField11.Name = "cboField11"
        Me.cboField11.Size = New System.Drawing.Size(226, 21)
        Me.cboField11.TabIndex = 10
        '
        'cboField10
        '
        Me.cboField10.FormattingEnabled = True
        Me.cboField10.Location = New System.Drawing.Point(549, 72)
        Me.cboField10.MaxDropDownItems = 25
        Me.cboField10.MaxLength = 100
        Me.cboField10.Name = "cboField10"
        Me.cboField10.Size = New System.Drawing.Size(226, 21)
        Me.cboField10.TabIndex = 9
        '
        'cboField9
        '
        Me.cboField9.FormattingEnabled = True
        Me.cboField9.Location = New System.Drawing.Point(549, 50)
        Me.cboField9.MaxDropDownItems = 25
        Me.cboField9.MaxLength = 100
        Me.cboField9.Name = "cboField9"
        Me.cboField9.Size = New System.Drawing.Size(226, 21)
        Me.cboField9.TabIndex = 8
        '
        'cboField8
        '
        Me.cboField8.FormattingEnabled = True
        Me.cboField8.Location = New System.Drawing.Point(549, 28)
        Me.cboField8.MaxDropDownItems = 25
        Me.cboField8.MaxLength = 100
        Me.cboField8.Name = "cboField8"
        Me.cboField8.Size = New System.Drawing.Size(226, 21)
        Me.cboField8.TabIndex = 7
        '
        'cboField7
        '
        Me.cboField7.FormattingEnabled = True
        Me.cboField7.Location = New System.Drawing.Point(549, 6)
        Me.cboField7.MaxDropDownItems = 25
        Me.cboField7.MaxLength = 100
        Me.cboField7.Name = "cboField7"
        Me.cboField7.Size = New System.Drawing.Size(226, 21)
        Me.cboField7.TabIndex = 6
        '
        'cboField6
        '
        Me.cboField6.FormattingEnabled = True
        Me.cboField6.Location = New System.Drawing.Point(144, 116)
        Me.cboField6.MaxDropDownItems = 25
        Me.cboField6.MaxLength = 100
        Me.cboField6.Name = "cboField6"
        Me.cboField6.Size = New System.Drawing.Size(226, 21)
        Me.cboField6.TabIndex = 5
        '
        'cboField5
        '
        Me.cboField5.FormattingEnabled = True
        Me.cboField5.Location = New System.Drawing.Point(144, 94)
        Me.cboField5.MaxDropDownItems = 25
        Me.cboField5.MaxLength = 100
        Me.cboField5.Name = "cboField5"
        Me.cboField5.Size = New System.Drawing.Size(226, 21)
        Me.cboField5.TabIndex = 4
        '
        'cboField4
        '
        Me.cboField4.FormattingEnabled = True
        Me.cboField4.Location = New System.Drawing.Point(144, 72)
        Me.cboField4.MaxDropDownItems = 25
        Me.cboField4.MaxLength = 100
        Me.cboField4.Name = "cboField4"
        Me.cboField4.Size = New System.Drawing.Size(226, 21)
        Me.cboField4.TabIndex = 3
        '
        'cboField3
        '
        Me.cboField3.FormattingEnabled = True
        Me.cboField3.Location = New System.Drawing.Point(144, 50)
        Me.cboField3.MaxDropDownItems = 25
        Me.cboField3.MaxLength = 100
        Me.cboField3.Name = "cboField3"
        Me.cboField3.Size = New System.Drawing.Size(226, 21)
        Me.cboField3.TabIndex = 2
        '
        'cboField2
        '
        Me.cboField2.FormattingEnabled = True
        Me.cboField2.Location = New System.Drawing.Point(144, 28)
        Me.cboField2.MaxDropDownItems = 25
        Me.cboField2.MaxLength = 100
        Me.cboField2.Name = "cboField2"
        Me.cboField2.Size = New System.Drawing.Size(226, 21)
        Me.cboField2.TabIndex = 1
        '
        'cboField1
        '
        Me.cboField1.FormattingEnabled = True
        Me.cboField1.Location = New System.Drawing.Point(144, 6)
        Me.cboField1.MaxDropDownItems = 25
        Me.cboField1.MaxLength = 100
        Me.cboField1.Name = "cboField1"
        Me.cboField1.Size = New System.Drawing.Size(226, 21)
        Me.cboField1.TabIndex = 0
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(417, 119)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 23
        Me.lblField12.Text = "Field 12:"
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(417, 97)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 22
        Me.lblField11.Text = "Field 11:"
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(417, 75)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 21
        Me.lblField10.Text = "Field 10:"
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(417, 53)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 20
        Me.lblField9.Text = "Field 9:"
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(417, 31)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 19
        Me.lblField8.Text = "Field 8:"
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(417, 9)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 18
        Me.lblField7.Text = "Field 7:"
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(12, 119)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 17
        Me.lblField6.Text = "Field 6:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(12, 97)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 16
        Me.lblField5.Text = "Field 5:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(12, 75)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 15
        Me.lblField4.Text = "Field 4:"
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(12, 53)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 14
        Me.lblField3.Text = "Field 3:"
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(12, 31)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 13
        Me.lblField2.Text = "Field 2:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(12, 9)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 12
        Me.lblField1.Text = "Field 1:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtNotes)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1217, 165)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Document Notes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(1211, 159)
        Me.txtNotes.TabIndex = 0
        '
        'tpgDocRef
        '
        Me.tpgDocRef.Controls.Add(Me.txtARCustNumber)
        Me.tpgDocRef.Controls.Add(Me.lblARCustNumber)
        Me.tpgDocRef.Controls.Add(Me.txtARRef)
        Me.tpgDocRef.Controls.Add(Me.lblARRef)
        Me.tpgDocRef.Location = New System.Drawing.Point(4, 22)
        Me.tpgDocRef.Name = "tpgDocRef"
        Me.tpgDocRef.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDocRef.Size = New System.Drawing.Size(1217, 165)
        Me.tpgDocRef.TabIndex = 3
        Me.tpgDocRef.Text = "Linked Document Reference"
        Me.tpgDocRef.UseVisualStyleBackColor = True
        '
        'txtARCustNumber
        '
        Me.txtARCustNumber.Enabled = False
        Me.txtARCustNumber.Location = New System.Drawing.Point(120, 35)
        Me.txtARCustNumber.MaxLength = 30
        Me.txtARCustNumber.Name = "txtARCustNumber"
        Me.txtARCustNumber.Size = New System.Drawing.Size(212, 22)
        Me.txtARCustNumber.TabIndex = 1
        '
        'lblARCustNumber
        '
        Me.lblARCustNumber.AutoSize = True
        Me.lblARCustNumber.Location = New System.Drawing.Point(12, 38)
        Me.lblARCustNumber.Name = "lblARCustNumber"
        Me.lblARCustNumber.Size = New System.Drawing.Size(79, 13)
        Me.lblARCustNumber.TabIndex = 3
        Me.lblARCustNumber.Text = "#Cust# Name:"
        '
        'txtARRef
        '
        Me.txtARRef.Enabled = False
        Me.txtARRef.Location = New System.Drawing.Point(120, 11)
        Me.txtARRef.MaxLength = 30
        Me.txtARRef.Name = "txtARRef"
        Me.txtARRef.Size = New System.Drawing.Size(212, 22)
        Me.txtARRef.TabIndex = 0
        '
        'lblARRef
        '
        Me.lblARRef.AutoSize = True
        Me.lblARRef.Location = New System.Drawing.Point(12, 14)
        Me.lblARRef.Name = "lblARRef"
        Me.lblARRef.Size = New System.Drawing.Size(61, 13)
        Me.lblARRef.TabIndex = 2
        Me.lblARRef.Text = "Reference:"
        '
        'tpgBudget
        '
        Me.tpgBudget.Controls.Add(Me.flxBudget)
        Me.tpgBudget.Location = New System.Drawing.Point(4, 22)
        Me.tpgBudget.Name = "tpgBudget"
        Me.tpgBudget.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBudget.Size = New System.Drawing.Size(1217, 165)
        Me.tpgBudget.TabIndex = 4
        Me.tpgBudget.Text = "Budget"
        Me.tpgBudget.UseVisualStyleBackColor = True
        '
        'flxBudget
        '
        Me.flxBudget.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxBudget.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxBudget.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxBudget.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxBudget.ColumnInfo = resources.GetString("flxBudget.ColumnInfo")
        Me.flxBudget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxBudget.ExtendLastCol = True
        Me.flxBudget.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxBudget.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxBudget.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxBudget.Location = New System.Drawing.Point(3, 3)
        Me.flxBudget.Name = "flxBudget"
        Me.flxBudget.Rows.Count = 1
        Me.flxBudget.Rows.DefaultSize = 21
        Me.flxBudget.Size = New System.Drawing.Size(1211, 159)
        Me.flxBudget.StyleInfo = resources.GetString("flxBudget.StyleInfo")
        Me.flxBudget.TabIndex = 1
        Me.flxBudget.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'tpgApprover
        '
        Me.tpgApprover.Controls.Add(Me.flxApprovers)
        Me.tpgApprover.Location = New System.Drawing.Point(4, 22)
        Me.tpgApprover.Name = "tpgApprover"
        Me.tpgApprover.Size = New System.Drawing.Size(1217, 165)
        Me.tpgApprover.TabIndex = 5
        Me.tpgApprover.Text = "Approver"
        Me.tpgApprover.UseVisualStyleBackColor = True
        '
        'flxApprovers
        '
        Me.flxApprovers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxApprovers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxApprovers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxApprovers.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxApprovers.CellButtonImage = My.Resources.Resources.Email
        Me.flxApprovers.ColumnInfo = resources.GetString("flxApprovers.ColumnInfo")
        Me.flxApprovers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxApprovers.ExtendLastCol = True
        Me.flxApprovers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxApprovers.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxApprovers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxApprovers.Location = New System.Drawing.Point(0, 0)
        Me.flxApprovers.Name = "flxApprovers"
        Me.flxApprovers.Rows.Count = 1
        Me.flxApprovers.Rows.DefaultSize = 21
        Me.flxApprovers.Size = New System.Drawing.Size(1217, 165)
        Me.flxApprovers.StyleInfo = resources.GetString("flxApprovers.StyleInfo")
        Me.flxApprovers.TabIndex = 3
        Me.flxApprovers.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'tooltipForApproverData
        '
        Me.tooltipForApproverData.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'frmPurchases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1225, 640)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.toolPayment)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1241, 678)
        Me.Name = "frmPurchases"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchases"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlStats.ResumeLayout(False)
        Me.pnlStats.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tlItemWeights.ResumeLayout(False)
        Me.tlItemWeights.PerformLayout()
        CType(Me.nudVolumetricCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tlpCostVariance.ResumeLayout(False)
        Me.tlpCostVariance.PerformLayout()
        CType(Me.numLastInvioceCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStandardCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAverageCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLastInvioceCostVar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAverageCostVar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStandardCostVar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.tlpTotals.ResumeLayout(False)
        Me.tlpTotals.PerformLayout()
        CType(Me.nudDiscountVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscountPerc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStatus.ResumeLayout(False)
        Me.pnlWHInfo.ResumeLayout(False)
        Me.pnlWHInfo.PerformLayout()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.toolPayment.ResumeLayout(False)
        Me.toolPayment.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpgItems.ResumeLayout(False)
        CType(Me.flxPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgOptions.ResumeLayout(False)
        Me.tpgOptions.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tpgDocRef.ResumeLayout(False)
        Me.tpgDocRef.PerformLayout()
        Me.tpgBudget.ResumeLayout(False)
        CType(Me.flxBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgApprover.ResumeLayout(False)
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
