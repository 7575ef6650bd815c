Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufacturePostWIP))
        Me.cboWorkCentre = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.tssImportScale = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImportScale = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.flxPartNum = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtJobNumber = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdFindJob = New System.Windows.Forms.Button()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileImportScale = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuManufacturing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tcJobComp = New System.Windows.Forms.TabControl()
        Me.tpgInventory = New System.Windows.Forms.TabPage()
        Me.flxInventory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsInventory = New System.Windows.Forms.ToolStrip()
        Me.btnInvAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInvDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAutoFillInv = New System.Windows.Forms.ToolStripButton()
        Me.btnAutoFillAllInv = New System.Windows.Forms.ToolStripButton()
        Me.btnViewImages = New System.Windows.Forms.ToolStripButton()
        Me.tpgLabour = New System.Windows.Forms.TabPage()
        Me.flxLabour = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsLabour = New System.Windows.Forms.ToolStrip()
        Me.btnLabAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLabDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAutoFillLab = New System.Windows.Forms.ToolStripButton()
        Me.btnAutoFillAllLab = New System.Windows.Forms.ToolStripButton()
        Me.tpgMachinery = New System.Windows.Forms.TabPage()
        Me.flxMachinery = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsMachinery = New System.Windows.Forms.ToolStrip()
        Me.btnMachAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMachDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAutoFillMach = New System.Windows.Forms.ToolStripButton()
        Me.btnAutoFillAllMach = New System.Windows.Forms.ToolStripButton()
        Me.tpgOverheads = New System.Windows.Forms.TabPage()
        Me.flxOverheads = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsOverhead = New System.Windows.Forms.ToolStrip()
        Me.btnOverAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOverDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAutoFillOver = New System.Windows.Forms.ToolStripButton()
        Me.btnAutoFillAllOver = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ofdXML = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.flxPartNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tcJobComp.SuspendLayout()
        Me.tpgInventory.SuspendLayout()
        CType(Me.flxInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsInventory.SuspendLayout()
        Me.tpgLabour.SuspendLayout()
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsLabour.SuspendLayout()
        Me.tpgMachinery.SuspendLayout()
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMachinery.SuspendLayout()
        Me.tpgOverheads.SuspendLayout()
        CType(Me.flxOverheads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsOverhead.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboWorkCentre
        '
        Me.cboWorkCentre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentre.FormattingEnabled = True
        Me.cboWorkCentre.Location = New System.Drawing.Point(94, 38)
        Me.cboWorkCentre.Name = "cboWorkCentre"
        Me.cboWorkCentre.Size = New System.Drawing.Size(184, 21)
        Me.cboWorkCentre.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Work Centre:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator2, Me.btnHome, Me.ToolStripSeparator3, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator5, Me.btnRecord, Me.btnCenters, Me.btnProject, Me.btnFiles, Me.tssImportScale, Me.btnImportScale, Me.btnImport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1407, 27)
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
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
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
        'btnCenters
        '
        Me.btnCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.btnCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenters.Name = "btnCenters"
        Me.btnCenters.Size = New System.Drawing.Size(71, 24)
        Me.btnCenters.Text = "Centers"
        Me.btnCenters.ToolTipText = "Centers (Allocate / Views)"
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
        'tssImportScale
        '
        Me.tssImportScale.Name = "tssImportScale"
        Me.tssImportScale.Size = New System.Drawing.Size(6, 27)
        '
        'btnImportScale
        '
        Me.btnImportScale.Image = My.Resources.Resources.Import
        Me.btnImportScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportScale.Name = "btnImportScale"
        Me.btnImportScale.Size = New System.Drawing.Size(97, 24)
        Me.btnImportScale.Text = "Scale Import"
        '
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(115, 24)
        Me.btnImport.Text = "Promtek Import"
        '
        'Panel3
        '
        Me.Panel3.AllowDrop = True
        Me.Panel3.Controls.Add(Me.flxPartNum)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.txtDocNumber)
        Me.Panel3.Controls.Add(Me.dtpDocDate)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtJobNumber)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.cmdFindJob)
        Me.Panel3.Controls.Add(Me.cboWorkCentre)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 51)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1407, 75)
        Me.Panel3.TabIndex = 2
        '
        'flxPartNum
        '
        Me.flxPartNum.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPartNum.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPartNum.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPartNum.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPartNum.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:140;Caption:""Part Number"";Style:""DataType:System." & _
    "String;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxPartNum.ExtendLastCol = True
        Me.flxPartNum.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxPartNum.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxPartNum.Location = New System.Drawing.Point(612, 12)
        Me.flxPartNum.Name = "flxPartNum"
        Me.flxPartNum.Rows.Count = 1
        Me.flxPartNum.Rows.DefaultSize = 21
        Me.flxPartNum.Size = New System.Drawing.Size(148, 41)
        Me.flxPartNum.StyleInfo = resources.GetString("flxPartNum.StyleInfo")
        Me.flxPartNum.TabIndex = 9
        Me.flxPartNum.Visible = False
        Me.flxPartNum.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1147, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(1233, 10)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(150, 22)
        Me.txtDocNumber.TabIndex = 3
        Me.txtDocNumber.TabStop = False
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(1233, 37)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(150, 22)
        Me.dtpDocDate.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(1147, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Date:"
        '
        'txtJobNumber
        '
        Me.txtJobNumber.Location = New System.Drawing.Point(94, 10)
        Me.txtJobNumber.Name = "txtJobNumber"
        Me.txtJobNumber.ReadOnly = True
        Me.txtJobNumber.Size = New System.Drawing.Size(184, 22)
        Me.txtJobNumber.TabIndex = 0
        Me.txtJobNumber.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Job Number:"
        '
        'cmdFindJob
        '
        Me.cmdFindJob.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFindJob.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindJob.Location = New System.Drawing.Point(284, 10)
        Me.cmdFindJob.Name = "cmdFindJob"
        Me.cmdFindJob.Size = New System.Drawing.Size(29, 20)
        Me.cmdFindJob.TabIndex = 1
        Me.cmdFindJob.UseVisualStyleBackColor = True
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1253, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 728)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1407, 25)
        Me.stsCompany.TabIndex = 4
        Me.stsCompany.Text = "StatusStrip1"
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
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(253, 6)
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
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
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
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileImportScale, Me.ToolStripSeparator6, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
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
        'mnuFileImportScale
        '
        Me.mnuFileImportScale.Image = My.Resources.Resources.Import
        Me.mnuFileImportScale.Name = "mnuFileImportScale"
        Me.mnuFileImportScale.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuFileImportScale.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileImportScale.Text = "&Import Scale"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(208, 6)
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
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuManufacturing, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1407, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuManufacturing
        '
        Me.mnuManufacturing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProjects})
        Me.mnuManufacturing.Name = "mnuManufacturing"
        Me.mnuManufacturing.Size = New System.Drawing.Size(98, 20)
        Me.mnuManufacturing.Text = "Manufacturing"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tcJobComp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 126)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1407, 602)
        Me.Panel1.TabIndex = 3
        '
        'tcJobComp
        '
        Me.tcJobComp.Controls.Add(Me.tpgInventory)
        Me.tcJobComp.Controls.Add(Me.tpgLabour)
        Me.tcJobComp.Controls.Add(Me.tpgMachinery)
        Me.tcJobComp.Controls.Add(Me.tpgOverheads)
        Me.tcJobComp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcJobComp.Location = New System.Drawing.Point(0, 0)
        Me.tcJobComp.Name = "tcJobComp"
        Me.tcJobComp.Padding = New System.Drawing.Point(66, 3)
        Me.tcJobComp.SelectedIndex = 0
        Me.tcJobComp.Size = New System.Drawing.Size(1407, 602)
        Me.tcJobComp.TabIndex = 1
        '
        'tpgInventory
        '
        Me.tpgInventory.Controls.Add(Me.flxInventory)
        Me.tpgInventory.Controls.Add(Me.tsInventory)
        Me.tpgInventory.Location = New System.Drawing.Point(4, 22)
        Me.tpgInventory.Name = "tpgInventory"
        Me.tpgInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInventory.Size = New System.Drawing.Size(1399, 576)
        Me.tpgInventory.TabIndex = 15
        Me.tpgInventory.Text = "Inventory"
        Me.tpgInventory.UseVisualStyleBackColor = True
        '
        'flxInventory
        '
        Me.flxInventory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxInventory.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxInventory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxInventory.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxInventory.ColumnInfo = resources.GetString("flxInventory.ColumnInfo")
        Me.flxInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInventory.ExtendLastCol = True
        Me.flxInventory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxInventory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxInventory.Location = New System.Drawing.Point(3, 30)
        Me.flxInventory.Name = "flxInventory"
        Me.flxInventory.Rows.Count = 1
        Me.flxInventory.Rows.DefaultSize = 21
        Me.flxInventory.Size = New System.Drawing.Size(1393, 543)
        Me.flxInventory.StyleInfo = resources.GetString("flxInventory.StyleInfo")
        Me.flxInventory.TabIndex = 1
        Me.flxInventory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tsInventory
        '
        Me.tsInventory.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsInventory.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsInventory.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsInventory.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsInventory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnInvAdd, Me.ToolStripSeparator4, Me.btnInvDelete, Me.ToolStripSeparator7, Me.btnAutoFillInv, Me.btnAutoFillAllInv, Me.btnViewImages})
        Me.tsInventory.Location = New System.Drawing.Point(3, 3)
        Me.tsInventory.Name = "tsInventory"
        Me.tsInventory.Size = New System.Drawing.Size(1393, 27)
        Me.tsInventory.TabIndex = 0
        Me.tsInventory.Text = "ToolStrip2"
        '
        'btnInvAdd
        '
        Me.btnInvAdd.Image = My.Resources.Resources.Add
        Me.btnInvAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInvAdd.Name = "btnInvAdd"
        Me.btnInvAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnInvAdd.Text = "Add"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnInvDelete
        '
        Me.btnInvDelete.Image = My.Resources.Resources.Delete
        Me.btnInvDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInvDelete.Name = "btnInvDelete"
        Me.btnInvDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnInvDelete.Text = "Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'btnAutoFillInv
        '
        Me.btnAutoFillInv.Image = My.Resources.Resources.Sort_Descending
        Me.btnAutoFillInv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillInv.Name = "btnAutoFillInv"
        Me.btnAutoFillInv.Size = New System.Drawing.Size(86, 24)
        Me.btnAutoFillInv.Text = "Auto Issue"
        '
        'btnAutoFillAllInv
        '
        Me.btnAutoFillAllInv.Image = My.Resources.Resources.Sort_Ascending
        Me.btnAutoFillAllInv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillAllInv.Name = "btnAutoFillAllInv"
        Me.btnAutoFillAllInv.Size = New System.Drawing.Size(103, 24)
        Me.btnAutoFillAllInv.Text = "Auto Issue All"
        '
        'btnViewImages
        '
        Me.btnViewImages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnViewImages.Image = My.Resources.Resources.Art
        Me.btnViewImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewImages.Name = "btnViewImages"
        Me.btnViewImages.Size = New System.Drawing.Size(97, 24)
        Me.btnViewImages.Text = "View Images"
        '
        'tpgLabour
        '
        Me.tpgLabour.Controls.Add(Me.flxLabour)
        Me.tpgLabour.Controls.Add(Me.tsLabour)
        Me.tpgLabour.Location = New System.Drawing.Point(4, 22)
        Me.tpgLabour.Name = "tpgLabour"
        Me.tpgLabour.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLabour.Size = New System.Drawing.Size(1399, 576)
        Me.tpgLabour.TabIndex = 11
        Me.tpgLabour.Text = "Labour"
        Me.tpgLabour.UseVisualStyleBackColor = True
        '
        'flxLabour
        '
        Me.flxLabour.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLabour.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLabour.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLabour.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxLabour.ColumnInfo = resources.GetString("flxLabour.ColumnInfo")
        Me.flxLabour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxLabour.ExtendLastCol = True
        Me.flxLabour.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLabour.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxLabour.Location = New System.Drawing.Point(3, 30)
        Me.flxLabour.Name = "flxLabour"
        Me.flxLabour.Rows.Count = 1
        Me.flxLabour.Rows.DefaultSize = 21
        Me.flxLabour.Size = New System.Drawing.Size(1393, 543)
        Me.flxLabour.StyleInfo = resources.GetString("flxLabour.StyleInfo")
        Me.flxLabour.TabIndex = 1
        Me.flxLabour.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tsLabour
        '
        Me.tsLabour.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsLabour.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsLabour.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsLabour.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsLabour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLabAdd, Me.ToolStripSeparator8, Me.btnLabDelete, Me.ToolStripSeparator9, Me.btnAutoFillLab, Me.btnAutoFillAllLab})
        Me.tsLabour.Location = New System.Drawing.Point(3, 3)
        Me.tsLabour.Name = "tsLabour"
        Me.tsLabour.Size = New System.Drawing.Size(1393, 27)
        Me.tsLabour.TabIndex = 0
        Me.tsLabour.Text = "ToolStrip4"
        '
        'btnLabAdd
        '
        Me.btnLabAdd.Image = My.Resources.Resources.Add
        Me.btnLabAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLabAdd.Name = "btnLabAdd"
        Me.btnLabAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnLabAdd.Text = "Add"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'btnLabDelete
        '
        Me.btnLabDelete.Image = My.Resources.Resources.Delete
        Me.btnLabDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLabDelete.Name = "btnLabDelete"
        Me.btnLabDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnLabDelete.Text = "Delete"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'btnAutoFillLab
        '
        Me.btnAutoFillLab.Image = My.Resources.Resources.Sort_Descending
        Me.btnAutoFillLab.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillLab.Name = "btnAutoFillLab"
        Me.btnAutoFillLab.Size = New System.Drawing.Size(86, 24)
        Me.btnAutoFillLab.Text = "Auto Issue"
        '
        'btnAutoFillAllLab
        '
        Me.btnAutoFillAllLab.Image = My.Resources.Resources.Sort_Ascending
        Me.btnAutoFillAllLab.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillAllLab.Name = "btnAutoFillAllLab"
        Me.btnAutoFillAllLab.Size = New System.Drawing.Size(103, 24)
        Me.btnAutoFillAllLab.Text = "Auto Issue All"
        '
        'tpgMachinery
        '
        Me.tpgMachinery.Controls.Add(Me.flxMachinery)
        Me.tpgMachinery.Controls.Add(Me.tsMachinery)
        Me.tpgMachinery.Location = New System.Drawing.Point(4, 22)
        Me.tpgMachinery.Name = "tpgMachinery"
        Me.tpgMachinery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMachinery.Size = New System.Drawing.Size(1399, 576)
        Me.tpgMachinery.TabIndex = 17
        Me.tpgMachinery.Text = "Machinery"
        Me.tpgMachinery.UseVisualStyleBackColor = True
        '
        'flxMachinery
        '
        Me.flxMachinery.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMachinery.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxMachinery.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxMachinery.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxMachinery.ColumnInfo = resources.GetString("flxMachinery.ColumnInfo")
        Me.flxMachinery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMachinery.ExtendLastCol = True
        Me.flxMachinery.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMachinery.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxMachinery.Location = New System.Drawing.Point(3, 30)
        Me.flxMachinery.Name = "flxMachinery"
        Me.flxMachinery.Rows.Count = 1
        Me.flxMachinery.Rows.DefaultSize = 21
        Me.flxMachinery.Size = New System.Drawing.Size(1393, 543)
        Me.flxMachinery.StyleInfo = resources.GetString("flxMachinery.StyleInfo")
        Me.flxMachinery.TabIndex = 2
        Me.flxMachinery.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tsMachinery
        '
        Me.tsMachinery.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsMachinery.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsMachinery.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMachinery.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsMachinery.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMachAdd, Me.ToolStripSeparator10, Me.btnMachDelete, Me.ToolStripSeparator11, Me.btnAutoFillMach, Me.btnAutoFillAllMach})
        Me.tsMachinery.Location = New System.Drawing.Point(3, 3)
        Me.tsMachinery.Name = "tsMachinery"
        Me.tsMachinery.Size = New System.Drawing.Size(1393, 27)
        Me.tsMachinery.TabIndex = 0
        Me.tsMachinery.Text = "ToolStrip4"
        '
        'btnMachAdd
        '
        Me.btnMachAdd.Image = My.Resources.Resources.Add
        Me.btnMachAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMachAdd.Name = "btnMachAdd"
        Me.btnMachAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnMachAdd.Text = "Add"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'btnMachDelete
        '
        Me.btnMachDelete.Image = My.Resources.Resources.Delete
        Me.btnMachDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMachDelete.Name = "btnMachDelete"
        Me.btnMachDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnMachDelete.Text = "Delete"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 27)
        '
        'btnAutoFillMach
        '
        Me.btnAutoFillMach.Image = My.Resources.Resources.Sort_Descending
        Me.btnAutoFillMach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillMach.Name = "btnAutoFillMach"
        Me.btnAutoFillMach.Size = New System.Drawing.Size(86, 24)
        Me.btnAutoFillMach.Text = "Auto Issue"
        '
        'btnAutoFillAllMach
        '
        Me.btnAutoFillAllMach.Image = My.Resources.Resources.Sort_Ascending
        Me.btnAutoFillAllMach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillAllMach.Name = "btnAutoFillAllMach"
        Me.btnAutoFillAllMach.Size = New System.Drawing.Size(103, 24)
        Me.btnAutoFillAllMach.Text = "Auto Issue All"
        '
        'tpgOverheads
        '
        Me.tpgOverheads.Controls.Add(Me.flxOverheads)
        Me.tpgOverheads.Controls.Add(Me.tsOverhead)
        Me.tpgOverheads.Location = New System.Drawing.Point(4, 22)
        Me.tpgOverheads.Name = "tpgOverheads"
        Me.tpgOverheads.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOverheads.Size = New System.Drawing.Size(1399, 576)
        Me.tpgOverheads.TabIndex = 18
        Me.tpgOverheads.Text = "Recovery Costs"
        Me.tpgOverheads.UseVisualStyleBackColor = True
        '
        'flxOverheads
        '
        Me.flxOverheads.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxOverheads.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxOverheads.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxOverheads.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxOverheads.ColumnInfo = resources.GetString("flxOverheads.ColumnInfo")
        Me.flxOverheads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxOverheads.ExtendLastCol = True
        Me.flxOverheads.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxOverheads.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxOverheads.Location = New System.Drawing.Point(3, 30)
        Me.flxOverheads.Name = "flxOverheads"
        Me.flxOverheads.Rows.Count = 1
        Me.flxOverheads.Rows.DefaultSize = 21
        Me.flxOverheads.Size = New System.Drawing.Size(1393, 543)
        Me.flxOverheads.StyleInfo = resources.GetString("flxOverheads.StyleInfo")
        Me.flxOverheads.TabIndex = 1
        Me.flxOverheads.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tsOverhead
        '
        Me.tsOverhead.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsOverhead.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsOverhead.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsOverhead.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsOverhead.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOverAdd, Me.ToolStripSeparator12, Me.btnOverDelete, Me.ToolStripSeparator13, Me.btnAutoFillOver, Me.btnAutoFillAllOver})
        Me.tsOverhead.Location = New System.Drawing.Point(3, 3)
        Me.tsOverhead.Name = "tsOverhead"
        Me.tsOverhead.Size = New System.Drawing.Size(1393, 27)
        Me.tsOverhead.TabIndex = 0
        Me.tsOverhead.Text = "ToolStrip4"
        '
        'btnOverAdd
        '
        Me.btnOverAdd.Image = My.Resources.Resources.Add
        Me.btnOverAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOverAdd.Name = "btnOverAdd"
        Me.btnOverAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnOverAdd.Text = "Add"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 27)
        '
        'btnOverDelete
        '
        Me.btnOverDelete.Image = My.Resources.Resources.Delete
        Me.btnOverDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOverDelete.Name = "btnOverDelete"
        Me.btnOverDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnOverDelete.Text = "Delete"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 27)
        '
        'btnAutoFillOver
        '
        Me.btnAutoFillOver.Image = My.Resources.Resources.Sort_Descending
        Me.btnAutoFillOver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillOver.Name = "btnAutoFillOver"
        Me.btnAutoFillOver.Size = New System.Drawing.Size(86, 24)
        Me.btnAutoFillOver.Text = "Auto Issue"
        '
        'btnAutoFillAllOver
        '
        Me.btnAutoFillAllOver.Image = My.Resources.Resources.Sort_Ascending
        Me.btnAutoFillAllOver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoFillAllOver.Name = "btnAutoFillAllOver"
        Me.btnAutoFillAllOver.Size = New System.Drawing.Size(103, 24)
        Me.btnAutoFillAllOver.Text = "Auto Issue All"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.Sort_Descending
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(75, 22)
        Me.ToolStripButton1.Text = "Auto Fill"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.Sort_Descending
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(75, 22)
        Me.ToolStripButton3.Text = "Auto Fill"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolStrip3.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(753, 25)
        Me.ToolStrip3.TabIndex = 4
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStrip5
        '
        Me.ToolStrip5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3})
        Me.ToolStrip5.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(753, 25)
        Me.ToolStrip5.TabIndex = 7
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = My.Resources.Resources.Sort_Descending
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton4.Text = "Auto Fill"
        '
        'ofdXML
        '
        Me.ofdXML.DefaultExt = "xml"
        Me.ofdXML.Filter = "XML Files | *.xml"
        Me.ofdXML.RestoreDirectory = True
        Me.ofdXML.Title = "Select XML File..."
        '
        'frmManufacturePostWIP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1407, 753)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1100, 720)
        Me.Name = "frmManufacturePostWIP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Issue Work In Progress"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.flxPartNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tcJobComp.ResumeLayout(False)
        Me.tpgInventory.ResumeLayout(False)
        Me.tpgInventory.PerformLayout()
        CType(Me.flxInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsInventory.ResumeLayout(False)
        Me.tsInventory.PerformLayout()
        Me.tpgLabour.ResumeLayout(False)
        Me.tpgLabour.PerformLayout()
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsLabour.ResumeLayout(False)
        Me.tsLabour.PerformLayout()
        Me.tpgMachinery.ResumeLayout(False)
        Me.tpgMachinery.PerformLayout()
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMachinery.ResumeLayout(False)
        Me.tsMachinery.PerformLayout()
        Me.tpgOverheads.ResumeLayout(False)
        Me.tpgOverheads.PerformLayout()
        CType(Me.flxOverheads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsOverhead.ResumeLayout(False)
        Me.tsOverhead.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
