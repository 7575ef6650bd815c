Namespace NorreLio.PalladiumEnterprise
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim nodHome As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Obberen Enterprise", 0, 0)
        Dim nodGL As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("General Ledger", 5, 5)
        Dim nodAP As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Accounts Payable", 22, 22)
        Dim nodAR As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Accounts Receivable", 23, 23)
        Dim nodINV As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Inventory", 25, 25)
        Dim nodWarehouse As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Warehouse", 30, 30)
        Dim nodManufacture As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manufacturing", 28, 28)
        Dim nodPOS As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Point Of Sale", 27, 27)
        Dim nodBusiness As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Business", 31, 31)
        Dim nodSMS As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SMS", 26, 26)
        Dim nodFA As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fixed Assets", 32, 32)
        Dim nodSummary As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summary", 16, 16)
        Dim nodControl As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Control Panel", 1, 1)
        Dim nodHelp As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Help", 2, 2)
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSaveAs = New System.Windows.Forms.ToolStripButton
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.btnBackSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.btnBackup = New System.Windows.Forms.ToolStripButton
        Me.btnRestore = New System.Windows.Forms.ToolStripButton
        Me.btnRestoreAs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnVPNRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPriceCheck = New System.Windows.Forms.ToolStripButton
        Me.btnCalculator = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCloseWindows = New System.Windows.Forms.ToolStripButton
        Me.btnResetPanels = New System.Windows.Forms.ToolStripButton
        Me.tssDashboard = New System.Windows.Forms.ToolStripSeparator
        Me.tsddDashboard = New System.Windows.Forms.ToolStripDropDownButton
        Me.MainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AccountsPayableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AccountsReceivableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WarehouseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BusinessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tssCompany = New System.Windows.Forms.ToolStripSeparator
        Me.tsddCompany = New System.Windows.Forms.ToolStripDropDownButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblRegCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslUser = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslServer = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblExclusive = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslDB = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.imgMenus = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnlMainRear = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.mnuNotVisable = New System.Windows.Forms.MenuStrip
        Me.pnlMain = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.pnlBottom = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.C1DockingTab3 = New C1.Win.C1Command.C1DockingTab
        Me.C1DockingTabPage7 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopPI = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage8 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopPO = New System.Windows.Forms.ListView
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage9 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopRQ = New System.Windows.Forms.ListView
        Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage10 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopPAY = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage11 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopINV = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage12 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopSO = New System.Windows.Forms.ListView
        Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader43 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader44 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader45 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader46 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage13 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopQU = New System.Windows.Forms.ListView
        Me.ColumnHeader47 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader48 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader49 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader50 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader51 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage14 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopREC = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.pnlRight = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.splitContainerRight = New C1.Win.C1SplitContainer.C1SplitContainer
        Me.Panel5 = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.C1DockingTab2 = New C1.Win.C1Command.C1DockingTab
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopVendors = New System.Windows.Forms.ListView
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader58 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopCustomers = New System.Windows.Forms.ListView
        Me.ColumnHeader53 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader55 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader56 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader57 = New System.Windows.Forms.ColumnHeader
        Me.C1DockingTabPage6 = New C1.Win.C1Command.C1DockingTabPage
        Me.lvwTopItems = New System.Windows.Forms.ListView
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader52 = New System.Windows.Forms.ColumnHeader
        Me.pnlGraph = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage
        Me.C1Chart2 = New C1.Win.C1Chart.C1Chart
        Me.pnlDisplayCriteriaAP = New System.Windows.Forms.Panel
        Me.lblDisplayCriteriaAP = New System.Windows.Forms.Label
        Me.cboDisplayCriteriaAP = New System.Windows.Forms.ComboBox
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage
        Me.C1Chart3 = New C1.Win.C1Chart.C1Chart
        Me.pnlDisplayCriteriaAR = New System.Windows.Forms.Panel
        Me.lblDisplayCriteriaAR = New System.Windows.Forms.Label
        Me.cboDisplayCriteriaAR = New System.Windows.Forms.ComboBox
        Me.pnlLeft = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.tvwCo = New System.Windows.Forms.TreeView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.lnkOnlineDocs = New System.Windows.Forms.LinkLabel
        Me.lnkHelpDesk = New System.Windows.Forms.LinkLabel
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel
        Me.lblSupport = New System.Windows.Forms.Label
        Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer
        Me.pnlTop.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.C1DockingTab3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab3.SuspendLayout()
        Me.C1DockingTabPage7.SuspendLayout()
        Me.C1DockingTabPage8.SuspendLayout()
        Me.C1DockingTabPage9.SuspendLayout()
        Me.C1DockingTabPage10.SuspendLayout()
        Me.C1DockingTabPage11.SuspendLayout()
        Me.C1DockingTabPage12.SuspendLayout()
        Me.C1DockingTabPage13.SuspendLayout()
        Me.C1DockingTabPage14.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        CType(Me.splitContainerRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainerRight.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.C1DockingTab2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab2.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        Me.C1DockingTabPage5.SuspendLayout()
        Me.C1DockingTabPage6.SuspendLayout()
        Me.pnlGraph.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTabPage2.SuspendLayout()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisplayCriteriaAP.SuspendLayout()
        Me.C1DockingTabPage3.SuspendLayout()
        CType(Me.C1Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisplayCriteriaAR.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.PictureBox2)
        Me.pnlTop.Controls.Add(Me.PictureBox1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1008, 76)
        Me.pnlTop.TabIndex = 48
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.PictureBox2.Image = My.Resources.Resources.Palladium_Premium_Header_Banner_535_x_64
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Padding = New System.Windows.Forms.Padding(7, 8, 0, 0)
        Me.PictureBox2.Size = New System.Drawing.Size(163, 71)
        Me.PictureBox2.TabIndex = 90
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.PictureBox1.Image = My.Resources.Resources.Palladium_Premium_Tile_1595_x_65
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Padding = New System.Windows.Forms.Padding(7, 7, 7, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(1008, 71)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 89
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator5, Me.btnSaveAs, Me.btnDelete, Me.btnBackSeperator, Me.btnBackup, Me.btnRestore, Me.btnRestoreAs, Me.ToolStripSeparator1, Me.btnRefresh, Me.btnVPNRefresh, Me.ToolStripSeparator2, Me.btnPriceCheck, Me.btnCalculator, Me.ToolStripSeparator4, Me.btnCloseWindows, Me.btnResetPanels, Me.tssDashboard, Me.tsddDashboard, Me.tssCompany, Me.tsddCompany})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 76)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 27)
        Me.ToolStrip1.TabIndex = 73
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 24)
        Me.btnNew.Text = "New"
        Me.btnNew.ToolTipText = "Create New Company"
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(74, 24)
        Me.btnOpen.Text = "#Open#"
        Me.btnOpen.ToolTipText = "Open Company"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Image = CType(resources.GetObject("btnSaveAs.Image"), System.Drawing.Image)
        Me.btnSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(59, 24)
        Me.btnSaveAs.Text = "Copy"
        Me.btnSaveAs.ToolTipText = "Copy Company"
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.ToolTipText = "Delete Current Company"
        '
        'btnBackSeperator
        '
        Me.btnBackSeperator.Name = "btnBackSeperator"
        Me.btnBackSeperator.Size = New System.Drawing.Size(6, 27)
        '
        'btnBackup
        '
        Me.btnBackup.Image = CType(resources.GetObject("btnBackup.Image"), System.Drawing.Image)
        Me.btnBackup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(70, 24)
        Me.btnBackup.Text = "Backup"
        Me.btnBackup.ToolTipText = "Backup Company"
        '
        'btnRestore
        '
        Me.btnRestore.Image = CType(resources.GetObject("btnRestore.Image"), System.Drawing.Image)
        Me.btnRestore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(70, 24)
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.ToolTipText = "Restore Company"
        '
        'btnRestoreAs
        '
        Me.btnRestoreAs.Image = CType(resources.GetObject("btnRestoreAs.Image"), System.Drawing.Image)
        Me.btnRestoreAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRestoreAs.Name = "btnRestoreAs"
        Me.btnRestoreAs.Size = New System.Drawing.Size(86, 24)
        Me.btnRestoreAs.Text = "Restore As"
        Me.btnRestoreAs.ToolTipText = "Restore Company As"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.Refresh1
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(70, 24)
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.ToolTipText = "Refresh All Windows"
        '
        'btnVPNRefresh
        '
        Me.btnVPNRefresh.Image = My.Resources.Resources.Symbol_Warning
        Me.btnVPNRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVPNRefresh.Name = "btnVPNRefresh"
        Me.btnVPNRefresh.Size = New System.Drawing.Size(96, 24)
        Me.btnVPNRefresh.Text = "VPN Refresh"
        Me.btnVPNRefresh.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnPriceCheck
        '
        Me.btnPriceCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPriceCheck.Image = CType(resources.GetObject("btnPriceCheck.Image"), System.Drawing.Image)
        Me.btnPriceCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPriceCheck.Name = "btnPriceCheck"
        Me.btnPriceCheck.Size = New System.Drawing.Size(24, 24)
        Me.btnPriceCheck.Text = "Price / Stock Check"
        Me.btnPriceCheck.ToolTipText = "Price / Stock Check"
        '
        'btnCalculator
        '
        Me.btnCalculator.Image = CType(resources.GetObject("btnCalculator.Image"), System.Drawing.Image)
        Me.btnCalculator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalculator.Name = "btnCalculator"
        Me.btnCalculator.Size = New System.Drawing.Size(85, 24)
        Me.btnCalculator.Text = "Calculator"
        Me.btnCalculator.ToolTipText = "Calculator"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnCloseWindows
        '
        Me.btnCloseWindows.Image = CType(resources.GetObject("btnCloseWindows.Image"), System.Drawing.Image)
        Me.btnCloseWindows.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCloseWindows.Name = "btnCloseWindows"
        Me.btnCloseWindows.Size = New System.Drawing.Size(112, 24)
        Me.btnCloseWindows.Text = "Close Windows"
        Me.btnCloseWindows.ToolTipText = "Close All Open Windows"
        '
        'btnResetPanels
        '
        Me.btnResetPanels.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnResetPanels.Image = My.Resources.Resources.application_split
        Me.btnResetPanels.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnResetPanels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnResetPanels.Name = "btnResetPanels"
        Me.btnResetPanels.Size = New System.Drawing.Size(96, 24)
        Me.btnResetPanels.Text = "Reset Panels"
        '
        'tssDashboard
        '
        Me.tssDashboard.Name = "tssDashboard"
        Me.tssDashboard.Size = New System.Drawing.Size(6, 27)
        '
        'tsddDashboard
        '
        Me.tsddDashboard.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainToolStripMenuItem, Me.AccountsPayableToolStripMenuItem, Me.AccountsReceivableToolStripMenuItem, Me.InventoryToolStripMenuItem, Me.WarehouseToolStripMenuItem, Me.BusinessToolStripMenuItem})
        Me.tsddDashboard.Image = CType(resources.GetObject("tsddDashboard.Image"), System.Drawing.Image)
        Me.tsddDashboard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddDashboard.Name = "tsddDashboard"
        Me.tsddDashboard.Size = New System.Drawing.Size(102, 24)
        Me.tsddDashboard.Text = "Dashboards"
        '
        'MainToolStripMenuItem
        '
        Me.MainToolStripMenuItem.Image = CType(resources.GetObject("MainToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MainToolStripMenuItem.Name = "MainToolStripMenuItem"
        Me.MainToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.MainToolStripMenuItem.Text = "Main Section"
        '
        'AccountsPayableToolStripMenuItem
        '
        Me.AccountsPayableToolStripMenuItem.Image = CType(resources.GetObject("AccountsPayableToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AccountsPayableToolStripMenuItem.Name = "AccountsPayableToolStripMenuItem"
        Me.AccountsPayableToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.AccountsPayableToolStripMenuItem.Text = "Accounts Payable"
        '
        'AccountsReceivableToolStripMenuItem
        '
        Me.AccountsReceivableToolStripMenuItem.Image = CType(resources.GetObject("AccountsReceivableToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AccountsReceivableToolStripMenuItem.Name = "AccountsReceivableToolStripMenuItem"
        Me.AccountsReceivableToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.AccountsReceivableToolStripMenuItem.Text = "Accounts Receivable"
        '
        'InventoryToolStripMenuItem
        '
        Me.InventoryToolStripMenuItem.Image = CType(resources.GetObject("InventoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InventoryToolStripMenuItem.Name = "InventoryToolStripMenuItem"
        Me.InventoryToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.InventoryToolStripMenuItem.Text = "Inventory"
        '
        'WarehouseToolStripMenuItem
        '
        Me.WarehouseToolStripMenuItem.Image = CType(resources.GetObject("WarehouseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WarehouseToolStripMenuItem.Name = "WarehouseToolStripMenuItem"
        Me.WarehouseToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.WarehouseToolStripMenuItem.Text = "Warehouse"
        '
        'BusinessToolStripMenuItem
        '
        Me.BusinessToolStripMenuItem.Image = CType(resources.GetObject("BusinessToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BusinessToolStripMenuItem.Name = "BusinessToolStripMenuItem"
        Me.BusinessToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.BusinessToolStripMenuItem.Text = "Business"
        '
        'tssCompany
        '
        Me.tssCompany.Name = "tssCompany"
        Me.tssCompany.Size = New System.Drawing.Size(6, 25)
        '
        'tsddCompany
        '
        Me.tsddCompany.Image = My.Resources.Resources.Refresh1
        Me.tsddCompany.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddCompany.Name = "tsddCompany"
        Me.tsddCompany.Size = New System.Drawing.Size(92, 24)
        Me.tsddCompany.Text = "Company"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel4, Me.lblRegCoName, Me.ToolStripStatusLabel1, Me.tslUser, Me.ToolStripStatusLabel2, Me.tslServer, Me.ToolStripStatusLabel3, Me.lblExclusive, Me.tslDB, Me.tslCoName})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 705)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1001, 25)
        Me.StatusStrip1.TabIndex = 74
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.Image = CType(resources.GetObject("ToolStripStatusLabel4.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(78, 20)
        Me.ToolStripStatusLabel4.Text = "Licensed:"
        '
        'lblRegCoName
        '
        Me.lblRegCoName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblRegCoName.Name = "lblRegCoName"
        Me.lblRegCoName.Size = New System.Drawing.Size(87, 20)
        Me.lblRegCoName.Text = "lblRegCoName"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripStatusLabel1.Image = My.Resources.Resources.User_Group_Diverse
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripStatusLabel1.Text = "User:"
        '
        'tslUser
        '
        Me.tslUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslUser.Name = "tslUser"
        Me.tslUser.Size = New System.Drawing.Size(42, 20)
        Me.tslUser.Text = "tslUser"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripStatusLabel2.Image = CType(resources.GetObject("ToolStripStatusLabel2.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(68, 20)
        Me.ToolStripStatusLabel2.Text = "Server:"
        '
        'tslServer
        '
        Me.tslServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslServer.Name = "tslServer"
        Me.tslServer.Size = New System.Drawing.Size(51, 20)
        Me.tslServer.Text = "tslServer"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(496, 20)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExclusive
        '
        Me.lblExclusive.ForeColor = System.Drawing.Color.Red
        Me.lblExclusive.Image = My.Resources.Resources.Symbol_Warning
        Me.lblExclusive.Name = "lblExclusive"
        Me.lblExclusive.Size = New System.Drawing.Size(109, 20)
        Me.lblExclusive.Text = "Exclusive Mode"
        Me.lblExclusive.Visible = False
        '
        'tslDB
        '
        Me.tslDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslDB.Image = CType(resources.GetObject("tslDB.Image"), System.Drawing.Image)
        Me.tslDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslDB.Name = "tslDB"
        Me.tslDB.Size = New System.Drawing.Size(54, 20)
        Me.tslDB.Text = "tslDb"
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslCoName.Image = My.Resources.Resources.Bank_Head_Office
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(54, 20)
        Me.tslCoName.Text = "tslCo"
        '
        'imgMenus
        '
        Me.imgMenus.ImageStream = CType(resources.GetObject("imgMenus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMenus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMenus.Images.SetKeyName(0, "Home.png")
        Me.imgMenus.Images.SetKeyName(1, "Window View Tiles.png")
        Me.imgMenus.Images.SetKeyName(2, "Help.png")
        Me.imgMenus.Images.SetKeyName(3, "User Tech Support.png")
        Me.imgMenus.Images.SetKeyName(4, "Import.png")
        Me.imgMenus.Images.SetKeyName(5, "General Ledger.png")
        Me.imgMenus.Images.SetKeyName(6, "General Ledger Edit.png")
        Me.imgMenus.Images.SetKeyName(7, "Chart Gantt.png")
        Me.imgMenus.Images.SetKeyName(8, "Accounts Payable.png")
        Me.imgMenus.Images.SetKeyName(9, "Purchase Order Edit.png")
        Me.imgMenus.Images.SetKeyName(10, "Accounts Receivable.png")
        Me.imgMenus.Images.SetKeyName(11, "Invoice Edit.png")
        Me.imgMenus.Images.SetKeyName(12, "Analyze.png")
        Me.imgMenus.Images.SetKeyName(13, "Analyze Edit.png")
        Me.imgMenus.Images.SetKeyName(14, "History.png")
        Me.imgMenus.Images.SetKeyName(15, "Task.png")
        Me.imgMenus.Images.SetKeyName(16, "Chart Line.png")
        Me.imgMenus.Images.SetKeyName(17, "Merchant.png")
        Me.imgMenus.Images.SetKeyName(18, "PDA.png")
        Me.imgMenus.Images.SetKeyName(19, "Accounting Records.png")
        Me.imgMenus.Images.SetKeyName(20, "Chart Bar Accounting.png")
        Me.imgMenus.Images.SetKeyName(21, "Presentation.png")
        Me.imgMenus.Images.SetKeyName(22, "User Business Female.png")
        Me.imgMenus.Images.SetKeyName(23, "User Home Female.png")
        Me.imgMenus.Images.SetKeyName(24, "Symbol Chat.png")
        Me.imgMenus.Images.SetKeyName(25, "Package Closed.png")
        Me.imgMenus.Images.SetKeyName(26, "Text_Message.png")
        Me.imgMenus.Images.SetKeyName(27, "Cash Register.png")
        Me.imgMenus.Images.SetKeyName(28, "Manufacturing.png")
        Me.imgMenus.Images.SetKeyName(29, "Office Buliding Black.png")
        Me.imgMenus.Images.SetKeyName(30, "Warehouse.png")
        Me.imgMenus.Images.SetKeyName(31, "Assets Financial.png")
        Me.imgMenus.Images.SetKeyName(32, "Commercial_Building (2).png")
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 103)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.Panel3.Size = New System.Drawing.Size(1008, 7)
        Me.Panel3.TabIndex = 84
        '
        'pnlMainRear
        '
        Me.pnlMainRear.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMainRear.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMainRear.Location = New System.Drawing.Point(0, 110)
        Me.pnlMainRear.Name = "pnlMainRear"
        Me.pnlMainRear.Size = New System.Drawing.Size(0, 595)
        Me.pnlMainRear.TabIndex = 85
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 110)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(0, 595)
        Me.Panel1.TabIndex = 104
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(1001, 110)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(7, 620)
        Me.Panel2.TabIndex = 105
        '
        'mnuNotVisable
        '
        Me.mnuNotVisable.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mnuNotVisable.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuNotVisable.Location = New System.Drawing.Point(7, 112)
        Me.mnuNotVisable.Name = "mnuNotVisable"
        Me.mnuNotVisable.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mnuNotVisable.Size = New System.Drawing.Size(729, 24)
        Me.mnuNotVisable.TabIndex = 110
        Me.mnuNotVisable.Text = "MenuStrip1"
        Me.mnuNotVisable.Visible = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlMain.Height = 100
        Me.pnlMain.KeepRelativeSize = False
        Me.pnlMain.Location = New System.Drawing.Point(199, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(498, 391)
        Me.pnlMain.TabIndex = 3
        '
        'pnlBottom
        '
        Me.pnlBottom.Collapsible = True
        Me.pnlBottom.Controls.Add(Me.C1DockingTab3)
        Me.pnlBottom.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Bottom
        Me.pnlBottom.Height = 200
        Me.pnlBottom.KeepRelativeSize = False
        Me.pnlBottom.Location = New System.Drawing.Point(199, 402)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(498, 193)
        Me.pnlBottom.SizeRatio = 33.784
        Me.pnlBottom.TabIndex = 2
        '
        'C1DockingTab3
        '
        Me.C1DockingTab3.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage7)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage8)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage9)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage10)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage11)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage12)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage13)
        Me.C1DockingTab3.Controls.Add(Me.C1DockingTabPage14)
        Me.C1DockingTab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1DockingTab3.HotTrack = True
        Me.C1DockingTab3.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab3.Name = "C1DockingTab3"
        Me.C1DockingTab3.ShowTabList = True
        Me.C1DockingTab3.Size = New System.Drawing.Size(498, 193)
        Me.C1DockingTab3.TabIndex = 1
        Me.C1DockingTab3.TabsCanFocus = False
        Me.C1DockingTab3.TabsSpacing = 5
        Me.C1DockingTab3.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.C1DockingTab3.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.C1DockingTab3.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
        '
        'C1DockingTabPage7
        '
        Me.C1DockingTabPage7.CaptionText = "Purchases"
        Me.C1DockingTabPage7.Controls.Add(Me.lvwTopPI)
        Me.C1DockingTabPage7.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage7.Name = "C1DockingTabPage7"
        Me.C1DockingTabPage7.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage7.TabIndex = 0
        Me.C1DockingTabPage7.Text = "Purchases"
        '
        'lvwTopPI
        '
        Me.lvwTopPI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopPI.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader23})
        Me.lvwTopPI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopPI.FullRowSelect = True
        Me.lvwTopPI.GridLines = True
        Me.lvwTopPI.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopPI.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopPI.MultiSelect = False
        Me.lvwTopPI.Name = "lvwTopPI"
        Me.lvwTopPI.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopPI.TabIndex = 3
        Me.lvwTopPI.UseCompatibleStateImageBehavior = False
        Me.lvwTopPI.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Invoice"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Date"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Vendor"
        Me.ColumnHeader7.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Vendor Invoice"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Amount"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader23.Width = 100
        '
        'C1DockingTabPage8
        '
        Me.C1DockingTabPage8.CaptionText = "Orders"
        Me.C1DockingTabPage8.Controls.Add(Me.lvwTopPO)
        Me.C1DockingTabPage8.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage8.Name = "C1DockingTabPage8"
        Me.C1DockingTabPage8.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage8.TabIndex = 1
        Me.C1DockingTabPage8.Text = "Orders"
        '
        'lvwTopPO
        '
        Me.lvwTopPO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopPO.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36})
        Me.lvwTopPO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopPO.FullRowSelect = True
        Me.lvwTopPO.GridLines = True
        Me.lvwTopPO.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopPO.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopPO.MultiSelect = False
        Me.lvwTopPO.Name = "lvwTopPO"
        Me.lvwTopPO.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopPO.TabIndex = 4
        Me.lvwTopPO.UseCompatibleStateImageBehavior = False
        Me.lvwTopPO.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Document"
        Me.ColumnHeader32.Width = 90
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Date"
        Me.ColumnHeader33.Width = 90
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Vendor"
        Me.ColumnHeader34.Width = 150
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Required"
        Me.ColumnHeader35.Width = 100
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "Amount"
        Me.ColumnHeader36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader36.Width = 100
        '
        'C1DockingTabPage9
        '
        Me.C1DockingTabPage9.CaptionText = "Requisitions"
        Me.C1DockingTabPage9.Controls.Add(Me.lvwTopRQ)
        Me.C1DockingTabPage9.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage9.Name = "C1DockingTabPage9"
        Me.C1DockingTabPage9.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage9.TabIndex = 2
        Me.C1DockingTabPage9.Text = "Requisitions"
        '
        'lvwTopRQ
        '
        Me.lvwTopRQ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopRQ.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40, Me.ColumnHeader41})
        Me.lvwTopRQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopRQ.FullRowSelect = True
        Me.lvwTopRQ.GridLines = True
        Me.lvwTopRQ.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopRQ.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopRQ.MultiSelect = False
        Me.lvwTopRQ.Name = "lvwTopRQ"
        Me.lvwTopRQ.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopRQ.TabIndex = 5
        Me.lvwTopRQ.UseCompatibleStateImageBehavior = False
        Me.lvwTopRQ.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader37
        '
        Me.ColumnHeader37.Text = "Document"
        Me.ColumnHeader37.Width = 90
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "Date"
        Me.ColumnHeader38.Width = 90
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "Vendor"
        Me.ColumnHeader39.Width = 150
        '
        'ColumnHeader40
        '
        Me.ColumnHeader40.Text = "Required"
        Me.ColumnHeader40.Width = 100
        '
        'ColumnHeader41
        '
        Me.ColumnHeader41.Text = "Amount"
        Me.ColumnHeader41.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader41.Width = 100
        '
        'C1DockingTabPage10
        '
        Me.C1DockingTabPage10.CaptionText = "Payments"
        Me.C1DockingTabPage10.Controls.Add(Me.lvwTopPAY)
        Me.C1DockingTabPage10.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage10.Name = "C1DockingTabPage10"
        Me.C1DockingTabPage10.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage10.TabIndex = 3
        Me.C1DockingTabPage10.Text = "Payments"
        '
        'lvwTopPAY
        '
        Me.lvwTopPAY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopPAY.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader25, Me.ColumnHeader26})
        Me.lvwTopPAY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopPAY.FullRowSelect = True
        Me.lvwTopPAY.GridLines = True
        Me.lvwTopPAY.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopPAY.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopPAY.MultiSelect = False
        Me.lvwTopPAY.Name = "lvwTopPAY"
        Me.lvwTopPAY.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopPAY.TabIndex = 4
        Me.lvwTopPAY.UseCompatibleStateImageBehavior = False
        Me.lvwTopPAY.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Date"
        Me.ColumnHeader13.Width = 90
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Vendor"
        Me.ColumnHeader14.Width = 150
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Source"
        Me.ColumnHeader15.Width = 90
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Journal"
        Me.ColumnHeader16.Width = 80
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Amount"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader25.Width = 100
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Payment #"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader26.Width = 0
        '
        'C1DockingTabPage11
        '
        Me.C1DockingTabPage11.CaptionText = "Sales"
        Me.C1DockingTabPage11.Controls.Add(Me.lvwTopINV)
        Me.C1DockingTabPage11.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage11.Name = "C1DockingTabPage11"
        Me.C1DockingTabPage11.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage11.TabIndex = 4
        Me.C1DockingTabPage11.Text = "Sales"
        '
        'lvwTopINV
        '
        Me.lvwTopINV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopINV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader24})
        Me.lvwTopINV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopINV.FullRowSelect = True
        Me.lvwTopINV.GridLines = True
        Me.lvwTopINV.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopINV.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopINV.MultiSelect = False
        Me.lvwTopINV.Name = "lvwTopINV"
        Me.lvwTopINV.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopINV.TabIndex = 3
        Me.lvwTopINV.UseCompatibleStateImageBehavior = False
        Me.lvwTopINV.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Invoice"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Customer"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Reference"
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Amount"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 100
        '
        'C1DockingTabPage12
        '
        Me.C1DockingTabPage12.CaptionText = "Orders"
        Me.C1DockingTabPage12.Controls.Add(Me.lvwTopSO)
        Me.C1DockingTabPage12.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage12.Name = "C1DockingTabPage12"
        Me.C1DockingTabPage12.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage12.TabIndex = 5
        Me.C1DockingTabPage12.Text = "Orders"
        '
        'lvwTopSO
        '
        Me.lvwTopSO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopSO.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader42, Me.ColumnHeader43, Me.ColumnHeader44, Me.ColumnHeader45, Me.ColumnHeader46})
        Me.lvwTopSO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopSO.FullRowSelect = True
        Me.lvwTopSO.GridLines = True
        Me.lvwTopSO.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopSO.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopSO.MultiSelect = False
        Me.lvwTopSO.Name = "lvwTopSO"
        Me.lvwTopSO.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopSO.TabIndex = 8
        Me.lvwTopSO.UseCompatibleStateImageBehavior = False
        Me.lvwTopSO.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Document"
        Me.ColumnHeader42.Width = 90
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "Date"
        Me.ColumnHeader43.Width = 90
        '
        'ColumnHeader44
        '
        Me.ColumnHeader44.Text = "Customer"
        Me.ColumnHeader44.Width = 150
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "Required"
        Me.ColumnHeader45.Width = 100
        '
        'ColumnHeader46
        '
        Me.ColumnHeader46.Text = "Amount"
        Me.ColumnHeader46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader46.Width = 100
        '
        'C1DockingTabPage13
        '
        Me.C1DockingTabPage13.CaptionText = "Quotes"
        Me.C1DockingTabPage13.Controls.Add(Me.lvwTopQU)
        Me.C1DockingTabPage13.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage13.Name = "C1DockingTabPage13"
        Me.C1DockingTabPage13.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage13.TabIndex = 6
        Me.C1DockingTabPage13.Text = "Quotes"
        '
        'lvwTopQU
        '
        Me.lvwTopQU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopQU.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader47, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader50, Me.ColumnHeader51})
        Me.lvwTopQU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopQU.FullRowSelect = True
        Me.lvwTopQU.GridLines = True
        Me.lvwTopQU.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopQU.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopQU.MultiSelect = False
        Me.lvwTopQU.Name = "lvwTopQU"
        Me.lvwTopQU.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopQU.TabIndex = 9
        Me.lvwTopQU.UseCompatibleStateImageBehavior = False
        Me.lvwTopQU.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "Document"
        Me.ColumnHeader47.Width = 90
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "Date"
        Me.ColumnHeader48.Width = 90
        '
        'ColumnHeader49
        '
        Me.ColumnHeader49.Text = "Customer"
        Me.ColumnHeader49.Width = 150
        '
        'ColumnHeader50
        '
        Me.ColumnHeader50.Text = "Required"
        Me.ColumnHeader50.Width = 100
        '
        'ColumnHeader51
        '
        Me.ColumnHeader51.Text = "Amount"
        Me.ColumnHeader51.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader51.Width = 100
        '
        'C1DockingTabPage14
        '
        Me.C1DockingTabPage14.CaptionText = "Receipts"
        Me.C1DockingTabPage14.Controls.Add(Me.lvwTopREC)
        Me.C1DockingTabPage14.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage14.Name = "C1DockingTabPage14"
        Me.C1DockingTabPage14.Size = New System.Drawing.Size(498, 167)
        Me.C1DockingTabPage14.TabIndex = 7
        Me.C1DockingTabPage14.Text = "Receipts"
        '
        'lvwTopREC
        '
        Me.lvwTopREC.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader27, Me.ColumnHeader28})
        Me.lvwTopREC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopREC.FullRowSelect = True
        Me.lvwTopREC.GridLines = True
        Me.lvwTopREC.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopREC.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopREC.MultiSelect = False
        Me.lvwTopREC.Name = "lvwTopREC"
        Me.lvwTopREC.Size = New System.Drawing.Size(498, 167)
        Me.lvwTopREC.TabIndex = 3
        Me.lvwTopREC.UseCompatibleStateImageBehavior = False
        Me.lvwTopREC.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Receipt"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Date"
        Me.ColumnHeader10.Width = 90
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Customer"
        Me.ColumnHeader11.Width = 150
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Journal"
        Me.ColumnHeader12.Width = 80
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Amount"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader27.Width = 100
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Receipt #"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader28.Width = 0
        '
        'pnlRight
        '
        Me.pnlRight.Collapsible = True
        Me.pnlRight.Controls.Add(Me.splitContainerRight)
        Me.pnlRight.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(708, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(293, 595)
        Me.pnlRight.SizeRatio = 37.594
        Me.pnlRight.TabIndex = 1
        Me.pnlRight.Width = 300
        '
        'splitContainerRight
        '
        Me.splitContainerRight.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.splitContainerRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainerRight.Location = New System.Drawing.Point(0, 0)
        Me.splitContainerRight.Name = "splitContainerRight"
        Me.splitContainerRight.Panels.Add(Me.Panel5)
        Me.splitContainerRight.Panels.Add(Me.pnlGraph)
        Me.splitContainerRight.Size = New System.Drawing.Size(293, 595)
        Me.splitContainerRight.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.Collapsible = True
        Me.Panel5.Controls.Add(Me.C1DockingTab2)
        Me.Panel5.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Bottom
        Me.Panel5.Height = 296
        Me.Panel5.Location = New System.Drawing.Point(0, 306)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(293, 289)
        Me.Panel5.TabIndex = 0
        '
        'C1DockingTab2
        '
        Me.C1DockingTab2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab2.Controls.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab2.Controls.Add(Me.C1DockingTabPage5)
        Me.C1DockingTab2.Controls.Add(Me.C1DockingTabPage6)
        Me.C1DockingTab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1DockingTab2.HotTrack = True
        Me.C1DockingTab2.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab2.Name = "C1DockingTab2"
        Me.C1DockingTab2.ShowTabList = True
        Me.C1DockingTab2.Size = New System.Drawing.Size(293, 289)
        Me.C1DockingTab2.TabIndex = 1
        Me.C1DockingTab2.TabsCanFocus = False
        Me.C1DockingTab2.TabsSpacing = 5
        Me.C1DockingTab2.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.C1DockingTab2.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.C1DockingTab2.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.CaptionText = "Vendors"
        Me.C1DockingTabPage4.Controls.Add(Me.lvwTopVendors)
        Me.C1DockingTabPage4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1DockingTabPage4.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Size = New System.Drawing.Size(293, 263)
        Me.C1DockingTabPage4.TabIndex = 0
        Me.C1DockingTabPage4.Text = "Vendors"
        '
        'lvwTopVendors
        '
        Me.lvwTopVendors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopVendors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader58})
        Me.lvwTopVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopVendors.FullRowSelect = True
        Me.lvwTopVendors.GridLines = True
        Me.lvwTopVendors.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopVendors.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopVendors.MultiSelect = False
        Me.lvwTopVendors.Name = "lvwTopVendors"
        Me.lvwTopVendors.Size = New System.Drawing.Size(293, 263)
        Me.lvwTopVendors.TabIndex = 3
        Me.lvwTopVendors.UseCompatibleStateImageBehavior = False
        Me.lvwTopVendors.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Top 20"
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Name"
        Me.ColumnHeader18.Width = 140
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Phone"
        Me.ColumnHeader19.Width = 117
        '
        'ColumnHeader58
        '
        Me.ColumnHeader58.Text = "YTD Purchases"
        Me.ColumnHeader58.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader58.Width = 100
        '
        'C1DockingTabPage5
        '
        Me.C1DockingTabPage5.CaptionText = "Customers"
        Me.C1DockingTabPage5.Controls.Add(Me.lvwTopCustomers)
        Me.C1DockingTabPage5.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage5.Name = "C1DockingTabPage5"
        Me.C1DockingTabPage5.Size = New System.Drawing.Size(293, 263)
        Me.C1DockingTabPage5.TabIndex = 1
        Me.C1DockingTabPage5.Text = "Customers"
        '
        'lvwTopCustomers
        '
        Me.lvwTopCustomers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopCustomers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader53, Me.ColumnHeader55, Me.ColumnHeader56, Me.ColumnHeader57})
        Me.lvwTopCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopCustomers.FullRowSelect = True
        Me.lvwTopCustomers.GridLines = True
        Me.lvwTopCustomers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopCustomers.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopCustomers.MultiSelect = False
        Me.lvwTopCustomers.Name = "lvwTopCustomers"
        Me.lvwTopCustomers.Size = New System.Drawing.Size(293, 263)
        Me.lvwTopCustomers.TabIndex = 7
        Me.lvwTopCustomers.UseCompatibleStateImageBehavior = False
        Me.lvwTopCustomers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader53
        '
        Me.ColumnHeader53.Text = "Top 20"
        '
        'ColumnHeader55
        '
        Me.ColumnHeader55.Text = "Name"
        Me.ColumnHeader55.Width = 140
        '
        'ColumnHeader56
        '
        Me.ColumnHeader56.Text = "Phone"
        Me.ColumnHeader56.Width = 90
        '
        'ColumnHeader57
        '
        Me.ColumnHeader57.Text = "YTD Sales"
        Me.ColumnHeader57.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader57.Width = 100
        '
        'C1DockingTabPage6
        '
        Me.C1DockingTabPage6.CaptionText = "Inventory"
        Me.C1DockingTabPage6.Controls.Add(Me.lvwTopItems)
        Me.C1DockingTabPage6.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage6.Name = "C1DockingTabPage6"
        Me.C1DockingTabPage6.Size = New System.Drawing.Size(293, 263)
        Me.C1DockingTabPage6.TabIndex = 2
        Me.C1DockingTabPage6.Text = "Inventory"
        '
        'lvwTopItems
        '
        Me.lvwTopItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTopItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader29, Me.ColumnHeader31, Me.ColumnHeader52})
        Me.lvwTopItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTopItems.FullRowSelect = True
        Me.lvwTopItems.GridLines = True
        Me.lvwTopItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTopItems.Location = New System.Drawing.Point(0, 0)
        Me.lvwTopItems.MultiSelect = False
        Me.lvwTopItems.Name = "lvwTopItems"
        Me.lvwTopItems.Size = New System.Drawing.Size(293, 263)
        Me.lvwTopItems.TabIndex = 7
        Me.lvwTopItems.UseCompatibleStateImageBehavior = False
        Me.lvwTopItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Top 20"
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Description"
        Me.ColumnHeader31.Width = 150
        '
        'ColumnHeader52
        '
        Me.ColumnHeader52.Text = "YTD Sales"
        Me.ColumnHeader52.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader52.Width = 100
        '
        'pnlGraph
        '
        Me.pnlGraph.Controls.Add(Me.C1DockingTab1)
        Me.pnlGraph.Height = 100
        Me.pnlGraph.Location = New System.Drawing.Point(0, 0)
        Me.pnlGraph.Name = "pnlGraph"
        Me.pnlGraph.Size = New System.Drawing.Size(293, 295)
        Me.pnlGraph.TabIndex = 1
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage3)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(293, 295)
        Me.C1DockingTab1.TabIndex = 2
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.C1DockingTabPage1.CaptionText = "Income"
        Me.C1DockingTabPage1.Controls.Add(Me.C1Chart1)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(293, 269)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Income"
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.ForeColor = System.Drawing.Color.Black
        Me.C1Chart1.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(293, 269)
        Me.C1Chart1.TabIndex = 2
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.C1DockingTabPage2.CaptionText = "Payables"
        Me.C1DockingTabPage2.Controls.Add(Me.C1Chart2)
        Me.C1DockingTabPage2.Controls.Add(Me.pnlDisplayCriteriaAP)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(293, 269)
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "Payables"
        '
        'C1Chart2
        '
        Me.C1Chart2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.C1Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart2.ForeColor = System.Drawing.Color.Black
        Me.C1Chart2.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart2.Name = "C1Chart2"
        Me.C1Chart2.PropBag = resources.GetString("C1Chart2.PropBag")
        Me.C1Chart2.Size = New System.Drawing.Size(293, 242)
        Me.C1Chart2.TabIndex = 6
        '
        'pnlDisplayCriteriaAP
        '
        Me.pnlDisplayCriteriaAP.Controls.Add(Me.lblDisplayCriteriaAP)
        Me.pnlDisplayCriteriaAP.Controls.Add(Me.cboDisplayCriteriaAP)
        Me.pnlDisplayCriteriaAP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplayCriteriaAP.Location = New System.Drawing.Point(0, 242)
        Me.pnlDisplayCriteriaAP.Name = "pnlDisplayCriteriaAP"
        Me.pnlDisplayCriteriaAP.Size = New System.Drawing.Size(293, 27)
        Me.pnlDisplayCriteriaAP.TabIndex = 11
        '
        'lblDisplayCriteriaAP
        '
        Me.lblDisplayCriteriaAP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayCriteriaAP.AutoSize = True
        Me.lblDisplayCriteriaAP.Location = New System.Drawing.Point(105, 6)
        Me.lblDisplayCriteriaAP.Name = "lblDisplayCriteriaAP"
        Me.lblDisplayCriteriaAP.Size = New System.Drawing.Size(84, 13)
        Me.lblDisplayCriteriaAP.TabIndex = 11
        Me.lblDisplayCriteriaAP.Text = "Display Criteria"
        '
        'cboDisplayCriteriaAP
        '
        Me.cboDisplayCriteriaAP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDisplayCriteriaAP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplayCriteriaAP.FormattingEnabled = True
        Me.cboDisplayCriteriaAP.Items.AddRange(New Object() {"Balances", "Movements"})
        Me.cboDisplayCriteriaAP.Location = New System.Drawing.Point(195, 3)
        Me.cboDisplayCriteriaAP.Name = "cboDisplayCriteriaAP"
        Me.cboDisplayCriteriaAP.Size = New System.Drawing.Size(93, 21)
        Me.cboDisplayCriteriaAP.TabIndex = 10
        '
        'C1DockingTabPage3
        '
        Me.C1DockingTabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.C1DockingTabPage3.CaptionText = "Receivables"
        Me.C1DockingTabPage3.Controls.Add(Me.C1Chart3)
        Me.C1DockingTabPage3.Controls.Add(Me.pnlDisplayCriteriaAR)
        Me.C1DockingTabPage3.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage3.Name = "C1DockingTabPage3"
        Me.C1DockingTabPage3.Size = New System.Drawing.Size(293, 269)
        Me.C1DockingTabPage3.TabIndex = 2
        Me.C1DockingTabPage3.Text = "Receivables"
        '
        'C1Chart3
        '
        Me.C1Chart3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.C1Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart3.ForeColor = System.Drawing.Color.Black
        Me.C1Chart3.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart3.Name = "C1Chart3"
        Me.C1Chart3.PropBag = resources.GetString("C1Chart3.PropBag")
        Me.C1Chart3.Size = New System.Drawing.Size(293, 242)
        Me.C1Chart3.TabIndex = 6
        '
        'pnlDisplayCriteriaAR
        '
        Me.pnlDisplayCriteriaAR.Controls.Add(Me.lblDisplayCriteriaAR)
        Me.pnlDisplayCriteriaAR.Controls.Add(Me.cboDisplayCriteriaAR)
        Me.pnlDisplayCriteriaAR.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplayCriteriaAR.Location = New System.Drawing.Point(0, 242)
        Me.pnlDisplayCriteriaAR.Name = "pnlDisplayCriteriaAR"
        Me.pnlDisplayCriteriaAR.Size = New System.Drawing.Size(293, 27)
        Me.pnlDisplayCriteriaAR.TabIndex = 11
        '
        'lblDisplayCriteriaAR
        '
        Me.lblDisplayCriteriaAR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayCriteriaAR.AutoSize = True
        Me.lblDisplayCriteriaAR.Location = New System.Drawing.Point(105, 6)
        Me.lblDisplayCriteriaAR.Name = "lblDisplayCriteriaAR"
        Me.lblDisplayCriteriaAR.Size = New System.Drawing.Size(84, 13)
        Me.lblDisplayCriteriaAR.TabIndex = 11
        Me.lblDisplayCriteriaAR.Text = "Display Criteria"
        '
        'cboDisplayCriteriaAR
        '
        Me.cboDisplayCriteriaAR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDisplayCriteriaAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplayCriteriaAR.FormattingEnabled = True
        Me.cboDisplayCriteriaAR.Items.AddRange(New Object() {"Balances", "Movements"})
        Me.cboDisplayCriteriaAR.Location = New System.Drawing.Point(195, 3)
        Me.cboDisplayCriteriaAR.Name = "cboDisplayCriteriaAR"
        Me.cboDisplayCriteriaAR.Size = New System.Drawing.Size(93, 21)
        Me.cboDisplayCriteriaAR.TabIndex = 10
        '
        'pnlLeft
        '
        Me.pnlLeft.Collapsible = True
        Me.pnlLeft.Controls.Add(Me.tvwCo)
        Me.pnlLeft.Controls.Add(Me.Panel6)
        Me.pnlLeft.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(188, 595)
        Me.pnlLeft.SizeRatio = 19.559
        Me.pnlLeft.TabIndex = 0
        Me.pnlLeft.Width = 195
        '
        'tvwCo
        '
        Me.tvwCo.BackColor = System.Drawing.Color.White
        Me.tvwCo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvwCo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwCo.HideSelection = False
        Me.tvwCo.ImageIndex = 0
        Me.tvwCo.ImageList = Me.imgMenus
        Me.tvwCo.ItemHeight = 37
        Me.tvwCo.Location = New System.Drawing.Point(0, 0)
        Me.tvwCo.Name = "tvwCo"
        nodHome.ImageIndex = 0
        nodHome.Name = "nodHome"
        nodHome.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodHome.SelectedImageIndex = 0
        nodHome.Text = "Obberen Enterprise"
        nodGL.ImageIndex = 5
        nodGL.Name = "nodGL"
        nodGL.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodGL.SelectedImageIndex = 5
        nodGL.Text = "General Ledger"
        nodAP.ImageIndex = 22
        nodAP.Name = "nodAP"
        nodAP.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodAP.SelectedImageIndex = 22
        nodAP.Text = "Accounts Payable"
        nodAR.ImageIndex = 23
        nodAR.Name = "nodAR"
        nodAR.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodAR.SelectedImageIndex = 23
        nodAR.Text = "Accounts Receivable"
        nodINV.ImageIndex = 25
        nodINV.Name = "nodINV"
        nodINV.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodINV.SelectedImageIndex = 25
        nodINV.Text = "Inventory"
        nodWarehouse.ImageIndex = 30
        nodWarehouse.Name = "nodWarehouse"
        nodWarehouse.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodWarehouse.SelectedImageIndex = 30
        nodWarehouse.Text = "Warehouse"
        nodManufacture.ImageIndex = 28
        nodManufacture.Name = "nodManufacture"
        nodManufacture.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodManufacture.SelectedImageIndex = 28
        nodManufacture.Text = "Manufacturing"
        nodPOS.ImageIndex = 27
        nodPOS.Name = "nodPOS"
        nodPOS.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodPOS.SelectedImageIndex = 27
        nodPOS.Text = "Point Of Sale"
        nodBusiness.ImageIndex = 31
        nodBusiness.Name = "nodBusiness"
        nodBusiness.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodBusiness.SelectedImageIndex = 31
        nodBusiness.Text = "Business"
        nodSMS.ImageIndex = 26
        nodSMS.Name = "nodSMS"
        nodSMS.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodSMS.SelectedImageIndex = 26
        nodSMS.Text = "SMS"
        nodFA.ImageIndex = 32
        nodFA.Name = "nodFA"
        nodFA.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!)
        nodFA.SelectedImageIndex = 32
        nodFA.Text = "Fixed Assets"
        nodSummary.ImageIndex = 16
        nodSummary.Name = "nodSummary"
        nodSummary.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodSummary.SelectedImageIndex = 16
        nodSummary.Text = "Summary"
        nodControl.ImageIndex = 1
        nodControl.Name = "nodControl"
        nodControl.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodControl.SelectedImageIndex = 1
        nodControl.Text = "Control Panel"
        nodHelp.ImageIndex = 2
        nodHelp.Name = "nodHelp"
        nodHelp.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nodHelp.SelectedImageIndex = 2
        nodHelp.Text = "Help"
        Me.tvwCo.Nodes.AddRange(New System.Windows.Forms.TreeNode() {nodHome, nodGL, nodAP, nodAR, nodINV, nodWarehouse, nodManufacture, nodPOS, nodBusiness, nodSMS, nodFA, nodSummary, nodControl, nodHelp})
        Me.tvwCo.SelectedImageIndex = 0
        Me.tvwCo.ShowRootLines = False
        Me.tvwCo.Size = New System.Drawing.Size(188, 447)
        Me.tvwCo.TabIndex = 17
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.ElementHost1)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Controls.Add(Me.PictureBox4)
        Me.Panel6.Controls.Add(Me.lnkOnlineDocs)
        Me.Panel6.Controls.Add(Me.lnkHelpDesk)
        Me.Panel6.Controls.Add(Me.lnkWebsite)
        Me.Panel6.Controls.Add(Me.lblSupport)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 447)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(188, 148)
        Me.Panel6.TabIndex = 18
        '
        'ElementHost1
        '
        Me.ElementHost1.Location = New System.Drawing.Point(155, 6)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(28, 16)
        Me.ElementHost1.TabIndex = 114
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Nothing
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.White
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(20, 88)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(44, 55)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 25
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.White
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(137, 95)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(46, 47)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 24
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(70, 88)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(61, 54)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 23
        Me.PictureBox4.TabStop = False
        '
        'lnkOnlineDocs
        '
        Me.lnkOnlineDocs.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkOnlineDocs.Image = My.Resources.Resources.Help__2_
        Me.lnkOnlineDocs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkOnlineDocs.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkOnlineDocs.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkOnlineDocs.Location = New System.Drawing.Point(5, 64)
        Me.lnkOnlineDocs.Name = "lnkOnlineDocs"
        Me.lnkOnlineDocs.Size = New System.Drawing.Size(146, 17)
        Me.lnkOnlineDocs.TabIndex = 4
        Me.lnkOnlineDocs.TabStop = True
        Me.lnkOnlineDocs.Text = "Online Documentation"
        Me.lnkOnlineDocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkHelpDesk
        '
        Me.lnkHelpDesk.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHelpDesk.Image = My.Resources.Resources.User_Tech_Support
        Me.lnkHelpDesk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkHelpDesk.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkHelpDesk.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkHelpDesk.Location = New System.Drawing.Point(5, 44)
        Me.lnkHelpDesk.Name = "lnkHelpDesk"
        Me.lnkHelpDesk.Size = New System.Drawing.Size(130, 17)
        Me.lnkHelpDesk.TabIndex = 3
        Me.lnkHelpDesk.TabStop = True
        Me.lnkHelpDesk.Text = "Obberen Helpdesk"
        Me.lnkHelpDesk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkWebsite
        '
        Me.lnkWebsite.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWebsite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnkWebsite.Image = My.Resources.Resources.Internet
        Me.lnkWebsite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkWebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWebsite.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkWebsite.Location = New System.Drawing.Point(5, 24)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(124, 17)
        Me.lnkWebsite.TabIndex = 2
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "Obberen Website"
        Me.lnkWebsite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSupport
        '
        Me.lblSupport.AutoSize = True
        Me.lblSupport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupport.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblSupport.Location = New System.Drawing.Point(5, 4)
        Me.lblSupport.Name = "lblSupport"
        Me.lblSupport.Size = New System.Drawing.Size(49, 15)
        Me.lblSupport.TabIndex = 1
        Me.lblSupport.Text = "Support"
        '
        'C1SplitContainer1
        '
        Me.C1SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.C1SplitContainer1.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.C1SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1SplitContainer1.Location = New System.Drawing.Point(0, 110)
        Me.C1SplitContainer1.Name = "C1SplitContainer1"
        Me.C1SplitContainer1.Panels.Add(Me.pnlLeft)
        Me.C1SplitContainer1.Panels.Add(Me.pnlRight)
        Me.C1SplitContainer1.Panels.Add(Me.pnlBottom)
        Me.C1SplitContainer1.Panels.Add(Me.pnlMain)
        Me.C1SplitContainer1.Size = New System.Drawing.Size(1001, 595)
        Me.C1SplitContainer1.TabIndex = 112
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.C1SplitContainer1)
        Me.Controls.Add(Me.mnuNotVisable)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlMainRear)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuNotVisable
        Me.MinimumSize = New System.Drawing.Size(780, 550)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "###"
        Me.pnlTop.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.C1DockingTab3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab3.ResumeLayout(False)
        Me.C1DockingTabPage7.ResumeLayout(False)
        Me.C1DockingTabPage8.ResumeLayout(False)
        Me.C1DockingTabPage9.ResumeLayout(False)
        Me.C1DockingTabPage10.ResumeLayout(False)
        Me.C1DockingTabPage11.ResumeLayout(False)
        Me.C1DockingTabPage12.ResumeLayout(False)
        Me.C1DockingTabPage13.ResumeLayout(False)
        Me.C1DockingTabPage14.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        CType(Me.splitContainerRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainerRight.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.C1DockingTab2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab2.ResumeLayout(False)
        Me.C1DockingTabPage4.ResumeLayout(False)
        Me.C1DockingTabPage5.ResumeLayout(False)
        Me.C1DockingTabPage6.ResumeLayout(False)
        Me.pnlGraph.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTabPage2.ResumeLayout(False)
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisplayCriteriaAP.ResumeLayout(False)
        Me.pnlDisplayCriteriaAP.PerformLayout()
        Me.C1DockingTabPage3.ResumeLayout(False)
        CType(Me.C1Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisplayCriteriaAR.ResumeLayout(False)
        Me.pnlDisplayCriteriaAR.PerformLayout()
        Me.pnlLeft.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
