Namespace NorreLio.PalladiumEnterprise
Partial Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowserAP))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboShowOrders = New System.Windows.Forms.ComboBox()
        Me.cboShowQuotes = New System.Windows.Forms.ComboBox()
        Me.lblSelection = New System.Windows.Forms.Label()
        Me.txtCurrName = New System.Windows.Forms.TextBox()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblDoubleClick = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudDays = New System.Windows.Forms.NumericUpDown()
        Me.txtVendName = New System.Windows.Forms.TextBox()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.lblVend = New System.Windows.Forms.Label()
        Me.pnlDateCriteria = New System.Windows.Forms.Panel()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.cboTimeFrame = New System.Windows.Forms.ComboBox()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExport = New System.Windows.Forms.ToolStripButton()
        Me.tsPrint = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.adobeMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.excelMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.tcVendorBrowser = New System.Windows.Forms.TabControl()
        Me.tpVendorInfo = New System.Windows.Forms.TabPage()
        Me.fgVendorInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpContacts = New System.Windows.Forms.TabPage()
        Me.fgContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpItemPricing = New System.Windows.Forms.TabPage()
        Me.fgItemPricing = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpAccountAge = New System.Windows.Forms.TabPage()
        Me.fgAgeAnalisis = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpQuotes = New System.Windows.Forms.TabPage()
        Me.fgcQuotes = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpOrders = New System.Windows.Forms.TabPage()
        Me.fgcOrders = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpTransactions = New System.Windows.Forms.TabPage()
        Me.fgTransactions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpPurchases = New System.Windows.Forms.TabPage()
        Me.fgcPurchases = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.tpTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.fgNotes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1XLBook1 = New C1.C1Excel.C1XLBook()
        Me.mnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDateCriteria.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tcVendorBrowser.SuspendLayout()
        Me.tpVendorInfo.SuspendLayout()
        CType(Me.fgVendorInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpContacts.SuspendLayout()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpItemPricing.SuspendLayout()
        CType(Me.fgItemPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAccountAge.SuspendLayout()
        CType(Me.fgAgeAnalisis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpQuotes.SuspendLayout()
        CType(Me.fgcQuotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcQuotes.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOrders.SuspendLayout()
        CType(Me.fgcOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcOrders.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTransactions.SuspendLayout()
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPurchases.SuspendLayout()
        CType(Me.fgcPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcPurchases.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNotes.SuspendLayout()
        CType(Me.fgNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuColumns.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboShowOrders)
        Me.Panel1.Controls.Add(Me.cboShowQuotes)
        Me.Panel1.Controls.Add(Me.lblSelection)
        Me.Panel1.Controls.Add(Me.txtCurrName)
        Me.Panel1.Controls.Add(Me.txtCurrency)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.lblDoubleClick)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.nudDays)
        Me.Panel1.Controls.Add(Me.txtVendName)
        Me.Panel1.Controls.Add(Me.cmdVendLookup)
        Me.Panel1.Controls.Add(Me.txtVendNumber)
        Me.Panel1.Controls.Add(Me.lblVend)
        Me.Panel1.Controls.Add(Me.pnlDateCriteria)
        Me.Panel1.Controls.Add(Me.pnlFilter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.Panel1.Size = New System.Drawing.Size(997, 91)
        Me.Panel1.TabIndex = 0
        '
        'cboShowOrders
        '
        Me.cboShowOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowOrders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowOrders.FormattingEnabled = True
        Me.cboShowOrders.Items.AddRange(New Object() {"Open Orders Only", "All Orders"})
        Me.cboShowOrders.Location = New System.Drawing.Point(758, 9)
        Me.cboShowOrders.Name = "cboShowOrders"
        Me.cboShowOrders.Size = New System.Drawing.Size(148, 21)
        Me.cboShowOrders.TabIndex = 37
        '
        'cboShowQuotes
        '
        Me.cboShowQuotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowQuotes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowQuotes.FormattingEnabled = True
        Me.cboShowQuotes.Items.AddRange(New Object() {"Open Quotes Only", "All Quotes"})
        Me.cboShowQuotes.Location = New System.Drawing.Point(758, 9)
        Me.cboShowQuotes.Name = "cboShowQuotes"
        Me.cboShowQuotes.Size = New System.Drawing.Size(148, 21)
        Me.cboShowQuotes.TabIndex = 9
        '
        'lblSelection
        '
        Me.lblSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelection.AutoSize = True
        Me.lblSelection.Location = New System.Drawing.Point(692, 14)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.Size(57, 13)
        Me.lblSelection.TabIndex = 10
        Me.lblSelection.Text = "Selection:"
        '
        'txtCurrName
        '
        Me.txtCurrName.Location = New System.Drawing.Point(116, 61)
        Me.txtCurrName.Name = "txtCurrName"
        Me.txtCurrName.ReadOnly = True
        Me.txtCurrName.Size = New System.Drawing.Size(160, 22)
        Me.txtCurrName.TabIndex = 14
        Me.txtCurrName.TabStop = False
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(72, 61)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(38, 22)
        Me.txtCurrency.TabIndex = 13
        Me.txtCurrency.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(912, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(73, 23)
        Me.btnRefresh.TabIndex = 8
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
        Me.lblDoubleClick.Size = New System.Drawing.Size(997, 13)
        Me.lblDoubleClick.TabIndex = 16
        Me.lblDoubleClick.Text = "Double Click Item To View Document"
        Me.lblDoubleClick.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(640, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Include Invoices Paid in the Last"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(875, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Days."
        '
        'nudDays
        '
        Me.nudDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudDays.Location = New System.Drawing.Point(816, 9)
        Me.nudDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Size = New System.Drawing.Size(53, 22)
        Me.nudDays.TabIndex = 6
        Me.nudDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDays.Value = New Decimal(New Integer() {365, 0, 0, 0})
        '
        'txtVendName
        '
        Me.txtVendName.Location = New System.Drawing.Point(72, 35)
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.ReadOnly = True
        Me.txtVendName.Size = New System.Drawing.Size(204, 22)
        Me.txtVendName.TabIndex = 12
        Me.txtVendName.TabStop = False
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(282, 9)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdVendLookup.TabIndex = 0
        Me.cmdVendLookup.UseVisualStyleBackColor = True
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(72, 9)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(204, 22)
        Me.txtVendNumber.TabIndex = 11
        Me.txtVendNumber.TabStop = False
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVend.Location = New System.Drawing.Point(12, 13)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(51, 13)
        Me.lblVend.TabIndex = 15
        Me.lblVend.Text = "#Vend#:"
        '
        'pnlDateCriteria
        '
        Me.pnlDateCriteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDateCriteria.Controls.Add(Me.dtpFrom)
        Me.pnlDateCriteria.Controls.Add(Me.lblFrom)
        Me.pnlDateCriteria.Controls.Add(Me.Label5)
        Me.pnlDateCriteria.Controls.Add(Me.dtpTo)
        Me.pnlDateCriteria.Location = New System.Drawing.Point(487, 33)
        Me.pnlDateCriteria.Name = "pnlDateCriteria"
        Me.pnlDateCriteria.Size = New System.Drawing.Size(422, 28)
        Me.pnlDateCriteria.TabIndex = 35
        Me.pnlDateCriteria.Visible = False
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(82, 3)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(148, 22)
        Me.dtpFrom.TabIndex = 1
        Me.dtpFrom.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(40, 7)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 4
        Me.lblFrom.Text = "From:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(243, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "To:"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(271, 3)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(148, 22)
        Me.dtpTo.TabIndex = 2
        Me.dtpTo.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.Controls.Add(Me.cboTimeFrame)
        Me.pnlFilter.Controls.Add(Me.lblFilter)
        Me.pnlFilter.Location = New System.Drawing.Point(487, 7)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(422, 28)
        Me.pnlFilter.TabIndex = 36
        Me.pnlFilter.Visible = False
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
        'lblFilter
        '
        Me.lblFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(40, 7)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(36, 13)
        Me.lblFilter.TabIndex = 1
        Me.lblFilter.Text = "Filter:"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 540)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(997, 22)
        Me.stsCompany.TabIndex = 8
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(845, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExport, Me.tsPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(997, 25)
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
        'tcVendorBrowser
        '
        Me.tcVendorBrowser.Controls.Add(Me.tpVendorInfo)
        Me.tcVendorBrowser.Controls.Add(Me.tpContacts)
        Me.tcVendorBrowser.Controls.Add(Me.tpItemPricing)
        Me.tcVendorBrowser.Controls.Add(Me.tpAccountAge)
        Me.tcVendorBrowser.Controls.Add(Me.tpQuotes)
        Me.tcVendorBrowser.Controls.Add(Me.tpOrders)
        Me.tcVendorBrowser.Controls.Add(Me.tpTransactions)
        Me.tcVendorBrowser.Controls.Add(Me.tpPurchases)
        Me.tcVendorBrowser.Controls.Add(Me.tpTrends)
        Me.tcVendorBrowser.Controls.Add(Me.tpNotes)
        Me.tcVendorBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcVendorBrowser.Location = New System.Drawing.Point(0, 116)
        Me.tcVendorBrowser.Name = "tcVendorBrowser"
        Me.tcVendorBrowser.Padding = New System.Drawing.Point(22, 3)
        Me.tcVendorBrowser.SelectedIndex = 0
        Me.tcVendorBrowser.Size = New System.Drawing.Size(997, 424)
        Me.tcVendorBrowser.TabIndex = 10
        '
        'tpVendorInfo
        '
        Me.tpVendorInfo.BackColor = System.Drawing.Color.Transparent
        Me.tpVendorInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpVendorInfo.Controls.Add(Me.fgVendorInfo)
        Me.tpVendorInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpVendorInfo.Name = "tpVendorInfo"
        Me.tpVendorInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVendorInfo.Size = New System.Drawing.Size(989, 398)
        Me.tpVendorInfo.TabIndex = 1
        Me.tpVendorInfo.Text = "Information"
        Me.tpVendorInfo.UseVisualStyleBackColor = True
        '
        'fgVendorInfo
        '
        Me.fgVendorInfo.AllowEditing = False
        Me.fgVendorInfo.AllowFiltering = True
        Me.fgVendorInfo.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgVendorInfo.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgVendorInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgVendorInfo.ExtendLastCol = True
        Me.fgVendorInfo.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgVendorInfo.Location = New System.Drawing.Point(3, 3)
        Me.fgVendorInfo.Name = "fgVendorInfo"
        Me.fgVendorInfo.Rows.DefaultSize = 21
        Me.fgVendorInfo.Size = New System.Drawing.Size(979, 388)
        Me.fgVendorInfo.StyleInfo = resources.GetString("fgVendorInfo.StyleInfo")
        Me.fgVendorInfo.TabIndex = 1
        Me.fgVendorInfo.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpContacts
        '
        Me.tpContacts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpContacts.Controls.Add(Me.fgContacts)
        Me.tpContacts.Location = New System.Drawing.Point(4, 22)
        Me.tpContacts.Name = "tpContacts"
        Me.tpContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpContacts.Size = New System.Drawing.Size(989, 398)
        Me.tpContacts.TabIndex = 10
        Me.tpContacts.Text = "Contacts"
        Me.tpContacts.UseVisualStyleBackColor = True
        '
        'fgContacts
        '
        Me.fgContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgContacts.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgContacts.ColumnInfo = resources.GetString("fgContacts.ColumnInfo")
        Me.fgContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgContacts.ExtendLastCol = True
        Me.fgContacts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.fgContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgContacts.Location = New System.Drawing.Point(3, 3)
        Me.fgContacts.Name = "fgContacts"
        Me.fgContacts.Rows.Count = 20
        Me.fgContacts.Rows.DefaultSize = 21
        Me.fgContacts.Size = New System.Drawing.Size(979, 388)
        Me.fgContacts.StyleInfo = resources.GetString("fgContacts.StyleInfo")
        Me.fgContacts.TabIndex = 4
        Me.fgContacts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpItemPricing
        '
        Me.tpItemPricing.Controls.Add(Me.fgItemPricing)
        Me.tpItemPricing.Location = New System.Drawing.Point(4, 22)
        Me.tpItemPricing.Name = "tpItemPricing"
        Me.tpItemPricing.Padding = New System.Windows.Forms.Padding(3)
        Me.tpItemPricing.Size = New System.Drawing.Size(989, 398)
        Me.tpItemPricing.TabIndex = 11
        Me.tpItemPricing.Text = "Item Pricing"
        Me.tpItemPricing.UseVisualStyleBackColor = True
        '
        'fgItemPricing
        '
        Me.fgItemPricing.AllowDelete = True
        Me.fgItemPricing.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgItemPricing.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgItemPricing.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgItemPricing.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgItemPricing.ColumnInfo = resources.GetString("fgItemPricing.ColumnInfo")
        Me.fgItemPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgItemPricing.ExtendLastCol = True
        Me.fgItemPricing.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.fgItemPricing.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgItemPricing.Location = New System.Drawing.Point(3, 3)
        Me.fgItemPricing.Name = "fgItemPricing"
        Me.fgItemPricing.Rows.Count = 20
        Me.fgItemPricing.Rows.DefaultSize = 21
        Me.fgItemPricing.Size = New System.Drawing.Size(983, 392)
        Me.fgItemPricing.StyleInfo = resources.GetString("fgItemPricing.StyleInfo")
        Me.fgItemPricing.TabIndex = 11
        Me.fgItemPricing.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpAccountAge
        '
        Me.tpAccountAge.BackColor = System.Drawing.Color.Transparent
        Me.tpAccountAge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpAccountAge.Controls.Add(Me.fgAgeAnalisis)
        Me.tpAccountAge.Location = New System.Drawing.Point(4, 22)
        Me.tpAccountAge.Name = "tpAccountAge"
        Me.tpAccountAge.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAccountAge.Size = New System.Drawing.Size(989, 398)
        Me.tpAccountAge.TabIndex = 0
        Me.tpAccountAge.Text = "Age Analysis"
        Me.tpAccountAge.UseVisualStyleBackColor = True
        '
        'fgAgeAnalisis
        '
        Me.fgAgeAnalisis.AllowEditing = False
        Me.fgAgeAnalisis.AllowFiltering = True
        Me.fgAgeAnalisis.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgAgeAnalisis.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgAgeAnalisis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgAgeAnalisis.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgAgeAnalisis.Location = New System.Drawing.Point(3, 3)
        Me.fgAgeAnalisis.Name = "fgAgeAnalisis"
        Me.fgAgeAnalisis.Rows.DefaultSize = 21
        Me.fgAgeAnalisis.Size = New System.Drawing.Size(979, 388)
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
        Me.tpQuotes.Location = New System.Drawing.Point(4, 22)
        Me.tpQuotes.Name = "tpQuotes"
        Me.tpQuotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQuotes.Size = New System.Drawing.Size(989, 398)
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
        Me.fgcQuotes.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcQuotes.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcQuotes.Grid.AutoResize = True
        Me.fgcQuotes.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcQuotes.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcQuotes.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcQuotes.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcQuotes.Grid.ExtendLastCol = True
        Me.fgcQuotes.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcQuotes.Grid.Name = ""
        Me.fgcQuotes.Grid.Rows.DefaultSize = 21
        Me.fgcQuotes.Grid.Rows.Fixed = 2
        Me.fgcQuotes.Grid.ShowCursor = True
        Me.fgcQuotes.Grid.Size = New System.Drawing.Size(975, 347)
        Me.fgcQuotes.Grid.StyleInfo = resources.GetString("fgcQuotes.Grid.StyleInfo")
        Me.fgcQuotes.Grid.TabIndex = 1
        Me.fgcQuotes.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcQuotes.Image = Nothing
        Me.fgcQuotes.Location = New System.Drawing.Point(3, 3)
        Me.fgcQuotes.Name = "fgcQuotes"
        Me.fgcQuotes.ShowGroups = True
        Me.fgcQuotes.Size = New System.Drawing.Size(979, 388)
        Me.fgcQuotes.TabIndex = 4
        Me.fgcQuotes.TabStop = False
        '
        'tpOrders
        '
        Me.tpOrders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpOrders.Controls.Add(Me.fgcOrders)
        Me.tpOrders.Location = New System.Drawing.Point(4, 22)
        Me.tpOrders.Name = "tpOrders"
        Me.tpOrders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOrders.Size = New System.Drawing.Size(989, 398)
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
        Me.fgcOrders.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcOrders.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcOrders.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcOrders.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcOrders.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcOrders.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcOrders.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcOrders.Grid.Name = ""
        Me.fgcOrders.Grid.Rows.DefaultSize = 21
        Me.fgcOrders.Grid.Rows.Fixed = 2
        Me.fgcOrders.Grid.ShowCursor = True
        Me.fgcOrders.Grid.Size = New System.Drawing.Size(975, 347)
        Me.fgcOrders.Grid.StyleInfo = resources.GetString("fgcOrders.Grid.StyleInfo")
        Me.fgcOrders.Grid.TabIndex = 1
        Me.fgcOrders.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcOrders.Image = Nothing
        Me.fgcOrders.Location = New System.Drawing.Point(3, 3)
        Me.fgcOrders.Name = "fgcOrders"
        Me.fgcOrders.ShowGroups = True
        Me.fgcOrders.Size = New System.Drawing.Size(979, 388)
        Me.fgcOrders.TabIndex = 6
        Me.fgcOrders.TabStop = False
        '
        'tpTransactions
        '
        Me.tpTransactions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpTransactions.Controls.Add(Me.fgTransactions)
        Me.tpTransactions.Location = New System.Drawing.Point(4, 22)
        Me.tpTransactions.Name = "tpTransactions"
        Me.tpTransactions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTransactions.Size = New System.Drawing.Size(989, 398)
        Me.tpTransactions.TabIndex = 6
        Me.tpTransactions.Text = "Transactions"
        Me.tpTransactions.UseVisualStyleBackColor = True
        '
        'fgTransactions
        '
        Me.fgTransactions.AllowEditing = False
        Me.fgTransactions.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgTransactions.AutoClipboard = True
        Me.fgTransactions.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgTransactions.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTransactions.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgTransactions.Location = New System.Drawing.Point(3, 3)
        Me.fgTransactions.Name = "fgTransactions"
        Me.fgTransactions.Rows.DefaultSize = 21
        Me.fgTransactions.Size = New System.Drawing.Size(979, 388)
        Me.fgTransactions.StyleInfo = resources.GetString("fgTransactions.StyleInfo")
        Me.fgTransactions.TabIndex = 2
        Me.fgTransactions.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpPurchases
        '
        Me.tpPurchases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpPurchases.Controls.Add(Me.fgcPurchases)
        Me.tpPurchases.Location = New System.Drawing.Point(4, 22)
        Me.tpPurchases.Name = "tpPurchases"
        Me.tpPurchases.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPurchases.Size = New System.Drawing.Size(989, 398)
        Me.tpPurchases.TabIndex = 7
        Me.tpPurchases.Text = "Item Purchases"
        Me.tpPurchases.UseVisualStyleBackColor = True
        '
        'fgcPurchases
        '
        Me.fgcPurchases.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcPurchases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcPurchases.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcPurchases.Grid.AllowEditing = False
        Me.fgcPurchases.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcPurchases.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcPurchases.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcPurchases.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcPurchases.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcPurchases.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcPurchases.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcPurchases.Grid.Name = ""
        Me.fgcPurchases.Grid.Rows.DefaultSize = 21
        Me.fgcPurchases.Grid.Rows.Fixed = 2
        Me.fgcPurchases.Grid.ShowCursor = True
        Me.fgcPurchases.Grid.Size = New System.Drawing.Size(975, 347)
        Me.fgcPurchases.Grid.StyleInfo = resources.GetString("fgcPurchases.Grid.StyleInfo")
        Me.fgcPurchases.Grid.TabIndex = 1
        Me.fgcPurchases.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcPurchases.Image = Nothing
        Me.fgcPurchases.Location = New System.Drawing.Point(3, 3)
        Me.fgcPurchases.Name = "fgcPurchases"
        Me.fgcPurchases.ShowGroups = True
        Me.fgcPurchases.Size = New System.Drawing.Size(979, 388)
        Me.fgcPurchases.TabIndex = 7
        Me.fgcPurchases.TabStop = False
        '
        'tpTrends
        '
        Me.tpTrends.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpTrends.Controls.Add(Me.C1Chart1)
        Me.tpTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpTrends.Name = "tpTrends"
        Me.tpTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTrends.Size = New System.Drawing.Size(989, 398)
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
        Me.C1Chart1.Size = New System.Drawing.Size(979, 388)
        Me.C1Chart1.TabIndex = 3
        '
        'tpNotes
        '
        Me.tpNotes.Controls.Add(Me.txtNotes)
        Me.tpNotes.Controls.Add(Me.fgNotes)
        Me.tpNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpNotes.Name = "tpNotes"
        Me.tpNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNotes.Size = New System.Drawing.Size(989, 398)
        Me.tpNotes.TabIndex = 9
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
        Me.txtNotes.Size = New System.Drawing.Size(983, 392)
        Me.txtNotes.TabIndex = 2
        '
        'fgNotes
        '
        Me.fgNotes.AllowEditing = False
        Me.fgNotes.AllowFiltering = True
        Me.fgNotes.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgNotes.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgNotes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgNotes.Location = New System.Drawing.Point(3, 122)
        Me.fgNotes.Name = "fgNotes"
        Me.fgNotes.Rows.DefaultSize = 21
        Me.fgNotes.Size = New System.Drawing.Size(979, 167)
        Me.fgNotes.StyleInfo = resources.GetString("fgNotes.StyleInfo")
        Me.fgNotes.TabIndex = 3
        Me.fgNotes.Visible = False
        Me.fgNotes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'mnuColumns
        '
        Me.mnuColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.mnuColumns.Name = "mnuColumns"
        Me.mnuColumns.Size = New System.Drawing.Size(184, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.CheckOnClick = True
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem1"
        '
        'frmBrowserAP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(997, 562)
        Me.Controls.Add(Me.tcVendorBrowser)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 250)
        Me.Name = "frmBrowserAP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account Enquiries (Payables)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDateCriteria.ResumeLayout(False)
        Me.pnlDateCriteria.PerformLayout()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tcVendorBrowser.ResumeLayout(False)
        Me.tpVendorInfo.ResumeLayout(False)
        CType(Me.fgVendorInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpContacts.ResumeLayout(False)
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpItemPricing.ResumeLayout(False)
        CType(Me.fgItemPricing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAccountAge.ResumeLayout(False)
        CType(Me.fgAgeAnalisis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpQuotes.ResumeLayout(False)
        CType(Me.fgcQuotes.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcQuotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOrders.ResumeLayout(False)
        CType(Me.fgcOrders.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTransactions.ResumeLayout(False)
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPurchases.ResumeLayout(False)
        CType(Me.fgcPurchases.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNotes.ResumeLayout(False)
        Me.tpNotes.PerformLayout()
        CType(Me.fgNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuColumns.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
