Namespace NorreLio.PalladiumEnterprise
Partial Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowserAR))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkOpenSalesOrder = New System.Windows.Forms.CheckBox()
        Me.cboShowOrders = New System.Windows.Forms.ComboBox()
        Me.pnlHPFilter = New System.Windows.Forms.Panel()
        Me.btnPrintContract = New System.Windows.Forms.Button()
        Me.txtAmountDue = New System.Windows.Forms.TextBox()
        Me.dtpHPAmountDueCalc = New System.Windows.Forms.DateTimePicker()
        Me.lblHPDue = New System.Windows.Forms.Label()
        Me.cboHPContract = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlDateCriteria = New System.Windows.Forms.Panel()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.txtCurrName = New System.Windows.Forms.TextBox()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.cboShowQuotes = New System.Windows.Forms.ComboBox()
        Me.lblSelection = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblDoubleClick = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudDays = New System.Windows.Forms.NumericUpDown()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.cmdCustLookup = New System.Windows.Forms.Button()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.lblCust = New System.Windows.Forms.Label()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.chkZeroReceipt = New System.Windows.Forms.CheckBox()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.cboTimeFrame = New System.Windows.Forms.ComboBox()
        Me.chkDisplaySalesOrders = New System.Windows.Forms.CheckBox()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExport = New System.Windows.Forms.ToolStripButton()
        Me.tsPrint = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.adobeMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.excelMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCRM = New System.Windows.Forms.ToolStripButton()
        Me.tcCustomerBrowser = New System.Windows.Forms.TabControl()
        Me.tpCustomerInfo = New System.Windows.Forms.TabPage()
        Me.fgCustomerInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpCustContacts = New System.Windows.Forms.TabPage()
        Me.fgCustContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpCustomerItems = New System.Windows.Forms.TabPage()
        Me.fgCustomerItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpDelLocation = New System.Windows.Forms.TabPage()
        Me.fgDelLocation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpAccountAge = New System.Windows.Forms.TabPage()
        Me.fgAgeAnalisis = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpQuotes = New System.Windows.Forms.TabPage()
        Me.fgcQuotes = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpCustProfability = New System.Windows.Forms.TabPage()
        Me.fgcProfitibility = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpOrders = New System.Windows.Forms.TabPage()
        Me.fgcOrders = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpTransactions = New System.Windows.Forms.TabPage()
        Me.fgTransactions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpSales = New System.Windows.Forms.TabPage()
        Me.fgcSales = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpTargets = New System.Windows.Forms.TabPage()
        Me.fgTargets = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.fgNotes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpLinkCust = New System.Windows.Forms.TabPage()
        Me.fgLinkCust = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpManJobs = New System.Windows.Forms.TabPage()
        Me.fgManJobs = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpHPEnquiry = New System.Windows.Forms.TabPage()
        Me.fgHPEnq = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpCustomerEnquiries = New System.Windows.Forms.TabPage()
        Me.fgContractBillingInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpTradingTimes = New System.Windows.Forms.TabPage()
        Me.fgTradingTimes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1XLBook1 = New C1.C1Excel.C1XLBook()
        Me.mnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.pnlHPFilter.SuspendLayout()
        Me.pnlDateCriteria.SuspendLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilter.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tcCustomerBrowser.SuspendLayout()
        Me.tpCustomerInfo.SuspendLayout()
        CType(Me.fgCustomerInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustContacts.SuspendLayout()
        CType(Me.fgCustContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustomerItems.SuspendLayout()
        CType(Me.fgCustomerItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDelLocation.SuspendLayout()
        CType(Me.fgDelLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAccountAge.SuspendLayout()
        CType(Me.fgAgeAnalisis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpQuotes.SuspendLayout()
        CType(Me.fgcQuotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcQuotes.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustProfability.SuspendLayout()
        CType(Me.fgcProfitibility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcProfitibility.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOrders.SuspendLayout()
        CType(Me.fgcOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcOrders.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTransactions.SuspendLayout()
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSales.SuspendLayout()
        CType(Me.fgcSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcSales.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTargets.SuspendLayout()
        CType(Me.fgTargets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNotes.SuspendLayout()
        CType(Me.fgNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLinkCust.SuspendLayout()
        CType(Me.fgLinkCust, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpManJobs.SuspendLayout()
        CType(Me.fgManJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHPEnquiry.SuspendLayout()
        CType(Me.fgHPEnq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustomerEnquiries.SuspendLayout()
        CType(Me.fgContractBillingInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTradingTimes.SuspendLayout()
        CType(Me.fgTradingTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuColumns.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkOpenSalesOrder)
        Me.Panel1.Controls.Add(Me.cboShowOrders)
        Me.Panel1.Controls.Add(Me.pnlHPFilter)
        Me.Panel1.Controls.Add(Me.pnlDateCriteria)
        Me.Panel1.Controls.Add(Me.txtCurrName)
        Me.Panel1.Controls.Add(Me.txtCurrency)
        Me.Panel1.Controls.Add(Me.cboShowQuotes)
        Me.Panel1.Controls.Add(Me.lblSelection)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.lblDoubleClick)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.nudDays)
        Me.Panel1.Controls.Add(Me.txtCustName)
        Me.Panel1.Controls.Add(Me.cmdCustLookup)
        Me.Panel1.Controls.Add(Me.txtCustNumber)
        Me.Panel1.Controls.Add(Me.lblCust)
        Me.Panel1.Controls.Add(Me.pnlFilter)
        Me.Panel1.Controls.Add(Me.chkDisplaySalesOrders)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.Panel1.Size = New System.Drawing.Size(999, 91)
        Me.Panel1.TabIndex = 0
        '
        'chkOpenSalesOrder
        '
        Me.chkOpenSalesOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOpenSalesOrder.AutoSize = True
        Me.chkOpenSalesOrder.Location = New System.Drawing.Point(683, 63)
        Me.chkOpenSalesOrder.Name = "chkOpenSalesOrder"
        Me.chkOpenSalesOrder.Size = New System.Drawing.Size(303, 17)
        Me.chkOpenSalesOrder.TabIndex = 17
        Me.chkOpenSalesOrder.Text = "Display Open Sales Orders / Lay-By's / Credit Requests"
        Me.chkOpenSalesOrder.UseVisualStyleBackColor = True
        Me.chkOpenSalesOrder.Visible = False
        '
        'cboShowOrders
        '
        Me.cboShowOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowOrders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowOrders.FormattingEnabled = True
        Me.cboShowOrders.Items.AddRange(New Object() {"Open Orders Only", "All Orders"})
        Me.cboShowOrders.Location = New System.Drawing.Point(760, 9)
        Me.cboShowOrders.Name = "cboShowOrders"
        Me.cboShowOrders.Size = New System.Drawing.Size(148, 21)
        Me.cboShowOrders.TabIndex = 15
        '
        'pnlHPFilter
        '
        Me.pnlHPFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHPFilter.Controls.Add(Me.btnPrintContract)
        Me.pnlHPFilter.Controls.Add(Me.txtAmountDue)
        Me.pnlHPFilter.Controls.Add(Me.dtpHPAmountDueCalc)
        Me.pnlHPFilter.Controls.Add(Me.lblHPDue)
        Me.pnlHPFilter.Controls.Add(Me.cboHPContract)
        Me.pnlHPFilter.Controls.Add(Me.Label1)
        Me.pnlHPFilter.Location = New System.Drawing.Point(489, 5)
        Me.pnlHPFilter.Name = "pnlHPFilter"
        Me.pnlHPFilter.Size = New System.Drawing.Size(422, 56)
        Me.pnlHPFilter.TabIndex = 3
        Me.pnlHPFilter.Visible = False
        '
        'btnPrintContract
        '
        Me.btnPrintContract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintContract.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintContract.Location = New System.Drawing.Point(218, 4)
        Me.btnPrintContract.Name = "btnPrintContract"
        Me.btnPrintContract.Size = New System.Drawing.Size(88, 23)
        Me.btnPrintContract.TabIndex = 6
        Me.btnPrintContract.Text = "Print Contract"
        Me.btnPrintContract.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintContract.UseVisualStyleBackColor = True
        '
        'txtAmountDue
        '
        Me.txtAmountDue.Location = New System.Drawing.Point(82, 31)
        Me.txtAmountDue.Name = "txtAmountDue"
        Me.txtAmountDue.ReadOnly = True
        Me.txtAmountDue.Size = New System.Drawing.Size(130, 22)
        Me.txtAmountDue.TabIndex = 5
        Me.txtAmountDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpHPAmountDueCalc
        '
        Me.dtpHPAmountDueCalc.Location = New System.Drawing.Point(218, 31)
        Me.dtpHPAmountDueCalc.Name = "dtpHPAmountDueCalc"
        Me.dtpHPAmountDueCalc.Size = New System.Drawing.Size(200, 22)
        Me.dtpHPAmountDueCalc.TabIndex = 4
        '
        'lblHPDue
        '
        Me.lblHPDue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHPDue.AutoSize = True
        Me.lblHPDue.Location = New System.Drawing.Point(1, 35)
        Me.lblHPDue.Name = "lblHPDue"
        Me.lblHPDue.Size = New System.Drawing.Size(75, 13)
        Me.lblHPDue.TabIndex = 3
        Me.lblHPDue.Text = "Amount Due:"
        '
        'cboHPContract
        '
        Me.cboHPContract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHPContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHPContract.FormattingEnabled = True
        Me.cboHPContract.Items.AddRange(New Object() {"Select Contract"})
        Me.cboHPContract.Location = New System.Drawing.Point(82, 5)
        Me.cboHPContract.Name = "cboHPContract"
        Me.cboHPContract.Size = New System.Drawing.Size(130, 21)
        Me.cboHPContract.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "HP Contract:"
        '
        'pnlDateCriteria
        '
        Me.pnlDateCriteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDateCriteria.Controls.Add(Me.dtpFrom)
        Me.pnlDateCriteria.Controls.Add(Me.lblFrom)
        Me.pnlDateCriteria.Controls.Add(Me.Label5)
        Me.pnlDateCriteria.Controls.Add(Me.dtpTo)
        Me.pnlDateCriteria.Location = New System.Drawing.Point(489, 33)
        Me.pnlDateCriteria.Name = "pnlDateCriteria"
        Me.pnlDateCriteria.Size = New System.Drawing.Size(422, 28)
        Me.pnlDateCriteria.TabIndex = 4
        Me.pnlDateCriteria.Visible = False
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(82, 3)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(148, 22)
        Me.dtpFrom.TabIndex = 0
        Me.dtpFrom.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(40, 7)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "From:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(243, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "To:"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(271, 3)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(148, 22)
        Me.dtpTo.TabIndex = 1
        Me.dtpTo.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'txtCurrName
        '
        Me.txtCurrName.Location = New System.Drawing.Point(121, 61)
        Me.txtCurrName.Name = "txtCurrName"
        Me.txtCurrName.ReadOnly = True
        Me.txtCurrName.Size = New System.Drawing.Size(160, 22)
        Me.txtCurrName.TabIndex = 13
        Me.txtCurrName.TabStop = False
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(77, 61)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(38, 22)
        Me.txtCurrency.TabIndex = 12
        Me.txtCurrency.TabStop = False
        '
        'cboShowQuotes
        '
        Me.cboShowQuotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowQuotes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowQuotes.FormattingEnabled = True
        Me.cboShowQuotes.Items.AddRange(New Object() {"Open Quotes Only", "All Quotes"})
        Me.cboShowQuotes.Location = New System.Drawing.Point(760, 9)
        Me.cboShowQuotes.Name = "cboShowQuotes"
        Me.cboShowQuotes.Size = New System.Drawing.Size(148, 21)
        Me.cboShowQuotes.TabIndex = 2
        '
        'lblSelection
        '
        Me.lblSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelection.AutoSize = True
        Me.lblSelection.Location = New System.Drawing.Point(697, 13)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.Size(57, 13)
        Me.lblSelection.TabIndex = 7
        Me.lblSelection.Text = "Selection:"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(914, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(73, 23)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblDoubleClick
        '
        Me.lblDoubleClick.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDoubleClick.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblDoubleClick.Location = New System.Drawing.Point(0, 75)
        Me.lblDoubleClick.Name = "lblDoubleClick"
        Me.lblDoubleClick.Size = New System.Drawing.Size(999, 13)
        Me.lblDoubleClick.TabIndex = 14
        Me.lblDoubleClick.Text = "Double Click Item To View Document"
        Me.lblDoubleClick.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(638, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Include Invoices Paid in the Last"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(873, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Days."
        '
        'nudDays
        '
        Me.nudDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudDays.Location = New System.Drawing.Point(814, 9)
        Me.nudDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Size = New System.Drawing.Size(53, 22)
        Me.nudDays.TabIndex = 3
        Me.nudDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDays.Value = New Decimal(New Integer() {365, 0, 0, 0})
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(77, 35)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(204, 22)
        Me.txtCustName.TabIndex = 11
        Me.txtCustName.TabStop = False
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(287, 9)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdCustLookup.TabIndex = 0
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(77, 9)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(204, 22)
        Me.txtCustNumber.TabIndex = 10
        Me.txtCustNumber.TabStop = False
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCust.Location = New System.Drawing.Point(12, 13)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 9
        Me.lblCust.Text = "#Cust#:"
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.Controls.Add(Me.chkZeroReceipt)
        Me.pnlFilter.Controls.Add(Me.lblFilter)
        Me.pnlFilter.Controls.Add(Me.cboTimeFrame)
        Me.pnlFilter.Location = New System.Drawing.Point(489, 7)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(422, 28)
        Me.pnlFilter.TabIndex = 1
        Me.pnlFilter.Visible = False
        '
        'chkZeroReceipt
        '
        Me.chkZeroReceipt.AutoSize = True
        Me.chkZeroReceipt.Location = New System.Drawing.Point(244, 5)
        Me.chkZeroReceipt.Name = "chkZeroReceipt"
        Me.chkZeroReceipt.Size = New System.Drawing.Size(173, 17)
        Me.chkZeroReceipt.TabIndex = 1
        Me.chkZeroReceipt.Text = "Display Zero Valued Receipts"
        Me.chkZeroReceipt.UseVisualStyleBackColor = True
        Me.chkZeroReceipt.Visible = False
        '
        'lblFilter
        '
        Me.lblFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(40, 7)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(36, 13)
        Me.lblFilter.TabIndex = 2
        Me.lblFilter.Text = "Filter:"
        '
        'cboTimeFrame
        '
        Me.cboTimeFrame.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTimeFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeFrame.FormattingEnabled = True
        Me.cboTimeFrame.Items.AddRange(New Object() {"Today", "Current Week", "Current Month", "Current Year", "Previous Year", "Custom"})
        Me.cboTimeFrame.Location = New System.Drawing.Point(82, 3)
        Me.cboTimeFrame.Name = "cboTimeFrame"
        Me.cboTimeFrame.Size = New System.Drawing.Size(148, 21)
        Me.cboTimeFrame.TabIndex = 0
        '
        'chkDisplaySalesOrders
        '
        Me.chkDisplaySalesOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDisplaySalesOrders.AutoSize = True
        Me.chkDisplaySalesOrders.Location = New System.Drawing.Point(586, 37)
        Me.chkDisplaySalesOrders.Name = "chkDisplaySalesOrders"
        Me.chkDisplaySalesOrders.Size = New System.Drawing.Size(303, 17)
        Me.chkDisplaySalesOrders.TabIndex = 16
        Me.chkDisplaySalesOrders.Text = "Display Open Sales Orders / Lay-By's / Credit Requests"
        Me.chkDisplaySalesOrders.UseVisualStyleBackColor = True
        Me.chkDisplaySalesOrders.Visible = False
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 557)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(999, 22)
        Me.stsCompany.TabIndex = 8
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(848, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExport, Me.tsPrint, Me.btnCRM})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(999, 25)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExport
        '
        Me.tsExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExport.Image = My.Resources.Resources.Excel_icon
        Me.tsExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExport.Name = "tsExport"
        Me.tsExport.Size = New System.Drawing.Size(60, 22)
        Me.tsExport.Text = "Export"
        Me.tsExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsExport.ToolTipText = "Export to Excel"
        '
        'tsPrint
        '
        Me.tsPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.tsPrint.Image = My.Resources.Resources.Printer_Laser1
        Me.tsPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(64, 22)
        Me.tsPrint.Text = "Print"
        Me.tsPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.adobeMail, Me.excelMail})
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.Email
        Me.ToolStripMenuItem1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(103, 22)
        Me.ToolStripMenuItem1.Text = "Email"
        Me.ToolStripMenuItem1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'adobeMail
        '
        Me.adobeMail.Image = My.Resources.Resources.Adobe_Reader_8_icon
        Me.adobeMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.adobeMail.Name = "adobeMail"
        Me.adobeMail.Size = New System.Drawing.Size(109, 22)
        Me.adobeMail.Text = "Adobe"
        Me.adobeMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'excelMail
        '
        Me.excelMail.Image = My.Resources.Resources.Excel_icon
        Me.excelMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.excelMail.Name = "excelMail"
        Me.excelMail.Size = New System.Drawing.Size(109, 22)
        Me.excelMail.Text = "Excel"
        Me.excelMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCRM
        '
        Me.btnCRM.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCRM.Enabled = False
        Me.btnCRM.Image = CType(resources.GetObject("btnCRM.Image"), System.Drawing.Image)
        Me.btnCRM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCRM.Name = "btnCRM"
        Me.btnCRM.Size = New System.Drawing.Size(53, 22)
        Me.btnCRM.Text = "CRM"
        '
        'tcCustomerBrowser
        '
        Me.tcCustomerBrowser.Controls.Add(Me.tpCustomerInfo)
        Me.tcCustomerBrowser.Controls.Add(Me.tpCustContacts)
        Me.tcCustomerBrowser.Controls.Add(Me.tpCustomerItems)
        Me.tcCustomerBrowser.Controls.Add(Me.tpDelLocation)
        Me.tcCustomerBrowser.Controls.Add(Me.tpAccountAge)
        Me.tcCustomerBrowser.Controls.Add(Me.tpQuotes)
        Me.tcCustomerBrowser.Controls.Add(Me.tpCustProfability)
        Me.tcCustomerBrowser.Controls.Add(Me.tpOrders)
        Me.tcCustomerBrowser.Controls.Add(Me.tpTransactions)
        Me.tcCustomerBrowser.Controls.Add(Me.tpSales)
        Me.tcCustomerBrowser.Controls.Add(Me.tpTrends)
        Me.tcCustomerBrowser.Controls.Add(Me.tpTargets)
        Me.tcCustomerBrowser.Controls.Add(Me.tpNotes)
        Me.tcCustomerBrowser.Controls.Add(Me.tpLinkCust)
        Me.tcCustomerBrowser.Controls.Add(Me.tpManJobs)
        Me.tcCustomerBrowser.Controls.Add(Me.tpHPEnquiry)
        Me.tcCustomerBrowser.Controls.Add(Me.tpCustomerEnquiries)
        Me.tcCustomerBrowser.Controls.Add(Me.tpTradingTimes)
        Me.tcCustomerBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCustomerBrowser.Location = New System.Drawing.Point(0, 116)
        Me.tcCustomerBrowser.Multiline = True
        Me.tcCustomerBrowser.Name = "tcCustomerBrowser"
        Me.tcCustomerBrowser.Padding = New System.Drawing.Point(22, 3)
        Me.tcCustomerBrowser.SelectedIndex = 0
        Me.tcCustomerBrowser.Size = New System.Drawing.Size(999, 441)
        Me.tcCustomerBrowser.TabIndex = 10
        '
        'tpCustomerInfo
        '
        Me.tpCustomerInfo.BackColor = System.Drawing.Color.Transparent
        Me.tpCustomerInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpCustomerInfo.Controls.Add(Me.fgCustomerInfo)
        Me.tpCustomerInfo.Location = New System.Drawing.Point(4, 40)
        Me.tpCustomerInfo.Name = "tpCustomerInfo"
        Me.tpCustomerInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCustomerInfo.Size = New System.Drawing.Size(991, 397)
        Me.tpCustomerInfo.TabIndex = 1
        Me.tpCustomerInfo.Text = "Information"
        Me.tpCustomerInfo.UseVisualStyleBackColor = True
        '
        'fgCustomerInfo
        '
        Me.fgCustomerInfo.AllowEditing = False
        Me.fgCustomerInfo.AllowFiltering = True
        Me.fgCustomerInfo.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgCustomerInfo.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgCustomerInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgCustomerInfo.ExtendLastCol = True
        Me.fgCustomerInfo.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgCustomerInfo.Location = New System.Drawing.Point(3, 3)
        Me.fgCustomerInfo.Name = "fgCustomerInfo"
        Me.fgCustomerInfo.Rows.DefaultSize = 21
        Me.fgCustomerInfo.Size = New System.Drawing.Size(981, 387)
        Me.fgCustomerInfo.StyleInfo = resources.GetString("fgCustomerInfo.StyleInfo")
        Me.fgCustomerInfo.TabIndex = 1
        Me.fgCustomerInfo.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpCustContacts
        '
        Me.tpCustContacts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpCustContacts.Controls.Add(Me.fgCustContacts)
        Me.tpCustContacts.Location = New System.Drawing.Point(4, 40)
        Me.tpCustContacts.Name = "tpCustContacts"
        Me.tpCustContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCustContacts.Size = New System.Drawing.Size(991, 397)
        Me.tpCustContacts.TabIndex = 13
        Me.tpCustContacts.Text = "Contacts"
        Me.tpCustContacts.UseVisualStyleBackColor = True
        '
        'fgCustContacts
        '
        Me.fgCustContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgCustContacts.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgCustContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgCustContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgCustContacts.ColumnInfo = resources.GetString("fgCustContacts.ColumnInfo")
        Me.fgCustContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgCustContacts.ExtendLastCol = True
        Me.fgCustContacts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgCustContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgCustContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgCustContacts.Location = New System.Drawing.Point(3, 3)
        Me.fgCustContacts.Name = "fgCustContacts"
        Me.fgCustContacts.Rows.Count = 20
        Me.fgCustContacts.Rows.DefaultSize = 21
        Me.fgCustContacts.Size = New System.Drawing.Size(981, 387)
        Me.fgCustContacts.StyleInfo = resources.GetString("fgCustContacts.StyleInfo")
        Me.fgCustContacts.TabIndex = 5
        Me.fgCustContacts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpCustomerItems
        '
        Me.tpCustomerItems.Controls.Add(Me.fgCustomerItems)
        Me.tpCustomerItems.Location = New System.Drawing.Point(4, 40)
        Me.tpCustomerItems.Name = "tpCustomerItems"
        Me.tpCustomerItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCustomerItems.Size = New System.Drawing.Size(991, 397)
        Me.tpCustomerItems.TabIndex = 16
        Me.tpCustomerItems.Text = "#Cust# Items"
        Me.tpCustomerItems.UseVisualStyleBackColor = True
        '
        'fgCustomerItems
        '
        Me.fgCustomerItems.AllowDelete = True
        Me.fgCustomerItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgCustomerItems.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgCustomerItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgCustomerItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgCustomerItems.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgCustomerItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgCustomerItems.ExtendLastCol = True
        Me.fgCustomerItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgCustomerItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgCustomerItems.Location = New System.Drawing.Point(3, 3)
        Me.fgCustomerItems.Name = "fgCustomerItems"
        Me.fgCustomerItems.Rows.Count = 20
        Me.fgCustomerItems.Rows.DefaultSize = 21
        Me.fgCustomerItems.Size = New System.Drawing.Size(985, 391)
        Me.fgCustomerItems.StyleInfo = resources.GetString("fgCustomerItems.StyleInfo")
        Me.fgCustomerItems.TabIndex = 12
        Me.fgCustomerItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpDelLocation
        '
        Me.tpDelLocation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpDelLocation.Controls.Add(Me.fgDelLocation)
        Me.tpDelLocation.Location = New System.Drawing.Point(4, 40)
        Me.tpDelLocation.Name = "tpDelLocation"
        Me.tpDelLocation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDelLocation.Size = New System.Drawing.Size(991, 397)
        Me.tpDelLocation.TabIndex = 3
        Me.tpDelLocation.Text = "Delivery Locations"
        Me.tpDelLocation.UseVisualStyleBackColor = True
        '
        'fgDelLocation
        '
        Me.fgDelLocation.AllowEditing = False
        Me.fgDelLocation.AllowFiltering = True
        Me.fgDelLocation.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgDelLocation.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgDelLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgDelLocation.ExtendLastCol = True
        Me.fgDelLocation.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDelLocation.Location = New System.Drawing.Point(3, 3)
        Me.fgDelLocation.Name = "fgDelLocation"
        Me.fgDelLocation.Rows.DefaultSize = 21
        Me.fgDelLocation.Size = New System.Drawing.Size(981, 387)
        Me.fgDelLocation.StyleInfo = resources.GetString("fgDelLocation.StyleInfo")
        Me.fgDelLocation.TabIndex = 1
        Me.fgDelLocation.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpAccountAge
        '
        Me.tpAccountAge.BackColor = System.Drawing.Color.Transparent
        Me.tpAccountAge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpAccountAge.Controls.Add(Me.fgAgeAnalisis)
        Me.tpAccountAge.Location = New System.Drawing.Point(4, 40)
        Me.tpAccountAge.Name = "tpAccountAge"
        Me.tpAccountAge.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAccountAge.Size = New System.Drawing.Size(991, 397)
        Me.tpAccountAge.TabIndex = 0
        Me.tpAccountAge.Text = "Age Analysis"
        Me.tpAccountAge.UseVisualStyleBackColor = True
        '
        'fgAgeAnalisis
        '
        Me.fgAgeAnalisis.AllowEditing = False
        Me.fgAgeAnalisis.AllowFiltering = True
        Me.fgAgeAnalisis.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgAgeAnalisis.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgAgeAnalisis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgAgeAnalisis.ExtendLastCol = True
        Me.fgAgeAnalisis.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgAgeAnalisis.Location = New System.Drawing.Point(3, 3)
        Me.fgAgeAnalisis.Name = "fgAgeAnalisis"
        Me.fgAgeAnalisis.Rows.DefaultSize = 21
        Me.fgAgeAnalisis.Size = New System.Drawing.Size(981, 387)
        Me.fgAgeAnalisis.StyleInfo = resources.GetString("fgAgeAnalisis.StyleInfo")
        Me.fgAgeAnalisis.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgAgeAnalisis.TabIndex = 1
        Me.fgAgeAnalisis.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpQuotes
        '
        Me.tpQuotes.BackColor = System.Drawing.Color.Transparent
        Me.tpQuotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpQuotes.Controls.Add(Me.fgcQuotes)
        Me.tpQuotes.Location = New System.Drawing.Point(4, 40)
        Me.tpQuotes.Name = "tpQuotes"
        Me.tpQuotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQuotes.Size = New System.Drawing.Size(991, 397)
        Me.tpQuotes.TabIndex = 2
        Me.tpQuotes.Text = "Quotes"
        Me.tpQuotes.UseVisualStyleBackColor = True
        '
        'fgcQuotes
        '
        Me.fgcQuotes.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcQuotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcQuotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcQuotes.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcQuotes.Grid.AllowEditing = False
        Me.fgcQuotes.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgcQuotes.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcQuotes.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcQuotes.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & ChrW(9)
        Me.fgcQuotes.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcQuotes.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcQuotes.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcQuotes.Grid.Name = ""
        Me.fgcQuotes.Grid.Rows.DefaultSize = 21
        Me.fgcQuotes.Grid.Rows.Fixed = 2
        Me.fgcQuotes.Grid.ShowCursor = True
        Me.fgcQuotes.Grid.Size = New System.Drawing.Size(977, 346)
        Me.fgcQuotes.Grid.StyleInfo = resources.GetString("fgcQuotes.Grid.StyleInfo")
        Me.fgcQuotes.Grid.TabIndex = 1
        Me.fgcQuotes.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcQuotes.Image = Nothing
        Me.fgcQuotes.Location = New System.Drawing.Point(3, 3)
        Me.fgcQuotes.Name = "fgcQuotes"
        Me.fgcQuotes.ShowGroups = True
        Me.fgcQuotes.Size = New System.Drawing.Size(981, 387)
        Me.fgcQuotes.TabIndex = 4
        Me.fgcQuotes.TabStop = False
        '
        'tpCustProfability
        '
        Me.tpCustProfability.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpCustProfability.Controls.Add(Me.fgcProfitibility)
        Me.tpCustProfability.Location = New System.Drawing.Point(4, 40)
        Me.tpCustProfability.Name = "tpCustProfability"
        Me.tpCustProfability.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCustProfability.Size = New System.Drawing.Size(991, 397)
        Me.tpCustProfability.TabIndex = 4
        Me.tpCustProfability.Text = "Profitability"
        Me.tpCustProfability.UseVisualStyleBackColor = True
        '
        'fgcProfitibility
        '
        Me.fgcProfitibility.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcProfitibility.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcProfitibility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcProfitibility.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcProfitibility.Grid.AllowEditing = False
        Me.fgcProfitibility.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgcProfitibility.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcProfitibility.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcProfitibility.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & ChrW(9)
        Me.fgcProfitibility.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcProfitibility.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcProfitibility.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcProfitibility.Grid.Name = ""
        Me.fgcProfitibility.Grid.Rows.DefaultSize = 21
        Me.fgcProfitibility.Grid.Rows.Fixed = 2
        Me.fgcProfitibility.Grid.ShowCursor = True
        Me.fgcProfitibility.Grid.Size = New System.Drawing.Size(977, 346)
        Me.fgcProfitibility.Grid.StyleInfo = resources.GetString("fgcProfitibility.Grid.StyleInfo")
        Me.fgcProfitibility.Grid.TabIndex = 1
        Me.fgcProfitibility.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcProfitibility.Image = Nothing
        Me.fgcProfitibility.Location = New System.Drawing.Point(3, 3)
        Me.fgcProfitibility.Name = "fgcProfitibility"
        Me.fgcProfitibility.ShowGroups = True
        Me.fgcProfitibility.Size = New System.Drawing.Size(981, 387)
        Me.fgcProfitibility.TabIndex = 5
        Me.fgcProfitibility.TabStop = False
        '
        'tpOrders
        '
        Me.tpOrders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpOrders.Controls.Add(Me.fgcOrders)
        Me.tpOrders.Location = New System.Drawing.Point(4, 40)
        Me.tpOrders.Name = "tpOrders"
        Me.tpOrders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOrders.Size = New System.Drawing.Size(991, 397)
        Me.tpOrders.TabIndex = 5
        Me.tpOrders.Text = "Open Orders"
        Me.tpOrders.UseVisualStyleBackColor = True
        '
        'fgcOrders
        '
        Me.fgcOrders.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcOrders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcOrders.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcOrders.Grid.AllowEditing = False
        Me.fgcOrders.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgcOrders.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcOrders.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcOrders.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & ChrW(9)
        Me.fgcOrders.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcOrders.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcOrders.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcOrders.Grid.Name = ""
        Me.fgcOrders.Grid.Rows.DefaultSize = 21
        Me.fgcOrders.Grid.Rows.Fixed = 2
        Me.fgcOrders.Grid.ShowCursor = True
        Me.fgcOrders.Grid.Size = New System.Drawing.Size(977, 346)
        Me.fgcOrders.Grid.StyleInfo = resources.GetString("fgcOrders.Grid.StyleInfo")
        Me.fgcOrders.Grid.TabIndex = 1
        Me.fgcOrders.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcOrders.Image = Nothing
        Me.fgcOrders.Location = New System.Drawing.Point(3, 3)
        Me.fgcOrders.Name = "fgcOrders"
        Me.fgcOrders.ShowGroups = True
        Me.fgcOrders.Size = New System.Drawing.Size(981, 387)
        Me.fgcOrders.TabIndex = 6
        Me.fgcOrders.TabStop = False
        '
        'tpTransactions
        '
        Me.tpTransactions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpTransactions.Controls.Add(Me.fgTransactions)
        Me.tpTransactions.Location = New System.Drawing.Point(4, 40)
        Me.tpTransactions.Name = "tpTransactions"
        Me.tpTransactions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTransactions.Size = New System.Drawing.Size(991, 397)
        Me.tpTransactions.TabIndex = 6
        Me.tpTransactions.Text = "Transactions"
        Me.tpTransactions.UseVisualStyleBackColor = True
        '
        'fgTransactions
        '
        Me.fgTransactions.AllowEditing = False
        Me.fgTransactions.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgTransactions.AutoClipboard = True
        Me.fgTransactions.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgTransactions.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTransactions.ExtendLastCol = True
        Me.fgTransactions.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgTransactions.Location = New System.Drawing.Point(3, 3)
        Me.fgTransactions.Name = "fgTransactions"
        Me.fgTransactions.Rows.DefaultSize = 21
        Me.fgTransactions.Size = New System.Drawing.Size(981, 387)
        Me.fgTransactions.StyleInfo = resources.GetString("fgTransactions.StyleInfo")
        Me.fgTransactions.TabIndex = 2
        Me.fgTransactions.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpSales
        '
        Me.tpSales.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpSales.Controls.Add(Me.fgcSales)
        Me.tpSales.Location = New System.Drawing.Point(4, 40)
        Me.tpSales.Name = "tpSales"
        Me.tpSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSales.Size = New System.Drawing.Size(991, 397)
        Me.tpSales.TabIndex = 7
        Me.tpSales.Text = "Item Sales"
        Me.tpSales.UseVisualStyleBackColor = True
        '
        'fgcSales
        '
        Me.fgcSales.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcSales.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcSales.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcSales.Grid.AllowEditing = False
        Me.fgcSales.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgcSales.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcSales.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcSales.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & ChrW(9)
        Me.fgcSales.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcSales.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcSales.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcSales.Grid.Name = ""
        Me.fgcSales.Grid.Rows.DefaultSize = 21
        Me.fgcSales.Grid.Rows.Fixed = 2
        Me.fgcSales.Grid.ShowCursor = True
        Me.fgcSales.Grid.Size = New System.Drawing.Size(977, 346)
        Me.fgcSales.Grid.StyleInfo = resources.GetString("fgcSales.Grid.StyleInfo")
        Me.fgcSales.Grid.TabIndex = 1
        Me.fgcSales.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcSales.Image = Nothing
        Me.fgcSales.Location = New System.Drawing.Point(3, 3)
        Me.fgcSales.Name = "fgcSales"
        Me.fgcSales.ShowGroups = True
        Me.fgcSales.Size = New System.Drawing.Size(981, 387)
        Me.fgcSales.TabIndex = 7
        Me.fgcSales.TabStop = False
        '
        'tpTrends
        '
        Me.tpTrends.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpTrends.Controls.Add(Me.C1Chart1)
        Me.tpTrends.Location = New System.Drawing.Point(4, 40)
        Me.tpTrends.Name = "tpTrends"
        Me.tpTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTrends.Size = New System.Drawing.Size(991, 397)
        Me.tpTrends.TabIndex = 8
        Me.tpTrends.Text = "Trends"
        Me.tpTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(981, 387)
        Me.C1Chart1.TabIndex = 3
        '
        'tpTargets
        '
        Me.tpTargets.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpTargets.Controls.Add(Me.fgTargets)
        Me.tpTargets.Location = New System.Drawing.Point(4, 40)
        Me.tpTargets.Name = "tpTargets"
        Me.tpTargets.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTargets.Size = New System.Drawing.Size(991, 397)
        Me.tpTargets.TabIndex = 9
        Me.tpTargets.Text = "Targets"
        Me.tpTargets.UseVisualStyleBackColor = True
        '
        'fgTargets
        '
        Me.fgTargets.AllowEditing = False
        Me.fgTargets.AllowFiltering = True
        Me.fgTargets.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgTargets.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgTargets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTargets.ExtendLastCol = True
        Me.fgTargets.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgTargets.Location = New System.Drawing.Point(3, 3)
        Me.fgTargets.Name = "fgTargets"
        Me.fgTargets.Rows.DefaultSize = 21
        Me.fgTargets.Size = New System.Drawing.Size(981, 387)
        Me.fgTargets.StyleInfo = resources.GetString("fgTargets.StyleInfo")
        Me.fgTargets.TabIndex = 2
        Me.fgTargets.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpNotes
        '
        Me.tpNotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpNotes.Controls.Add(Me.txtNotes)
        Me.tpNotes.Controls.Add(Me.fgNotes)
        Me.tpNotes.Location = New System.Drawing.Point(4, 40)
        Me.tpNotes.Name = "tpNotes"
        Me.tpNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNotes.Size = New System.Drawing.Size(991, 397)
        Me.tpNotes.TabIndex = 10
        Me.tpNotes.Text = "Notes"
        Me.tpNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.MaxLength = 4000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ReadOnly = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(981, 387)
        Me.txtNotes.TabIndex = 3
        '
        'fgNotes
        '
        Me.fgNotes.AllowEditing = False
        Me.fgNotes.AllowFiltering = True
        Me.fgNotes.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgNotes.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgNotes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgNotes.Location = New System.Drawing.Point(3, 178)
        Me.fgNotes.Name = "fgNotes"
        Me.fgNotes.Rows.DefaultSize = 21
        Me.fgNotes.Size = New System.Drawing.Size(979, 167)
        Me.fgNotes.StyleInfo = resources.GetString("fgNotes.StyleInfo")
        Me.fgNotes.TabIndex = 2
        Me.fgNotes.Visible = False
        Me.fgNotes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpLinkCust
        '
        Me.tpLinkCust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpLinkCust.Controls.Add(Me.fgLinkCust)
        Me.tpLinkCust.Location = New System.Drawing.Point(4, 40)
        Me.tpLinkCust.Name = "tpLinkCust"
        Me.tpLinkCust.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLinkCust.Size = New System.Drawing.Size(991, 397)
        Me.tpLinkCust.TabIndex = 12
        Me.tpLinkCust.Text = "Linked #Cust#"
        Me.tpLinkCust.UseVisualStyleBackColor = True
        '
        'fgLinkCust
        '
        Me.fgLinkCust.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgLinkCust.AllowEditing = False
        Me.fgLinkCust.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgLinkCust.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgLinkCust.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgLinkCust.ColumnInfo = resources.GetString("fgLinkCust.ColumnInfo")
        Me.fgLinkCust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgLinkCust.ExtendLastCol = True
        Me.fgLinkCust.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgLinkCust.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgLinkCust.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgLinkCust.Location = New System.Drawing.Point(3, 3)
        Me.fgLinkCust.Name = "fgLinkCust"
        Me.fgLinkCust.Rows.Count = 20
        Me.fgLinkCust.Rows.DefaultSize = 21
        Me.fgLinkCust.Size = New System.Drawing.Size(981, 387)
        Me.fgLinkCust.StyleInfo = resources.GetString("fgLinkCust.StyleInfo")
        Me.fgLinkCust.TabIndex = 2
        Me.fgLinkCust.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpManJobs
        '
        Me.tpManJobs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpManJobs.Controls.Add(Me.fgManJobs)
        Me.tpManJobs.Location = New System.Drawing.Point(4, 40)
        Me.tpManJobs.Name = "tpManJobs"
        Me.tpManJobs.Padding = New System.Windows.Forms.Padding(3)
        Me.tpManJobs.Size = New System.Drawing.Size(991, 397)
        Me.tpManJobs.TabIndex = 14
        Me.tpManJobs.Text = "WIP"
        Me.tpManJobs.UseVisualStyleBackColor = True
        '
        'fgManJobs
        '
        Me.fgManJobs.AllowEditing = False
        Me.fgManJobs.AllowFiltering = True
        Me.fgManJobs.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgManJobs.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgManJobs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgManJobs.ExtendLastCol = True
        Me.fgManJobs.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgManJobs.Location = New System.Drawing.Point(3, 3)
        Me.fgManJobs.Name = "fgManJobs"
        Me.fgManJobs.Rows.DefaultSize = 21
        Me.fgManJobs.Size = New System.Drawing.Size(981, 387)
        Me.fgManJobs.StyleInfo = resources.GetString("fgManJobs.StyleInfo")
        Me.fgManJobs.TabIndex = 3
        Me.fgManJobs.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpHPEnquiry
        '
        Me.tpHPEnquiry.Controls.Add(Me.fgHPEnq)
        Me.tpHPEnquiry.Location = New System.Drawing.Point(4, 40)
        Me.tpHPEnquiry.Name = "tpHPEnquiry"
        Me.tpHPEnquiry.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHPEnquiry.Size = New System.Drawing.Size(991, 397)
        Me.tpHPEnquiry.TabIndex = 14
        Me.tpHPEnquiry.Text = "HP Enquiry"
        Me.tpHPEnquiry.UseVisualStyleBackColor = True
        '
        'fgHPEnq
        '
        Me.fgHPEnq.AllowEditing = False
        Me.fgHPEnq.AllowFiltering = True
        Me.fgHPEnq.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgHPEnq.ColumnInfo = resources.GetString("fgHPEnq.ColumnInfo")
        Me.fgHPEnq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgHPEnq.ExtendLastCol = True
        Me.fgHPEnq.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgHPEnq.Location = New System.Drawing.Point(3, 3)
        Me.fgHPEnq.Name = "fgHPEnq"
        Me.fgHPEnq.Rows.DefaultSize = 21
        Me.fgHPEnq.Size = New System.Drawing.Size(985, 391)
        Me.fgHPEnq.StyleInfo = resources.GetString("fgHPEnq.StyleInfo")
        Me.fgHPEnq.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgHPEnq.TabIndex = 2
        Me.fgHPEnq.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpCustomerEnquiries
        '
        Me.tpCustomerEnquiries.Controls.Add(Me.fgContractBillingInfo)
        Me.tpCustomerEnquiries.Location = New System.Drawing.Point(4, 40)
        Me.tpCustomerEnquiries.Name = "tpCustomerEnquiries"
        Me.tpCustomerEnquiries.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCustomerEnquiries.Size = New System.Drawing.Size(991, 397)
        Me.tpCustomerEnquiries.TabIndex = 15
        Me.tpCustomerEnquiries.Text = "Contracts"
        Me.tpCustomerEnquiries.UseVisualStyleBackColor = True
        '
        'fgContractBillingInfo
        '
        Me.fgContractBillingInfo.AllowEditing = False
        Me.fgContractBillingInfo.AllowFiltering = True
        Me.fgContractBillingInfo.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgContractBillingInfo.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgContractBillingInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgContractBillingInfo.ExtendLastCol = True
        Me.fgContractBillingInfo.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgContractBillingInfo.Location = New System.Drawing.Point(3, 3)
        Me.fgContractBillingInfo.Name = "fgContractBillingInfo"
        Me.fgContractBillingInfo.Rows.DefaultSize = 21
        Me.fgContractBillingInfo.Size = New System.Drawing.Size(985, 391)
        Me.fgContractBillingInfo.StyleInfo = resources.GetString("fgContractBillingInfo.StyleInfo")
        Me.fgContractBillingInfo.TabIndex = 2
        Me.fgContractBillingInfo.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpTradingTimes
        '
        Me.tpTradingTimes.Controls.Add(Me.fgTradingTimes)
        Me.tpTradingTimes.Location = New System.Drawing.Point(4, 40)
        Me.tpTradingTimes.Name = "tpTradingTimes"
        Me.tpTradingTimes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTradingTimes.Size = New System.Drawing.Size(991, 397)
        Me.tpTradingTimes.TabIndex = 17
        Me.tpTradingTimes.Text = "Trading Times"
        Me.tpTradingTimes.UseVisualStyleBackColor = True
        '
        'fgTradingTimes
        '
        Me.fgTradingTimes.AllowEditing = False
        Me.fgTradingTimes.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgTradingTimes.AutoClipboard = True
        Me.fgTradingTimes.ClipboardCopyMode = CType(3, C1.Win.C1FlexGrid.ClipboardCopyModeEnum)
        Me.fgTradingTimes.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgTradingTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTradingTimes.ExtendLastCol = True
        Me.fgTradingTimes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgTradingTimes.Location = New System.Drawing.Point(3, 3)
        Me.fgTradingTimes.Name = "fgTradingTimes"
        Me.fgTradingTimes.Rows.DefaultSize = 21
        Me.fgTradingTimes.Size = New System.Drawing.Size(985, 391)
        Me.fgTradingTimes.StyleInfo = resources.GetString("fgTradingTimes.StyleInfo")
        Me.fgTradingTimes.TabIndex = 4
        Me.fgTradingTimes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'mnuColumns
        '
        Me.mnuColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.mnuColumns.Name = "mnuColumns"
        Me.mnuColumns.Size = New System.Drawing.Size(183, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.CheckOnClick = True
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem1"
        '
        'frmBrowserAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(999, 579)
        Me.Controls.Add(Me.tcCustomerBrowser)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 250)
        Me.Name = "frmBrowserAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account Enquiries (Receivables)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHPFilter.ResumeLayout(False)
        Me.pnlHPFilter.PerformLayout()
        Me.pnlDateCriteria.ResumeLayout(False)
        Me.pnlDateCriteria.PerformLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tcCustomerBrowser.ResumeLayout(False)
        Me.tpCustomerInfo.ResumeLayout(False)
        CType(Me.fgCustomerInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustContacts.ResumeLayout(False)
        CType(Me.fgCustContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustomerItems.ResumeLayout(False)
        CType(Me.fgCustomerItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDelLocation.ResumeLayout(False)
        CType(Me.fgDelLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAccountAge.ResumeLayout(False)
        CType(Me.fgAgeAnalisis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpQuotes.ResumeLayout(False)
        CType(Me.fgcQuotes.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcQuotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustProfability.ResumeLayout(False)
        CType(Me.fgcProfitibility.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcProfitibility, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOrders.ResumeLayout(False)
        CType(Me.fgcOrders.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTransactions.ResumeLayout(False)
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSales.ResumeLayout(False)
        CType(Me.fgcSales.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTargets.ResumeLayout(False)
        CType(Me.fgTargets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNotes.ResumeLayout(False)
        Me.tpNotes.PerformLayout()
        CType(Me.fgNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLinkCust.ResumeLayout(False)
        CType(Me.fgLinkCust, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpManJobs.ResumeLayout(False)
        CType(Me.fgManJobs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHPEnquiry.ResumeLayout(False)
        CType(Me.fgHPEnq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustomerEnquiries.ResumeLayout(False)
        CType(Me.fgContractBillingInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTradingTimes.ResumeLayout(False)
        CType(Me.fgTradingTimes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuColumns.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
