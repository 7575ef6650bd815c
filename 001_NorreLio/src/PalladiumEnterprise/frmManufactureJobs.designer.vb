Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufactureJobs))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrev = New System.Windows.Forms.ToolStripButton
        Me.btnNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFiles = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRemove = New System.Windows.Forms.ToolStripButton
        Me.btnReverse = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton
        Me.btnJournal = New System.Windows.Forms.ToolStripButton
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuPickList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRecord = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReverse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem
        Me.tcJobs = New System.Windows.Forms.TabControl
        Me.tpgBOM = New System.Windows.Forms.TabPage
        Me.scMain = New System.Windows.Forms.SplitContainer
        Me.pnlByProducts = New System.Windows.Forms.Panel
        Me.flxByProducts = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.tsByProducts = New System.Windows.Forms.ToolStrip
        Me.btnByProductAdd = New System.Windows.Forms.ToolStripButton
        Me.btnBOMAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.btnByProductDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCopySO = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.btnGenerate = New System.Windows.Forms.ToolStripButton
        Me.btnByProductViewImages = New System.Windows.Forms.ToolStripButton
        Me.scBottom = New System.Windows.Forms.SplitContainer
        Me.flxWorkCentres = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.tsOperation = New System.Windows.Forms.ToolStrip
        Me.btnWorkCentreAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.btnWorkCentreDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUp = New System.Windows.Forms.ToolStripButton
        Me.btnDown = New System.Windows.Forms.ToolStripButton
        Me.tcComponent = New System.Windows.Forms.TabControl
        Me.tpgInventory = New System.Windows.Forms.TabPage
        Me.flxInventory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgLabour = New System.Windows.Forms.TabPage
        Me.flxLabour = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgMachinery = New System.Windows.Forms.TabPage
        Me.flxMachinery = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgOverheads = New System.Windows.Forms.TabPage
        Me.flxOverheads = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lblComponents = New System.Windows.Forms.Label
        Me.tsComponent = New System.Windows.Forms.ToolStrip
        Me.btnCompAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCompDelete = New System.Windows.Forms.ToolStripButton
        Me.tssViewImages = New System.Windows.Forms.ToolStripSeparator
        Me.btnCompUp = New System.Windows.Forms.ToolStripButton
        Me.btnCompDown = New System.Windows.Forms.ToolStripButton
        Me.btnCompViewImages = New System.Windows.Forms.ToolStripButton
        Me.pnlSeperator = New System.Windows.Forms.Panel
        Me.tpgSummary = New System.Windows.Forms.TabPage
        Me.pnlClosed = New System.Windows.Forms.Panel
        Me.fgClosed = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.tlp2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblEUC_VAR = New System.Windows.Forms.Label
        Me.lblEUC_ACT = New System.Windows.Forms.Label
        Me.lblEUC_THEO = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblTOT_VAR = New System.Windows.Forms.Label
        Me.lblTOT_ACT = New System.Windows.Forms.Label
        Me.lblTOT_THEO = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboWorkCentreSummary = New System.Windows.Forms.ComboBox
        Me.lblOVER_VAR = New System.Windows.Forms.Label
        Me.lblMACH_VAR = New System.Windows.Forms.Label
        Me.lblLAB_VAR = New System.Windows.Forms.Label
        Me.lblMAT_VAR = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblMAT_THEO = New System.Windows.Forms.Label
        Me.lblLAB_THEO = New System.Windows.Forms.Label
        Me.lblOVER_THEO = New System.Windows.Forms.Label
        Me.lblMACH_THEO = New System.Windows.Forms.Label
        Me.lblOVER_ACT = New System.Windows.Forms.Label
        Me.lblMACH_ACT = New System.Windows.Forms.Label
        Me.lblLAB_ACT = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblMAT_ACT = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cboWorkCentreSelected = New System.Windows.Forms.ComboBox
        Me.txtCustNameMain = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboWorkCentre = New System.Windows.Forms.ComboBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpReqDate = New System.Windows.Forms.DateTimePicker
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDocNumber = New System.Windows.Forms.TextBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.lblRef = New System.Windows.Forms.Label
        Me.txtCustName = New System.Windows.Forms.TextBox
        Me.cmdCustLookup = New System.Windows.Forms.Button
        Me.lblCust = New System.Windows.Forms.Label
        Me.cmdCustClear = New System.Windows.Forms.Button
        Me.gbxJobClosed = New System.Windows.Forms.GroupBox
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblDateLastClosed = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblTotalAmount = New System.Windows.Forms.Label
        Me.lblTotalQuantitiy = New System.Windows.Forms.Label
        Me.lblStatusPartClosed = New System.Windows.Forms.Label
        Me.gbxDocInfo = New System.Windows.Forms.GroupBox
        Me.tlpDocInfo = New System.Windows.Forms.TableLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDocInfoDate = New System.Windows.Forms.Label
        Me.lblDocInfoNumber = New System.Windows.Forms.Label
        Me.stsCompany = New System.Windows.Forms.StatusStrip
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.btnProject = New System.Windows.Forms.ToolStripButton
        Me.mnuManufacturing = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProjects = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tcJobs.SuspendLayout()
        Me.tpgBOM.SuspendLayout()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.pnlByProducts.SuspendLayout()
        CType(Me.flxByProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tsByProducts.SuspendLayout()
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scBottom.Panel1.SuspendLayout()
        Me.scBottom.Panel2.SuspendLayout()
        Me.scBottom.SuspendLayout()
        CType(Me.flxWorkCentres, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.tsOperation.SuspendLayout()
        Me.tcComponent.SuspendLayout()
        Me.tpgInventory.SuspendLayout()
        CType(Me.flxInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgLabour.SuspendLayout()
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMachinery.SuspendLayout()
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgOverheads.SuspendLayout()
        CType(Me.flxOverheads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.tsComponent.SuspendLayout()
        Me.tpgSummary.SuspendLayout()
        Me.pnlClosed.SuspendLayout()
        CType(Me.fgClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.tlp2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbxJobClosed.SuspendLayout()
        Me.tlp1.SuspendLayout()
        Me.gbxDocInfo.SuspendLayout()
        Me.tlpDocInfo.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator2, Me.btnAdjust, Me.ToolStripSeparator7, Me.btnProject, Me.btnFiles, Me.ToolStripSeparator10, Me.btnRemove, Me.btnReverse, Me.btnHome, Me.ToolStripSeparator3, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator5, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1101, 27)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(65, 24)
        Me.btnAdjust.Text = "Adjust"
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
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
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
        'btnReverse
        '
        Me.btnReverse.Image = My.Resources.Resources.Delete
        Me.btnReverse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.Size = New System.Drawing.Size(71, 24)
        Me.btnReverse.Text = "Re&verse"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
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
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuPickList})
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
        Me.bmnuPrint.Size = New System.Drawing.Size(121, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(121, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuPickList
        '
        Me.bmnuPickList.Image = My.Resources.Resources.Conveyor_Belt
        Me.bmnuPickList.Name = "bmnuPickList"
        Me.bmnuPickList.Size = New System.Drawing.Size(121, 26)
        Me.bmnuPickList.Text = "Pick List"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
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
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuManufacturing, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1101, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRemove, Me.ToolStripSeparator8, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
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
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileRemove.Text = "Re&move Document..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(208, 6)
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
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdjust, Me.mnuReverse})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuAdjust
        '
        Me.mnuAdjust.Image = My.Resources.Resources.Rename
        Me.mnuAdjust.Name = "mnuAdjust"
        Me.mnuAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAdjust.Size = New System.Drawing.Size(250, 26)
        Me.mnuAdjust.Text = "&Adjust Document"
        '
        'mnuReverse
        '
        Me.mnuReverse.Image = My.Resources.Resources.Delete
        Me.mnuReverse.Name = "mnuReverse"
        Me.mnuReverse.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuReverse.Size = New System.Drawing.Size(250, 26)
        Me.mnuReverse.Text = "Re&verse Document"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem2, Me.mnuNavHome})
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
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(253, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavHome.Text = "&Home"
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
        'tcJobs
        '
        Me.tcJobs.Controls.Add(Me.tpgBOM)
        Me.tcJobs.Controls.Add(Me.tpgSummary)
        Me.tcJobs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcJobs.Location = New System.Drawing.Point(0, 189)
        Me.tcJobs.Name = "tcJobs"
        Me.tcJobs.Padding = New System.Drawing.Point(85, 3)
        Me.tcJobs.SelectedIndex = 0
        Me.tcJobs.Size = New System.Drawing.Size(1101, 467)
        Me.tcJobs.TabIndex = 3
        '
        'tpgBOM
        '
        Me.tpgBOM.Controls.Add(Me.scMain)
        Me.tpgBOM.Controls.Add(Me.pnlSeperator)
        Me.tpgBOM.Location = New System.Drawing.Point(4, 22)
        Me.tpgBOM.Name = "tpgBOM"
        Me.tpgBOM.Size = New System.Drawing.Size(1093, 441)
        Me.tpgBOM.TabIndex = 8
        Me.tpgBOM.Text = "Bill Of Materials"
        Me.tpgBOM.UseVisualStyleBackColor = True
        '
        'scMain
        '
        Me.scMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.scMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.Location = New System.Drawing.Point(0, 4)
        Me.scMain.Name = "scMain"
        Me.scMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.pnlByProducts)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.scBottom)
        Me.scMain.Size = New System.Drawing.Size(1093, 437)
        Me.scMain.SplitterDistance = 130
        Me.scMain.TabIndex = 4
        '
        'pnlByProducts
        '
        Me.pnlByProducts.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlByProducts.Controls.Add(Me.flxByProducts)
        Me.pnlByProducts.Controls.Add(Me.Panel1)
        Me.pnlByProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlByProducts.Location = New System.Drawing.Point(0, 0)
        Me.pnlByProducts.Name = "pnlByProducts"
        Me.pnlByProducts.Size = New System.Drawing.Size(1091, 128)
        Me.pnlByProducts.TabIndex = 2
        '
        'flxByProducts
        '
        Me.flxByProducts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxByProducts.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxByProducts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxByProducts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxByProducts.ColumnInfo = resources.GetString("flxByProducts.ColumnInfo")
        Me.flxByProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxByProducts.ExtendLastCol = True
        Me.flxByProducts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxByProducts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxByProducts.Location = New System.Drawing.Point(0, 25)
        Me.flxByProducts.Name = "flxByProducts"
        Me.flxByProducts.Rows.Count = 1
        Me.flxByProducts.Rows.DefaultSize = 21
        Me.flxByProducts.Size = New System.Drawing.Size(1091, 103)
        Me.flxByProducts.StyleInfo = resources.GetString("flxByProducts.StyleInfo")
        Me.flxByProducts.TabIndex = 0
        Me.flxByProducts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.tsByProducts)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1091, 25)
        Me.Panel1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(358, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "BILL OF MATERIALS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tsByProducts
        '
        Me.tsByProducts.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsByProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsByProducts.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsByProducts.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsByProducts.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsByProducts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnByProductAdd, Me.btnBOMAdd, Me.ToolStripSeparator11, Me.btnByProductDelete, Me.ToolStripSeparator12, Me.btnCopySO, Me.ToolStripSeparator13, Me.btnGenerate, Me.btnByProductViewImages})
        Me.tsByProducts.Location = New System.Drawing.Point(0, 0)
        Me.tsByProducts.Name = "tsByProducts"
        Me.tsByProducts.Size = New System.Drawing.Size(1091, 25)
        Me.tsByProducts.TabIndex = 1
        Me.tsByProducts.Text = "ToolStrip6"
        '
        'btnByProductAdd
        '
        Me.btnByProductAdd.Image = My.Resources.Resources.Add
        Me.btnByProductAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnByProductAdd.Name = "btnByProductAdd"
        Me.btnByProductAdd.Size = New System.Drawing.Size(53, 22)
        Me.btnByProductAdd.Text = "Add"
        '
        'btnBOMAdd
        '
        Me.btnBOMAdd.Image = CType(resources.GetObject("btnBOMAdd.Image"), System.Drawing.Image)
        Me.btnBOMAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBOMAdd.Name = "btnBOMAdd"
        Me.btnBOMAdd.Size = New System.Drawing.Size(58, 22)
        Me.btnBOMAdd.Text = "BOM"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'btnByProductDelete
        '
        Me.btnByProductDelete.Image = My.Resources.Resources.Delete
        Me.btnByProductDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnByProductDelete.Name = "btnByProductDelete"
        Me.btnByProductDelete.Size = New System.Drawing.Size(64, 22)
        Me.btnByProductDelete.Text = "Delete"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'btnCopySO
        '
        Me.btnCopySO.Image = My.Resources.Resources.Copy
        Me.btnCopySO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopySO.Name = "btnCopySO"
        Me.btnCopySO.Size = New System.Drawing.Size(77, 22)
        Me.btnCopySO.Text = "Copy SO"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'btnGenerate
        '
        Me.btnGenerate.Image = My.Resources.Resources.Format_Headings
        Me.btnGenerate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(78, 22)
        Me.btnGenerate.Text = "Generate"
        '
        'btnByProductViewImages
        '
        Me.btnByProductViewImages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnByProductViewImages.Image = My.Resources.Resources.Art
        Me.btnByProductViewImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnByProductViewImages.Name = "btnByProductViewImages"
        Me.btnByProductViewImages.Size = New System.Drawing.Size(97, 22)
        Me.btnByProductViewImages.Text = "View Images"
        '
        'scBottom
        '
        Me.scBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.scBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scBottom.Location = New System.Drawing.Point(0, 0)
        Me.scBottom.Name = "scBottom"
        Me.scBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scBottom.Panel1
        '
        Me.scBottom.Panel1.Controls.Add(Me.flxWorkCentres)
        Me.scBottom.Panel1.Controls.Add(Me.Panel4)
        Me.scBottom.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'scBottom.Panel2
        '
        Me.scBottom.Panel2.Controls.Add(Me.tcComponent)
        Me.scBottom.Panel2.Controls.Add(Me.Panel5)
        Me.scBottom.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scBottom.Size = New System.Drawing.Size(1093, 303)
        Me.scBottom.SplitterDistance = 132
        Me.scBottom.TabIndex = 4
        '
        'flxWorkCentres
        '
        Me.flxWorkCentres.AllowDelete = True
        Me.flxWorkCentres.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxWorkCentres.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxWorkCentres.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxWorkCentres.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxWorkCentres.ColumnInfo = resources.GetString("flxWorkCentres.ColumnInfo")
        Me.flxWorkCentres.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxWorkCentres.ExtendLastCol = True
        Me.flxWorkCentres.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxWorkCentres.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxWorkCentres.Location = New System.Drawing.Point(0, 25)
        Me.flxWorkCentres.Name = "flxWorkCentres"
        Me.flxWorkCentres.Rows.Count = 1
        Me.flxWorkCentres.Rows.DefaultSize = 21
        Me.flxWorkCentres.Size = New System.Drawing.Size(1091, 105)
        Me.flxWorkCentres.StyleInfo = resources.GetString("flxWorkCentres.StyleInfo")
        Me.flxWorkCentres.TabIndex = 0
        Me.flxWorkCentres.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.tsOperation)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1091, 25)
        Me.Panel4.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(208, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(673, 21)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "OPERATIONS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tsOperation
        '
        Me.tsOperation.BackColor = System.Drawing.Color.Transparent
        Me.tsOperation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsOperation.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsOperation.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsOperation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnWorkCentreAdd, Me.ToolStripSeparator9, Me.btnWorkCentreDelete, Me.ToolStripSeparator4, Me.btnUp, Me.btnDown})
        Me.tsOperation.Location = New System.Drawing.Point(0, 0)
        Me.tsOperation.Name = "tsOperation"
        Me.tsOperation.Size = New System.Drawing.Size(1091, 27)
        Me.tsOperation.TabIndex = 0
        Me.tsOperation.Text = "ToolStrip5"
        '
        'btnWorkCentreAdd
        '
        Me.btnWorkCentreAdd.Image = My.Resources.Resources.Add
        Me.btnWorkCentreAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWorkCentreAdd.Name = "btnWorkCentreAdd"
        Me.btnWorkCentreAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnWorkCentreAdd.Text = "Add"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'btnWorkCentreDelete
        '
        Me.btnWorkCentreDelete.Image = My.Resources.Resources.Delete
        Me.btnWorkCentreDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWorkCentreDelete.Name = "btnWorkCentreDelete"
        Me.btnWorkCentreDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnWorkCentreDelete.Text = "Delete"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnUp
        '
        Me.btnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUp.Image = My.Resources.Resources.Collapse_Up
        Me.btnUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        '
        'btnDown
        '
        Me.btnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDown.Image = My.Resources.Resources.Collapse_Down
        Me.btnDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        '
        'tcComponent
        '
        Me.tcComponent.Controls.Add(Me.tpgInventory)
        Me.tcComponent.Controls.Add(Me.tpgLabour)
        Me.tcComponent.Controls.Add(Me.tpgMachinery)
        Me.tcComponent.Controls.Add(Me.tpgOverheads)
        Me.tcComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcComponent.Location = New System.Drawing.Point(0, 25)
        Me.tcComponent.Name = "tcComponent"
        Me.tcComponent.Padding = New System.Drawing.Point(85, 3)
        Me.tcComponent.SelectedIndex = 0
        Me.tcComponent.Size = New System.Drawing.Size(1091, 140)
        Me.tcComponent.TabIndex = 0
        '
        'tpgInventory
        '
        Me.tpgInventory.Controls.Add(Me.flxInventory)
        Me.tpgInventory.Location = New System.Drawing.Point(4, 22)
        Me.tpgInventory.Name = "tpgInventory"
        Me.tpgInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInventory.Size = New System.Drawing.Size(1083, 114)
        Me.tpgInventory.TabIndex = 15
        Me.tpgInventory.Text = "Inventory"
        Me.tpgInventory.UseVisualStyleBackColor = True
        '
        'flxInventory
        '
        Me.flxInventory.AllowDelete = True
        Me.flxInventory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxInventory.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxInventory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxInventory.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxInventory.ColumnInfo = resources.GetString("flxInventory.ColumnInfo")
        Me.flxInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInventory.ExtendLastCol = True
        Me.flxInventory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxInventory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxInventory.Location = New System.Drawing.Point(3, 3)
        Me.flxInventory.Name = "flxInventory"
        Me.flxInventory.Rows.Count = 1
        Me.flxInventory.Rows.DefaultSize = 21
        Me.flxInventory.Size = New System.Drawing.Size(1077, 108)
        Me.flxInventory.StyleInfo = resources.GetString("flxInventory.StyleInfo")
        Me.flxInventory.TabIndex = 0
        Me.flxInventory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgLabour
        '
        Me.tpgLabour.Controls.Add(Me.flxLabour)
        Me.tpgLabour.Location = New System.Drawing.Point(4, 22)
        Me.tpgLabour.Name = "tpgLabour"
        Me.tpgLabour.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLabour.Size = New System.Drawing.Size(1083, 114)
        Me.tpgLabour.TabIndex = 11
        Me.tpgLabour.Text = "Labour"
        Me.tpgLabour.UseVisualStyleBackColor = True
        '
        'flxLabour
        '
        Me.flxLabour.AllowDelete = True
        Me.flxLabour.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLabour.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLabour.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLabour.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxLabour.ColumnInfo = resources.GetString("flxLabour.ColumnInfo")
        Me.flxLabour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxLabour.ExtendLastCol = True
        Me.flxLabour.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLabour.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxLabour.Location = New System.Drawing.Point(3, 3)
        Me.flxLabour.Name = "flxLabour"
        Me.flxLabour.Rows.Count = 1
        Me.flxLabour.Rows.DefaultSize = 21
        Me.flxLabour.Size = New System.Drawing.Size(1077, 108)
        Me.flxLabour.StyleInfo = resources.GetString("flxLabour.StyleInfo")
        Me.flxLabour.TabIndex = 3
        Me.flxLabour.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgMachinery
        '
        Me.tpgMachinery.Controls.Add(Me.flxMachinery)
        Me.tpgMachinery.Location = New System.Drawing.Point(4, 22)
        Me.tpgMachinery.Name = "tpgMachinery"
        Me.tpgMachinery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMachinery.Size = New System.Drawing.Size(1083, 114)
        Me.tpgMachinery.TabIndex = 17
        Me.tpgMachinery.Text = "Machinery"
        Me.tpgMachinery.UseVisualStyleBackColor = True
        '
        'flxMachinery
        '
        Me.flxMachinery.AllowDelete = True
        Me.flxMachinery.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMachinery.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxMachinery.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxMachinery.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxMachinery.ColumnInfo = resources.GetString("flxMachinery.ColumnInfo")
        Me.flxMachinery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMachinery.ExtendLastCol = True
        Me.flxMachinery.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMachinery.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMachinery.Location = New System.Drawing.Point(3, 3)
        Me.flxMachinery.Name = "flxMachinery"
        Me.flxMachinery.Rows.Count = 1
        Me.flxMachinery.Rows.DefaultSize = 21
        Me.flxMachinery.Size = New System.Drawing.Size(1077, 108)
        Me.flxMachinery.StyleInfo = resources.GetString("flxMachinery.StyleInfo")
        Me.flxMachinery.TabIndex = 5
        Me.flxMachinery.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgOverheads
        '
        Me.tpgOverheads.Controls.Add(Me.flxOverheads)
        Me.tpgOverheads.Location = New System.Drawing.Point(4, 22)
        Me.tpgOverheads.Name = "tpgOverheads"
        Me.tpgOverheads.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOverheads.Size = New System.Drawing.Size(1083, 114)
        Me.tpgOverheads.TabIndex = 18
        Me.tpgOverheads.Text = "Recovery Costs"
        Me.tpgOverheads.UseVisualStyleBackColor = True
        '
        'flxOverheads
        '
        Me.flxOverheads.AllowDelete = True
        Me.flxOverheads.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxOverheads.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxOverheads.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxOverheads.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxOverheads.ColumnInfo = resources.GetString("flxOverheads.ColumnInfo")
        Me.flxOverheads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxOverheads.ExtendLastCol = True
        Me.flxOverheads.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxOverheads.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxOverheads.Location = New System.Drawing.Point(3, 3)
        Me.flxOverheads.Name = "flxOverheads"
        Me.flxOverheads.Rows.Count = 1
        Me.flxOverheads.Rows.DefaultSize = 21
        Me.flxOverheads.Size = New System.Drawing.Size(1077, 108)
        Me.flxOverheads.StyleInfo = resources.GetString("flxOverheads.StyleInfo")
        Me.flxOverheads.TabIndex = 6
        Me.flxOverheads.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblComponents)
        Me.Panel5.Controls.Add(Me.tsComponent)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1091, 25)
        Me.Panel5.TabIndex = 1
        '
        'lblComponents
        '
        Me.lblComponents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComponents.BackColor = System.Drawing.Color.Transparent
        Me.lblComponents.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComponents.Location = New System.Drawing.Point(208, 1)
        Me.lblComponents.Name = "lblComponents"
        Me.lblComponents.Size = New System.Drawing.Size(673, 21)
        Me.lblComponents.TabIndex = 1
        Me.lblComponents.Tag = "COMPONENTS"
        Me.lblComponents.Text = "COMPONENTS - #WorkCentre#"
        Me.lblComponents.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tsComponent
        '
        Me.tsComponent.BackColor = System.Drawing.Color.Transparent
        Me.tsComponent.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsComponent.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsComponent.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsComponent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCompAdd, Me.ToolStripSeparator6, Me.btnCompDelete, Me.tssViewImages, Me.btnCompUp, Me.btnCompDown, Me.btnCompViewImages})
        Me.tsComponent.Location = New System.Drawing.Point(0, 0)
        Me.tsComponent.Name = "tsComponent"
        Me.tsComponent.Size = New System.Drawing.Size(1091, 27)
        Me.tsComponent.TabIndex = 0
        Me.tsComponent.Text = "ToolStrip2"
        '
        'btnCompAdd
        '
        Me.btnCompAdd.Image = My.Resources.Resources.Add
        Me.btnCompAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompAdd.Name = "btnCompAdd"
        Me.btnCompAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnCompAdd.Text = "Add"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnCompDelete
        '
        Me.btnCompDelete.Image = My.Resources.Resources.Delete
        Me.btnCompDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompDelete.Name = "btnCompDelete"
        Me.btnCompDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnCompDelete.Text = "Delete"
        '
        'tssViewImages
        '
        Me.tssViewImages.Name = "tssViewImages"
        Me.tssViewImages.Size = New System.Drawing.Size(6, 27)
        '
        'btnCompUp
        '
        Me.btnCompUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCompUp.Image = My.Resources.Resources.Collapse_Up
        Me.btnCompUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompUp.Name = "btnCompUp"
        Me.btnCompUp.Size = New System.Drawing.Size(24, 24)
        Me.btnCompUp.ToolTipText = "Up"
        '
        'btnCompDown
        '
        Me.btnCompDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCompDown.Image = My.Resources.Resources.Collapse_Down
        Me.btnCompDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompDown.Name = "btnCompDown"
        Me.btnCompDown.Size = New System.Drawing.Size(24, 24)
        Me.btnCompDown.ToolTipText = "Down"
        '
        'btnCompViewImages
        '
        Me.btnCompViewImages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCompViewImages.Image = My.Resources.Resources.Art
        Me.btnCompViewImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompViewImages.Name = "btnCompViewImages"
        Me.btnCompViewImages.Size = New System.Drawing.Size(97, 24)
        Me.btnCompViewImages.Text = "View Images"
        '
        'pnlSeperator
        '
        Me.pnlSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeperator.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeperator.Name = "pnlSeperator"
        Me.pnlSeperator.Size = New System.Drawing.Size(1093, 4)
        Me.pnlSeperator.TabIndex = 1
        '
        'tpgSummary
        '
        Me.tpgSummary.BackColor = System.Drawing.SystemColors.Window
        Me.tpgSummary.Controls.Add(Me.pnlClosed)
        Me.tpgSummary.Controls.Add(Me.Panel2)
        Me.tpgSummary.Location = New System.Drawing.Point(4, 22)
        Me.tpgSummary.Name = "tpgSummary"
        Me.tpgSummary.Size = New System.Drawing.Size(1093, 441)
        Me.tpgSummary.TabIndex = 9
        Me.tpgSummary.Text = "Summary"
        '
        'pnlClosed
        '
        Me.pnlClosed.Controls.Add(Me.fgClosed)
        Me.pnlClosed.Controls.Add(Me.Label7)
        Me.pnlClosed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClosed.Location = New System.Drawing.Point(0, 184)
        Me.pnlClosed.Name = "pnlClosed"
        Me.pnlClosed.Size = New System.Drawing.Size(1093, 257)
        Me.pnlClosed.TabIndex = 12
        Me.pnlClosed.Visible = False
        '
        'fgClosed
        '
        Me.fgClosed.AllowEditing = False
        Me.fgClosed.AllowFiltering = True
        Me.fgClosed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgClosed.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgClosed.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgClosed.ExtendLastCol = True
        Me.fgClosed.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgClosed.Location = New System.Drawing.Point(15, 18)
        Me.fgClosed.Name = "fgClosed"
        Me.fgClosed.Rows.DefaultSize = 21
        Me.fgClosed.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.fgClosed.Size = New System.Drawing.Size(1061, 225)
        Me.fgClosed.StyleInfo = resources.GetString("fgClosed.StyleInfo")
        Me.fgClosed.TabIndex = 12
        Me.fgClosed.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(19, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 15)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "PARTIALLY CLOSED / CLOSED JOBS"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tlp2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1093, 184)
        Me.Panel2.TabIndex = 13
        '
        'tlp2
        '
        Me.tlp2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp2.ColumnCount = 4
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.Controls.Add(Me.lblEUC_VAR, 3, 6)
        Me.tlp2.Controls.Add(Me.lblEUC_ACT, 2, 6)
        Me.tlp2.Controls.Add(Me.lblEUC_THEO, 1, 6)
        Me.tlp2.Controls.Add(Me.Label21, 0, 6)
        Me.tlp2.Controls.Add(Me.lblTOT_VAR, 3, 5)
        Me.tlp2.Controls.Add(Me.lblTOT_ACT, 2, 5)
        Me.tlp2.Controls.Add(Me.lblTOT_THEO, 1, 5)
        Me.tlp2.Controls.Add(Me.Label8, 0, 5)
        Me.tlp2.Controls.Add(Me.cboWorkCentreSummary, 0, 0)
        Me.tlp2.Controls.Add(Me.lblOVER_VAR, 3, 4)
        Me.tlp2.Controls.Add(Me.lblMACH_VAR, 3, 3)
        Me.tlp2.Controls.Add(Me.lblLAB_VAR, 3, 2)
        Me.tlp2.Controls.Add(Me.lblMAT_VAR, 3, 1)
        Me.tlp2.Controls.Add(Me.Label11, 3, 0)
        Me.tlp2.Controls.Add(Me.Label28, 1, 0)
        Me.tlp2.Controls.Add(Me.lblMAT_THEO, 1, 1)
        Me.tlp2.Controls.Add(Me.lblLAB_THEO, 1, 2)
        Me.tlp2.Controls.Add(Me.lblOVER_THEO, 1, 4)
        Me.tlp2.Controls.Add(Me.lblMACH_THEO, 1, 3)
        Me.tlp2.Controls.Add(Me.lblOVER_ACT, 2, 4)
        Me.tlp2.Controls.Add(Me.lblMACH_ACT, 2, 3)
        Me.tlp2.Controls.Add(Me.lblLAB_ACT, 2, 2)
        Me.tlp2.Controls.Add(Me.Label17, 2, 0)
        Me.tlp2.Controls.Add(Me.lblMAT_ACT, 2, 1)
        Me.tlp2.Controls.Add(Me.Label15, 0, 4)
        Me.tlp2.Controls.Add(Me.Label14, 0, 3)
        Me.tlp2.Controls.Add(Me.Label12, 0, 2)
        Me.tlp2.Controls.Add(Me.Label10, 0, 1)
        Me.tlp2.Location = New System.Drawing.Point(16, 10)
        Me.tlp2.Name = "tlp2"
        Me.tlp2.RowCount = 7
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp2.Size = New System.Drawing.Size(598, 164)
        Me.tlp2.TabIndex = 11
        '
        'lblEUC_VAR
        '
        Me.lblEUC_VAR.AutoSize = True
        Me.lblEUC_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEUC_VAR.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEUC_VAR.ForeColor = System.Drawing.Color.Red
        Me.lblEUC_VAR.Location = New System.Drawing.Point(451, 142)
        Me.lblEUC_VAR.Name = "lblEUC_VAR"
        Me.lblEUC_VAR.Size = New System.Drawing.Size(143, 21)
        Me.lblEUC_VAR.TabIndex = 26
        Me.lblEUC_VAR.Text = "0.00"
        Me.lblEUC_VAR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEUC_ACT
        '
        Me.lblEUC_ACT.AutoSize = True
        Me.lblEUC_ACT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEUC_ACT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEUC_ACT.ForeColor = System.Drawing.Color.Red
        Me.lblEUC_ACT.Location = New System.Drawing.Point(302, 142)
        Me.lblEUC_ACT.Name = "lblEUC_ACT"
        Me.lblEUC_ACT.Size = New System.Drawing.Size(142, 21)
        Me.lblEUC_ACT.TabIndex = 25
        Me.lblEUC_ACT.Text = "0.00"
        Me.lblEUC_ACT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEUC_THEO
        '
        Me.lblEUC_THEO.AutoSize = True
        Me.lblEUC_THEO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEUC_THEO.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEUC_THEO.ForeColor = System.Drawing.Color.Red
        Me.lblEUC_THEO.Location = New System.Drawing.Point(153, 142)
        Me.lblEUC_THEO.Name = "lblEUC_THEO"
        Me.lblEUC_THEO.Size = New System.Drawing.Size(142, 21)
        Me.lblEUC_THEO.TabIndex = 24
        Me.lblEUC_THEO.Text = "0.00"
        Me.lblEUC_THEO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(4, 142)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(142, 21)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Estimated Unit Cost:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTOT_VAR
        '
        Me.lblTOT_VAR.AutoSize = True
        Me.lblTOT_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTOT_VAR.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTOT_VAR.Location = New System.Drawing.Point(451, 121)
        Me.lblTOT_VAR.Name = "lblTOT_VAR"
        Me.lblTOT_VAR.Size = New System.Drawing.Size(143, 20)
        Me.lblTOT_VAR.TabIndex = 22
        Me.lblTOT_VAR.Text = "0.00"
        Me.lblTOT_VAR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTOT_ACT
        '
        Me.lblTOT_ACT.AutoSize = True
        Me.lblTOT_ACT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTOT_ACT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTOT_ACT.Location = New System.Drawing.Point(302, 121)
        Me.lblTOT_ACT.Name = "lblTOT_ACT"
        Me.lblTOT_ACT.Size = New System.Drawing.Size(142, 20)
        Me.lblTOT_ACT.TabIndex = 21
        Me.lblTOT_ACT.Text = "0.00"
        Me.lblTOT_ACT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTOT_THEO
        '
        Me.lblTOT_THEO.AutoSize = True
        Me.lblTOT_THEO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTOT_THEO.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTOT_THEO.Location = New System.Drawing.Point(153, 121)
        Me.lblTOT_THEO.Name = "lblTOT_THEO"
        Me.lblTOT_THEO.Size = New System.Drawing.Size(142, 20)
        Me.lblTOT_THEO.TabIndex = 20
        Me.lblTOT_THEO.Text = "0.00"
        Me.lblTOT_THEO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 121)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 20)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Totals:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWorkCentreSummary
        '
        Me.cboWorkCentreSummary.BackColor = System.Drawing.SystemColors.Window
        Me.cboWorkCentreSummary.FormattingEnabled = True
        Me.cboWorkCentreSummary.Location = New System.Drawing.Point(2, 2)
        Me.cboWorkCentreSummary.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cboWorkCentreSummary.Name = "cboWorkCentreSummary"
        Me.cboWorkCentreSummary.Size = New System.Drawing.Size(146, 21)
        Me.cboWorkCentreSummary.TabIndex = 18
        '
        'lblOVER_VAR
        '
        Me.lblOVER_VAR.AutoSize = True
        Me.lblOVER_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOVER_VAR.Location = New System.Drawing.Point(451, 97)
        Me.lblOVER_VAR.Name = "lblOVER_VAR"
        Me.lblOVER_VAR.Size = New System.Drawing.Size(143, 23)
        Me.lblOVER_VAR.TabIndex = 17
        Me.lblOVER_VAR.Text = "0.00"
        Me.lblOVER_VAR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMACH_VAR
        '
        Me.lblMACH_VAR.AutoSize = True
        Me.lblMACH_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMACH_VAR.Location = New System.Drawing.Point(451, 73)
        Me.lblMACH_VAR.Name = "lblMACH_VAR"
        Me.lblMACH_VAR.Size = New System.Drawing.Size(143, 23)
        Me.lblMACH_VAR.TabIndex = 16
        Me.lblMACH_VAR.Text = "0.00"
        Me.lblMACH_VAR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLAB_VAR
        '
        Me.lblLAB_VAR.AutoSize = True
        Me.lblLAB_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLAB_VAR.Location = New System.Drawing.Point(451, 49)
        Me.lblLAB_VAR.Name = "lblLAB_VAR"
        Me.lblLAB_VAR.Size = New System.Drawing.Size(143, 23)
        Me.lblLAB_VAR.TabIndex = 15
        Me.lblLAB_VAR.Text = "0.00"
        Me.lblLAB_VAR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMAT_VAR
        '
        Me.lblMAT_VAR.AutoSize = True
        Me.lblMAT_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMAT_VAR.Location = New System.Drawing.Point(451, 25)
        Me.lblMAT_VAR.Name = "lblMAT_VAR"
        Me.lblMAT_VAR.Size = New System.Drawing.Size(143, 23)
        Me.lblMAT_VAR.TabIndex = 14
        Me.lblMAT_VAR.Text = "0.00"
        Me.lblMAT_VAR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(451, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(143, 23)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Variance"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(153, 1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 23)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Theoretical"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMAT_THEO
        '
        Me.lblMAT_THEO.AutoSize = True
        Me.lblMAT_THEO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMAT_THEO.Location = New System.Drawing.Point(153, 25)
        Me.lblMAT_THEO.Name = "lblMAT_THEO"
        Me.lblMAT_THEO.Size = New System.Drawing.Size(142, 23)
        Me.lblMAT_THEO.TabIndex = 11
        Me.lblMAT_THEO.Text = "0.00"
        Me.lblMAT_THEO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLAB_THEO
        '
        Me.lblLAB_THEO.AutoSize = True
        Me.lblLAB_THEO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLAB_THEO.Location = New System.Drawing.Point(153, 49)
        Me.lblLAB_THEO.Name = "lblLAB_THEO"
        Me.lblLAB_THEO.Size = New System.Drawing.Size(142, 23)
        Me.lblLAB_THEO.TabIndex = 11
        Me.lblLAB_THEO.Text = "0.00"
        Me.lblLAB_THEO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOVER_THEO
        '
        Me.lblOVER_THEO.AutoSize = True
        Me.lblOVER_THEO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOVER_THEO.Location = New System.Drawing.Point(153, 97)
        Me.lblOVER_THEO.Name = "lblOVER_THEO"
        Me.lblOVER_THEO.Size = New System.Drawing.Size(142, 23)
        Me.lblOVER_THEO.TabIndex = 12
        Me.lblOVER_THEO.Text = "0.00"
        Me.lblOVER_THEO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMACH_THEO
        '
        Me.lblMACH_THEO.AutoSize = True
        Me.lblMACH_THEO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMACH_THEO.Location = New System.Drawing.Point(153, 73)
        Me.lblMACH_THEO.Name = "lblMACH_THEO"
        Me.lblMACH_THEO.Size = New System.Drawing.Size(142, 23)
        Me.lblMACH_THEO.TabIndex = 10
        Me.lblMACH_THEO.Text = "0.00"
        Me.lblMACH_THEO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOVER_ACT
        '
        Me.lblOVER_ACT.AutoSize = True
        Me.lblOVER_ACT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOVER_ACT.Location = New System.Drawing.Point(302, 97)
        Me.lblOVER_ACT.Name = "lblOVER_ACT"
        Me.lblOVER_ACT.Size = New System.Drawing.Size(142, 23)
        Me.lblOVER_ACT.TabIndex = 12
        Me.lblOVER_ACT.Text = "0.00"
        Me.lblOVER_ACT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMACH_ACT
        '
        Me.lblMACH_ACT.AutoSize = True
        Me.lblMACH_ACT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMACH_ACT.Location = New System.Drawing.Point(302, 73)
        Me.lblMACH_ACT.Name = "lblMACH_ACT"
        Me.lblMACH_ACT.Size = New System.Drawing.Size(142, 23)
        Me.lblMACH_ACT.TabIndex = 12
        Me.lblMACH_ACT.Text = "0.00"
        Me.lblMACH_ACT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLAB_ACT
        '
        Me.lblLAB_ACT.AutoSize = True
        Me.lblLAB_ACT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLAB_ACT.Location = New System.Drawing.Point(302, 49)
        Me.lblLAB_ACT.Name = "lblLAB_ACT"
        Me.lblLAB_ACT.Size = New System.Drawing.Size(142, 23)
        Me.lblLAB_ACT.TabIndex = 12
        Me.lblLAB_ACT.Text = "0.00"
        Me.lblLAB_ACT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(302, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(142, 23)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Actual"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMAT_ACT
        '
        Me.lblMAT_ACT.AutoSize = True
        Me.lblMAT_ACT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMAT_ACT.Location = New System.Drawing.Point(302, 25)
        Me.lblMAT_ACT.Name = "lblMAT_ACT"
        Me.lblMAT_ACT.Size = New System.Drawing.Size(142, 23)
        Me.lblMAT_ACT.TabIndex = 12
        Me.lblMAT_ACT.Text = "0.00"
        Me.lblMAT_ACT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(4, 97)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(142, 23)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Recovery Costs:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(4, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 23)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Machinery:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(4, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 23)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Labour:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(4, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(142, 23)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Materials:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.AllowDrop = True
        Me.Panel3.Controls.Add(Me.cboWorkCentreSelected)
        Me.Panel3.Controls.Add(Me.txtCustNameMain)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.cboWorkCentre)
        Me.Panel3.Controls.Add(Me.lblStatus)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.dtpReqDate)
        Me.Panel3.Controls.Add(Me.dtpDocDate)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.txtDocNumber)
        Me.Panel3.Controls.Add(Me.txtReference)
        Me.Panel3.Controls.Add(Me.lblRef)
        Me.Panel3.Controls.Add(Me.txtCustName)
        Me.Panel3.Controls.Add(Me.cmdCustLookup)
        Me.Panel3.Controls.Add(Me.lblCust)
        Me.Panel3.Controls.Add(Me.cmdCustClear)
        Me.Panel3.Controls.Add(Me.gbxJobClosed)
        Me.Panel3.Controls.Add(Me.lblStatusPartClosed)
        Me.Panel3.Controls.Add(Me.gbxDocInfo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 51)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1101, 138)
        Me.Panel3.TabIndex = 2
        '
        'cboWorkCentreSelected
        '
        Me.cboWorkCentreSelected.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentreSelected.FormattingEnabled = True
        Me.cboWorkCentreSelected.Location = New System.Drawing.Point(307, 42)
        Me.cboWorkCentreSelected.Name = "cboWorkCentreSelected"
        Me.cboWorkCentreSelected.Size = New System.Drawing.Size(29, 21)
        Me.cboWorkCentreSelected.TabIndex = 18
        Me.cboWorkCentreSelected.Visible = False
        '
        'txtCustNameMain
        '
        Me.txtCustNameMain.Location = New System.Drawing.Point(342, 16)
        Me.txtCustNameMain.Name = "txtCustNameMain"
        Me.txtCustNameMain.ReadOnly = True
        Me.txtCustNameMain.Size = New System.Drawing.Size(10, 22)
        Me.txtCustNameMain.TabIndex = 11
        Me.txtCustNameMain.TabStop = False
        Me.txtCustNameMain.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(17, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 13)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Work Centre:"
        '
        'cboWorkCentre
        '
        Me.cboWorkCentre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentre.FormattingEnabled = True
        Me.cboWorkCentre.Location = New System.Drawing.Point(103, 42)
        Me.cboWorkCentre.Name = "cboWorkCentre"
        Me.cboWorkCentre.Size = New System.Drawing.Size(199, 21)
        Me.cboWorkCentre.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(442, 11)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(232, 25)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(762, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Required:"
        '
        'dtpReqDate
        '
        Me.dtpReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpReqDate.Location = New System.Drawing.Point(848, 67)
        Me.dtpReqDate.Name = "dtpReqDate"
        Me.dtpReqDate.Size = New System.Drawing.Size(199, 22)
        Me.dtpReqDate.TabIndex = 6
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(848, 42)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(199, 22)
        Me.dtpDocDate.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(762, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(762, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(848, 16)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(199, 22)
        Me.txtDocNumber.TabIndex = 4
        Me.txtDocNumber.TabStop = False
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(848, 92)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(199, 22)
        Me.txtReference.TabIndex = 7
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(762, 94)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(71, 13)
        Me.lblRef.TabIndex = 17
        Me.lblRef.Text = "Reference #:"
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(103, 16)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(199, 22)
        Me.txtCustName.TabIndex = 0
        Me.txtCustName.TabStop = False
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(307, 15)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(29, 20)
        Me.cmdCustLookup.TabIndex = 1
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Location = New System.Drawing.Point(17, 18)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 9
        Me.lblCust.Text = "#Cust#:"
        '
        'cmdCustClear
        '
        Me.cmdCustClear.Image = My.Resources.Resources.Delete
        Me.cmdCustClear.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustClear.Location = New System.Drawing.Point(307, 15)
        Me.cmdCustClear.Name = "cmdCustClear"
        Me.cmdCustClear.Size = New System.Drawing.Size(29, 24)
        Me.cmdCustClear.TabIndex = 2
        Me.cmdCustClear.UseVisualStyleBackColor = True
        Me.cmdCustClear.Visible = False
        '
        'gbxJobClosed
        '
        Me.gbxJobClosed.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.gbxJobClosed.Controls.Add(Me.tlp1)
        Me.gbxJobClosed.Location = New System.Drawing.Point(432, 33)
        Me.gbxJobClosed.Name = "gbxJobClosed"
        Me.gbxJobClosed.Size = New System.Drawing.Size(252, 84)
        Me.gbxJobClosed.TabIndex = 13
        Me.gbxJobClosed.TabStop = False
        Me.gbxJobClosed.Visible = False
        '
        'tlp1
        '
        Me.tlp1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp1.ColumnCount = 2
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.Controls.Add(Me.Label24, 0, 0)
        Me.tlp1.Controls.Add(Me.lblDateLastClosed, 1, 2)
        Me.tlp1.Controls.Add(Me.Label25, 0, 1)
        Me.tlp1.Controls.Add(Me.Label26, 0, 2)
        Me.tlp1.Controls.Add(Me.lblTotalAmount, 1, 1)
        Me.tlp1.Controls.Add(Me.lblTotalQuantitiy, 1, 0)
        Me.tlp1.Location = New System.Drawing.Point(10, 17)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.RowCount = 3
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp1.Size = New System.Drawing.Size(232, 58)
        Me.tlp1.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Location = New System.Drawing.Point(4, 1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(108, 18)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Total Quantity:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLastClosed
        '
        Me.lblDateLastClosed.AutoSize = True
        Me.lblDateLastClosed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastClosed.Location = New System.Drawing.Point(119, 39)
        Me.lblDateLastClosed.Name = "lblDateLastClosed"
        Me.lblDateLastClosed.Size = New System.Drawing.Size(109, 18)
        Me.lblDateLastClosed.TabIndex = 2
        Me.lblDateLastClosed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Location = New System.Drawing.Point(4, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 18)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Total Amount:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Location = New System.Drawing.Point(4, 39)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(108, 18)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Date Last Closed:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.AutoSize = True
        Me.lblTotalAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalAmount.Location = New System.Drawing.Point(119, 20)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(109, 18)
        Me.lblTotalAmount.TabIndex = 1
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalQuantitiy
        '
        Me.lblTotalQuantitiy.AutoSize = True
        Me.lblTotalQuantitiy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalQuantitiy.Location = New System.Drawing.Point(119, 1)
        Me.lblTotalQuantitiy.Name = "lblTotalQuantitiy"
        Me.lblTotalQuantitiy.Size = New System.Drawing.Size(109, 18)
        Me.lblTotalQuantitiy.TabIndex = 0
        Me.lblTotalQuantitiy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStatusPartClosed
        '
        Me.lblStatusPartClosed.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblStatusPartClosed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatusPartClosed.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusPartClosed.ForeColor = System.Drawing.Color.Red
        Me.lblStatusPartClosed.Location = New System.Drawing.Point(479, 35)
        Me.lblStatusPartClosed.Name = "lblStatusPartClosed"
        Me.lblStatusPartClosed.Size = New System.Drawing.Size(158, 23)
        Me.lblStatusPartClosed.TabIndex = 22
        Me.lblStatusPartClosed.Text = "PARTIALLY CLOSED"
        Me.lblStatusPartClosed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStatusPartClosed.Visible = False
        '
        'gbxDocInfo
        '
        Me.gbxDocInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.gbxDocInfo.Controls.Add(Me.tlpDocInfo)
        Me.gbxDocInfo.Location = New System.Drawing.Point(417, 54)
        Me.gbxDocInfo.Name = "gbxDocInfo"
        Me.gbxDocInfo.Size = New System.Drawing.Size(281, 71)
        Me.gbxDocInfo.TabIndex = 20
        Me.gbxDocInfo.TabStop = False
        Me.gbxDocInfo.Visible = False
        '
        'tlpDocInfo
        '
        Me.tlpDocInfo.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpDocInfo.ColumnCount = 2
        Me.tlpDocInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpDocInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpDocInfo.Controls.Add(Me.Label4, 0, 0)
        Me.tlpDocInfo.Controls.Add(Me.Label9, 0, 1)
        Me.tlpDocInfo.Controls.Add(Me.lblDocInfoDate, 1, 1)
        Me.tlpDocInfo.Controls.Add(Me.lblDocInfoNumber, 1, 0)
        Me.tlpDocInfo.Location = New System.Drawing.Point(10, 17)
        Me.tlpDocInfo.Name = "tlpDocInfo"
        Me.tlpDocInfo.RowCount = 1
        Me.tlpDocInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDocInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDocInfo.Size = New System.Drawing.Size(261, 45)
        Me.tlpDocInfo.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(4, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 21)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Doc Number:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(97, 21)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Date:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDocInfoDate
        '
        Me.lblDocInfoDate.AutoSize = True
        Me.lblDocInfoDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDocInfoDate.Location = New System.Drawing.Point(108, 23)
        Me.lblDocInfoDate.Name = "lblDocInfoDate"
        Me.lblDocInfoDate.Size = New System.Drawing.Size(149, 21)
        Me.lblDocInfoDate.TabIndex = 1
        Me.lblDocInfoDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDocInfoNumber
        '
        Me.lblDocInfoNumber.AutoSize = True
        Me.lblDocInfoNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDocInfoNumber.Location = New System.Drawing.Point(108, 1)
        Me.lblDocInfoNumber.Name = "lblDocInfoNumber"
        Me.lblDocInfoNumber.Size = New System.Drawing.Size(149, 21)
        Me.lblDocInfoNumber.TabIndex = 0
        Me.lblDocInfoNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 656)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1101, 25)
        Me.stsCompany.TabIndex = 4
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(947, 20)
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
        'NumericUpDown1
        '
        Me.NumericUpDown1.DecimalPlaces = 4
        Me.NumericUpDown1.Location = New System.Drawing.Point(93, 114)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(168, 20)
        Me.NumericUpDown1.TabIndex = 5
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.ThousandsSeparator = True
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnProject
        '
        Me.btnProject.Enabled = False
        Me.btnProject.Image = My.Resources.Resources.Hardhat
        Me.btnProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(68, 24)
        Me.btnProject.Text = "Project"
        Me.btnProject.ToolTipText = "Projects (Allocate / View)"
        '
        'mnuManufacturing
        '
        Me.mnuManufacturing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProjects})
        Me.mnuManufacturing.Name = "mnuManufacturing"
        Me.mnuManufacturing.Size = New System.Drawing.Size(98, 20)
        Me.mnuManufacturing.Text = "&Manufacturing"
        '
        'mnuProjects
        '
        Me.mnuProjects.Image = My.Resources.Resources.Hardhat
        Me.mnuProjects.Name = "mnuProjects"
        Me.mnuProjects.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuProjects.Size = New System.Drawing.Size(283, 26)
        Me.mnuProjects.Text = "Projects (Allocate / View)"
        '
        'frmManufactureJobs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1101, 681)
        Me.Controls.Add(Me.tcJobs)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1050, 720)
        Me.Name = "frmManufactureJobs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Process Jobs"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tcJobs.ResumeLayout(False)
        Me.tpgBOM.ResumeLayout(False)
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.ResumeLayout(False)
        Me.pnlByProducts.ResumeLayout(False)
        CType(Me.flxByProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsByProducts.ResumeLayout(False)
        Me.tsByProducts.PerformLayout()
        Me.scBottom.Panel1.ResumeLayout(False)
        Me.scBottom.Panel2.ResumeLayout(False)
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scBottom.ResumeLayout(False)
        CType(Me.flxWorkCentres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tsOperation.ResumeLayout(False)
        Me.tsOperation.PerformLayout()
        Me.tcComponent.ResumeLayout(False)
        Me.tpgInventory.ResumeLayout(False)
        CType(Me.flxInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgLabour.ResumeLayout(False)
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMachinery.ResumeLayout(False)
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgOverheads.ResumeLayout(False)
        CType(Me.flxOverheads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tsComponent.ResumeLayout(False)
        Me.tsComponent.PerformLayout()
        Me.tpgSummary.ResumeLayout(False)
        Me.pnlClosed.ResumeLayout(False)
        Me.pnlClosed.PerformLayout()
        CType(Me.fgClosed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.tlp2.ResumeLayout(False)
        Me.tlp2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.gbxJobClosed.ResumeLayout(False)
        Me.tlp1.ResumeLayout(False)
        Me.tlp1.PerformLayout()
        Me.gbxDocInfo.ResumeLayout(False)
        Me.tlpDocInfo.ResumeLayout(False)
        Me.tlpDocInfo.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
