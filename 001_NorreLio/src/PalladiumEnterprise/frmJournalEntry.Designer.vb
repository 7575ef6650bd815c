Namespace NorreLio.PalladiumEnterprise
Partial Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJournalEntry))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboApprovers = New System.Windows.Forms.ComboBox()
        Me.lblApprovers = New System.Windows.Forms.Label()
        Me.pnlReversing = New System.Windows.Forms.GroupBox()
        Me.dtpReversingDate = New System.Windows.Forms.DateTimePicker()
        Me.lblReversingDate = New System.Windows.Forms.Label()
        Me.chkReversing = New System.Windows.Forms.CheckBox()
        Me.cboPaidBy = New System.Windows.Forms.ComboBox()
        Me.pnlCurrency = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.btnVerifyAll = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnRecall = New System.Windows.Forms.ToolStripButton()
        Me.btnDocInfoEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnCentersSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCurrencyRevaluation = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnProcessReverse = New System.Windows.Forms.ToolStripButton()
        Me.btnFPReports = New System.Windows.Forms.ToolStripSplitButton()
        Me.BalanceSheetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomeStatementToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrialBalanceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.GAAP = New System.Windows.Forms.ToolStripButton()
        Me.btnReceipts = New System.Windows.Forms.ToolStripButton()
        Me.btnViewPendingApproval = New System.Windows.Forms.ToolStripButton()
        Me.btnDecline = New System.Windows.Forms.ToolStripButton()
        Me.btnApprove = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecall = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImportPayroll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCenters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.flxImport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudDebits = New System.Windows.Forms.NumericUpDown()
        Me.lblDebits = New System.Windows.Forms.Label()
        Me.nudCredits = New System.Windows.Forms.NumericUpDown()
        Me.lblCredits = New System.Windows.Forms.Label()
        Me.pnlTotals = New System.Windows.Forms.Panel()
        Me.pnlGLContraInfo = New System.Windows.Forms.Panel()
        Me.lblGLContraInfo = New System.Windows.Forms.Label()
        Me.flxEntries = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgDocumentItems = New System.Windows.Forms.TabPage()
        Me.tpgApprover = New System.Windows.Forms.TabPage()
        Me.flxApprovers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tooltipForApproverData = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.cmsInsertDelete.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlReversing.SuspendLayout()
        Me.pnlCurrency.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudDebits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCredits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTotals.SuspendLayout()
        Me.pnlGLContraInfo.SuspendLayout()
        CType(Me.flxEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpgDocumentItems.SuspendLayout()
        Me.tpgApprover.SuspendLayout()
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(247, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Document:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Comment:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Date:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Location = New System.Drawing.Point(310, 20)
        Me.txtDocNumber.MaxLength = 50
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(132, 22)
        Me.txtDocNumber.TabIndex = 2
        Me.txtDocNumber.TabStop = False
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(86, 45)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(356, 22)
        Me.txtComment.TabIndex = 1
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(86, 19)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 22)
        Me.dtpDate.TabIndex = 0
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
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.cboApprovers)
        Me.Panel1.Controls.Add(Me.lblApprovers)
        Me.Panel1.Controls.Add(Me.pnlReversing)
        Me.Panel1.Controls.Add(Me.cboPaidBy)
        Me.Panel1.Controls.Add(Me.pnlCurrency)
        Me.Panel1.Controls.Add(Me.txtComment)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 51)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1483, 83)
        Me.Panel1.TabIndex = 0
        '
        'cboApprovers
        '
        Me.cboApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboApprovers.DisplayMember = "UserName"
        Me.cboApprovers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprovers.DropDownWidth = 280
        Me.cboApprovers.FormattingEnabled = True
        Me.cboApprovers.Location = New System.Drawing.Point(1084, 22)
        Me.cboApprovers.MaxDropDownItems = 20
        Me.cboApprovers.Name = "cboApprovers"
        Me.cboApprovers.Size = New System.Drawing.Size(167, 21)
        Me.cboApprovers.TabIndex = 12
        Me.cboApprovers.ValueMember = "Username"
        Me.cboApprovers.Visible = False
        '
        'lblApprovers
        '
        Me.lblApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblApprovers.AutoSize = True
        Me.lblApprovers.Location = New System.Drawing.Point(972, 25)
        Me.lblApprovers.Name = "lblApprovers"
        Me.lblApprovers.Size = New System.Drawing.Size(111, 13)
        Me.lblApprovers.TabIndex = 13
        Me.lblApprovers.Text = "Available Approvers:"
        Me.lblApprovers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblApprovers.Visible = False
        '
        'pnlReversing
        '
        Me.pnlReversing.Controls.Add(Me.dtpReversingDate)
        Me.pnlReversing.Controls.Add(Me.lblReversingDate)
        Me.pnlReversing.Controls.Add(Me.chkReversing)
        Me.pnlReversing.Location = New System.Drawing.Point(730, 3)
        Me.pnlReversing.Name = "pnlReversing"
        Me.pnlReversing.Size = New System.Drawing.Size(230, 51)
        Me.pnlReversing.TabIndex = 10
        Me.pnlReversing.TabStop = False
        Me.pnlReversing.Text = "Reversing"
        '
        'dtpReversingDate
        '
        Me.dtpReversingDate.Location = New System.Drawing.Point(62, 18)
        Me.dtpReversingDate.Name = "dtpReversingDate"
        Me.dtpReversingDate.Size = New System.Drawing.Size(161, 22)
        Me.dtpReversingDate.TabIndex = 3
        '
        'lblReversingDate
        '
        Me.lblReversingDate.AutoSize = True
        Me.lblReversingDate.Location = New System.Drawing.Point(23, 21)
        Me.lblReversingDate.Name = "lblReversingDate"
        Me.lblReversingDate.Size = New System.Drawing.Size(37, 13)
        Me.lblReversingDate.TabIndex = 2
        Me.lblReversingDate.Text = "Date: "
        '
        'chkReversing
        '
        Me.chkReversing.AutoSize = True
        Me.chkReversing.Location = New System.Drawing.Point(7, 22)
        Me.chkReversing.Name = "chkReversing"
        Me.chkReversing.Size = New System.Drawing.Size(15, 14)
        Me.chkReversing.TabIndex = 0
        Me.chkReversing.UseVisualStyleBackColor = True
        '
        'cboPaidBy
        '
        Me.cboPaidBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaidBy.FormattingEnabled = True
        Me.cboPaidBy.Location = New System.Drawing.Point(1241, 50)
        Me.cboPaidBy.Name = "cboPaidBy"
        Me.cboPaidBy.Size = New System.Drawing.Size(108, 21)
        Me.cboPaidBy.TabIndex = 8
        Me.cboPaidBy.Visible = False
        '
        'pnlCurrency
        '
        Me.pnlCurrency.Controls.Add(Me.GroupBox1)
        Me.pnlCurrency.Controls.Add(Me.cboCurrencyCodes)
        Me.pnlCurrency.Location = New System.Drawing.Point(461, 0)
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Size = New System.Drawing.Size(257, 80)
        Me.pnlCurrency.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdExchange)
        Me.GroupBox1.Controls.Add(Me.lblCurrency)
        Me.GroupBox1.Controls.Add(Me.lblExchange)
        Me.GroupBox1.Controls.Add(Me.cboCurrency)
        Me.GroupBox1.Controls.Add(Me.nudExchange)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(241, 74)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GL Journal Only"
        '
        'cmdExchange
        '
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = My.Resources.Resources.Refresh
        Me.cmdExchange.Location = New System.Drawing.Point(200, 42)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(31, 24)
        Me.cmdExchange.TabIndex = 2
        Me.cmdExchange.UseVisualStyleBackColor = True
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(6, 21)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(55, 13)
        Me.lblCurrency.TabIndex = 3
        Me.lblCurrency.Text = "Currency:"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(6, 47)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 4
        Me.lblExchange.Text = "Exchange:"
        '
        'cboCurrency
        '
        Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrency.FormattingEnabled = True
        Me.cboCurrency.Location = New System.Drawing.Point(71, 18)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Size = New System.Drawing.Size(159, 21)
        Me.cboCurrency.TabIndex = 0
        '
        'nudExchange
        '
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(71, 43)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(123, 22)
        Me.nudExchange.TabIndex = 1
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCodes.FormattingEnabled = True
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(252, 46)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(25, 21)
        Me.cboCurrencyCodes.TabIndex = 1
        Me.cboCurrencyCodes.Visible = False
        '
        'btnVerifyAll
        '
        Me.btnVerifyAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerifyAll.Image = My.Resources.Resources.Symbol_Check
        Me.btnVerifyAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVerifyAll.Location = New System.Drawing.Point(1402, 135)
        Me.btnVerifyAll.Name = "btnVerifyAll"
        Me.btnVerifyAll.Size = New System.Drawing.Size(76, 23)
        Me.btnVerifyAll.TabIndex = 9
        Me.btnVerifyAll.Text = "Verify All"
        Me.btnVerifyAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVerifyAll.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(1082, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(314, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "GL Contra Accounts are Mandatory for AP and AR Journals"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator4, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator1, Me.btnAdjust, Me.ToolStripSeparator2, Me.btnSave, Me.btnRecall, Me.btnDocInfoEdit, Me.btnCentersSeperator, Me.btnCenters, Me.btnProject, Me.btnHome, Me.ToolStripSeparator5, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.ToolStripSeparator7, Me.btnFiles, Me.ToolStripSeparator6, Me.btnCurrencyRevaluation, Me.ToolStripSeparator8, Me.btnProcessReverse, Me.btnFPReports, Me.ToolStripSeparator9, Me.GAAP, Me.btnReceipts, Me.btnViewPendingApproval, Me.btnDecline, Me.btnApprove})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1483, 27)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 24)
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(60, 24)
        Me.btnOpen.Text = "Open"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(65, 24)
        Me.btnAdjust.Text = "Adjust"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(55, 24)
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save for Recall Later"
        '
        'btnRecall
        '
        Me.btnRecall.Image = My.Resources.Resources.Paste
        Me.btnRecall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecall.Name = "btnRecall"
        Me.btnRecall.Size = New System.Drawing.Size(62, 24)
        Me.btnRecall.Text = "Recall"
        Me.btnRecall.ToolTipText = "Recall a Saved Transaction"
        '
        'btnDocInfoEdit
        '
        Me.btnDocInfoEdit.Image = My.Resources.Resources.Document_Edit
        Me.btnDocInfoEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocInfoEdit.Name = "btnDocInfoEdit"
        Me.btnDocInfoEdit.Size = New System.Drawing.Size(76, 24)
        Me.btnDocInfoEdit.Text = "Doc Info"
        '
        'btnCentersSeperator
        '
        Me.btnCentersSeperator.Name = "btnCentersSeperator"
        Me.btnCentersSeperator.Size = New System.Drawing.Size(6, 27)
        '
        'btnCenters
        '
        Me.btnCenters.Image = CType(resources.GetObject("btnCenters.Image"), System.Drawing.Image)
        Me.btnCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenters.Name = "btnCenters"
        Me.btnCenters.Size = New System.Drawing.Size(71, 24)
        Me.btnCenters.Text = "Centers"
        '
        'btnProject
        '
        Me.btnProject.Image = My.Resources.Resources.Hardhat
        Me.btnProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(68, 24)
        Me.btnProject.Text = "Project"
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
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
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
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(68, 24)
        Me.bmnuPrintMain.Text = "Print"
        Me.bmnuPrintMain.ToolTipText = "Print"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnCurrencyRevaluation
        '
        Me.btnCurrencyRevaluation.Image = CType(resources.GetObject("btnCurrencyRevaluation.Image"), System.Drawing.Image)
        Me.btnCurrencyRevaluation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCurrencyRevaluation.Name = "btnCurrencyRevaluation"
        Me.btnCurrencyRevaluation.Size = New System.Drawing.Size(93, 24)
        Me.btnCurrencyRevaluation.Text = "Revaluation"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'btnProcessReverse
        '
        Me.btnProcessReverse.Image = My.Resources.Resources.Repeat
        Me.btnProcessReverse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProcessReverse.Name = "btnProcessReverse"
        Me.btnProcessReverse.Size = New System.Drawing.Size(125, 24)
        Me.btnProcessReverse.Text = "Process Reversing"
        Me.btnProcessReverse.ToolTipText = "Process Reversing"
        '
        'btnFPReports
        '
        Me.btnFPReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BalanceSheetToolStripMenuItem1, Me.IncomeStatementToolStripMenuItem1, Me.TrialBalanceToolStripMenuItem1})
        Me.btnFPReports.Image = My.Resources.Resources.Reports
        Me.btnFPReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFPReports.Name = "btnFPReports"
        Me.btnFPReports.Size = New System.Drawing.Size(139, 24)
        Me.btnFPReports.Text = "Preview Financials"
        '
        'BalanceSheetToolStripMenuItem1
        '
        Me.BalanceSheetToolStripMenuItem1.Image = My.Resources.Resources.Document_Black_List
        Me.BalanceSheetToolStripMenuItem1.Name = "BalanceSheetToolStripMenuItem1"
        Me.BalanceSheetToolStripMenuItem1.Size = New System.Drawing.Size(175, 26)
        Me.BalanceSheetToolStripMenuItem1.Text = "Balance Sheet"
        '
        'IncomeStatementToolStripMenuItem1
        '
        Me.IncomeStatementToolStripMenuItem1.Image = My.Resources.Resources.Document_Black_List
        Me.IncomeStatementToolStripMenuItem1.Name = "IncomeStatementToolStripMenuItem1"
        Me.IncomeStatementToolStripMenuItem1.Size = New System.Drawing.Size(175, 26)
        Me.IncomeStatementToolStripMenuItem1.Text = "Income Statement"
        '
        'TrialBalanceToolStripMenuItem1
        '
        Me.TrialBalanceToolStripMenuItem1.Image = My.Resources.Resources.Document_Black_List
        Me.TrialBalanceToolStripMenuItem1.Name = "TrialBalanceToolStripMenuItem1"
        Me.TrialBalanceToolStripMenuItem1.Size = New System.Drawing.Size(175, 26)
        Me.TrialBalanceToolStripMenuItem1.Text = "Trial Balance"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'GAAP
        '
        Me.GAAP.Image = CType(resources.GetObject("GAAP.Image"), System.Drawing.Image)
        Me.GAAP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GAAP.Name = "GAAP"
        Me.GAAP.Size = New System.Drawing.Size(62, 24)
        Me.GAAP.Tag = "GAAP"
        Me.GAAP.Text = "GAAP"
        Me.GAAP.ToolTipText = "GAAP Import"
        '
        'btnReceipts
        '
        Me.btnReceipts.Image = My.Resources.Resources.Document_Black_List
        Me.btnReceipts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReceipts.Name = "btnReceipts"
        Me.btnReceipts.Size = New System.Drawing.Size(128, 24)
        Me.btnReceipts.Text = "Allocated Receipts"
        Me.btnReceipts.ToolTipText = "View / Attach PODs"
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
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuEntry, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1483, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem2, Me.mnuFileSave, Me.mnuFileRecall, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFileImport, Me.mnuFileImportPayroll, Me.ToolStripMenuItem3, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.Resources.Save
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileSave.Text = "&Save Document"
        '
        'mnuFileRecall
        '
        Me.mnuFileRecall.Image = My.Resources.Resources.Paste
        Me.mnuFileRecall.Name = "mnuFileRecall"
        Me.mnuFileRecall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileRecall.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileRecall.Text = "Recall &Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Image = My.Resources.Resources.Import
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileImport.Text = "&Import Transaction..."
        '
        'mnuFileImportPayroll
        '
        Me.mnuFileImportPayroll.Image = My.Resources.Resources.Import
        Me.mnuFileImportPayroll.Name = "mnuFileImportPayroll"
        Me.mnuFileImportPayroll.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileImportPayroll.Text = "Import &Payroll..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(209, 26)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem5, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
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
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuEntry
        '
        Me.mnuEntry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCenters, Me.mnuProjects})
        Me.mnuEntry.Name = "mnuEntry"
        Me.mnuEntry.Size = New System.Drawing.Size(46, 20)
        Me.mnuEntry.Text = "&Entry"
        '
        'mnuCenters
        '
        Me.mnuCenters.Image = CType(resources.GetObject("mnuCenters.Image"), System.Drawing.Image)
        Me.mnuCenters.Name = "mnuCenters"
        Me.mnuCenters.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuCenters.Size = New System.Drawing.Size(283, 26)
        Me.mnuCenters.Text = "&Centers (Allocate / View)"
        '
        'mnuProjects
        '
        Me.mnuProjects.Image = My.Resources.Resources.Hardhat
        Me.mnuProjects.Name = "mnuProjects"
        Me.mnuProjects.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuProjects.Size = New System.Drawing.Size(283, 26)
        Me.mnuProjects.Text = "Projects (Allocate / View)"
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
        'ofdExcel
        '
        Me.ofdExcel.DefaultExt = "xls"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 536)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1483, 25)
        Me.stsCompany.TabIndex = 5
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1329, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(139, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'flxImport
        '
        Me.flxImport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImport.AutoClipboard = True
        Me.flxImport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxImport.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.flxImport.ExtendLastCol = True
        Me.flxImport.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImport.Location = New System.Drawing.Point(466, 210)
        Me.flxImport.Name = "flxImport"
        Me.flxImport.Rows.Count = 1
        Me.flxImport.Rows.DefaultSize = 21
        Me.flxImport.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImport.Size = New System.Drawing.Size(252, 141)
        Me.flxImport.StyleInfo = resources.GetString("flxImport.StyleInfo")
        Me.flxImport.TabIndex = 5
        Me.flxImport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudDebits, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDebits, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudCredits, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCredits, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1054, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(417, 28)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'nudDebits
        '
        Me.nudDebits.DecimalPlaces = 2
        Me.nudDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDebits.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDebits.Location = New System.Drawing.Point(87, 4)
        Me.nudDebits.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDebits.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDebits.Name = "nudDebits"
        Me.nudDebits.ReadOnly = True
        Me.nudDebits.Size = New System.Drawing.Size(117, 22)
        Me.nudDebits.TabIndex = 0
        Me.nudDebits.TabStop = False
        Me.nudDebits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDebits.ThousandsSeparator = True
        Me.nudDebits.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblDebits
        '
        Me.lblDebits.AutoSize = True
        Me.lblDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDebits.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebits.Location = New System.Drawing.Point(4, 1)
        Me.lblDebits.Name = "lblDebits"
        Me.lblDebits.Size = New System.Drawing.Size(76, 26)
        Me.lblDebits.TabIndex = 2
        Me.lblDebits.Text = "GL Debits:"
        Me.lblDebits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudCredits
        '
        Me.nudCredits.DecimalPlaces = 2
        Me.nudCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCredits.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCredits.Location = New System.Drawing.Point(294, 4)
        Me.nudCredits.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCredits.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudCredits.Name = "nudCredits"
        Me.nudCredits.ReadOnly = True
        Me.nudCredits.Size = New System.Drawing.Size(119, 22)
        Me.nudCredits.TabIndex = 1
        Me.nudCredits.TabStop = False
        Me.nudCredits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCredits.ThousandsSeparator = True
        Me.nudCredits.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblCredits
        '
        Me.lblCredits.AutoSize = True
        Me.lblCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCredits.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredits.Location = New System.Drawing.Point(211, 1)
        Me.lblCredits.Name = "lblCredits"
        Me.lblCredits.Size = New System.Drawing.Size(76, 26)
        Me.lblCredits.TabIndex = 3
        Me.lblCredits.Text = "GL Credits:"
        Me.lblCredits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTotals
        '
        Me.pnlTotals.AllowDrop = True
        Me.pnlTotals.Controls.Add(Me.pnlGLContraInfo)
        Me.pnlTotals.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlTotals.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTotals.Location = New System.Drawing.Point(0, 493)
        Me.pnlTotals.Name = "pnlTotals"
        Me.pnlTotals.Size = New System.Drawing.Size(1483, 43)
        Me.pnlTotals.TabIndex = 4
        '
        'pnlGLContraInfo
        '
        Me.pnlGLContraInfo.Controls.Add(Me.lblGLContraInfo)
        Me.pnlGLContraInfo.Location = New System.Drawing.Point(4, 7)
        Me.pnlGLContraInfo.Name = "pnlGLContraInfo"
        Me.pnlGLContraInfo.Size = New System.Drawing.Size(714, 26)
        Me.pnlGLContraInfo.TabIndex = 1
        '
        'lblGLContraInfo
        '
        Me.lblGLContraInfo.AutoSize = True
        Me.lblGLContraInfo.Location = New System.Drawing.Point(4, 4)
        Me.lblGLContraInfo.Name = "lblGLContraInfo"
        Me.lblGLContraInfo.Size = New System.Drawing.Size(40, 13)
        Me.lblGLContraInfo.TabIndex = 0
        Me.lblGLContraInfo.Text = "Label5"
        '
        'flxEntries
        '
        Me.flxEntries.AllowDelete = True
        Me.flxEntries.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxEntries.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxEntries.ColumnInfo = resources.GetString("flxEntries.ColumnInfo")
        Me.flxEntries.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxEntries.ExtendLastCol = True
        Me.flxEntries.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxEntries.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxEntries.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxEntries.Location = New System.Drawing.Point(3, 3)
        Me.flxEntries.Name = "flxEntries"
        Me.flxEntries.Rows.Count = 2
        Me.flxEntries.Rows.DefaultSize = 21
        Me.flxEntries.Size = New System.Drawing.Size(1469, 327)
        Me.flxEntries.StyleInfo = resources.GetString("flxEntries.StyleInfo")
        Me.flxEntries.TabIndex = 1
        Me.flxEntries.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgDocumentItems)
        Me.TabControl1.Controls.Add(Me.tpgApprover)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 134)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(1483, 359)
        Me.TabControl1.TabIndex = 6
        '
        'tpgDocumentItems
        '
        Me.tpgDocumentItems.Controls.Add(Me.flxEntries)
        Me.tpgDocumentItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgDocumentItems.Name = "tpgDocumentItems"
        Me.tpgDocumentItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDocumentItems.Size = New System.Drawing.Size(1475, 333)
        Me.tpgDocumentItems.TabIndex = 0
        Me.tpgDocumentItems.Tag = ""
        Me.tpgDocumentItems.Text = "Document Items"
        Me.tpgDocumentItems.UseVisualStyleBackColor = True
        '
        'tpgApprover
        '
        Me.tpgApprover.Controls.Add(Me.flxApprovers)
        Me.tpgApprover.Location = New System.Drawing.Point(4, 22)
        Me.tpgApprover.Name = "tpgApprover"
        Me.tpgApprover.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgApprover.Size = New System.Drawing.Size(1475, 333)
        Me.tpgApprover.TabIndex = 1
        Me.tpgApprover.Text = "Approver"
        Me.tpgApprover.UseVisualStyleBackColor = True
        '
        'flxApprovers
        '
        Me.flxApprovers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxApprovers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxApprovers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxApprovers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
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
        Me.flxApprovers.Size = New System.Drawing.Size(1469, 327)
        Me.flxApprovers.StyleInfo = resources.GetString("flxApprovers.StyleInfo")
        Me.flxApprovers.TabIndex = 4
        Me.flxApprovers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tooltipForApproverData
        '
        Me.tooltipForApproverData.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'frmJournalEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1483, 561)
        Me.Controls.Add(Me.btnVerifyAll)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlTotals)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.flxImport)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(850, 450)
        Me.Name = "frmJournalEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Journal Entry"
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlReversing.ResumeLayout(False)
        Me.pnlReversing.PerformLayout()
        Me.pnlCurrency.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudDebits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCredits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTotals.ResumeLayout(False)
        Me.pnlGLContraInfo.ResumeLayout(False)
        Me.pnlGLContraInfo.PerformLayout()
        CType(Me.flxEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgDocumentItems.ResumeLayout(False)
        Me.tpgApprover.ResumeLayout(False)
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgDocumentItems As System.Windows.Forms.TabPage
    Friend WithEvents tpgApprover As System.Windows.Forms.TabPage

End Class
End Namespace
