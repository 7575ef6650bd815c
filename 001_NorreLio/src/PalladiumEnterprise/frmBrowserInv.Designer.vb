Namespace NorreLio.PalladiumEnterprise
Partial Class frmBrowserInv
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowserInv))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExport = New System.Windows.Forms.ToolStripButton()
        Me.tsPrint = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.adobeMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.excelMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAvailableImages = New System.Windows.Forms.ToolStripButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.gbxVendFilter = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optVendSelected = New System.Windows.Forms.RadioButton()
        Me.optVendAll = New System.Windows.Forms.RadioButton()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.gbxCustFilter = New System.Windows.Forms.GroupBox()
        Me.pnlCustFilter = New System.Windows.Forms.Panel()
        Me.optCustSelected = New System.Windows.Forms.RadioButton()
        Me.optCustAll = New System.Windows.Forms.RadioButton()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.cmdCustLookup = New System.Windows.Forms.Button()
        Me.cboShowOrders = New System.Windows.Forms.ComboBox()
        Me.lblShowOrders = New System.Windows.Forms.Label()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.cboTimeFrame = New System.Windows.Forms.ComboBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.pnlDateCriteria = New System.Windows.Forms.Panel()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cmdInvLookup = New System.Windows.Forms.Button()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblInv = New System.Windows.Forms.Label()
        Me.lblDoubleClick = New System.Windows.Forms.Label()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tcBrowser = New System.Windows.Forms.TabControl()
        Me.tpInformation = New System.Windows.Forms.TabPage()
        Me.fgInformation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpPricelist = New System.Windows.Forms.TabPage()
        Me.fgPricelists = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpLocations = New System.Windows.Forms.TabPage()
        Me.tpSales = New System.Windows.Forms.TabPage()
        Me.tpSalesOrder = New System.Windows.Forms.TabPage()
        Me.tpQuotes = New System.Windows.Forms.TabPage()
        Me.tpStockAging = New System.Windows.Forms.TabPage()
        Me.tpPurchases = New System.Windows.Forms.TabPage()
        Me.tpOpenOrders = New System.Windows.Forms.TabPage()
        Me.tpTransactions = New System.Windows.Forms.TabPage()
        Me.tpProfitability = New System.Windows.Forms.TabPage()
        Me.tpTargets = New System.Windows.Forms.TabPage()
        Me.fgTargets = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpBOM = New System.Windows.Forms.TabPage()
        Me.fgBOM = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBOMBuildQty = New System.Windows.Forms.Label()
        Me.tpUpsellItems = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.fgUpsellItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tpVendors = New System.Windows.Forms.TabPage()
        Me.fgVendors = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpCustomers = New System.Windows.Forms.TabPage()
        Me.fgCustomers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.fgNotes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpExtendedDesc = New System.Windows.Forms.TabPage()
        Me.txtExtendedDesc = New DevExpress.XtraRichEdit.RichEditControl()
        Me.fgExtendedDesc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpFiles = New System.Windows.Forms.TabPage()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colModified = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colUsername = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAttachOn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFEmail = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cboDocTypes = New System.Windows.Forms.ToolStripComboBox()
        Me.tpActivity = New System.Windows.Forms.TabPage()
        Me.fgActivity = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpManufacturing = New System.Windows.Forms.TabPage()
        Me.tcBOM = New System.Windows.Forms.TabControl()
        Me.tpgInventory = New System.Windows.Forms.TabPage()
        Me.fgManInventory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgLabour = New System.Windows.Forms.TabPage()
        Me.fgManLabour = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgMachinery = New System.Windows.Forms.TabPage()
        Me.fgManMachinery = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgOverheads = New System.Windows.Forms.TabPage()
        Me.fgManOverhead = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dtpManRevDate = New System.Windows.Forms.DateTimePicker()
        Me.nudManQty = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtManLoc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtManDesc = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tpInternalRequisitions = New System.Windows.Forms.TabPage()
        Me.tpBranchTransferOrders = New System.Windows.Forms.TabPage()
        Me.tpSerialLotNumbers = New System.Windows.Forms.TabPage()
        Me.fgSerialLotNumbers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.mnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1XLBook1 = New C1.C1Excel.C1XLBook()
        Me.fgLocations = New NorreLio.PalladiumEnterprise.C1FlexDataTree()
        Me.fgcSales = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcSalesOrders = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcQuotes = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcStockAging = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcPurchases = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcOrders = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcTransactions = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcProfit = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcInternalRequisitions = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.fgcBranchTransferOrders = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.gbxVendFilter.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.gbxCustFilter.SuspendLayout()
        Me.pnlCustFilter.SuspendLayout()
        Me.pnlDateCriteria.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.tcBrowser.SuspendLayout()
        Me.tpInformation.SuspendLayout()
        CType(Me.fgInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPricelist.SuspendLayout()
        CType(Me.fgPricelists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLocations.SuspendLayout()
        Me.tpSales.SuspendLayout()
        Me.tpSalesOrder.SuspendLayout()
        Me.tpQuotes.SuspendLayout()
        Me.tpStockAging.SuspendLayout()
        Me.tpPurchases.SuspendLayout()
        Me.tpOpenOrders.SuspendLayout()
        Me.tpTransactions.SuspendLayout()
        Me.tpProfitability.SuspendLayout()
        Me.tpTargets.SuspendLayout()
        CType(Me.fgTargets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBOM.SuspendLayout()
        CType(Me.fgBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.tpUpsellItems.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.fgUpsellItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.tpVendors.SuspendLayout()
        CType(Me.fgVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustomers.SuspendLayout()
        CType(Me.fgCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNotes.SuspendLayout()
        CType(Me.fgNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpExtendedDesc.SuspendLayout()
        CType(Me.fgExtendedDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.tpActivity.SuspendLayout()
        CType(Me.fgActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpManufacturing.SuspendLayout()
        Me.tcBOM.SuspendLayout()
        Me.tpgInventory.SuspendLayout()
        CType(Me.fgManInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgLabour.SuspendLayout()
        CType(Me.fgManLabour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMachinery.SuspendLayout()
        CType(Me.fgManMachinery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgOverheads.SuspendLayout()
        CType(Me.fgManOverhead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.nudManQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpInternalRequisitions.SuspendLayout()
        Me.tpBranchTransferOrders.SuspendLayout()
        Me.tpSerialLotNumbers.SuspendLayout()
        CType(Me.fgSerialLotNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuColumns.SuspendLayout()
        CType(Me.fgLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcSales.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcSalesOrders.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcQuotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcQuotes.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcStockAging, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcStockAging.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcPurchases.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcOrders.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcTransactions.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcProfit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcProfit.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcInternalRequisitions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcInternalRequisitions.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcBranchTransferOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcBranchTransferOrders.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExport, Me.tsPrint, Me.btnAvailableImages})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1134, 25)
        Me.ToolStrip1.TabIndex = 2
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
        Me.tsPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.tsPrint.Image = My.Resources.Resources.Printer_Laser1
        Me.tsPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(64, 22)
        Me.tsPrint.Text = "Print"
        Me.tsPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.adobeMail, Me.excelMail})
        Me.ToolStripMenuItem2.Image = My.Resources.Resources.Email
        Me.ToolStripMenuItem2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(103, 22)
        Me.ToolStripMenuItem2.Text = "Email"
        Me.ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'btnAvailableImages
        '
        Me.btnAvailableImages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAvailableImages.Enabled = False
        Me.btnAvailableImages.Image = My.Resources.Resources.Art1
        Me.btnAvailableImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAvailableImages.Name = "btnAvailableImages"
        Me.btnAvailableImages.Size = New System.Drawing.Size(93, 22)
        Me.btnAvailableImages.Text = "View Images"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.gbxVendFilter)
        Me.pnlMain.Controls.Add(Me.gbxCustFilter)
        Me.pnlMain.Controls.Add(Me.cboShowOrders)
        Me.pnlMain.Controls.Add(Me.lblShowOrders)
        Me.pnlMain.Controls.Add(Me.lblFilter)
        Me.pnlMain.Controls.Add(Me.cboTimeFrame)
        Me.pnlMain.Controls.Add(Me.btnRefresh)
        Me.pnlMain.Controls.Add(Me.pnlDateCriteria)
        Me.pnlMain.Controls.Add(Me.txtDescription)
        Me.pnlMain.Controls.Add(Me.cmdInvLookup)
        Me.pnlMain.Controls.Add(Me.txtNumber)
        Me.pnlMain.Controls.Add(Me.lblInv)
        Me.pnlMain.Controls.Add(Me.lblDoubleClick)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 25)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.pnlMain.Size = New System.Drawing.Size(1134, 78)
        Me.pnlMain.TabIndex = 0
        '
        'gbxVendFilter
        '
        Me.gbxVendFilter.Controls.Add(Me.Panel5)
        Me.gbxVendFilter.Location = New System.Drawing.Point(15, 61)
        Me.gbxVendFilter.Name = "gbxVendFilter"
        Me.gbxVendFilter.Size = New System.Drawing.Size(423, 56)
        Me.gbxVendFilter.TabIndex = 44
        Me.gbxVendFilter.TabStop = False
        Me.gbxVendFilter.Text = "#Vend# Filter"
        Me.gbxVendFilter.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.optVendSelected)
        Me.Panel5.Controls.Add(Me.optVendAll)
        Me.Panel5.Controls.Add(Me.txtVendNumber)
        Me.Panel5.Controls.Add(Me.cmdVendLookup)
        Me.Panel5.Location = New System.Drawing.Point(6, 14)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(411, 38)
        Me.Panel5.TabIndex = 42
        '
        'optVendSelected
        '
        Me.optVendSelected.AutoSize = True
        Me.optVendSelected.Location = New System.Drawing.Point(128, 10)
        Me.optVendSelected.Name = "optVendSelected"
        Me.optVendSelected.Size = New System.Drawing.Size(114, 17)
        Me.optVendSelected.TabIndex = 43
        Me.optVendSelected.Text = "Selected #Vend#:"
        Me.optVendSelected.UseVisualStyleBackColor = True
        '
        'optVendAll
        '
        Me.optVendAll.AutoSize = True
        Me.optVendAll.Checked = True
        Me.optVendAll.Location = New System.Drawing.Point(8, 10)
        Me.optVendAll.Name = "optVendAll"
        Me.optVendAll.Size = New System.Drawing.Size(86, 17)
        Me.optVendAll.TabIndex = 42
        Me.optVendAll.TabStop = True
        Me.optVendAll.Text = "All #Vend#s"
        Me.optVendAll.UseVisualStyleBackColor = True
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(256, 9)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(108, 22)
        Me.txtVendNumber.TabIndex = 38
        Me.txtVendNumber.TabStop = False
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Enabled = False
        Me.cmdVendLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(369, 8)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdVendLookup.TabIndex = 37
        Me.cmdVendLookup.UseVisualStyleBackColor = True
        '
        'gbxCustFilter
        '
        Me.gbxCustFilter.Controls.Add(Me.pnlCustFilter)
        Me.gbxCustFilter.Location = New System.Drawing.Point(18, 61)
        Me.gbxCustFilter.Name = "gbxCustFilter"
        Me.gbxCustFilter.Size = New System.Drawing.Size(423, 56)
        Me.gbxCustFilter.TabIndex = 43
        Me.gbxCustFilter.TabStop = False
        Me.gbxCustFilter.Text = "#Cust# Filter"
        Me.gbxCustFilter.Visible = False
        '
        'pnlCustFilter
        '
        Me.pnlCustFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlCustFilter.Controls.Add(Me.optCustSelected)
        Me.pnlCustFilter.Controls.Add(Me.optCustAll)
        Me.pnlCustFilter.Controls.Add(Me.txtCustNumber)
        Me.pnlCustFilter.Controls.Add(Me.cmdCustLookup)
        Me.pnlCustFilter.Location = New System.Drawing.Point(6, 14)
        Me.pnlCustFilter.Name = "pnlCustFilter"
        Me.pnlCustFilter.Size = New System.Drawing.Size(411, 38)
        Me.pnlCustFilter.TabIndex = 42
        '
        'optCustSelected
        '
        Me.optCustSelected.AutoSize = True
        Me.optCustSelected.Location = New System.Drawing.Point(128, 10)
        Me.optCustSelected.Name = "optCustSelected"
        Me.optCustSelected.Size = New System.Drawing.Size(111, 17)
        Me.optCustSelected.TabIndex = 43
        Me.optCustSelected.Text = "Selected #Cust#:"
        Me.optCustSelected.UseVisualStyleBackColor = True
        '
        'optCustAll
        '
        Me.optCustAll.AutoSize = True
        Me.optCustAll.Checked = True
        Me.optCustAll.Location = New System.Drawing.Point(8, 10)
        Me.optCustAll.Name = "optCustAll"
        Me.optCustAll.Size = New System.Drawing.Size(83, 17)
        Me.optCustAll.TabIndex = 42
        Me.optCustAll.TabStop = True
        Me.optCustAll.Text = "All #Cust#s"
        Me.optCustAll.UseVisualStyleBackColor = True
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(256, 9)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(108, 22)
        Me.txtCustNumber.TabIndex = 38
        Me.txtCustNumber.TabStop = False
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Enabled = False
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(369, 8)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdCustLookup.TabIndex = 37
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'cboShowOrders
        '
        Me.cboShowOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowOrders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowOrders.FormattingEnabled = True
        Me.cboShowOrders.Items.AddRange(New Object() {"Open Orders Only", "All Orders"})
        Me.cboShowOrders.Location = New System.Drawing.Point(894, 8)
        Me.cboShowOrders.Name = "cboShowOrders"
        Me.cboShowOrders.Size = New System.Drawing.Size(148, 21)
        Me.cboShowOrders.TabIndex = 35
        '
        'lblShowOrders
        '
        Me.lblShowOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblShowOrders.AutoSize = True
        Me.lblShowOrders.Location = New System.Drawing.Point(828, 12)
        Me.lblShowOrders.Name = "lblShowOrders"
        Me.lblShowOrders.Size = New System.Drawing.Size(57, 13)
        Me.lblShowOrders.TabIndex = 36
        Me.lblShowOrders.Text = "Selection:"
        '
        'lblFilter
        '
        Me.lblFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(657, 12)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(36, 13)
        Me.lblFilter.TabIndex = 32
        Me.lblFilter.Text = "Filter:"
        Me.lblFilter.Visible = False
        '
        'cboTimeFrame
        '
        Me.cboTimeFrame.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTimeFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeFrame.FormattingEnabled = True
        Me.cboTimeFrame.Items.AddRange(New Object() {"Today", "Current Week", "Current Month", "Current Year", "Custom"})
        Me.cboTimeFrame.Location = New System.Drawing.Point(699, 8)
        Me.cboTimeFrame.Name = "cboTimeFrame"
        Me.cboTimeFrame.Size = New System.Drawing.Size(148, 21)
        Me.cboTimeFrame.TabIndex = 25
        Me.cboTimeFrame.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(1052, 7)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(73, 23)
        Me.btnRefresh.TabIndex = 31
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'pnlDateCriteria
        '
        Me.pnlDateCriteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDateCriteria.Controls.Add(Me.dtpFrom)
        Me.pnlDateCriteria.Controls.Add(Me.Label1)
        Me.pnlDateCriteria.Controls.Add(Me.Label2)
        Me.pnlDateCriteria.Controls.Add(Me.dtpTo)
        Me.pnlDateCriteria.Location = New System.Drawing.Point(654, 32)
        Me.pnlDateCriteria.Name = "pnlDateCriteria"
        Me.pnlDateCriteria.Size = New System.Drawing.Size(391, 28)
        Me.pnlDateCriteria.TabIndex = 23
        Me.pnlDateCriteria.Visible = False
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(45, 3)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(148, 22)
        Me.dtpFrom.TabIndex = 1
        Me.dtpFrom.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(208, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "To:"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(240, 3)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(148, 22)
        Me.dtpTo.TabIndex = 2
        Me.dtpTo.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(50, 34)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(215, 22)
        Me.txtDescription.TabIndex = 16
        Me.txtDescription.TabStop = False
        '
        'cmdInvLookup
        '
        Me.cmdInvLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdInvLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdInvLookup.Location = New System.Drawing.Point(271, 7)
        Me.cmdInvLookup.Name = "cmdInvLookup"
        Me.cmdInvLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdInvLookup.TabIndex = 0
        Me.cmdInvLookup.UseVisualStyleBackColor = True
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(50, 8)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.ReadOnly = True
        Me.txtNumber.Size = New System.Drawing.Size(215, 22)
        Me.txtNumber.TabIndex = 5
        Me.txtNumber.TabStop = False
        '
        'lblInv
        '
        Me.lblInv.AutoSize = True
        Me.lblInv.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInv.Location = New System.Drawing.Point(12, 12)
        Me.lblInv.Name = "lblInv"
        Me.lblInv.Size = New System.Drawing.Size(32, 13)
        Me.lblInv.TabIndex = 3
        Me.lblInv.Text = "Item:"
        '
        'lblDoubleClick
        '
        Me.lblDoubleClick.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDoubleClick.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblDoubleClick.Location = New System.Drawing.Point(0, 62)
        Me.lblDoubleClick.Name = "lblDoubleClick"
        Me.lblDoubleClick.Size = New System.Drawing.Size(1134, 13)
        Me.lblDoubleClick.TabIndex = 45
        Me.lblDoubleClick.Text = "Double Click Item To View Document"
        Me.lblDoubleClick.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 557)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1134, 22)
        Me.stsCompany.TabIndex = 9
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(983, 17)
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
        'tcBrowser
        '
        Me.tcBrowser.Controls.Add(Me.tpInformation)
        Me.tcBrowser.Controls.Add(Me.tpPricelist)
        Me.tcBrowser.Controls.Add(Me.tpLocations)
        Me.tcBrowser.Controls.Add(Me.tpSales)
        Me.tcBrowser.Controls.Add(Me.tpSalesOrder)
        Me.tcBrowser.Controls.Add(Me.tpQuotes)
        Me.tcBrowser.Controls.Add(Me.tpStockAging)
        Me.tcBrowser.Controls.Add(Me.tpPurchases)
        Me.tcBrowser.Controls.Add(Me.tpOpenOrders)
        Me.tcBrowser.Controls.Add(Me.tpTransactions)
        Me.tcBrowser.Controls.Add(Me.tpProfitability)
        Me.tcBrowser.Controls.Add(Me.tpTargets)
        Me.tcBrowser.Controls.Add(Me.tpBOM)
        Me.tcBrowser.Controls.Add(Me.tpUpsellItems)
        Me.tcBrowser.Controls.Add(Me.tpVendors)
        Me.tcBrowser.Controls.Add(Me.tpCustomers)
        Me.tcBrowser.Controls.Add(Me.tpTrends)
        Me.tcBrowser.Controls.Add(Me.tpNotes)
        Me.tcBrowser.Controls.Add(Me.tpExtendedDesc)
        Me.tcBrowser.Controls.Add(Me.tpFiles)
        Me.tcBrowser.Controls.Add(Me.tpActivity)
        Me.tcBrowser.Controls.Add(Me.tpManufacturing)
        Me.tcBrowser.Controls.Add(Me.tpInternalRequisitions)
        Me.tcBrowser.Controls.Add(Me.tpBranchTransferOrders)
        Me.tcBrowser.Controls.Add(Me.tpSerialLotNumbers)
        Me.tcBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcBrowser.ItemSize = New System.Drawing.Size(89, 18)
        Me.tcBrowser.Location = New System.Drawing.Point(0, 103)
        Me.tcBrowser.Multiline = True
        Me.tcBrowser.Name = "tcBrowser"
        Me.tcBrowser.Padding = New System.Drawing.Point(12, 3)
        Me.tcBrowser.SelectedIndex = 0
        Me.tcBrowser.Size = New System.Drawing.Size(1134, 454)
        Me.tcBrowser.TabIndex = 11
        '
        'tpInformation
        '
        Me.tpInformation.BackColor = System.Drawing.Color.Transparent
        Me.tpInformation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpInformation.Controls.Add(Me.fgInformation)
        Me.tpInformation.Location = New System.Drawing.Point(4, 40)
        Me.tpInformation.Name = "tpInformation"
        Me.tpInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInformation.Size = New System.Drawing.Size(1126, 410)
        Me.tpInformation.TabIndex = 1
        Me.tpInformation.Text = "Information"
        Me.tpInformation.UseVisualStyleBackColor = True
        '
        'fgInformation
        '
        Me.fgInformation.AllowEditing = False
        Me.fgInformation.AllowFiltering = True
        Me.fgInformation.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgInformation.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgInformation.ExtendLastCol = True
        Me.fgInformation.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgInformation.Location = New System.Drawing.Point(3, 3)
        Me.fgInformation.Name = "fgInformation"
        Me.fgInformation.Rows.DefaultSize = 21
        Me.fgInformation.Size = New System.Drawing.Size(1116, 400)
        Me.fgInformation.StyleInfo = resources.GetString("fgInformation.StyleInfo")
        Me.fgInformation.TabIndex = 1
        Me.fgInformation.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpPricelist
        '
        Me.tpPricelist.Controls.Add(Me.fgPricelists)
        Me.tpPricelist.Location = New System.Drawing.Point(4, 40)
        Me.tpPricelist.Name = "tpPricelist"
        Me.tpPricelist.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPricelist.Size = New System.Drawing.Size(1076, 410)
        Me.tpPricelist.TabIndex = 16
        Me.tpPricelist.Text = "Pricing"
        Me.tpPricelist.UseVisualStyleBackColor = True
        '
        'fgPricelists
        '
        Me.fgPricelists.AllowFiltering = True
        Me.fgPricelists.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgPricelists.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgPricelists.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgPricelists.ExtendLastCol = True
        Me.fgPricelists.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgPricelists.Location = New System.Drawing.Point(3, 3)
        Me.fgPricelists.Name = "fgPricelists"
        Me.fgPricelists.Rows.DefaultSize = 21
        Me.fgPricelists.Size = New System.Drawing.Size(1070, 422)
        Me.fgPricelists.StyleInfo = resources.GetString("fgPricelists.StyleInfo")
        Me.fgPricelists.TabIndex = 4
        Me.fgPricelists.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpLocations
        '
        Me.tpLocations.Controls.Add(Me.fgLocations)
        Me.tpLocations.Location = New System.Drawing.Point(4, 40)
        Me.tpLocations.Name = "tpLocations"
        Me.tpLocations.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLocations.Size = New System.Drawing.Size(1076, 410)
        Me.tpLocations.TabIndex = 18
        Me.tpLocations.Text = "Locations"
        Me.tpLocations.UseVisualStyleBackColor = True
        '
        'tpSales
        '
        Me.tpSales.Controls.Add(Me.fgcSales)
        Me.tpSales.Location = New System.Drawing.Point(4, 40)
        Me.tpSales.Name = "tpSales"
        Me.tpSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSales.Size = New System.Drawing.Size(1076, 410)
        Me.tpSales.TabIndex = 6
        Me.tpSales.Text = "Sales Invoices"
        Me.tpSales.UseVisualStyleBackColor = True
        '
        'tpSalesOrder
        '
        Me.tpSalesOrder.Controls.Add(Me.fgcSalesOrders)
        Me.tpSalesOrder.Location = New System.Drawing.Point(4, 40)
        Me.tpSalesOrder.Name = "tpSalesOrder"
        Me.tpSalesOrder.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSalesOrder.Size = New System.Drawing.Size(1076, 410)
        Me.tpSalesOrder.TabIndex = 3
        Me.tpSalesOrder.Text = "Sales Orders"
        Me.tpSalesOrder.UseVisualStyleBackColor = True
        '
        'tpQuotes
        '
        Me.tpQuotes.Controls.Add(Me.fgcQuotes)
        Me.tpQuotes.Location = New System.Drawing.Point(4, 40)
        Me.tpQuotes.Name = "tpQuotes"
        Me.tpQuotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQuotes.Size = New System.Drawing.Size(1076, 410)
        Me.tpQuotes.TabIndex = 2
        Me.tpQuotes.Text = "Sales Quotes"
        Me.tpQuotes.UseVisualStyleBackColor = True
        '
        'tpStockAging
        '
        Me.tpStockAging.Controls.Add(Me.fgcStockAging)
        Me.tpStockAging.Location = New System.Drawing.Point(4, 40)
        Me.tpStockAging.Name = "tpStockAging"
        Me.tpStockAging.Padding = New System.Windows.Forms.Padding(3)
        Me.tpStockAging.Size = New System.Drawing.Size(1076, 410)
        Me.tpStockAging.TabIndex = 5
        Me.tpStockAging.Text = "Stock Aging"
        Me.tpStockAging.UseVisualStyleBackColor = True
        '
        'tpPurchases
        '
        Me.tpPurchases.Controls.Add(Me.fgcPurchases)
        Me.tpPurchases.Location = New System.Drawing.Point(4, 40)
        Me.tpPurchases.Name = "tpPurchases"
        Me.tpPurchases.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPurchases.Size = New System.Drawing.Size(1076, 410)
        Me.tpPurchases.TabIndex = 7
        Me.tpPurchases.Text = "Purchase Invoices"
        Me.tpPurchases.UseVisualStyleBackColor = True
        '
        'tpOpenOrders
        '
        Me.tpOpenOrders.Controls.Add(Me.fgcOrders)
        Me.tpOpenOrders.Location = New System.Drawing.Point(4, 40)
        Me.tpOpenOrders.Name = "tpOpenOrders"
        Me.tpOpenOrders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOpenOrders.Size = New System.Drawing.Size(1076, 410)
        Me.tpOpenOrders.TabIndex = 8
        Me.tpOpenOrders.Text = "Purchase Orders"
        Me.tpOpenOrders.UseVisualStyleBackColor = True
        '
        'tpTransactions
        '
        Me.tpTransactions.Controls.Add(Me.fgcTransactions)
        Me.tpTransactions.Location = New System.Drawing.Point(4, 40)
        Me.tpTransactions.Name = "tpTransactions"
        Me.tpTransactions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTransactions.Size = New System.Drawing.Size(1076, 410)
        Me.tpTransactions.TabIndex = 9
        Me.tpTransactions.Text = "Transactions"
        Me.tpTransactions.UseVisualStyleBackColor = True
        '
        'tpProfitability
        '
        Me.tpProfitability.Controls.Add(Me.fgcProfit)
        Me.tpProfitability.Location = New System.Drawing.Point(4, 40)
        Me.tpProfitability.Name = "tpProfitability"
        Me.tpProfitability.Padding = New System.Windows.Forms.Padding(3)
        Me.tpProfitability.Size = New System.Drawing.Size(1076, 410)
        Me.tpProfitability.TabIndex = 10
        Me.tpProfitability.Text = "Profitability"
        Me.tpProfitability.UseVisualStyleBackColor = True
        '
        'tpTargets
        '
        Me.tpTargets.Controls.Add(Me.fgTargets)
        Me.tpTargets.Location = New System.Drawing.Point(4, 40)
        Me.tpTargets.Name = "tpTargets"
        Me.tpTargets.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTargets.Size = New System.Drawing.Size(1076, 410)
        Me.tpTargets.TabIndex = 11
        Me.tpTargets.Text = "Targets"
        Me.tpTargets.UseVisualStyleBackColor = True
        '
        'fgTargets
        '
        Me.fgTargets.AllowEditing = False
        Me.fgTargets.AllowFiltering = True
        Me.fgTargets.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgTargets.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgTargets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTargets.ExtendLastCol = True
        Me.fgTargets.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgTargets.Location = New System.Drawing.Point(3, 3)
        Me.fgTargets.Name = "fgTargets"
        Me.fgTargets.Rows.DefaultSize = 21
        Me.fgTargets.Size = New System.Drawing.Size(1070, 422)
        Me.fgTargets.StyleInfo = resources.GetString("fgTargets.StyleInfo")
        Me.fgTargets.TabIndex = 3
        Me.fgTargets.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpBOM
        '
        Me.tpBOM.Controls.Add(Me.fgBOM)
        Me.tpBOM.Controls.Add(Me.Panel2)
        Me.tpBOM.Location = New System.Drawing.Point(4, 40)
        Me.tpBOM.Name = "tpBOM"
        Me.tpBOM.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBOM.Size = New System.Drawing.Size(1076, 410)
        Me.tpBOM.TabIndex = 12
        Me.tpBOM.Text = "Kit"
        Me.tpBOM.UseVisualStyleBackColor = True
        '
        'fgBOM
        '
        Me.fgBOM.AllowEditing = False
        Me.fgBOM.AllowFiltering = True
        Me.fgBOM.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgBOM.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgBOM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgBOM.ExtendLastCol = True
        Me.fgBOM.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgBOM.Location = New System.Drawing.Point(3, 50)
        Me.fgBOM.Name = "fgBOM"
        Me.fgBOM.Rows.DefaultSize = 21
        Me.fgBOM.Size = New System.Drawing.Size(1070, 375)
        Me.fgBOM.StyleInfo = resources.GetString("fgBOM.StyleInfo")
        Me.fgBOM.TabIndex = 3
        Me.fgBOM.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lblBOMBuildQty)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1070, 47)
        Me.Panel2.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Build Quantity:"
        '
        'lblBOMBuildQty
        '
        Me.lblBOMBuildQty.AutoSize = True
        Me.lblBOMBuildQty.Location = New System.Drawing.Point(105, 15)
        Me.lblBOMBuildQty.Name = "lblBOMBuildQty"
        Me.lblBOMBuildQty.Size = New System.Drawing.Size(13, 13)
        Me.lblBOMBuildQty.TabIndex = 1
        Me.lblBOMBuildQty.Text = "1"
        '
        'tpUpsellItems
        '
        Me.tpUpsellItems.Controls.Add(Me.Panel4)
        Me.tpUpsellItems.Controls.Add(Me.Panel3)
        Me.tpUpsellItems.Location = New System.Drawing.Point(4, 40)
        Me.tpUpsellItems.Name = "tpUpsellItems"
        Me.tpUpsellItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUpsellItems.Size = New System.Drawing.Size(1076, 410)
        Me.tpUpsellItems.TabIndex = 13
        Me.tpUpsellItems.Text = "Related Items"
        Me.tpUpsellItems.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.fgUpsellItems)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 40)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1070, 367)
        Me.Panel4.TabIndex = 6
        '
        'fgUpsellItems
        '
        Me.fgUpsellItems.AllowEditing = False
        Me.fgUpsellItems.AllowFiltering = True
        Me.fgUpsellItems.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgUpsellItems.ColumnInfo = "1,0,0,0,0,105,Columns:0{Visible:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgUpsellItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgUpsellItems.ExtendLastCol = True
        Me.fgUpsellItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgUpsellItems.Location = New System.Drawing.Point(0, 0)
        Me.fgUpsellItems.Name = "fgUpsellItems"
        Me.fgUpsellItems.Rows.Count = 2
        Me.fgUpsellItems.Rows.DefaultSize = 21
        Me.fgUpsellItems.Size = New System.Drawing.Size(1070, 367)
        Me.fgUpsellItems.StyleInfo = resources.GetString("fgUpsellItems.StyleInfo")
        Me.fgUpsellItems.TabIndex = 4
        Me.fgUpsellItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1070, 37)
        Me.Panel3.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label5.Location = New System.Drawing.Point(11, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(498, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Use Proportionate Qty: Change the Recommended Quantity Proportionate to the Sales " & _
    "Quantity"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(861, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(203, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Check Boxes To Auto-Invoke Reminder"
        '
        'tpVendors
        '
        Me.tpVendors.Controls.Add(Me.fgVendors)
        Me.tpVendors.Location = New System.Drawing.Point(4, 40)
        Me.tpVendors.Name = "tpVendors"
        Me.tpVendors.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVendors.Size = New System.Drawing.Size(1076, 410)
        Me.tpVendors.TabIndex = 14
        Me.tpVendors.Text = "#Vend#"
        Me.tpVendors.UseVisualStyleBackColor = True
        '
        'fgVendors
        '
        Me.fgVendors.AllowEditing = False
        Me.fgVendors.AllowFiltering = True
        Me.fgVendors.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgVendors.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgVendors.ExtendLastCol = True
        Me.fgVendors.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgVendors.Location = New System.Drawing.Point(3, 3)
        Me.fgVendors.Name = "fgVendors"
        Me.fgVendors.Rows.DefaultSize = 21
        Me.fgVendors.Size = New System.Drawing.Size(1070, 404)
        Me.fgVendors.StyleInfo = resources.GetString("fgVendors.StyleInfo")
        Me.fgVendors.TabIndex = 4
        Me.fgVendors.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpCustomers
        '
        Me.tpCustomers.Controls.Add(Me.fgCustomers)
        Me.tpCustomers.Location = New System.Drawing.Point(4, 40)
        Me.tpCustomers.Name = "tpCustomers"
        Me.tpCustomers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCustomers.Size = New System.Drawing.Size(1076, 410)
        Me.tpCustomers.TabIndex = 25
        Me.tpCustomers.Text = "#Cust#"
        Me.tpCustomers.UseVisualStyleBackColor = True
        '
        'fgCustomers
        '
        Me.fgCustomers.AllowDelete = True
        Me.fgCustomers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgCustomers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgCustomers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgCustomers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgCustomers.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgCustomers.ExtendLastCol = True
        Me.fgCustomers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.fgCustomers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgCustomers.Location = New System.Drawing.Point(3, 3)
        Me.fgCustomers.Name = "fgCustomers"
        Me.fgCustomers.Rows.Count = 20
        Me.fgCustomers.Rows.DefaultSize = 21
        Me.fgCustomers.Size = New System.Drawing.Size(1070, 404)
        Me.fgCustomers.StyleInfo = resources.GetString("fgCustomers.StyleInfo")
        Me.fgCustomers.TabIndex = 12
        Me.fgCustomers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpTrends
        '
        Me.tpTrends.Controls.Add(Me.C1Chart1)
        Me.tpTrends.Location = New System.Drawing.Point(4, 40)
        Me.tpTrends.Name = "tpTrends"
        Me.tpTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTrends.Size = New System.Drawing.Size(1076, 410)
        Me.tpTrends.TabIndex = 21
        Me.tpTrends.Text = "Trends"
        Me.tpTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(1070, 404)
        Me.C1Chart1.TabIndex = 4
        '
        'tpNotes
        '
        Me.tpNotes.Controls.Add(Me.txtNotes)
        Me.tpNotes.Controls.Add(Me.fgNotes)
        Me.tpNotes.Location = New System.Drawing.Point(4, 40)
        Me.tpNotes.Name = "tpNotes"
        Me.tpNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNotes.Size = New System.Drawing.Size(1076, 410)
        Me.tpNotes.TabIndex = 15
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
        Me.txtNotes.Size = New System.Drawing.Size(1070, 404)
        Me.txtNotes.TabIndex = 3
        '
        'fgNotes
        '
        Me.fgNotes.AllowEditing = False
        Me.fgNotes.AllowFiltering = True
        Me.fgNotes.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgNotes.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgNotes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgNotes.Location = New System.Drawing.Point(3, 135)
        Me.fgNotes.Name = "fgNotes"
        Me.fgNotes.Rows.DefaultSize = 21
        Me.fgNotes.Size = New System.Drawing.Size(983, 167)
        Me.fgNotes.StyleInfo = resources.GetString("fgNotes.StyleInfo")
        Me.fgNotes.TabIndex = 4
        Me.fgNotes.Visible = False
        Me.fgNotes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpExtendedDesc
        '
        Me.tpExtendedDesc.Controls.Add(Me.txtExtendedDesc)
        Me.tpExtendedDesc.Controls.Add(Me.fgExtendedDesc)
        Me.tpExtendedDesc.Location = New System.Drawing.Point(4, 40)
        Me.tpExtendedDesc.Name = "tpExtendedDesc"
        Me.tpExtendedDesc.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExtendedDesc.Size = New System.Drawing.Size(1076, 410)
        Me.tpExtendedDesc.TabIndex = 20
        Me.tpExtendedDesc.Text = "Extended Description"
        Me.tpExtendedDesc.UseVisualStyleBackColor = True
        '
        'txtExtendedDesc
        '
        Me.txtExtendedDesc.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtExtendedDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExtendedDesc.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtExtendedDesc.Location = New System.Drawing.Point(3, 3)
        Me.txtExtendedDesc.Name = "txtExtendedDesc"
        Me.txtExtendedDesc.Options.Printing.PrintPreviewFormKind = DevExpress.XtraRichEdit.PrintPreviewFormKind.Bar
        Me.txtExtendedDesc.ReadOnly = True
        Me.txtExtendedDesc.Size = New System.Drawing.Size(1070, 404)
        Me.txtExtendedDesc.TabIndex = 14
        '
        'fgExtendedDesc
        '
        Me.fgExtendedDesc.AllowEditing = False
        Me.fgExtendedDesc.AllowFiltering = True
        Me.fgExtendedDesc.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgExtendedDesc.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgExtendedDesc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExtendedDesc.Location = New System.Drawing.Point(7, 124)
        Me.fgExtendedDesc.Name = "fgExtendedDesc"
        Me.fgExtendedDesc.Rows.DefaultSize = 21
        Me.fgExtendedDesc.Size = New System.Drawing.Size(983, 167)
        Me.fgExtendedDesc.StyleInfo = resources.GetString("fgExtendedDesc.StyleInfo")
        Me.fgExtendedDesc.TabIndex = 5
        Me.fgExtendedDesc.Visible = False
        Me.fgExtendedDesc.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpFiles
        '
        Me.tpFiles.Controls.Add(Me.lvwFiles)
        Me.tpFiles.Controls.Add(Me.tbarFiles)
        Me.tpFiles.Location = New System.Drawing.Point(4, 40)
        Me.tpFiles.Name = "tpFiles"
        Me.tpFiles.Size = New System.Drawing.Size(1076, 410)
        Me.tpFiles.TabIndex = 17
        Me.tpFiles.Text = "Files"
        Me.tpFiles.UseVisualStyleBackColor = True
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colModified, Me.colType, Me.clhSize, Me.colUsername, Me.colAttachOn})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(0, 25)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(1076, 385)
        Me.lvwFiles.TabIndex = 6
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 225
        '
        'colModified
        '
        Me.colModified.Text = "Date Modified"
        Me.colModified.Width = 140
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 90
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 80
        '
        'colUsername
        '
        Me.colUsername.Text = "User"
        Me.colUsername.Width = 90
        '
        'colAttachOn
        '
        Me.colAttachOn.Text = "Attach On"
        Me.colAttachOn.Width = 150
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFEmail, Me.ToolStripSeparator5, Me.ToolStripLabel2, Me.cboDocTypes})
        Me.tbarFiles.Location = New System.Drawing.Point(0, 0)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(1076, 25)
        Me.tbarFiles.TabIndex = 5
        Me.tbarFiles.Text = "ToolStrip2"
        '
        'btnFEmail
        '
        Me.btnFEmail.Image = My.Resources.Resources.Email
        Me.btnFEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEmail.Name = "btnFEmail"
        Me.btnFEmail.Size = New System.Drawing.Size(84, 22)
        Me.btnFEmail.Text = "Email Now"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(121, 22)
        Me.ToolStripLabel2.Text = "Attach To Email With:"
        '
        'cboDocTypes
        '
        Me.cboDocTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocTypes.Items.AddRange(New Object() {"All Sales Documents", "Sales Invoices Only", "Sales Orders Only", "Sales Quotes Only"})
        Me.cboDocTypes.Name = "cboDocTypes"
        Me.cboDocTypes.Size = New System.Drawing.Size(150, 25)
        '
        'tpActivity
        '
        Me.tpActivity.Controls.Add(Me.fgActivity)
        Me.tpActivity.Location = New System.Drawing.Point(4, 40)
        Me.tpActivity.Name = "tpActivity"
        Me.tpActivity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpActivity.Size = New System.Drawing.Size(1076, 410)
        Me.tpActivity.TabIndex = 19
        Me.tpActivity.Text = "Activity"
        Me.tpActivity.UseVisualStyleBackColor = True
        '
        'fgActivity
        '
        Me.fgActivity.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgActivity.AllowEditing = False
        Me.fgActivity.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgActivity.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgActivity.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgActivity.ExtendLastCol = True
        Me.fgActivity.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgActivity.Location = New System.Drawing.Point(3, 3)
        Me.fgActivity.Name = "fgActivity"
        Me.fgActivity.Rows.DefaultSize = 21
        Me.fgActivity.Size = New System.Drawing.Size(1070, 404)
        Me.fgActivity.StyleInfo = resources.GetString("fgActivity.StyleInfo")
        Me.fgActivity.TabIndex = 5
        Me.fgActivity.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpManufacturing
        '
        Me.tpManufacturing.Controls.Add(Me.tcBOM)
        Me.tpManufacturing.Controls.Add(Me.Panel1)
        Me.tpManufacturing.Location = New System.Drawing.Point(4, 40)
        Me.tpManufacturing.Name = "tpManufacturing"
        Me.tpManufacturing.Padding = New System.Windows.Forms.Padding(3)
        Me.tpManufacturing.Size = New System.Drawing.Size(1076, 410)
        Me.tpManufacturing.TabIndex = 22
        Me.tpManufacturing.Text = "BOM"
        Me.tpManufacturing.UseVisualStyleBackColor = True
        '
        'tcBOM
        '
        Me.tcBOM.Controls.Add(Me.tpgInventory)
        Me.tcBOM.Controls.Add(Me.tpgLabour)
        Me.tcBOM.Controls.Add(Me.tpgMachinery)
        Me.tcBOM.Controls.Add(Me.tpgOverheads)
        Me.tcBOM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcBOM.Location = New System.Drawing.Point(3, 75)
        Me.tcBOM.Name = "tcBOM"
        Me.tcBOM.Padding = New System.Drawing.Point(95, 3)
        Me.tcBOM.SelectedIndex = 0
        Me.tcBOM.Size = New System.Drawing.Size(1070, 332)
        Me.tcBOM.TabIndex = 6
        '
        'tpgInventory
        '
        Me.tpgInventory.Controls.Add(Me.fgManInventory)
        Me.tpgInventory.Location = New System.Drawing.Point(4, 22)
        Me.tpgInventory.Name = "tpgInventory"
        Me.tpgInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInventory.Size = New System.Drawing.Size(1062, 306)
        Me.tpgInventory.TabIndex = 15
        Me.tpgInventory.Text = "Inventory"
        Me.tpgInventory.UseVisualStyleBackColor = True
        '
        'fgManInventory
        '
        Me.fgManInventory.AllowEditing = False
        Me.fgManInventory.AllowFiltering = True
        Me.fgManInventory.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgManInventory.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgManInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgManInventory.ExtendLastCol = True
        Me.fgManInventory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgManInventory.Location = New System.Drawing.Point(3, 3)
        Me.fgManInventory.Name = "fgManInventory"
        Me.fgManInventory.Rows.DefaultSize = 21
        Me.fgManInventory.Size = New System.Drawing.Size(1056, 300)
        Me.fgManInventory.StyleInfo = resources.GetString("fgManInventory.StyleInfo")
        Me.fgManInventory.TabIndex = 6
        Me.fgManInventory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpgLabour
        '
        Me.tpgLabour.Controls.Add(Me.fgManLabour)
        Me.tpgLabour.Location = New System.Drawing.Point(4, 22)
        Me.tpgLabour.Name = "tpgLabour"
        Me.tpgLabour.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLabour.Size = New System.Drawing.Size(1062, 306)
        Me.tpgLabour.TabIndex = 11
        Me.tpgLabour.Text = "Labour"
        Me.tpgLabour.UseVisualStyleBackColor = True
        '
        'fgManLabour
        '
        Me.fgManLabour.AllowEditing = False
        Me.fgManLabour.AllowFiltering = True
        Me.fgManLabour.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgManLabour.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgManLabour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgManLabour.ExtendLastCol = True
        Me.fgManLabour.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgManLabour.Location = New System.Drawing.Point(3, 3)
        Me.fgManLabour.Name = "fgManLabour"
        Me.fgManLabour.Rows.DefaultSize = 21
        Me.fgManLabour.Size = New System.Drawing.Size(1156, 300)
        Me.fgManLabour.StyleInfo = resources.GetString("fgManLabour.StyleInfo")
        Me.fgManLabour.TabIndex = 7
        Me.fgManLabour.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpgMachinery
        '
        Me.tpgMachinery.Controls.Add(Me.fgManMachinery)
        Me.tpgMachinery.Location = New System.Drawing.Point(4, 22)
        Me.tpgMachinery.Name = "tpgMachinery"
        Me.tpgMachinery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMachinery.Size = New System.Drawing.Size(1062, 306)
        Me.tpgMachinery.TabIndex = 17
        Me.tpgMachinery.Text = "Machinery"
        Me.tpgMachinery.UseVisualStyleBackColor = True
        '
        'fgManMachinery
        '
        Me.fgManMachinery.AllowEditing = False
        Me.fgManMachinery.AllowFiltering = True
        Me.fgManMachinery.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgManMachinery.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgManMachinery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgManMachinery.ExtendLastCol = True
        Me.fgManMachinery.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgManMachinery.Location = New System.Drawing.Point(3, 3)
        Me.fgManMachinery.Name = "fgManMachinery"
        Me.fgManMachinery.Rows.DefaultSize = 21
        Me.fgManMachinery.Size = New System.Drawing.Size(1156, 300)
        Me.fgManMachinery.StyleInfo = resources.GetString("fgManMachinery.StyleInfo")
        Me.fgManMachinery.TabIndex = 7
        Me.fgManMachinery.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tpgOverheads
        '
        Me.tpgOverheads.Controls.Add(Me.fgManOverhead)
        Me.tpgOverheads.Location = New System.Drawing.Point(4, 22)
        Me.tpgOverheads.Name = "tpgOverheads"
        Me.tpgOverheads.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOverheads.Size = New System.Drawing.Size(1062, 306)
        Me.tpgOverheads.TabIndex = 18
        Me.tpgOverheads.Text = "Recovery Costs"
        Me.tpgOverheads.UseVisualStyleBackColor = True
        '
        'fgManOverhead
        '
        Me.fgManOverhead.AllowEditing = False
        Me.fgManOverhead.AllowFiltering = True
        Me.fgManOverhead.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgManOverhead.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgManOverhead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgManOverhead.ExtendLastCol = True
        Me.fgManOverhead.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgManOverhead.Location = New System.Drawing.Point(3, 3)
        Me.fgManOverhead.Name = "fgManOverhead"
        Me.fgManOverhead.Rows.DefaultSize = 21
        Me.fgManOverhead.Size = New System.Drawing.Size(1156, 300)
        Me.fgManOverhead.StyleInfo = resources.GetString("fgManOverhead.StyleInfo")
        Me.fgManOverhead.TabIndex = 7
        Me.fgManOverhead.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dtpManRevDate)
        Me.Panel1.Controls.Add(Me.nudManQty)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtManLoc)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtManDesc)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1070, 72)
        Me.Panel1.TabIndex = 4
        '
        'dtpManRevDate
        '
        Me.dtpManRevDate.Enabled = False
        Me.dtpManRevDate.Location = New System.Drawing.Point(438, 11)
        Me.dtpManRevDate.Name = "dtpManRevDate"
        Me.dtpManRevDate.Size = New System.Drawing.Size(153, 22)
        Me.dtpManRevDate.TabIndex = 2
        '
        'nudManQty
        '
        Me.nudManQty.BackColor = System.Drawing.SystemColors.Window
        Me.nudManQty.DecimalPlaces = 4
        Me.nudManQty.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudManQty.Location = New System.Drawing.Point(438, 39)
        Me.nudManQty.Maximum = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.nudManQty.Name = "nudManQty"
        Me.nudManQty.ReadOnly = True
        Me.nudManQty.Size = New System.Drawing.Size(153, 22)
        Me.nudManQty.TabIndex = 3
        Me.nudManQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(348, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Build Quantity:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(348, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Revision Date:"
        '
        'txtManLoc
        '
        Me.txtManLoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtManLoc.Location = New System.Drawing.Point(89, 40)
        Me.txtManLoc.Name = "txtManLoc"
        Me.txtManLoc.ReadOnly = True
        Me.txtManLoc.Size = New System.Drawing.Size(215, 22)
        Me.txtManLoc.TabIndex = 1
        Me.txtManLoc.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Location:"
        '
        'txtManDesc
        '
        Me.txtManDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtManDesc.Location = New System.Drawing.Point(89, 11)
        Me.txtManDesc.Name = "txtManDesc"
        Me.txtManDesc.ReadOnly = True
        Me.txtManDesc.Size = New System.Drawing.Size(215, 22)
        Me.txtManDesc.TabIndex = 0
        Me.txtManDesc.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Description:"
        '
        'tpInternalRequisitions
        '
        Me.tpInternalRequisitions.Controls.Add(Me.fgcInternalRequisitions)
        Me.tpInternalRequisitions.Location = New System.Drawing.Point(4, 40)
        Me.tpInternalRequisitions.Name = "tpInternalRequisitions"
        Me.tpInternalRequisitions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInternalRequisitions.Size = New System.Drawing.Size(1076, 410)
        Me.tpInternalRequisitions.TabIndex = 23
        Me.tpInternalRequisitions.Text = "Internal Requisitions"
        Me.tpInternalRequisitions.UseVisualStyleBackColor = True
        '
        'tpBranchTransferOrders
        '
        Me.tpBranchTransferOrders.Controls.Add(Me.fgcBranchTransferOrders)
        Me.tpBranchTransferOrders.Location = New System.Drawing.Point(4, 40)
        Me.tpBranchTransferOrders.Name = "tpBranchTransferOrders"
        Me.tpBranchTransferOrders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBranchTransferOrders.Size = New System.Drawing.Size(1076, 410)
        Me.tpBranchTransferOrders.TabIndex = 26
        Me.tpBranchTransferOrders.Text = "Branch Transfer Orders"
        Me.tpBranchTransferOrders.UseVisualStyleBackColor = True
        '
        'tpSerialLotNumbers
        '
        Me.tpSerialLotNumbers.Controls.Add(Me.fgSerialLotNumbers)
        Me.tpSerialLotNumbers.Location = New System.Drawing.Point(4, 40)
        Me.tpSerialLotNumbers.Name = "tpSerialLotNumbers"
        Me.tpSerialLotNumbers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSerialLotNumbers.Size = New System.Drawing.Size(1076, 410)
        Me.tpSerialLotNumbers.TabIndex = 24
        Me.tpSerialLotNumbers.Text = "Serial / Lot"
        Me.tpSerialLotNumbers.UseVisualStyleBackColor = True
        '
        'fgSerialLotNumbers
        '
        Me.fgSerialLotNumbers.AllowEditing = False
        Me.fgSerialLotNumbers.AllowFiltering = True
        Me.fgSerialLotNumbers.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgSerialLotNumbers.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgSerialLotNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgSerialLotNumbers.ExtendLastCol = True
        Me.fgSerialLotNumbers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgSerialLotNumbers.Location = New System.Drawing.Point(3, 3)
        Me.fgSerialLotNumbers.Name = "fgSerialLotNumbers"
        Me.fgSerialLotNumbers.Rows.DefaultSize = 21
        Me.fgSerialLotNumbers.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.fgSerialLotNumbers.Size = New System.Drawing.Size(1070, 404)
        Me.fgSerialLotNumbers.StyleInfo = resources.GetString("fgSerialLotNumbers.StyleInfo")
        Me.fgSerialLotNumbers.TabIndex = 7
        Me.fgSerialLotNumbers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'mnuColumns
        '
        Me.mnuColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mnuColumns.Name = "mnuColumns"
        Me.mnuColumns.Size = New System.Drawing.Size(183, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.CheckOnClick = True
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'fgLocations
        '
        Me.fgLocations.AllowEditing = False
        Me.fgLocations.AllowFiltering = True
        Me.fgLocations.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:42;Style:""Font:Segoe UI, 8.25pt;ImageAlign:RightCenter;""" & _
    ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgLocations.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgLocations.Location = New System.Drawing.Point(3, 3)
        Me.fgLocations.Name = "fgLocations"
        Me.fgLocations.Rows.Count = 1
        Me.fgLocations.Rows.DefaultSize = 21
        Me.fgLocations.Size = New System.Drawing.Size(1070, 422)
        Me.fgLocations.StyleInfo = resources.GetString("fgLocations.StyleInfo")
        Me.fgLocations.TabIndex = 0
        Me.fgLocations.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'fgcSales
        '
        Me.fgcSales.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcSales.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcSales.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcSales.Grid.AllowEditing = False
        Me.fgcSales.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcSales.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcSales.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcSales.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcSales.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcSales.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcSales.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcSales.Grid.Name = ""
        Me.fgcSales.Grid.Rows.DefaultSize = 21
        Me.fgcSales.Grid.Rows.Fixed = 2
        Me.fgcSales.Grid.ShowCursor = True
        Me.fgcSales.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcSales.Grid.StyleInfo = resources.GetString("fgcSales.Grid.StyleInfo")
        Me.fgcSales.Grid.TabIndex = 1
        Me.fgcSales.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcSales.Image = Nothing
        Me.fgcSales.Location = New System.Drawing.Point(3, 3)
        Me.fgcSales.Name = "fgcSales"
        Me.fgcSales.ShowGroups = True
        Me.fgcSales.Size = New System.Drawing.Size(1070, 422)
        Me.fgcSales.TabIndex = 9
        Me.fgcSales.TabStop = False
        '
        'fgcSalesOrders
        '
        Me.fgcSalesOrders.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcSalesOrders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcSalesOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcSalesOrders.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcSalesOrders.Grid.AllowEditing = False
        Me.fgcSalesOrders.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcSalesOrders.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcSalesOrders.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcSalesOrders.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcSalesOrders.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcSalesOrders.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcSalesOrders.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcSalesOrders.Grid.Name = ""
        Me.fgcSalesOrders.Grid.Rows.DefaultSize = 21
        Me.fgcSalesOrders.Grid.Rows.Fixed = 2
        Me.fgcSalesOrders.Grid.ShowCursor = True
        Me.fgcSalesOrders.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcSalesOrders.Grid.StyleInfo = resources.GetString("fgcSalesOrders.Grid.StyleInfo")
        Me.fgcSalesOrders.Grid.TabIndex = 1
        Me.fgcSalesOrders.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcSalesOrders.Image = Nothing
        Me.fgcSalesOrders.Location = New System.Drawing.Point(3, 3)
        Me.fgcSalesOrders.Name = "fgcSalesOrders"
        Me.fgcSalesOrders.ShowGroups = True
        Me.fgcSalesOrders.Size = New System.Drawing.Size(1070, 422)
        Me.fgcSalesOrders.TabIndex = 6
        Me.fgcSalesOrders.TabStop = False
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
        Me.fgcQuotes.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcQuotes.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcQuotes.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcQuotes.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcQuotes.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcQuotes.Grid.Name = ""
        Me.fgcQuotes.Grid.Rows.DefaultSize = 21
        Me.fgcQuotes.Grid.Rows.Fixed = 2
        Me.fgcQuotes.Grid.ShowCursor = True
        Me.fgcQuotes.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcQuotes.Grid.StyleInfo = resources.GetString("fgcQuotes.Grid.StyleInfo")
        Me.fgcQuotes.Grid.TabIndex = 1
        Me.fgcQuotes.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcQuotes.Image = Nothing
        Me.fgcQuotes.Location = New System.Drawing.Point(3, 3)
        Me.fgcQuotes.Name = "fgcQuotes"
        Me.fgcQuotes.ShowGroups = True
        Me.fgcQuotes.Size = New System.Drawing.Size(1070, 422)
        Me.fgcQuotes.TabIndex = 5
        Me.fgcQuotes.TabStop = False
        '
        'fgcStockAging
        '
        Me.fgcStockAging.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcStockAging.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcStockAging.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcStockAging.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcStockAging.Grid.AllowEditing = False
        Me.fgcStockAging.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcStockAging.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcStockAging.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcStockAging.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcStockAging.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcStockAging.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcStockAging.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcStockAging.Grid.Name = ""
        Me.fgcStockAging.Grid.Rows.DefaultSize = 21
        Me.fgcStockAging.Grid.Rows.Fixed = 2
        Me.fgcStockAging.Grid.ShowCursor = True
        Me.fgcStockAging.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcStockAging.Grid.StyleInfo = resources.GetString("fgcStockAging.Grid.StyleInfo")
        Me.fgcStockAging.Grid.TabIndex = 1
        Me.fgcStockAging.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcStockAging.Image = Nothing
        Me.fgcStockAging.Location = New System.Drawing.Point(3, 3)
        Me.fgcStockAging.Name = "fgcStockAging"
        Me.fgcStockAging.ShowGroups = True
        Me.fgcStockAging.Size = New System.Drawing.Size(1070, 422)
        Me.fgcStockAging.TabIndex = 8
        Me.fgcStockAging.TabStop = False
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
        Me.fgcPurchases.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcPurchases.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcPurchases.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcPurchases.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcPurchases.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcPurchases.Grid.Name = ""
        Me.fgcPurchases.Grid.Rows.DefaultSize = 21
        Me.fgcPurchases.Grid.Rows.Fixed = 2
        Me.fgcPurchases.Grid.ShowCursor = True
        Me.fgcPurchases.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcPurchases.Grid.StyleInfo = resources.GetString("fgcPurchases.Grid.StyleInfo")
        Me.fgcPurchases.Grid.TabIndex = 1
        Me.fgcPurchases.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcPurchases.Image = Nothing
        Me.fgcPurchases.Location = New System.Drawing.Point(3, 3)
        Me.fgcPurchases.Name = "fgcPurchases"
        Me.fgcPurchases.ShowGroups = True
        Me.fgcPurchases.Size = New System.Drawing.Size(1070, 422)
        Me.fgcPurchases.TabIndex = 10
        Me.fgcPurchases.TabStop = False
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
        Me.fgcOrders.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcOrders.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcOrders.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcOrders.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcOrders.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcOrders.Grid.Name = ""
        Me.fgcOrders.Grid.Rows.DefaultSize = 21
        Me.fgcOrders.Grid.Rows.Fixed = 2
        Me.fgcOrders.Grid.ShowCursor = True
        Me.fgcOrders.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcOrders.Grid.StyleInfo = resources.GetString("fgcOrders.Grid.StyleInfo")
        Me.fgcOrders.Grid.TabIndex = 1
        Me.fgcOrders.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcOrders.Image = Nothing
        Me.fgcOrders.Location = New System.Drawing.Point(3, 3)
        Me.fgcOrders.Name = "fgcOrders"
        Me.fgcOrders.ShowGroups = True
        Me.fgcOrders.Size = New System.Drawing.Size(1070, 422)
        Me.fgcOrders.TabIndex = 11
        Me.fgcOrders.TabStop = False
        '
        'fgcTransactions
        '
        Me.fgcTransactions.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcTransactions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcTransactions.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcTransactions.Grid.AllowEditing = False
        Me.fgcTransactions.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcTransactions.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcTransactions.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcTransactions.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcTransactions.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcTransactions.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcTransactions.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcTransactions.Grid.Name = ""
        Me.fgcTransactions.Grid.Rows.DefaultSize = 21
        Me.fgcTransactions.Grid.Rows.Fixed = 2
        Me.fgcTransactions.Grid.ShowCursor = True
        Me.fgcTransactions.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcTransactions.Grid.StyleInfo = resources.GetString("fgcTransactions.Grid.StyleInfo")
        Me.fgcTransactions.Grid.TabIndex = 1
        Me.fgcTransactions.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcTransactions.Image = Nothing
        Me.fgcTransactions.Location = New System.Drawing.Point(3, 3)
        Me.fgcTransactions.Name = "fgcTransactions"
        Me.fgcTransactions.ShowGroups = True
        Me.fgcTransactions.Size = New System.Drawing.Size(1070, 422)
        Me.fgcTransactions.TabIndex = 12
        Me.fgcTransactions.TabStop = False
        '
        'fgcProfit
        '
        Me.fgcProfit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcProfit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcProfit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcProfit.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcProfit.Grid.AllowEditing = False
        Me.fgcProfit.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcProfit.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcProfit.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcProfit.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcProfit.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcProfit.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcProfit.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcProfit.Grid.Name = ""
        Me.fgcProfit.Grid.Rows.DefaultSize = 21
        Me.fgcProfit.Grid.Rows.Fixed = 2
        Me.fgcProfit.Grid.ShowCursor = True
        Me.fgcProfit.Grid.Size = New System.Drawing.Size(1066, 381)
        Me.fgcProfit.Grid.StyleInfo = resources.GetString("fgcProfit.Grid.StyleInfo")
        Me.fgcProfit.Grid.TabIndex = 1
        Me.fgcProfit.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcProfit.Image = Nothing
        Me.fgcProfit.Location = New System.Drawing.Point(3, 3)
        Me.fgcProfit.Name = "fgcProfit"
        Me.fgcProfit.ShowGroups = True
        Me.fgcProfit.Size = New System.Drawing.Size(1070, 422)
        Me.fgcProfit.TabIndex = 13
        Me.fgcProfit.TabStop = False
        '
        'fgcInternalRequisitions
        '
        Me.fgcInternalRequisitions.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcInternalRequisitions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcInternalRequisitions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcInternalRequisitions.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcInternalRequisitions.Grid.AllowEditing = False
        Me.fgcInternalRequisitions.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcInternalRequisitions.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcInternalRequisitions.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcInternalRequisitions.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcInternalRequisitions.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcInternalRequisitions.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcInternalRequisitions.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcInternalRequisitions.Grid.Name = ""
        Me.fgcInternalRequisitions.Grid.Rows.DefaultSize = 21
        Me.fgcInternalRequisitions.Grid.Rows.Fixed = 2
        Me.fgcInternalRequisitions.Grid.ShowCursor = True
        Me.fgcInternalRequisitions.Grid.Size = New System.Drawing.Size(1066, 363)
        Me.fgcInternalRequisitions.Grid.StyleInfo = resources.GetString("fgcInternalRequisitions.Grid.StyleInfo")
        Me.fgcInternalRequisitions.Grid.TabIndex = 1
        Me.fgcInternalRequisitions.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcInternalRequisitions.Image = Nothing
        Me.fgcInternalRequisitions.Location = New System.Drawing.Point(3, 3)
        Me.fgcInternalRequisitions.Name = "fgcInternalRequisitions"
        Me.fgcInternalRequisitions.ShowGroups = True
        Me.fgcInternalRequisitions.Size = New System.Drawing.Size(1070, 404)
        Me.fgcInternalRequisitions.TabIndex = 6
        Me.fgcInternalRequisitions.TabStop = False
        '
        'fgcBranchTransferOrders
        '
        Me.fgcBranchTransferOrders.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcBranchTransferOrders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcBranchTransferOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcBranchTransferOrders.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcBranchTransferOrders.Grid.AllowEditing = False
        Me.fgcBranchTransferOrders.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.fgcBranchTransferOrders.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcBranchTransferOrders.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgcBranchTransferOrders.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcBranchTransferOrders.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcBranchTransferOrders.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcBranchTransferOrders.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcBranchTransferOrders.Grid.Name = ""
        Me.fgcBranchTransferOrders.Grid.Rows.DefaultSize = 21
        Me.fgcBranchTransferOrders.Grid.Rows.Fixed = 2
        Me.fgcBranchTransferOrders.Grid.ShowCursor = True
        Me.fgcBranchTransferOrders.Grid.Size = New System.Drawing.Size(1066, 363)
        Me.fgcBranchTransferOrders.Grid.StyleInfo = resources.GetString("fgcBranchTransferOrders.Grid.StyleInfo")
        Me.fgcBranchTransferOrders.Grid.TabIndex = 1
        Me.fgcBranchTransferOrders.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcBranchTransferOrders.Image = Nothing
        Me.fgcBranchTransferOrders.Location = New System.Drawing.Point(3, 3)
        Me.fgcBranchTransferOrders.Name = "fgcBranchTransferOrders"
        Me.fgcBranchTransferOrders.ShowGroups = True
        Me.fgcBranchTransferOrders.Size = New System.Drawing.Size(1070, 404)
        Me.fgcBranchTransferOrders.TabIndex = 7
        Me.fgcBranchTransferOrders.TabStop = False
        '
        'frmBrowserInv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1134, 579)
        Me.Controls.Add(Me.tcBrowser)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 250)
        Me.Name = "frmBrowserInv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventory Enquiries"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.gbxVendFilter.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.gbxCustFilter.ResumeLayout(False)
        Me.pnlCustFilter.ResumeLayout(False)
        Me.pnlCustFilter.PerformLayout()
        Me.pnlDateCriteria.ResumeLayout(False)
        Me.pnlDateCriteria.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.tcBrowser.ResumeLayout(False)
        Me.tpInformation.ResumeLayout(False)
        CType(Me.fgInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPricelist.ResumeLayout(False)
        CType(Me.fgPricelists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLocations.ResumeLayout(False)
        Me.tpSales.ResumeLayout(False)
        Me.tpSalesOrder.ResumeLayout(False)
        Me.tpQuotes.ResumeLayout(False)
        Me.tpStockAging.ResumeLayout(False)
        Me.tpPurchases.ResumeLayout(False)
        Me.tpOpenOrders.ResumeLayout(False)
        Me.tpTransactions.ResumeLayout(False)
        Me.tpProfitability.ResumeLayout(False)
        Me.tpTargets.ResumeLayout(False)
        CType(Me.fgTargets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBOM.ResumeLayout(False)
        CType(Me.fgBOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tpUpsellItems.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.fgUpsellItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tpVendors.ResumeLayout(False)
        CType(Me.fgVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustomers.ResumeLayout(False)
        CType(Me.fgCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNotes.ResumeLayout(False)
        Me.tpNotes.PerformLayout()
        CType(Me.fgNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpExtendedDesc.ResumeLayout(False)
        CType(Me.fgExtendedDesc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFiles.ResumeLayout(False)
        Me.tpFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.tpActivity.ResumeLayout(False)
        CType(Me.fgActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpManufacturing.ResumeLayout(False)
        Me.tcBOM.ResumeLayout(False)
        Me.tpgInventory.ResumeLayout(False)
        CType(Me.fgManInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgLabour.ResumeLayout(False)
        CType(Me.fgManLabour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMachinery.ResumeLayout(False)
        CType(Me.fgManMachinery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgOverheads.ResumeLayout(False)
        CType(Me.fgManOverhead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudManQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpInternalRequisitions.ResumeLayout(False)
        Me.tpBranchTransferOrders.ResumeLayout(False)
        Me.tpSerialLotNumbers.ResumeLayout(False)
        CType(Me.fgSerialLotNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuColumns.ResumeLayout(False)
        CType(Me.fgLocations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcSales.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcSalesOrders.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcQuotes.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcQuotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcStockAging.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcStockAging, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcPurchases.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcOrders.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcTransactions.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcProfit.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcProfit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcInternalRequisitions.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcInternalRequisitions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcBranchTransferOrders.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcBranchTransferOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
