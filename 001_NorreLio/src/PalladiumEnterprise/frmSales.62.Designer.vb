Namespace NorreLio.PalladiumEnterprise
Partial Class frmSales
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSales))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.tlpTotals = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnDeliveryCost = New System.Windows.Forms.Button()
        Me.nudDeliveryCost = New System.Windows.Forms.NumericUpDown()
        Me.nudDiscountVAT = New System.Windows.Forms.NumericUpDown()
        Me.nudDiscountPerc = New System.Windows.Forms.NumericUpDown()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudDiscount = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudSubTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudVAT = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdEnquiries = New System.Windows.Forms.Button()
        Me.txtLPONumber = New System.Windows.Forms.TextBox()
        Me.lblLPONumber = New System.Windows.Forms.Label()
        Me.chkPODRequired = New System.Windows.Forms.CheckBox()
        Me.dtpReqDate = New Global.Palladium.Controls.ExtendedDateTimePicker()
        Me.cboRevisionNumbers = New System.Windows.Forms.ComboBox()
        Me.btnRevisionNumberDetails = New System.Windows.Forms.Button()
        Me.txtAddInfo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDocForm = New System.Windows.Forms.ComboBox()
        Me.chkDocFormAll = New System.Windows.Forms.CheckBox()
        Me.lblDocForm = New System.Windows.Forms.Label()
        Me.lblRequiredDate = New System.Windows.Forms.Label()
        Me.chkRepair = New System.Windows.Forms.CheckBox()
        Me.pnlStats = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblStatsCreditAvailable = New System.Windows.Forms.Label()
        Me.txtStatsCreditAvailable = New System.Windows.Forms.TextBox()
        Me.txtStatsAccBalance = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnStatsAccBalance = New System.Windows.Forms.Button()
        Me.btnStatsCreditAvailable = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtStatsOpenOrders = New System.Windows.Forms.TextBox()
        Me.btnStatsOpenQuotes = New System.Windows.Forms.Button()
        Me.btnStatsOpenOrders = New System.Windows.Forms.Button()
        Me.txtStatsOpenQuotes = New System.Windows.Forms.TextBox()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.cmdCustLookup = New System.Windows.Forms.Button()
        Me.txtShipTo = New System.Windows.Forms.TextBox()
        Me.lblShipTo = New System.Windows.Forms.Label()
        Me.txtCustomerInfo = New System.Windows.Forms.TextBox()
        Me.cboDelLocations = New System.Windows.Forms.ComboBox()
        Me.lblCust = New System.Windows.Forms.Label()
        Me.chkBookmark = New System.Windows.Forms.CheckBox()
        Me.lblDocType = New System.Windows.Forms.Label()
        Me.dtpDueDate = New System.Windows.Forms.DateTimePicker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboApprovers = New System.Windows.Forms.ComboBox()
        Me.lblApprovers = New System.Windows.Forms.Label()
        Me.tlItemWeights = New System.Windows.Forms.TableLayoutPanel()
        Me.cboDelMethods = New System.Windows.Forms.ComboBox()
        Me.lblDeliveryMethod = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnItemsWeight = New System.Windows.Forms.Button()
        Me.lblTotalWeight = New System.Windows.Forms.Label()
        Me.lblMarginTotal = New System.Windows.Forms.Label()
        Me.nudMarginTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudVolumetricCL = New System.Windows.Forms.NumericUpDown()
        Me.lblVolumetricTotal = New System.Windows.Forms.Label()
        Me.nudWeightCL = New System.Windows.Forms.NumericUpDown()
        Me.txtVATNo = New System.Windows.Forms.TextBox()
        Me.lblVATNo = New System.Windows.Forms.Label()
        Me.nudMatrixSubTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblCNReason = New System.Windows.Forms.Label()
        Me.cboCNReason = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboStatusType = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTerms = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.cboSalesPerson = New System.Windows.Forms.ComboBox()
        Me.lblSalesPerson = New System.Windows.Forms.Label()
        Me.pnlWHInfo = New System.Windows.Forms.Panel()
        Me.lblWHInfo = New System.Windows.Forms.Label()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tsbHistory = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbSalesHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSalesOrderHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSalesQuoteHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssHistory = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPayWarning = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.flxSales = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnItemImport = New System.Windows.Forms.Button()
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnLoadBOM = New System.Windows.Forms.Button()
        Me.btnExcelOrderImport = New System.Windows.Forms.Button()
        Me.btnEditBuyoutCost = New System.Windows.Forms.Button()
        Me.btnInvEnquiries = New System.Windows.Forms.Button()
        Me.btnViewImages = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgItems = New System.Windows.Forms.TabPage()
        Me.tpgOptions = New System.Windows.Forms.TabPage()
        Me.lblField14 = New System.Windows.Forms.Label()
        Me.lblField13 = New System.Windows.Forms.Label()
        Me.dtpField14 = New System.Windows.Forms.DateTimePicker()
        Me.dtpField13 = New System.Windows.Forms.DateTimePicker()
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
        Me.tpgApprover = New System.Windows.Forms.TabPage()
        Me.flxApprovers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.toolPayment = New System.Windows.Forms.ToolStrip()
        Me.lblPayment = New System.Windows.Forms.ToolStripLabel()
        Me.cboPayment = New System.Windows.Forms.ToolStripComboBox()
        Me.btnSplitPayment = New System.Windows.Forms.ToolStripButton()
        Me.txtAcctNumber = New System.Windows.Forms.ToolStripLabel()
        Me.btnCashGaurdSetting = New System.Windows.Forms.ToolStripButton()
        Me.btnChangeDocInfo = New System.Windows.Forms.ToolStripButton()
        Me.txtAcctDesc = New System.Windows.Forms.ToolStripLabel()
        Me.cmdReceiptAcct = New System.Windows.Forms.ToolStripButton()
        Me.tssChangeDocInfo = New System.Windows.Forms.ToolStripSeparator()
        Me.btnViewPrice = New System.Windows.Forms.ToolStripButton()
        Me.tssPOD = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPOD = New System.Windows.Forms.ToolStripButton()
        Me.btnReceipts = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnCredit = New System.Windows.Forms.ToolStripButton()
        Me.btnConvert = New System.Windows.Forms.ToolStripButton()
        Me.btnConvertDA = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuDeliveryNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.VouchersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReprintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRecordSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnConvertIssueReq = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnRecall = New System.Windows.Forms.ToolStripButton()
        Me.btnRecallBulk = New System.Windows.Forms.ToolStripButton()
        Me.btnSeperatorRecall = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOptional = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRemove = New System.Windows.Forms.ToolStripButton()
        Me.btnUpsellItem = New System.Windows.Forms.ToolStripButton()
        Me.mnuChangeCust = New System.Windows.Forms.ToolStripButton()
        Me.btnCheckContainers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnApplyToCreditNote = New System.Windows.Forms.ToolStripButton()
        Me.btnCRM = New System.Windows.Forms.ToolStripButton()
        Me.btnViewPendingApproval = New System.Windows.Forms.ToolStripButton()
        Me.btnDecline = New System.Windows.Forms.ToolStripButton()
        Me.btnApprove = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecallBulk = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeperatorRecall = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConvertDA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDeliveryNote = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.mnuFileEditChangeCust = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewConvDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptional = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewPrice = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpsellItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemEnquiries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExcelOrderImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSales = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalesDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSalesCenters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalesProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSalesReserve = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalesUseReserve = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.tooltipForApproverData = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.tlpTotals.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.nudDeliveryCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscountVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscountPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlStats.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tlItemWeights.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.nudMarginTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVolumetricCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMatrixSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWHInfo.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgItems.SuspendLayout()
        Me.tpgOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tpgApprover.SuspendLayout()
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolPayment.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1153, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1153, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(1247, 13)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(132, 22)
        Me.txtDocNumber.TabIndex = 10
        Me.txtDocNumber.TabStop = False
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(1247, 85)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(199, 22)
        Me.txtReference.TabIndex = 14
        '
        'tlpTotals
        '
        Me.tlpTotals.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tlpTotals.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpTotals.ColumnCount = 3
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.51471!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.73529!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.75!))
        Me.tlpTotals.Controls.Add(Me.lblTotalAmt, 0, 4)
        Me.tlpTotals.Controls.Add(Me.Label9, 0, 2)
        Me.tlpTotals.Controls.Add(Me.Panel6, 1, 2)
        Me.tlpTotals.Controls.Add(Me.nudDeliveryCost, 2, 2)
        Me.tlpTotals.Controls.Add(Me.nudDiscountVAT, 1, 3)
        Me.tlpTotals.Controls.Add(Me.nudDiscountPerc, 1, 1)
        Me.tlpTotals.Controls.Add(Me.nudTotal, 2, 4)
        Me.tlpTotals.Controls.Add(Me.Label7, 0, 3)
        Me.tlpTotals.Controls.Add(Me.nudDiscount, 2, 1)
        Me.tlpTotals.Controls.Add(Me.Label4, 0, 1)
        Me.tlpTotals.Controls.Add(Me.nudSubTotal, 2, 0)
        Me.tlpTotals.Controls.Add(Me.nudVAT, 2, 3)
        Me.tlpTotals.Controls.Add(Me.Label6, 0, 0)
        Me.tlpTotals.Location = New System.Drawing.Point(0, 0)
        Me.tlpTotals.Name = "tlpTotals"
        Me.tlpTotals.RowCount = 5
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTotals.Size = New System.Drawing.Size(273, 139)
        Me.tlpTotals.TabIndex = 0
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(4, 109)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(76, 29)
        Me.lblTotalAmt.TabIndex = 12
        Me.lblTotalAmt.Text = "Total:"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 26)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Delivery Cost:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnDeliveryCost)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(84, 55)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(69, 26)
        Me.Panel6.TabIndex = 3
        '
        'btnDeliveryCost
        '
        Me.btnDeliveryCost.Location = New System.Drawing.Point(40, 3)
        Me.btnDeliveryCost.Name = "btnDeliveryCost"
        Me.btnDeliveryCost.Size = New System.Drawing.Size(27, 21)
        Me.btnDeliveryCost.TabIndex = 0
        Me.btnDeliveryCost.Text = "..."
        Me.btnDeliveryCost.UseVisualStyleBackColor = True
        '
        'nudDeliveryCost
        '
        Me.nudDeliveryCost.DecimalPlaces = 2
        Me.nudDeliveryCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDeliveryCost.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDeliveryCost.Location = New System.Drawing.Point(157, 58)
        Me.nudDeliveryCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDeliveryCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDeliveryCost.Name = "nudDeliveryCost"
        Me.nudDeliveryCost.ReadOnly = True
        Me.nudDeliveryCost.Size = New System.Drawing.Size(112, 22)
        Me.nudDeliveryCost.TabIndex = 4
        Me.nudDeliveryCost.TabStop = False
        Me.nudDeliveryCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDeliveryCost.ThousandsSeparator = True
        Me.nudDeliveryCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudDiscountVAT
        '
        Me.nudDiscountVAT.DecimalPlaces = 2
        Me.nudDiscountVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscountVAT.Location = New System.Drawing.Point(87, 85)
        Me.nudDiscountVAT.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscountVAT.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscountVAT.Name = "nudDiscountVAT"
        Me.nudDiscountVAT.Size = New System.Drawing.Size(63, 22)
        Me.nudDiscountVAT.TabIndex = 5
        Me.nudDiscountVAT.TabStop = False
        Me.nudDiscountVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscountVAT.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudDiscountVAT.Visible = False
        '
        'nudDiscountPerc
        '
        Me.nudDiscountPerc.DecimalPlaces = 2
        Me.nudDiscountPerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscountPerc.Location = New System.Drawing.Point(87, 31)
        Me.nudDiscountPerc.Name = "nudDiscountPerc"
        Me.nudDiscountPerc.Size = New System.Drawing.Size(63, 22)
        Me.nudDiscountPerc.TabIndex = 1
        Me.nudDiscountPerc.TabStop = False
        Me.nudDiscountPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscountPerc.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(157, 112)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(112, 22)
        Me.nudTotal.TabIndex = 7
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
        Me.Label7.Location = New System.Drawing.Point(4, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 26)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Tax:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDiscount
        '
        Me.nudDiscount.DecimalPlaces = 2
        Me.nudDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscount.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDiscount.Location = New System.Drawing.Point(157, 31)
        Me.nudDiscount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscount.Name = "nudDiscount"
        Me.nudDiscount.ReadOnly = True
        Me.nudDiscount.Size = New System.Drawing.Size(112, 22)
        Me.nudDiscount.TabIndex = 2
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
        Me.Label4.Location = New System.Drawing.Point(4, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Discount %:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudSubTotal
        '
        Me.nudSubTotal.DecimalPlaces = 2
        Me.nudSubTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSubTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSubTotal.Location = New System.Drawing.Point(157, 4)
        Me.nudSubTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudSubTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudSubTotal.Name = "nudSubTotal"
        Me.nudSubTotal.ReadOnly = True
        Me.nudSubTotal.Size = New System.Drawing.Size(112, 22)
        Me.nudSubTotal.TabIndex = 0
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
        Me.nudVAT.Location = New System.Drawing.Point(157, 85)
        Me.nudVAT.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVAT.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVAT.Name = "nudVAT"
        Me.nudVAT.ReadOnly = True
        Me.nudVAT.Size = New System.Drawing.Size(112, 22)
        Me.nudVAT.TabIndex = 6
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
        Me.Label6.Size = New System.Drawing.Size(76, 26)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Subtotal:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(1247, 37)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(199, 22)
        Me.dtpDocDate.TabIndex = 13
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(1153, 88)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(71, 13)
        Me.lblRef.TabIndex = 25
        Me.lblRef.Text = "Reference #:"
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
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.Controls.Add(Me.cmdEnquiries)
        Me.Panel1.Controls.Add(Me.txtLPONumber)
        Me.Panel1.Controls.Add(Me.lblLPONumber)
        Me.Panel1.Controls.Add(Me.chkPODRequired)
        Me.Panel1.Controls.Add(Me.dtpReqDate)
        Me.Panel1.Controls.Add(Me.cboRevisionNumbers)
        Me.Panel1.Controls.Add(Me.btnRevisionNumberDetails)
        Me.Panel1.Controls.Add(Me.txtAddInfo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cboDocForm)
        Me.Panel1.Controls.Add(Me.chkDocFormAll)
        Me.Panel1.Controls.Add(Me.lblDocForm)
        Me.Panel1.Controls.Add(Me.lblRequiredDate)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.lblRef)
        Me.Panel1.Controls.Add(Me.chkRepair)
        Me.Panel1.Controls.Add(Me.pnlStats)
        Me.Panel1.Controls.Add(Me.btnLocation)
        Me.Panel1.Controls.Add(Me.txtCustNumber)
        Me.Panel1.Controls.Add(Me.cmdCustLookup)
        Me.Panel1.Controls.Add(Me.txtShipTo)
        Me.Panel1.Controls.Add(Me.lblShipTo)
        Me.Panel1.Controls.Add(Me.txtCustomerInfo)
        Me.Panel1.Controls.Add(Me.cboDelLocations)
        Me.Panel1.Controls.Add(Me.lblCust)
        Me.Panel1.Controls.Add(Me.chkBookmark)
        Me.Panel1.Controls.Add(Me.lblDocType)
        Me.Panel1.Controls.Add(Me.dtpDueDate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1458, 185)
        Me.Panel1.TabIndex = 3
        '
        'cmdEnquiries
        '
        Me.cmdEnquiries.Image = CType(resources.GetObject("cmdEnquiries.Image"), System.Drawing.Image)
        Me.cmdEnquiries.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEnquiries.Location = New System.Drawing.Point(247, 63)
        Me.cmdEnquiries.Name = "cmdEnquiries"
        Me.cmdEnquiries.Size = New System.Drawing.Size(29, 24)
        Me.cmdEnquiries.TabIndex = 4
        Me.cmdEnquiries.UseVisualStyleBackColor = True
        '
        'txtLPONumber
        '
        Me.txtLPONumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLPONumber.Enabled = False
        Me.txtLPONumber.Location = New System.Drawing.Point(1246, 85)
        Me.txtLPONumber.Name = "txtLPONumber"
        Me.txtLPONumber.Size = New System.Drawing.Size(200, 22)
        Me.txtLPONumber.TabIndex = 15
        Me.txtLPONumber.Visible = False
        '
        'lblLPONumber
        '
        Me.lblLPONumber.AutoSize = True
        Me.lblLPONumber.Location = New System.Drawing.Point(1154, 91)
        Me.lblLPONumber.Name = "lblLPONumber"
        Me.lblLPONumber.Size = New System.Drawing.Size(77, 13)
        Me.lblLPONumber.TabIndex = 26
        Me.lblLPONumber.Text = "LPO Number: "
        Me.lblLPONumber.Visible = False
        '
        'chkPODRequired
        '
        Me.chkPODRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPODRequired.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPODRequired.Checked = True
        Me.chkPODRequired.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPODRequired.Location = New System.Drawing.Point(950, 156)
        Me.chkPODRequired.Name = "chkPODRequired"
        Me.chkPODRequired.Size = New System.Drawing.Size(125, 19)
        Me.chkPODRequired.TabIndex = 22
        Me.chkPODRequired.Text = "POD Required"
        Me.chkPODRequired.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPODRequired.UseVisualStyleBackColor = True
        '
        'dtpReqDate
        '
        Me.dtpReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpReqDate.BoldedDates = Nothing
        Me.dtpReqDate.Location = New System.Drawing.Point(1247, 61)
        Me.dtpReqDate.Name = "dtpReqDate"
        Me.dtpReqDate.Size = New System.Drawing.Size(199, 22)
        Me.dtpReqDate.TabIndex = 14
        '
        'cboRevisionNumbers
        '
        Me.cboRevisionNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRevisionNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.cboRevisionNumbers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRevisionNumbers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRevisionNumbers.FormattingEnabled = True
        Me.cboRevisionNumbers.ItemHeight = 15
        Me.cboRevisionNumbers.Location = New System.Drawing.Point(1381, 14)
        Me.cboRevisionNumbers.Name = "cboRevisionNumbers"
        Me.cboRevisionNumbers.Size = New System.Drawing.Size(40, 21)
        Me.cboRevisionNumbers.TabIndex = 11
        '
        'btnRevisionNumberDetails
        '
        Me.btnRevisionNumberDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRevisionNumberDetails.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRevisionNumberDetails.Location = New System.Drawing.Point(1422, 13)
        Me.btnRevisionNumberDetails.Name = "btnRevisionNumberDetails"
        Me.btnRevisionNumberDetails.Size = New System.Drawing.Size(25, 23)
        Me.btnRevisionNumberDetails.TabIndex = 12
        Me.btnRevisionNumberDetails.Text = "..."
        Me.btnRevisionNumberDetails.UseVisualStyleBackColor = True
        '
        'txtAddInfo
        '
        Me.txtAddInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddInfo.Location = New System.Drawing.Point(1247, 109)
        Me.txtAddInfo.MaxLength = 50
        Me.txtAddInfo.Name = "txtAddInfo"
        Me.txtAddInfo.Size = New System.Drawing.Size(199, 22)
        Me.txtAddInfo.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1153, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Additional Info:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDocForm
        '
        Me.cboDocForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDocForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocForm.DropDownWidth = 160
        Me.cboDocForm.FormattingEnabled = True
        Me.cboDocForm.Location = New System.Drawing.Point(1247, 134)
        Me.cboDocForm.Name = "cboDocForm"
        Me.cboDocForm.Size = New System.Drawing.Size(154, 21)
        Me.cboDocForm.TabIndex = 17
        '
        'chkDocFormAll
        '
        Me.chkDocFormAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDocFormAll.AutoSize = True
        Me.chkDocFormAll.Location = New System.Drawing.Point(1407, 136)
        Me.chkDocFormAll.Name = "chkDocFormAll"
        Me.chkDocFormAll.Size = New System.Drawing.Size(39, 17)
        Me.chkDocFormAll.TabIndex = 18
        Me.chkDocFormAll.Text = "All"
        Me.chkDocFormAll.UseVisualStyleBackColor = True
        '
        'lblDocForm
        '
        Me.lblDocForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocForm.AutoSize = True
        Me.lblDocForm.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocForm.Location = New System.Drawing.Point(1153, 137)
        Me.lblDocForm.Name = "lblDocForm"
        Me.lblDocForm.Size = New System.Drawing.Size(92, 13)
        Me.lblDocForm.TabIndex = 28
        Me.lblDocForm.Text = "Document Form:"
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequiredDate.AutoSize = True
        Me.lblRequiredDate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredDate.Location = New System.Drawing.Point(1153, 64)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(57, 13)
        Me.lblRequiredDate.TabIndex = 25
        Me.lblRequiredDate.Text = "Required:"
        '
        'chkRepair
        '
        Me.chkRepair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRepair.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkRepair.Location = New System.Drawing.Point(1247, 156)
        Me.chkRepair.Name = "chkRepair"
        Me.chkRepair.Size = New System.Drawing.Size(158, 17)
        Me.chkRepair.TabIndex = 19
        Me.chkRepair.Text = "Create Repair Return SO"
        Me.chkRepair.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip.SetToolTip(Me.chkRepair, "This will create a reciprocal sales order for the return of the item using the Ite" & _
                "m Repair Cost")
        Me.chkRepair.UseVisualStyleBackColor = True
        '
        'pnlStats
        '
        Me.pnlStats.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStats.Controls.Add(Me.Label18)
        Me.pnlStats.Controls.Add(Me.lblStatsCreditAvailable)
        Me.pnlStats.Controls.Add(Me.txtStatsCreditAvailable)
        Me.pnlStats.Controls.Add(Me.txtStatsAccBalance)
        Me.pnlStats.Controls.Add(Me.Label16)
        Me.pnlStats.Controls.Add(Me.btnStatsAccBalance)
        Me.pnlStats.Controls.Add(Me.btnStatsCreditAvailable)
        Me.pnlStats.Controls.Add(Me.Label17)
        Me.pnlStats.Controls.Add(Me.txtStatsOpenOrders)
        Me.pnlStats.Controls.Add(Me.btnStatsOpenQuotes)
        Me.pnlStats.Controls.Add(Me.btnStatsOpenOrders)
        Me.pnlStats.Controls.Add(Me.txtStatsOpenQuotes)
        Me.pnlStats.Location = New System.Drawing.Point(846, 32)
        Me.pnlStats.Name = "pnlStats"
        Me.pnlStats.Size = New System.Drawing.Size(301, 103)
        Me.pnlStats.TabIndex = 20
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Account Balance:"
        '
        'lblStatsCreditAvailable
        '
        Me.lblStatsCreditAvailable.AutoSize = True
        Me.lblStatsCreditAvailable.Location = New System.Drawing.Point(3, 80)
        Me.lblStatsCreditAvailable.Name = "lblStatsCreditAvailable"
        Me.lblStatsCreditAvailable.Size = New System.Drawing.Size(90, 13)
        Me.lblStatsCreditAvailable.TabIndex = 11
        Me.lblStatsCreditAvailable.Text = "Available Credit:"
        '
        'txtStatsCreditAvailable
        '
        Me.txtStatsCreditAvailable.Location = New System.Drawing.Point(104, 77)
        Me.txtStatsCreditAvailable.Multiline = True
        Me.txtStatsCreditAvailable.Name = "txtStatsCreditAvailable"
        Me.txtStatsCreditAvailable.ReadOnly = True
        Me.txtStatsCreditAvailable.Size = New System.Drawing.Size(158, 22)
        Me.txtStatsCreditAvailable.TabIndex = 6
        Me.txtStatsCreditAvailable.TabStop = False
        Me.txtStatsCreditAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStatsAccBalance
        '
        Me.txtStatsAccBalance.Location = New System.Drawing.Point(104, 5)
        Me.txtStatsAccBalance.Multiline = True
        Me.txtStatsAccBalance.Name = "txtStatsAccBalance"
        Me.txtStatsAccBalance.ReadOnly = True
        Me.txtStatsAccBalance.Size = New System.Drawing.Size(158, 22)
        Me.txtStatsAccBalance.TabIndex = 0
        Me.txtStatsAccBalance.TabStop = False
        Me.txtStatsAccBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Open Quotes:"
        '
        'btnStatsAccBalance
        '
        Me.btnStatsAccBalance.Enabled = False
        Me.btnStatsAccBalance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsAccBalance.Location = New System.Drawing.Point(268, 5)
        Me.btnStatsAccBalance.Name = "btnStatsAccBalance"
        Me.btnStatsAccBalance.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsAccBalance.TabIndex = 1
        Me.btnStatsAccBalance.Text = "..."
        Me.btnStatsAccBalance.UseVisualStyleBackColor = True
        '
        'btnStatsCreditAvailable
        '
        Me.btnStatsCreditAvailable.Enabled = False
        Me.btnStatsCreditAvailable.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsCreditAvailable.Location = New System.Drawing.Point(268, 77)
        Me.btnStatsCreditAvailable.Name = "btnStatsCreditAvailable"
        Me.btnStatsCreditAvailable.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsCreditAvailable.TabIndex = 7
        Me.btnStatsCreditAvailable.Text = "..."
        Me.btnStatsCreditAvailable.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Open Orders:"
        '
        'txtStatsOpenOrders
        '
        Me.txtStatsOpenOrders.Location = New System.Drawing.Point(104, 29)
        Me.txtStatsOpenOrders.Multiline = True
        Me.txtStatsOpenOrders.Name = "txtStatsOpenOrders"
        Me.txtStatsOpenOrders.ReadOnly = True
        Me.txtStatsOpenOrders.Size = New System.Drawing.Size(158, 22)
        Me.txtStatsOpenOrders.TabIndex = 2
        Me.txtStatsOpenOrders.TabStop = False
        Me.txtStatsOpenOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnStatsOpenQuotes
        '
        Me.btnStatsOpenQuotes.Enabled = False
        Me.btnStatsOpenQuotes.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsOpenQuotes.Location = New System.Drawing.Point(268, 53)
        Me.btnStatsOpenQuotes.Name = "btnStatsOpenQuotes"
        Me.btnStatsOpenQuotes.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsOpenQuotes.TabIndex = 5
        Me.btnStatsOpenQuotes.Text = "..."
        Me.btnStatsOpenQuotes.UseVisualStyleBackColor = True
        '
        'btnStatsOpenOrders
        '
        Me.btnStatsOpenOrders.Enabled = False
        Me.btnStatsOpenOrders.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatsOpenOrders.Location = New System.Drawing.Point(268, 29)
        Me.btnStatsOpenOrders.Name = "btnStatsOpenOrders"
        Me.btnStatsOpenOrders.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsOpenOrders.TabIndex = 3
        Me.btnStatsOpenOrders.Text = "..."
        Me.btnStatsOpenOrders.UseVisualStyleBackColor = True
        '
        'txtStatsOpenQuotes
        '
        Me.txtStatsOpenQuotes.Location = New System.Drawing.Point(104, 53)
        Me.txtStatsOpenQuotes.Multiline = True
        Me.txtStatsOpenQuotes.Name = "txtStatsOpenQuotes"
        Me.txtStatsOpenQuotes.ReadOnly = True
        Me.txtStatsOpenQuotes.Size = New System.Drawing.Size(158, 22)
        Me.txtStatsOpenQuotes.TabIndex = 4
        Me.txtStatsOpenQuotes.TabStop = False
        Me.txtStatsOpenQuotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = False
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(514, 64)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(29, 24)
        Me.btnLocation.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.btnLocation, "Opens the location in Google Maps" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Address Format:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Compan" &
        "y Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Street 1 Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "City Postal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Country")
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(15, 37)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtCustNumber.TabIndex = 2
        Me.txtCustNumber.TabStop = False
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(247, 37)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(29, 20)
        Me.cmdCustLookup.TabIndex = 3
        Me.cmdCustLookup.UseVisualStyleBackColor = True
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
        'txtCustomerInfo
        '
        Me.txtCustomerInfo.Location = New System.Drawing.Point(15, 64)
        Me.txtCustomerInfo.Multiline = True
        Me.txtCustomerInfo.Name = "txtCustomerInfo"
        Me.txtCustomerInfo.ReadOnly = True
        Me.txtCustomerInfo.Size = New System.Drawing.Size(226, 112)
        Me.txtCustomerInfo.TabIndex = 5
        Me.txtCustomerInfo.TabStop = False
        '
        'cboDelLocations
        '
        Me.cboDelLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelLocations.DropDownWidth = 300
        Me.cboDelLocations.Enabled = False
        Me.cboDelLocations.FormattingEnabled = True
        Me.cboDelLocations.Location = New System.Drawing.Point(282, 37)
        Me.cboDelLocations.Name = "cboDelLocations"
        Me.cboDelLocations.Size = New System.Drawing.Size(226, 21)
        Me.cboDelLocations.TabIndex = 7
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Location = New System.Drawing.Point(12, 16)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 1
        Me.lblCust.Text = "#Cust#:"
        '
        'chkBookmark
        '
        Me.chkBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBookmark.Image = CType(resources.GetObject("chkBookmark.Image"), System.Drawing.Image)
        Me.chkBookmark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBookmark.Location = New System.Drawing.Point(950, 132)
        Me.chkBookmark.Name = "chkBookmark"
        Me.chkBookmark.Size = New System.Drawing.Size(109, 26)
        Me.chkBookmark.TabIndex = 21
        Me.chkBookmark.Text = "Bookmark"
        Me.chkBookmark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblDocType.Size = New System.Drawing.Size(1434, 23)
        Me.lblDocType.TabIndex = 0
        Me.lblDocType.Text = "INVOICE"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtpDueDate
        '
        Me.dtpDueDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDueDate.Location = New System.Drawing.Point(1247, 12)
        Me.dtpDueDate.Name = "dtpDueDate"
        Me.dtpDueDate.Size = New System.Drawing.Size(126, 22)
        Me.dtpDueDate.TabIndex = 28
        Me.dtpDueDate.Visible = False
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.cboApprovers)
        Me.Panel2.Controls.Add(Me.lblApprovers)
        Me.Panel2.Controls.Add(Me.tlItemWeights)
        Me.Panel2.Controls.Add(Me.txtVATNo)
        Me.Panel2.Controls.Add(Me.lblVATNo)
        Me.Panel2.Controls.Add(Me.nudMatrixSubTotal)
        Me.Panel2.Controls.Add(Me.lblCNReason)
        Me.Panel2.Controls.Add(Me.cboCNReason)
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
        Me.Panel2.Controls.Add(Me.cboSalesPerson)
        Me.Panel2.Controls.Add(Me.lblSalesPerson)
        Me.Panel2.Controls.Add(Me.pnlWHInfo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 418)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1458, 156)
        Me.Panel2.TabIndex = 5
        '
        'cboApprovers
        '
        Me.cboApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboApprovers.DisplayMember = "UserName"
        Me.cboApprovers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprovers.DropDownWidth = 280
        Me.cboApprovers.FormattingEnabled = True
        Me.cboApprovers.Location = New System.Drawing.Point(402, 130)
        Me.cboApprovers.MaxDropDownItems = 20
        Me.cboApprovers.Name = "cboApprovers"
        Me.cboApprovers.Size = New System.Drawing.Size(167, 21)
        Me.cboApprovers.TabIndex = 23
        Me.cboApprovers.ValueMember = "Username"
        Me.cboApprovers.Visible = False
        '
        'lblApprovers
        '
        Me.lblApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblApprovers.AutoSize = True
        Me.lblApprovers.Location = New System.Drawing.Point(286, 131)
        Me.lblApprovers.Name = "lblApprovers"
        Me.lblApprovers.Size = New System.Drawing.Size(111, 13)
        Me.lblApprovers.TabIndex = 22
        Me.lblApprovers.Text = "Available Approvers:"
        Me.lblApprovers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblApprovers.Visible = False
        '
        'tlItemWeights
        '
        Me.tlItemWeights.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlItemWeights.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlItemWeights.ColumnCount = 2
        Me.tlItemWeights.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.63677!))
        Me.tlItemWeights.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.36323!))
        Me.tlItemWeights.Controls.Add(Me.cboDelMethods, 1, 2)
        Me.tlItemWeights.Controls.Add(Me.lblDeliveryMethod, 0, 2)
        Me.tlItemWeights.Controls.Add(Me.Panel5, 0, 1)
        Me.tlItemWeights.Controls.Add(Me.lblMarginTotal, 0, 0)
        Me.tlItemWeights.Controls.Add(Me.nudMarginTotal, 1, 0)
        Me.tlItemWeights.Controls.Add(Me.nudVolumetricCL, 1, 3)
        Me.tlItemWeights.Controls.Add(Me.lblVolumetricTotal, 0, 3)
        Me.tlItemWeights.Controls.Add(Me.nudWeightCL, 1, 1)
        Me.tlItemWeights.Location = New System.Drawing.Point(962, 17)
        Me.tlItemWeights.Name = "tlItemWeights"
        Me.tlItemWeights.RowCount = 4
        Me.tlItemWeights.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlItemWeights.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlItemWeights.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlItemWeights.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlItemWeights.Size = New System.Drawing.Size(224, 109)
        Me.tlItemWeights.TabIndex = 9
        '
        'cboDelMethods
        '
        Me.cboDelMethods.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboDelMethods.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethods.DropDownWidth = 180
        Me.cboDelMethods.Enabled = False
        Me.cboDelMethods.FormattingEnabled = True
        Me.cboDelMethods.Location = New System.Drawing.Point(108, 58)
        Me.cboDelMethods.Name = "cboDelMethods"
        Me.cboDelMethods.Size = New System.Drawing.Size(112, 21)
        Me.cboDelMethods.TabIndex = 3
        '
        'lblDeliveryMethod
        '
        Me.lblDeliveryMethod.AutoSize = True
        Me.lblDeliveryMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeliveryMethod.Location = New System.Drawing.Point(4, 55)
        Me.lblDeliveryMethod.MaximumSize = New System.Drawing.Size(100, 0)
        Me.lblDeliveryMethod.Name = "lblDeliveryMethod"
        Me.lblDeliveryMethod.Size = New System.Drawing.Size(97, 26)
        Me.lblDeliveryMethod.TabIndex = 6
        Me.lblDeliveryMethod.Text = "Delivery Method:"
        Me.lblDeliveryMethod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnItemsWeight)
        Me.Panel5.Controls.Add(Me.lblTotalWeight)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(1, 28)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(103, 26)
        Me.Panel5.TabIndex = 1
        '
        'btnItemsWeight
        '
        Me.btnItemsWeight.Location = New System.Drawing.Point(64, 3)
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
        'lblMarginTotal
        '
        Me.lblMarginTotal.AutoSize = True
        Me.lblMarginTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblMarginTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMarginTotal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginTotal.Location = New System.Drawing.Point(4, 1)
        Me.lblMarginTotal.Name = "lblMarginTotal"
        Me.lblMarginTotal.Size = New System.Drawing.Size(97, 26)
        Me.lblMarginTotal.TabIndex = 5
        Me.lblMarginTotal.Text = "Total Margin %:"
        Me.lblMarginTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudMarginTotal
        '
        Me.nudMarginTotal.DecimalPlaces = 2
        Me.nudMarginTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudMarginTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMarginTotal.Location = New System.Drawing.Point(108, 4)
        Me.nudMarginTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudMarginTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudMarginTotal.Name = "nudMarginTotal"
        Me.nudMarginTotal.ReadOnly = True
        Me.nudMarginTotal.Size = New System.Drawing.Size(112, 22)
        Me.nudMarginTotal.TabIndex = 0
        Me.nudMarginTotal.TabStop = False
        Me.nudMarginTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMarginTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudVolumetricCL
        '
        Me.nudVolumetricCL.BackColor = System.Drawing.SystemColors.Control
        Me.nudVolumetricCL.DecimalPlaces = 3
        Me.nudVolumetricCL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVolumetricCL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVolumetricCL.Location = New System.Drawing.Point(108, 85)
        Me.nudVolumetricCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVolumetricCL.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVolumetricCL.Name = "nudVolumetricCL"
        Me.nudVolumetricCL.ReadOnly = True
        Me.nudVolumetricCL.Size = New System.Drawing.Size(112, 22)
        Me.nudVolumetricCL.TabIndex = 4
        Me.nudVolumetricCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVolumetricCL.ThousandsSeparator = True
        Me.nudVolumetricCL.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblVolumetricTotal
        '
        Me.lblVolumetricTotal.AutoSize = True
        Me.lblVolumetricTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVolumetricTotal.Location = New System.Drawing.Point(4, 82)
        Me.lblVolumetricTotal.Name = "lblVolumetricTotal"
        Me.lblVolumetricTotal.Size = New System.Drawing.Size(97, 26)
        Me.lblVolumetricTotal.TabIndex = 7
        Me.lblVolumetricTotal.Text = "Volumetric:"
        Me.lblVolumetricTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudWeightCL
        '
        Me.nudWeightCL.BackColor = System.Drawing.SystemColors.Control
        Me.nudWeightCL.DecimalPlaces = 3
        Me.nudWeightCL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWeightCL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWeightCL.Location = New System.Drawing.Point(108, 31)
        Me.nudWeightCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWeightCL.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWeightCL.Name = "nudWeightCL"
        Me.nudWeightCL.ReadOnly = True
        Me.nudWeightCL.Size = New System.Drawing.Size(112, 22)
        Me.nudWeightCL.TabIndex = 2
        Me.nudWeightCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeightCL.ThousandsSeparator = True
        Me.nudWeightCL.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'txtVATNo
        '
        Me.txtVATNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVATNo.Enabled = False
        Me.txtVATNo.Location = New System.Drawing.Point(90, 57)
        Me.txtVATNo.Name = "txtVATNo"
        Me.txtVATNo.Size = New System.Drawing.Size(166, 22)
        Me.txtVATNo.TabIndex = 0
        '
        'lblVATNo
        '
        Me.lblVATNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVATNo.AutoSize = True
        Me.lblVATNo.Location = New System.Drawing.Point(13, 60)
        Me.lblVATNo.Name = "lblVATNo"
        Me.lblVATNo.Size = New System.Drawing.Size(46, 13)
        Me.lblVATNo.TabIndex = 12
        Me.lblVATNo.Text = "VAT No:"
        '
        'nudMatrixSubTotal
        '
        Me.nudMatrixSubTotal.DecimalPlaces = 2
        Me.nudMatrixSubTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMatrixSubTotal.Location = New System.Drawing.Point(912, 130)
        Me.nudMatrixSubTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudMatrixSubTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudMatrixSubTotal.Name = "nudMatrixSubTotal"
        Me.nudMatrixSubTotal.ReadOnly = True
        Me.nudMatrixSubTotal.Size = New System.Drawing.Size(17, 22)
        Me.nudMatrixSubTotal.TabIndex = 20
        Me.nudMatrixSubTotal.TabStop = False
        Me.nudMatrixSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMatrixSubTotal.ThousandsSeparator = True
        Me.nudMatrixSubTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudMatrixSubTotal.Visible = False
        '
        'lblCNReason
        '
        Me.lblCNReason.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCNReason.AutoSize = True
        Me.lblCNReason.Location = New System.Drawing.Point(286, 60)
        Me.lblCNReason.Name = "lblCNReason"
        Me.lblCNReason.Size = New System.Drawing.Size(110, 13)
        Me.lblCNReason.TabIndex = 16
        Me.lblCNReason.Text = "Credit Note Reason:"
        Me.lblCNReason.Visible = False
        '
        'cboCNReason
        '
        Me.cboCNReason.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboCNReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCNReason.DropDownWidth = 280
        Me.cboCNReason.FormattingEnabled = True
        Me.cboCNReason.Location = New System.Drawing.Point(402, 57)
        Me.cboCNReason.MaxDropDownItems = 20
        Me.cboCNReason.Name = "cboCNReason"
        Me.cboCNReason.Size = New System.Drawing.Size(166, 21)
        Me.cboCNReason.TabIndex = 5
        Me.cboCNReason.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(286, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Status:"
        '
        'cboStatusType
        '
        Me.cboStatusType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboStatusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusType.DropDownWidth = 280
        Me.cboStatusType.FormattingEnabled = True
        Me.cboStatusType.Location = New System.Drawing.Point(402, 81)
        Me.cboStatusType.MaxDropDownItems = 20
        Me.cboStatusType.Name = "cboStatusType"
        Me.cboStatusType.Size = New System.Drawing.Size(166, 21)
        Me.cboStatusType.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tlpTotals)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1185, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(273, 139)
        Me.Panel3.TabIndex = 8
        '
        'lblTerms
        '
        Me.lblTerms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTerms.AutoSize = True
        Me.lblTerms.Location = New System.Drawing.Point(13, 107)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(39, 13)
        Me.lblTerms.TabIndex = 14
        Me.lblTerms.Text = "Terms:"
        '
        'lblDepartment
        '
        Me.lblDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(13, 84)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(71, 13)
        Me.lblDepartment.TabIndex = 13
        Me.lblDepartment.Text = "Department:"
        '
        'cmdExchange
        '
        Me.cmdExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = My.Resources.Resources.Refresh1
        Me.cmdExchange.Location = New System.Drawing.Point(227, 128)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(30, 22)
        Me.cmdExchange.TabIndex = 4
        Me.cmdExchange.UseVisualStyleBackColor = True
        '
        'cboDepartment
        '
        Me.cboDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 280
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(90, 81)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(166, 21)
        Me.cboDepartment.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(13, 130)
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
        Me.cboTerms.Location = New System.Drawing.Point(90, 105)
        Me.cboTerms.MaxDropDownItems = 20
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.Size = New System.Drawing.Size(166, 21)
        Me.cboTerms.TabIndex = 2
        '
        'nudExchange
        '
        Me.nudExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(90, 128)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(131, 22)
        Me.nudExchange.TabIndex = 3
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboSalesPerson
        '
        Me.cboSalesPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesPerson.DropDownWidth = 280
        Me.cboSalesPerson.FormattingEnabled = True
        Me.cboSalesPerson.Location = New System.Drawing.Point(402, 105)
        Me.cboSalesPerson.MaxDropDownItems = 12
        Me.cboSalesPerson.Name = "cboSalesPerson"
        Me.cboSalesPerson.Size = New System.Drawing.Size(166, 21)
        Me.cboSalesPerson.TabIndex = 7
        '
        'lblSalesPerson
        '
        Me.lblSalesPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSalesPerson.AutoSize = True
        Me.lblSalesPerson.Location = New System.Drawing.Point(286, 108)
        Me.lblSalesPerson.Name = "lblSalesPerson"
        Me.lblSalesPerson.Size = New System.Drawing.Size(74, 13)
        Me.lblSalesPerson.TabIndex = 18
        Me.lblSalesPerson.Text = "Sales Person:"
        '
        'pnlWHInfo
        '
        Me.pnlWHInfo.Controls.Add(Me.lblWHInfo)
        Me.pnlWHInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWHInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlWHInfo.Name = "pnlWHInfo"
        Me.pnlWHInfo.Size = New System.Drawing.Size(1458, 17)
        Me.pnlWHInfo.TabIndex = 21
        '
        'lblWHInfo
        '
        Me.lblWHInfo.AutoSize = True
        Me.lblWHInfo.Location = New System.Drawing.Point(2, 2)
        Me.lblWHInfo.Name = "lblWHInfo"
        Me.lblWHInfo.Size = New System.Drawing.Size(46, 13)
        Me.lblWHInfo.TabIndex = 10
        Me.lblWHInfo.Text = "Label10"
        Me.lblWHInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbHistory, Me.lblPayWarning, Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 574)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1458, 26)
        Me.stsCompany.TabIndex = 6
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tsbHistory
        '
        Me.tsbHistory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSalesHistory, Me.tsbSalesOrderHistory, Me.tsbSalesQuoteHistory, Me.tssHistory, Me.tsbBookmarks})
        Me.tsbHistory.Image = CType(resources.GetObject("tsbHistory.Image"), System.Drawing.Image)
        Me.tsbHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistory.Name = "tsbHistory"
        Me.tsbHistory.Size = New System.Drawing.Size(161, 24)
        Me.tsbHistory.Text = "Copy Sales Documents"
        '
        'tsbSalesHistory
        '
        Me.tsbSalesHistory.Image = My.Resources.Resources.Invoice_Information
        Me.tsbSalesHistory.Name = "tsbSalesHistory"
        Me.tsbSalesHistory.Size = New System.Drawing.Size(181, 26)
        Me.tsbSalesHistory.Text = "Sales History"
        '
        'tsbSalesOrderHistory
        '
        Me.tsbSalesOrderHistory.Image = My.Resources.Resources.Medical_Invoice_Information
        Me.tsbSalesOrderHistory.Name = "tsbSalesOrderHistory"
        Me.tsbSalesOrderHistory.Size = New System.Drawing.Size(181, 26)
        Me.tsbSalesOrderHistory.Text = "Sales Order History"
        '
        'tsbSalesQuoteHistory
        '
        Me.tsbSalesQuoteHistory.Image = My.Resources.Resources.Transaction_Information
        Me.tsbSalesQuoteHistory.Name = "tsbSalesQuoteHistory"
        Me.tsbSalesQuoteHistory.Size = New System.Drawing.Size(181, 26)
        Me.tsbSalesQuoteHistory.Text = "Sales Quote History"
        '
        'tssHistory
        '
        Me.tssHistory.Name = "tssHistory"
        Me.tssHistory.Size = New System.Drawing.Size(178, 6)
        '
        'tsbBookmarks
        '
        Me.tsbBookmarks.Image = My.Resources.Resources.Ping
        Me.tsbBookmarks.Name = "tsbBookmarks"
        Me.tsbBookmarks.Size = New System.Drawing.Size(181, 26)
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
        Me.tslStatus.Size = New System.Drawing.Size(968, 21)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(119, 21)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'flxSales
        '
        Me.flxSales.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSales.AllowEditing = False
        Me.flxSales.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSales.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSales.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSales.ColumnInfo = resources.GetString("flxSales.ColumnInfo")
        Me.flxSales.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSales.ExtendLastCol = True
        Me.flxSales.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSales.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxSales.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSales.Location = New System.Drawing.Point(3, 3)
        Me.flxSales.Name = "flxSales"
        Me.flxSales.Rows.Count = 13
        Me.flxSales.Rows.DefaultSize = 21
        Me.flxSales.Size = New System.Drawing.Size(1444, 123)
        Me.flxSales.StyleInfo = resources.GetString("flxSales.StyleInfo")
        Me.flxSales.TabIndex = 0
        Me.flxSales.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'btnItemImport
        '
        Me.btnItemImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnItemImport.Enabled = False
        Me.btnItemImport.Image = My.Resources.Resources.Remote_Control
        Me.btnItemImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnItemImport.Location = New System.Drawing.Point(1035, -1)
        Me.btnItemImport.Name = "btnItemImport"
        Me.btnItemImport.Size = New System.Drawing.Size(107, 23)
        Me.btnItemImport.TabIndex = 2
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
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripMenuItem12.Text = "Sales Order History"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnLoadBOM)
        Me.Panel4.Controls.Add(Me.btnExcelOrderImport)
        Me.Panel4.Controls.Add(Me.btnEditBuyoutCost)
        Me.Panel4.Controls.Add(Me.btnItemImport)
        Me.Panel4.Controls.Add(Me.btnInvEnquiries)
        Me.Panel4.Controls.Add(Me.btnViewImages)
        Me.Panel4.Controls.Add(Me.TabControl1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 263)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1458, 155)
        Me.Panel4.TabIndex = 4
        '
        'btnLoadBOM
        '
        Me.btnLoadBOM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadBOM.Enabled = False
        Me.btnLoadBOM.Image = My.Resources.Resources.Navigation_1_Down_Green__2_
        Me.btnLoadBOM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoadBOM.Location = New System.Drawing.Point(1247, -1)
        Me.btnLoadBOM.Name = "btnLoadBOM"
        Me.btnLoadBOM.Size = New System.Drawing.Size(99, 23)
        Me.btnLoadBOM.TabIndex = 4
        Me.btnLoadBOM.Text = "  Load Kit"
        Me.btnLoadBOM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLoadBOM.UseVisualStyleBackColor = True
        '
        'btnExcelOrderImport
        '
        Me.btnExcelOrderImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcelOrderImport.Enabled = False
        Me.btnExcelOrderImport.Image = My.Resources.Resources.Reports
        Me.btnExcelOrderImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcelOrderImport.Location = New System.Drawing.Point(899, -1)
        Me.btnExcelOrderImport.Name = "btnExcelOrderImport"
        Me.btnExcelOrderImport.Size = New System.Drawing.Size(137, 23)
        Me.btnExcelOrderImport.TabIndex = 1
        Me.btnExcelOrderImport.Text = "   Excel Order Import"
        Me.btnExcelOrderImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcelOrderImport.UseVisualStyleBackColor = True
        '
        'btnEditBuyoutCost
        '
        Me.btnEditBuyoutCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditBuyoutCost.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnEditBuyoutCost.Enabled = False
        Me.btnEditBuyoutCost.Image = My.Resources.Resources.Money_USD_Singles
        Me.btnEditBuyoutCost.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditBuyoutCost.Location = New System.Drawing.Point(793, -1)
        Me.btnEditBuyoutCost.Name = "btnEditBuyoutCost"
        Me.btnEditBuyoutCost.Size = New System.Drawing.Size(107, 23)
        Me.btnEditBuyoutCost.TabIndex = 0
        Me.btnEditBuyoutCost.Text = "  Buyout Cost"
        Me.btnEditBuyoutCost.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.C1SuperTooltip1.SetToolTip(Me.btnEditBuyoutCost, "Click here to set the cost of Buyout items. Shortcut = ""Ctrl + Shift + b""")
        Me.btnEditBuyoutCost.UseVisualStyleBackColor = False
        '
        'btnInvEnquiries
        '
        Me.btnInvEnquiries.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInvEnquiries.Enabled = False
        Me.btnInvEnquiries.Image = My.Resources.Resources.Package_Closed_Information__2_
        Me.btnInvEnquiries.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInvEnquiries.Location = New System.Drawing.Point(1141, -1)
        Me.btnInvEnquiries.Name = "btnInvEnquiries"
        Me.btnInvEnquiries.Size = New System.Drawing.Size(107, 23)
        Me.btnInvEnquiries.TabIndex = 3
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
        Me.btnViewImages.Location = New System.Drawing.Point(1345, -1)
        Me.btnViewImages.Name = "btnViewImages"
        Me.btnViewImages.Size = New System.Drawing.Size(107, 23)
        Me.btnViewImages.TabIndex = 5
        Me.btnViewImages.Text = "  View Images"
        Me.btnViewImages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewImages.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgItems)
        Me.TabControl1.Controls.Add(Me.tpgOptions)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.tpgApprover)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(34, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1458, 155)
        Me.TabControl1.TabIndex = 5
        '
        'tpgItems
        '
        Me.tpgItems.Controls.Add(Me.flxSales)
        Me.tpgItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgItems.Name = "tpgItems"
        Me.tpgItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgItems.Size = New System.Drawing.Size(1450, 129)
        Me.tpgItems.TabIndex = 0
        Me.tpgItems.Text = "Document Items"
        Me.tpgItems.UseVisualStyleBackColor = True
        '
        'tpgOptions
        '
        Me.tpgOptions.Controls.Add(Me.lblField14)
        Me.tpgOptions.Controls.Add(Me.lblField13)
        Me.tpgOptions.Controls.Add(Me.dtpField14)
        Me.tpgOptions.Controls.Add(Me.dtpField13)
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
        Me.tpgOptions.Size = New System.Drawing.Size(1450, 129)
        Me.tpgOptions.TabIndex = 1
        Me.tpgOptions.Text = "Document Options"
        Me.tpgOptions.UseVisualStyleBackColor = True
        '
        'lblField14
        '
        Me.lblField14.AutoSize = True
        Me.lblField14.Location = New System.Drawing.Point(821, 87)
        Me.lblField14.Name = "lblField14"
        Me.lblField14.Size = New System.Drawing.Size(50, 13)
        Me.lblField14.TabIndex = 27
        Me.lblField14.Text = "Field 14:"
        '
        'lblField13
        '
        Me.lblField13.AutoSize = True
        Me.lblField13.Location = New System.Drawing.Point(821, 62)
        Me.lblField13.Name = "lblField13"
        Me.lblField13.Size = New System.Drawing.Size(50, 13)
        Me.lblField13.TabIndex = 26
        Me.lblField13.Text = "Field 13:"
        '
        'dtpField14
        '
        Me.dtpField14.Location = New System.Drawing.Point(953, 84)
        Me.dtpField14.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
        Me.dtpField14.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dtpField14.Name = "dtpField14"
        Me.dtpField14.Size = New System.Drawing.Size(226, 22)
        Me.dtpField14.TabIndex = 13
        Me.dtpField14.Value = New Date(2009, 10, 5, 0, 0, 0, 0)
        '
        'dtpField13
        '
        Me.dtpField13.Location = New System.Drawing.Point(953, 59)
        Me.dtpField13.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
        Me.dtpField13.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dtpField13.Name = "dtpField13"
        Me.dtpField13.Size = New System.Drawing.Size(226, 22)
        Me.dtpField13.TabIndex = 12
        Me.dtpField13.Value = New Date(2009, 10, 5, 0, 0, 0, 0)
        '
        'cboField12
        '
        Me.cboField12.FormattingEnabled = True
        Me.cboField12.Location = New System.Drawing.Point(953, 34)
        Me.cboField12.MaxDropDownItems = 25
        Me.cboField12.MaxLength = 100
        Me.cboField12.Name = "cboField12"
        Me.cboField12.Size = New System.Drawing.Size(226, 21)
        Me.cboField12.TabIndex = 11
        '
        'cboField11
        '
        Me.cboField11.FormattingEnabled = True
        Me.cboField11.Location = New System.Drawing.Point(953, 9)
        Me.cboField11.MaxDropDownItems = 25
        Me.cboField11.MaxLength = 100
        Me.cboField11.Name = "cboField11"
        Me.cboField11.Size = New System.Drawing.Size(226, 21)
        Me.cboField11.TabIndex = 10
        '
        'cboField10
        '
        Me.cboField10.FormattingEnabled = True
        Me.cboField10.Location = New System.Drawing.Point(550, 109)
        Me.cboField10.MaxDropDownItems = 25
        Me.cboField10.MaxLength = 100
        Me.cboField10.Name = "cboField10"
        Me.cboField10.Size = New System.Drawing.Size(226, 21)
        Me.cboField10.TabIndex = 9
        '
        'cboField9
        '
        Me.cboField9.FormattingEnabled = True
        Me.cboField9.Location = New System.Drawing.Point(550, 84)
        Me.cboField9.MaxDropDownItems = 25
        Me.cboField9.MaxLength = 100
        Me.cboField9.Name = "cboField9"
        Me.cboField9.Size = New System.Drawing.Size(226, 21)
        Me.cboField9.TabIndex = 8
        '
        'cboField8
        '
        Me.cboField8.FormattingEnabled = True
        Me.cboField8.Location = New System.Drawing.Point(550, 59)
        Me.cboField8.MaxDropDownItems = 25
        Me.cboField8.MaxLength = 100
        Me.cboField8.Name = "cboField8"
        Me.cboField8.Size = New System.Drawing.Size(226, 21)
        Me.cboField8.TabIndex = 7
        '
        'cboField7
        '
        Me.cboField7.FormattingEnabled = True
        Me.cboField7.Location = New System.Drawing.Point(550, 34)
        Me.cboField7.MaxDropDownItems = 25
        Me.cboField7.MaxLength = 100
        Me.cboField7.Name = "cboField7"
        Me.cboField7.Size = New System.Drawing.Size(226, 21)
        Me.cboField7.TabIndex = 6
        '
        'cboField6
        '
        Me.cboField6.FormattingEnabled = True
        Me.cboField6.Location = New System.Drawing.Point(550, 9)
        Me.cboField6.MaxDropDownItems = 25
        Me.cboField6.MaxLength = 100
        Me.cboField6.Name = "cboField6"
        Me.cboField6.Size = New System.Drawing.Size(226, 21)
        Me.cboField6.TabIndex = 5
        '
        'cboField5
        '
        Me.cboField5.FormattingEnabled = True
        Me.cboField5.Location = New System.Drawing.Point(144, 109)
        Me.cboField5.MaxDropDownItems = 25
        Me.cboField5.MaxLength = 100
        Me.cboField5.Name = "cboField5"
        Me.cboField5.Size = New System.Drawing.Size(226, 21)
        Me.cboField5.TabIndex = 4
        '
        'cboField4
        '
        Me.cboField4.FormattingEnabled = True
        Me.cboField4.Location = New System.Drawing.Point(144, 84)
        Me.cboField4.MaxDropDownItems = 25
        Me.cboField4.MaxLength = 100
        Me.cboField4.Name = "cboField4"
        Me.cboField4.Size = New System.Drawing.Size(226, 21)
        Me.cboField4.TabIndex = 3
        '
        'cboField3
        '
        Me.cboField3.FormattingEnabled = True
        Me.cboField3.Location = New System.Drawing.Point(144, 59)
        Me.cboField3.MaxDropDownItems = 25
        Me.cboField3.MaxLength = 100
        Me.cboField3.Name = "cboField3"
        Me.cboField3.Size = New System.Drawing.Size(226, 21)
        Me.cboField3.TabIndex = 2
        '
        'cboField2
        '
        Me.cboField2.FormattingEnabled = True
        Me.cboField2.Location = New System.Drawing.Point(144, 34)
        Me.cboField2.MaxDropDownItems = 25
        Me.cboField2.MaxLength = 100
        Me.cboField2.Name = "cboField2"
        Me.cboField2.Size = New System.Drawing.Size(226, 21)
        Me.cboField2.TabIndex = 1
        '
        'cboField1
        '
        Me.cboField1.FormattingEnabled = True
        Me.cboField1.Location = New System.Drawing.Point(144, 9)
        Me.cboField1.MaxDropDownItems = 25
        Me.cboField1.MaxLength = 100
        Me.cboField1.Name = "cboField1"
        Me.cboField1.Size = New System.Drawing.Size(226, 21)
        Me.cboField1.TabIndex = 0
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(821, 37)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 25
        Me.lblField12.Text = "Field 12:"
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(821, 12)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 24
        Me.lblField11.Text = "Field 11:"
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(418, 112)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 23
        Me.lblField10.Text = "Field 10:"
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(418, 87)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 22
        Me.lblField9.Text = "Field 9:"
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(418, 62)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 21
        Me.lblField8.Text = "Field 8:"
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(418, 37)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 20
        Me.lblField7.Text = "Field 7:"
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(418, 12)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 19
        Me.lblField6.Text = "Field 6:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(12, 112)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 18
        Me.lblField5.Text = "Field 5:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(12, 87)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 17
        Me.lblField4.Text = "Field 4:"
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(12, 62)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 16
        Me.lblField3.Text = "Field 3:"
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(12, 37)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 15
        Me.lblField2.Text = "Field 2:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(12, 12)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 14
        Me.lblField1.Text = "Field 1:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtNotes)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1450, 129)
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
        Me.txtNotes.Size = New System.Drawing.Size(1444, 123)
        Me.txtNotes.TabIndex = 0
        '
        'tpgApprover
        '
        Me.tpgApprover.Controls.Add(Me.flxApprovers)
        Me.tpgApprover.Location = New System.Drawing.Point(4, 22)
        Me.tpgApprover.Name = "tpgApprover"
        Me.tpgApprover.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgApprover.Size = New System.Drawing.Size(1450, 129)
        Me.tpgApprover.TabIndex = 3
        Me.tpgApprover.Text = "Approver"
        Me.tpgApprover.UseVisualStyleBackColor = True
        '
        'flxApprovers
        '
        Me.flxApprovers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxApprovers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxApprovers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxApprovers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxApprovers.CellButtonImage = My.Resources.Resources.Email
        Me.flxApprovers.ColumnInfo = resources.GetString("flxApprovers.ColumnInfo")
        Me.flxApprovers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxApprovers.ExtendLastCol = True
        Me.flxApprovers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxApprovers.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxApprovers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxApprovers.Location = New System.Drawing.Point(3, 3)
        Me.flxApprovers.Name = "flxApprovers"
        Me.flxApprovers.Rows.Count = 1
        Me.flxApprovers.Rows.DefaultSize = 21
        Me.flxApprovers.Size = New System.Drawing.Size(1444, 123)
        Me.flxApprovers.StyleInfo = resources.GetString("flxApprovers.StyleInfo")
        Me.flxApprovers.TabIndex = 4
        Me.flxApprovers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'toolPayment
        '
        Me.toolPayment.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.toolPayment.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.toolPayment.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolPayment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPayment, Me.cboPayment, Me.btnSplitPayment, Me.txtAcctNumber, Me.btnCashGaurdSetting, Me.btnChangeDocInfo, Me.txtAcctDesc, Me.cmdReceiptAcct, Me.tssChangeDocInfo, Me.btnViewPrice, Me.tssPOD, Me.btnPOD, Me.btnReceipts})
        Me.toolPayment.Location = New System.Drawing.Point(0, 51)
        Me.toolPayment.Name = "toolPayment"
        Me.toolPayment.Size = New System.Drawing.Size(1458, 27)
        Me.toolPayment.TabIndex = 9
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
        Me.cboPayment.Size = New System.Drawing.Size(120, 27)
        '
        'btnSplitPayment
        '
        Me.btnSplitPayment.Enabled = False
        Me.btnSplitPayment.Image = My.Resources.Resources.Checkbook
        Me.btnSplitPayment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSplitPayment.Name = "btnSplitPayment"
        Me.btnSplitPayment.Size = New System.Drawing.Size(104, 24)
        Me.btnSplitPayment.Text = "Split Payment"
        '
        'txtAcctNumber
        '
        Me.txtAcctNumber.BackColor = System.Drawing.SystemColors.Control
        Me.txtAcctNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.txtAcctNumber.Name = "txtAcctNumber"
        Me.txtAcctNumber.Size = New System.Drawing.Size(55, 24)
        Me.txtAcctNumber.Text = "00000000"
        Me.txtAcctNumber.Visible = False
        '
        'btnCashGaurdSetting
        '
        Me.btnCashGaurdSetting.Image = My.Resources.Resources.Cash_Register_Configuration
        Me.btnCashGaurdSetting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCashGaurdSetting.Name = "btnCashGaurdSetting"
        Me.btnCashGaurdSetting.Size = New System.Drawing.Size(129, 24)
        Me.btnCashGaurdSetting.Text = "CashGuard Setting"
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
        'txtAcctDesc
        '
        Me.txtAcctDesc.Name = "txtAcctDesc"
        Me.txtAcctDesc.Size = New System.Drawing.Size(52, 24)
        Me.txtAcctDesc.Text = "Account"
        Me.txtAcctDesc.Visible = False
        '
        'cmdReceiptAcct
        '
        Me.cmdReceiptAcct.Image = My.Resources.Resources.Accounts
        Me.cmdReceiptAcct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdReceiptAcct.Name = "cmdReceiptAcct"
        Me.cmdReceiptAcct.Size = New System.Drawing.Size(72, 24)
        Me.cmdReceiptAcct.Text = "Change"
        Me.cmdReceiptAcct.ToolTipText = "Change Account"
        Me.cmdReceiptAcct.Visible = False
        '
        'tssChangeDocInfo
        '
        Me.tssChangeDocInfo.Name = "tssChangeDocInfo"
        Me.tssChangeDocInfo.Size = New System.Drawing.Size(6, 27)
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
        'tssPOD
        '
        Me.tssPOD.Name = "tssPOD"
        Me.tssPOD.Size = New System.Drawing.Size(6, 27)
        Me.tssPOD.Visible = False
        '
        'btnPOD
        '
        Me.btnPOD.Image = My.Resources.Resources.Transaction
        Me.btnPOD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPOD.Name = "btnPOD"
        Me.btnPOD.Size = New System.Drawing.Size(55, 24)
        Me.btnPOD.Text = "POD"
        Me.btnPOD.ToolTipText = "View / Attach PODs"
        Me.btnPOD.Visible = False
        '
        'btnReceipts
        '
        Me.btnReceipts.Image = My.Resources.Resources.Document_Black_List
        Me.btnReceipts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReceipts.Name = "btnReceipts"
        Me.btnReceipts.Size = New System.Drawing.Size(128, 24)
        Me.btnReceipts.Text = "Allocated Receipts"
        Me.btnReceipts.ToolTipText = "Allocated Receipts"
        Me.btnReceipts.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator6, Me.btnAdjust, Me.btnCredit, Me.btnConvert, Me.btnConvertDA, Me.btnHome, Me.ToolStripSeparator7, Me.btnUserEntered, Me.btnJournal, Me.ToolStripSeparator2, Me.txtNoCopies, Me.bmnuPrintMain, Me.btnRecordSeperator, Me.btnRecord, Me.btnConvertIssueReq, Me.ToolStripSeparator3, Me.btnSave, Me.btnRecall, Me.btnRecallBulk, Me.btnSeperatorRecall, Me.btnCenters, Me.btnProject, Me.btnFiles, Me.ToolStripSeparator5, Me.btnOptional, Me.ToolStripSeparator8, Me.btnRemove, Me.btnUpsellItem, Me.mnuChangeCust, Me.btnCheckContainers, Me.ToolStripSeparator4, Me.btnApplyToCreditNote, Me.btnCRM, Me.btnViewPendingApproval, Me.btnDecline, Me.btnApprove})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1458, 27)
        Me.ToolStrip1.TabIndex = 8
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
        Me.btnCredit.Size = New System.Drawing.Size(63, 24)
        Me.btnCredit.Text = "Credit"
        '
        'btnConvert
        '
        Me.btnConvert.Image = My.Resources.Resources.Repeat
        Me.btnConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(73, 24)
        Me.btnConvert.Text = "Convert"
        '
        'btnConvertDA
        '
        Me.btnConvertDA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnConvertDA.Image = CType(resources.GetObject("btnConvertDA.Image"), System.Drawing.Image)
        Me.btnConvertDA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvertDA.Name = "btnConvertDA"
        Me.btnConvertDA.Size = New System.Drawing.Size(24, 24)
        Me.btnConvertDA.ToolTipText = "Convert Delivery Advice"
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
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuDeliveryNote, Me.bmnuEmail, Me.VouchersToolStripMenuItem})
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
        Me.bmnuPrint.Size = New System.Drawing.Size(157, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(157, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuDeliveryNote
        '
        Me.bmnuDeliveryNote.Image = My.Resources.Resources.Invoice_Information
        Me.bmnuDeliveryNote.Name = "bmnuDeliveryNote"
        Me.bmnuDeliveryNote.Size = New System.Drawing.Size(157, 26)
        Me.bmnuDeliveryNote.Text = "Delivery Note"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(157, 26)
        Me.bmnuEmail.Text = "Email"
        '
        'VouchersToolStripMenuItem
        '
        Me.VouchersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem, Me.ReprintToolStripMenuItem})
        Me.VouchersToolStripMenuItem.Image = My.Resources.Resources.Cell_Phone
        Me.VouchersToolStripMenuItem.Name = "VouchersToolStripMenuItem"
        Me.VouchersToolStripMenuItem.Size = New System.Drawing.Size(157, 26)
        Me.VouchersToolStripMenuItem.Text = "Voucher Codes"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = My.Resources.Resources.Printer_Laser
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(116, 26)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'ReprintToolStripMenuItem
        '
        Me.ReprintToolStripMenuItem.Image = My.Resources.Resources.Printer_Laser
        Me.ReprintToolStripMenuItem.Name = "ReprintToolStripMenuItem"
        Me.ReprintToolStripMenuItem.Size = New System.Drawing.Size(116, 26)
        Me.ReprintToolStripMenuItem.Text = "Reprint"
        '
        'btnRecordSeperator
        '
        Me.btnRecordSeperator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecordSeperator.Name = "btnRecordSeperator"
        Me.btnRecordSeperator.Size = New System.Drawing.Size(6, 27)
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
        'btnConvertIssueReq
        '
        Me.btnConvertIssueReq.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnConvertIssueReq.Image = CType(resources.GetObject("btnConvertIssueReq.Image"), System.Drawing.Image)
        Me.btnConvertIssueReq.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvertIssueReq.Name = "btnConvertIssueReq"
        Me.btnConvertIssueReq.Size = New System.Drawing.Size(24, 24)
        Me.btnConvertIssueReq.ToolTipText = "Convert Issue Requisitions"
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
        'btnRecallBulk
        '
        Me.btnRecallBulk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRecallBulk.Image = My.Resources.Resources.Recycle
        Me.btnRecallBulk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecallBulk.Name = "btnRecallBulk"
        Me.btnRecallBulk.Size = New System.Drawing.Size(24, 24)
        Me.btnRecallBulk.Text = "Recurring"
        Me.btnRecallBulk.ToolTipText = "Process Recurring (Bulk Recall)"
        '
        'btnSeperatorRecall
        '
        Me.btnSeperatorRecall.Name = "btnSeperatorRecall"
        Me.btnSeperatorRecall.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'btnRemove
        '
        Me.btnRemove.Image = My.Resources.Resources.Delete
        Me.btnRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(74, 24)
        Me.btnRemove.Text = "Re&move"
        Me.btnRemove.ToolTipText = "Remove Document"
        '
        'btnUpsellItem
        '
        Me.btnUpsellItem.Image = My.Resources.Resources.Shipping_Box_Insert
        Me.btnUpsellItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUpsellItem.Name = "btnUpsellItem"
        Me.btnUpsellItem.Size = New System.Drawing.Size(70, 24)
        Me.btnUpsellItem.Text = "Related"
        Me.btnUpsellItem.ToolTipText = "Related Items"
        '
        'mnuChangeCust
        '
        Me.mnuChangeCust.Image = My.Resources.Resources.User_Home_Female_Find
        Me.mnuChangeCust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuChangeCust.Name = "mnuChangeCust"
        Me.mnuChangeCust.Size = New System.Drawing.Size(113, 24)
        Me.mnuChangeCust.Text = "Change #Cust#"
        '
        'btnCheckContainers
        '
        Me.btnCheckContainers.Image = CType(resources.GetObject("btnCheckContainers.Image"), System.Drawing.Image)
        Me.btnCheckContainers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheckContainers.Name = "btnCheckContainers"
        Me.btnCheckContainers.Size = New System.Drawing.Size(83, 24)
        Me.btnCheckContainers.Text = "Container"
        Me.btnCheckContainers.ToolTipText = "Container Items"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnApplyToCreditNote
        '
        Me.btnApplyToCreditNote.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnApplyToCreditNote.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnApplyToCreditNote.Name = "btnApplyToCreditNote"
        Me.btnApplyToCreditNote.Size = New System.Drawing.Size(120, 19)
        Me.btnApplyToCreditNote.Text = "Apply to Credit Note"
        '
        'btnCRM
        '
        Me.btnCRM.Enabled = False
        Me.btnCRM.Image = CType(resources.GetObject("btnCRM.Image"), System.Drawing.Image)
        Me.btnCRM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCRM.Name = "btnCRM"
        Me.btnCRM.Size = New System.Drawing.Size(57, 24)
        Me.btnCRM.Text = "CRM"
        '
        'btnViewPendingApproval
        '
        Me.btnViewPendingApproval.Image = My.Resources.Resources.Invoice_Progress
        Me.btnViewPendingApproval.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewPendingApproval.Name = "btnViewPendingApproval"
        Me.btnViewPendingApproval.Size = New System.Drawing.Size(131, 24)
        Me.btnViewPendingApproval.Text = "Pending Approvals"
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
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuNavigate, Me.mnuSales, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1458, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileImport, Me.ToolStripMenuItem1, Me.mnuFileSave, Me.mnuFileRecall, Me.mnuFileRecallBulk, Me.mnuSeperatorRecall, Me.mnuFileConvert, Me.mnuFileConvertDA, Me.mnuFileRemove, Me.ToolStripMenuItem2, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileDeliveryNote, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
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
        'mnuFileImport
        '
        Me.mnuFileImport.Image = My.Resources.Resources.Import
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuFileImport.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileImport.Text = "&Import"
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
        'mnuFileRecallBulk
        '
        Me.mnuFileRecallBulk.Image = My.Resources.Resources.Recycle
        Me.mnuFileRecallBulk.Name = "mnuFileRecallBulk"
        Me.mnuFileRecallBulk.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuFileRecallBulk.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileRecallBulk.Text = "Recall In Bulk (Recurring)"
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
        'mnuFileConvertDA
        '
        Me.mnuFileConvertDA.Image = My.Resources.Resources.Mortgage__2_
        Me.mnuFileConvertDA.Name = "mnuFileConvertDA"
        Me.mnuFileConvertDA.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileConvertDA.Text = "Convert Delivery Advice..."
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileRemove.Text = "Re&move Document..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(259, 6)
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
        'mnuFileDeliveryNote
        '
        Me.mnuFileDeliveryNote.Image = My.Resources.Resources.Invoice_Information
        Me.mnuFileDeliveryNote.Name = "mnuFileDeliveryNote"
        Me.mnuFileDeliveryNote.Size = New System.Drawing.Size(262, 26)
        Me.mnuFileDeliveryNote.Text = "Print &Delivery Note"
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
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust, Me.mnuEditCredit, Me.ToolStripMenuItem9, Me.mnuEditChangeReferenceNotes, Me.mnuFileEditChangeCust})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(234, 26)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuEditCredit
        '
        Me.mnuEditCredit.Image = My.Resources.Resources._Loop
        Me.mnuEditCredit.Name = "mnuEditCredit"
        Me.mnuEditCredit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCredit.Size = New System.Drawing.Size(234, 26)
        Me.mnuEditCredit.Text = "&Credit Document..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(231, 6)
        '
        'mnuEditChangeReferenceNotes
        '
        Me.mnuEditChangeReferenceNotes.Image = My.Resources.Resources.Document_Edit
        Me.mnuEditChangeReferenceNotes.Name = "mnuEditChangeReferenceNotes"
        Me.mnuEditChangeReferenceNotes.Size = New System.Drawing.Size(234, 26)
        Me.mnuEditChangeReferenceNotes.Text = "Change Document &Info..."
        '
        'mnuFileEditChangeCust
        '
        Me.mnuFileEditChangeCust.Image = My.Resources.Resources.User_Home_Female_Find
        Me.mnuFileEditChangeCust.Name = "mnuFileEditChangeCust"
        Me.mnuFileEditChangeCust.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuFileEditChangeCust.Size = New System.Drawing.Size(234, 26)
        Me.mnuFileEditChangeCust.Text = "Change #Cust#"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewConvDoc, Me.mnuOptional, Me.ToolStripMenuItem13, Me.mnuViewPrice, Me.ToolStripSeparator9, Me.mnuUpsellItem, Me.ToolStripSeparator10, Me.mnuItemEnquiries, Me.mnuViewImages, Me.mnuItemImport, Me.mnuExcelOrderImport})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'mnuViewConvDoc
        '
        Me.mnuViewConvDoc.Name = "mnuViewConvDoc"
        Me.mnuViewConvDoc.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuViewConvDoc.Size = New System.Drawing.Size(249, 26)
        Me.mnuViewConvDoc.Text = "&Document Converting"
        '
        'mnuOptional
        '
        Me.mnuOptional.Image = My.Resources.Resources.Format_Headings
        Me.mnuOptional.Name = "mnuOptional"
        Me.mnuOptional.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuOptional.Size = New System.Drawing.Size(249, 26)
        Me.mnuOptional.Text = "&Line Optional Fields"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(246, 6)
        '
        'mnuViewPrice
        '
        Me.mnuViewPrice.Image = My.Resources.Resources.Analyze_Information
        Me.mnuViewPrice.Name = "mnuViewPrice"
        Me.mnuViewPrice.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewPrice.Size = New System.Drawing.Size(249, 26)
        Me.mnuViewPrice.Text = "&Price && Stock Check..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(246, 6)
        '
        'mnuUpsellItem
        '
        Me.mnuUpsellItem.Image = My.Resources.Resources.Shipping_Box_Insert
        Me.mnuUpsellItem.Name = "mnuUpsellItem"
        Me.mnuUpsellItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuUpsellItem.Size = New System.Drawing.Size(249, 26)
        Me.mnuUpsellItem.Text = "Related Item Check..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(246, 6)
        '
        'mnuItemEnquiries
        '
        Me.mnuItemEnquiries.Enabled = False
        Me.mnuItemEnquiries.Image = My.Resources.Resources.Package_Closed_Information__2_
        Me.mnuItemEnquiries.Name = "mnuItemEnquiries"
        Me.mnuItemEnquiries.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuItemEnquiries.Size = New System.Drawing.Size(249, 26)
        Me.mnuItemEnquiries.Text = "Item Enquiries"
        '
        'mnuViewImages
        '
        Me.mnuViewImages.Enabled = False
        Me.mnuViewImages.Image = My.Resources.Resources.Art2
        Me.mnuViewImages.Name = "mnuViewImages"
        Me.mnuViewImages.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuViewImages.Size = New System.Drawing.Size(249, 26)
        Me.mnuViewImages.Text = "View Images"
        '
        'mnuItemImport
        '
        Me.mnuItemImport.Enabled = False
        Me.mnuItemImport.Image = My.Resources.Resources.Remote_Control
        Me.mnuItemImport.Name = "mnuItemImport"
        Me.mnuItemImport.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuItemImport.Size = New System.Drawing.Size(249, 26)
        Me.mnuItemImport.Text = "Item Import"
        '
        'mnuExcelOrderImport
        '
        Me.mnuExcelOrderImport.Enabled = False
        Me.mnuExcelOrderImport.Image = My.Resources.Resources.Reports
        Me.mnuExcelOrderImport.Name = "mnuExcelOrderImport"
        Me.mnuExcelOrderImport.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuExcelOrderImport.Size = New System.Drawing.Size(249, 26)
        Me.mnuExcelOrderImport.Text = "Excel Order Import"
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
        Me.mnuNavPrevious.Text = "&Previous Document (#Cust#)"
        '
        'mnuNavNext
        '
        Me.mnuNavNext.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNext.Name = "mnuNavNext"
        Me.mnuNavNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuNavNext.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavNext.Text = "&Next Document (#Cust#)"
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
        'mnuSales
        '
        Me.mnuSales.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSalesDiscount, Me.ToolStripMenuItem3, Me.mnuSalesCenters, Me.mnuSalesProjects, Me.ToolStripMenuItem11, Me.mnuSalesReserve, Me.mnuSalesUseReserve})
        Me.mnuSales.Name = "mnuSales"
        Me.mnuSales.Size = New System.Drawing.Size(45, 20)
        Me.mnuSales.Text = "&Sales"
        '
        'mnuSalesDiscount
        '
        Me.mnuSalesDiscount.Image = My.Resources.Resources.Sign_Percentage___Green
        Me.mnuSalesDiscount.Name = "mnuSalesDiscount"
        Me.mnuSalesDiscount.Size = New System.Drawing.Size(283, 26)
        Me.mnuSalesDiscount.Text = "&Discount Document..."
        Me.mnuSalesDiscount.Visible = False
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(280, 6)
        Me.ToolStripMenuItem3.Visible = False
        '
        'mnuSalesCenters
        '
        Me.mnuSalesCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.mnuSalesCenters.Name = "mnuSalesCenters"
        Me.mnuSalesCenters.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSalesCenters.Size = New System.Drawing.Size(283, 26)
        Me.mnuSalesCenters.Text = "&Centers (Allocate / View)"
        '
        'mnuSalesProjects
        '
        Me.mnuSalesProjects.Image = My.Resources.Resources.Hardhat
        Me.mnuSalesProjects.Name = "mnuSalesProjects"
        Me.mnuSalesProjects.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuSalesProjects.Size = New System.Drawing.Size(283, 26)
        Me.mnuSalesProjects.Text = "Projects (Allocate / View)"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(280, 6)
        '
        'mnuSalesReserve
        '
        Me.mnuSalesReserve.Image = My.Resources.Resources.Invoice_Error
        Me.mnuSalesReserve.Name = "mnuSalesReserve"
        Me.mnuSalesReserve.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuSalesReserve.Size = New System.Drawing.Size(283, 26)
        Me.mnuSalesReserve.Text = "&Reserve Invoice Number..."
        '
        'mnuSalesUseReserve
        '
        Me.mnuSalesUseReserve.Image = My.Resources.Resources.Invoice_Check
        Me.mnuSalesUseReserve.Name = "mnuSalesUseReserve"
        Me.mnuSalesUseReserve.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuSalesUseReserve.Size = New System.Drawing.Size(283, 26)
        Me.mnuSalesUseReserve.Text = "&Use Reserved Number..."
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
        'tooltipForApproverData
        '
        Me.tooltipForApproverData.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'frmSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1458, 600)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.toolPayment)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1150, 620)
        Me.Name = "frmSales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSales"
        Me.tlpTotals.ResumeLayout(False)
        Me.tlpTotals.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.nudDeliveryCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscountVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscountPerc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVAT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlStats.ResumeLayout(False)
        Me.pnlStats.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tlItemWeights.ResumeLayout(False)
        Me.tlItemWeights.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.nudMarginTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVolumetricCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMatrixSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWHInfo.ResumeLayout(False)
        Me.pnlWHInfo.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpgItems.ResumeLayout(False)
        Me.tpgOptions.ResumeLayout(False)
        Me.tpgOptions.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tpgApprover.ResumeLayout(False)
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolPayment.ResumeLayout(False)
        Me.toolPayment.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
