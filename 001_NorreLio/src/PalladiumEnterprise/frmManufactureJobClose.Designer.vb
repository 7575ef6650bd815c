Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufactureJobClose))
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtJobNumber = New System.Windows.Forms.TextBox()
        Me.gbxClose = New System.Windows.Forms.GroupBox()
        Me.optPartClose = New System.Windows.Forms.RadioButton()
        Me.optClose = New System.Windows.Forms.RadioButton()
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
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLabels = New System.Windows.Forms.ToolStripButton()
        Me.btnSeperator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManufacturing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlCosts = New System.Windows.Forms.Panel()
        Me.tlpCosts = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSCCheck = New System.Windows.Forms.Label()
        Me.lblACCheck = New System.Windows.Forms.Label()
        Me.lblSC = New System.Windows.Forms.Label()
        Me.nudAC = New System.Windows.Forms.NumericUpDown()
        Me.lblAC = New System.Windows.Forms.Label()
        Me.nudLRC = New System.Windows.Forms.NumericUpDown()
        Me.nudSC = New System.Windows.Forms.NumericUpDown()
        Me.lblLRC = New System.Windows.Forms.Label()
        Me.scJobClose = New System.Windows.Forms.SplitContainer()
        Me.flxBOM = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudVarTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblVarTotal = New System.Windows.Forms.Label()
        Me.nudWIPTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblWIPTotal = New System.Windows.Forms.Label()
        Me.nudManTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblManTotal = New System.Windows.Forms.Label()
        Me.tlp2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblEUC_VAR = New System.Windows.Forms.Label()
        Me.lblEUC_ACT = New System.Windows.Forms.Label()
        Me.lblEUC_THEO = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblTOT_VAR = New System.Windows.Forms.Label()
        Me.lblTOT_ACT = New System.Windows.Forms.Label()
        Me.lblTOT_THEO = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblOVER_VAR = New System.Windows.Forms.Label()
        Me.lblMACH_VAR = New System.Windows.Forms.Label()
        Me.lblLAB_VAR = New System.Windows.Forms.Label()
        Me.lblMAT_VAR = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblMAT_THEO = New System.Windows.Forms.Label()
        Me.lblLAB_THEO = New System.Windows.Forms.Label()
        Me.lblOVER_THEO = New System.Windows.Forms.Label()
        Me.lblMACH_THEO = New System.Windows.Forms.Label()
        Me.lblOVER_ACT = New System.Windows.Forms.Label()
        Me.lblMACH_ACT = New System.Windows.Forms.Label()
        Me.lblLAB_ACT = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblMAT_ACT = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ofdXML = New System.Windows.Forms.OpenFileDialog()
        Me.stsCompany.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbxClose.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlCosts.SuspendLayout()
        Me.tlpCosts.SuspendLayout()
        CType(Me.nudAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLRC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scJobClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scJobClose.Panel1.SuspendLayout()
        Me.scJobClose.Panel2.SuspendLayout()
        Me.scJobClose.SuspendLayout()
        CType(Me.flxBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudVarTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWIPTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudManTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlp2.SuspendLayout()
        Me.SuspendLayout()
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 597)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1066, 25)
        Me.stsCompany.TabIndex = 5
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(912, 20)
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
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtJobNumber)
        Me.Panel1.Controls.Add(Me.gbxClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 51)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1066, 75)
        Me.Panel1.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(820, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Date:"
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Enabled = False
        Me.dtpDocDate.Location = New System.Drawing.Point(900, 42)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(150, 22)
        Me.dtpDocDate.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(820, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Job Number:"
        '
        'txtJobNumber
        '
        Me.txtJobNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJobNumber.Location = New System.Drawing.Point(900, 16)
        Me.txtJobNumber.Name = "txtJobNumber"
        Me.txtJobNumber.ReadOnly = True
        Me.txtJobNumber.Size = New System.Drawing.Size(150, 22)
        Me.txtJobNumber.TabIndex = 1
        Me.txtJobNumber.TabStop = False
        '
        'gbxClose
        '
        Me.gbxClose.Controls.Add(Me.optPartClose)
        Me.gbxClose.Controls.Add(Me.optClose)
        Me.gbxClose.Location = New System.Drawing.Point(14, 3)
        Me.gbxClose.Name = "gbxClose"
        Me.gbxClose.Size = New System.Drawing.Size(198, 46)
        Me.gbxClose.TabIndex = 0
        Me.gbxClose.TabStop = False
        '
        'optPartClose
        '
        Me.optPartClose.AutoSize = True
        Me.optPartClose.Location = New System.Drawing.Point(86, 18)
        Me.optPartClose.Name = "optPartClose"
        Me.optPartClose.Size = New System.Drawing.Size(96, 17)
        Me.optPartClose.TabIndex = 1
        Me.optPartClose.Text = "Partially Close"
        Me.optPartClose.UseVisualStyleBackColor = True
        '
        'optClose
        '
        Me.optClose.AutoSize = True
        Me.optClose.Checked = True
        Me.optClose.Location = New System.Drawing.Point(15, 18)
        Me.optClose.Name = "optClose"
        Me.optClose.Size = New System.Drawing.Size(53, 17)
        Me.optClose.TabIndex = 0
        Me.optClose.TabStop = True
        Me.optClose.Text = "Close"
        Me.optClose.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator2, Me.btnHome, Me.ToolStripSeparator3, Me.btnUserEntered, Me.btnJournal, Me.ToolStripSeparator5, Me.btnLabels, Me.btnSeperator22, Me.btnRecord, Me.btnProject, Me.btnFiles, Me.btnImport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1066, 27)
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
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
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
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(115, 24)
        Me.btnImport.Text = "Promtek Import"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuManufacturing, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1066, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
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
        Me.mnuFilePrint.Visible = False
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        Me.mnuFilePreview.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(208, 6)
        Me.ToolStripMenuItem5.Visible = False
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileClose.Text = "C&lose"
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
        'pnlCosts
        '
        Me.pnlCosts.Controls.Add(Me.tlpCosts)
        Me.pnlCosts.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCosts.Location = New System.Drawing.Point(0, 555)
        Me.pnlCosts.Name = "pnlCosts"
        Me.pnlCosts.Size = New System.Drawing.Size(1066, 42)
        Me.pnlCosts.TabIndex = 4
        '
        'tlpCosts
        '
        Me.tlpCosts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpCosts.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tlpCosts.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpCosts.ColumnCount = 9
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0015!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0015!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.330333!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0015!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0015!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.330333!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0015!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0015!))
        Me.tlpCosts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.330333!))
        Me.tlpCosts.Controls.Add(Me.lblSCCheck, 8, 0)
        Me.tlpCosts.Controls.Add(Me.lblACCheck, 5, 0)
        Me.tlpCosts.Controls.Add(Me.lblSC, 6, 0)
        Me.tlpCosts.Controls.Add(Me.nudAC, 4, 0)
        Me.tlpCosts.Controls.Add(Me.lblAC, 3, 0)
        Me.tlpCosts.Controls.Add(Me.nudLRC, 1, 0)
        Me.tlpCosts.Controls.Add(Me.nudSC, 7, 0)
        Me.tlpCosts.Controls.Add(Me.lblLRC, 0, 0)
        Me.tlpCosts.Location = New System.Drawing.Point(12, 6)
        Me.tlpCosts.Name = "tlpCosts"
        Me.tlpCosts.RowCount = 1
        Me.tlpCosts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCosts.Size = New System.Drawing.Size(1042, 30)
        Me.tlpCosts.TabIndex = 1
        '
        'lblSCCheck
        '
        Me.lblSCCheck.AutoSize = True
        Me.lblSCCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblSCCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSCCheck.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSCCheck.Image = My.Resources.Resources.Symbol_Check
        Me.lblSCCheck.Location = New System.Drawing.Point(1004, 1)
        Me.lblSCCheck.Name = "lblSCCheck"
        Me.lblSCCheck.Size = New System.Drawing.Size(34, 28)
        Me.lblSCCheck.TabIndex = 7
        Me.lblSCCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblACCheck
        '
        Me.lblACCheck.AutoSize = True
        Me.lblACCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblACCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblACCheck.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACCheck.Image = My.Resources.Resources.Symbol_Check
        Me.lblACCheck.Location = New System.Drawing.Point(659, 1)
        Me.lblACCheck.Name = "lblACCheck"
        Me.lblACCheck.Size = New System.Drawing.Size(28, 28)
        Me.lblACCheck.TabIndex = 5
        Me.lblACCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSC
        '
        Me.lblSC.AutoSize = True
        Me.lblSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSC.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSC.Location = New System.Drawing.Point(694, 1)
        Me.lblSC.Name = "lblSC"
        Me.lblSC.Size = New System.Drawing.Size(148, 28)
        Me.lblSC.TabIndex = 6
        Me.lblSC.Text = "Standard Cost:"
        Me.lblSC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudAC
        '
        Me.nudAC.DecimalPlaces = 4
        Me.nudAC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAC.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudAC.Location = New System.Drawing.Point(504, 4)
        Me.nudAC.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudAC.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudAC.Name = "nudAC"
        Me.nudAC.ReadOnly = True
        Me.nudAC.Size = New System.Drawing.Size(148, 22)
        Me.nudAC.TabIndex = 1
        Me.nudAC.TabStop = False
        Me.nudAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAC.ThousandsSeparator = True
        Me.nudAC.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblAC
        '
        Me.lblAC.AutoSize = True
        Me.lblAC.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblAC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAC.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAC.Location = New System.Drawing.Point(349, 1)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(148, 28)
        Me.lblAC.TabIndex = 4
        Me.lblAC.Text = "Actual Cost:"
        Me.lblAC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudLRC
        '
        Me.nudLRC.DecimalPlaces = 2
        Me.nudLRC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudLRC.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudLRC.Location = New System.Drawing.Point(159, 4)
        Me.nudLRC.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudLRC.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudLRC.Name = "nudLRC"
        Me.nudLRC.ReadOnly = True
        Me.nudLRC.Size = New System.Drawing.Size(148, 22)
        Me.nudLRC.TabIndex = 0
        Me.nudLRC.TabStop = False
        Me.nudLRC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLRC.ThousandsSeparator = True
        Me.nudLRC.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudSC
        '
        Me.nudSC.DecimalPlaces = 4
        Me.nudSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSC.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSC.Location = New System.Drawing.Point(849, 4)
        Me.nudSC.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudSC.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudSC.Name = "nudSC"
        Me.nudSC.ReadOnly = True
        Me.nudSC.Size = New System.Drawing.Size(148, 22)
        Me.nudSC.TabIndex = 2
        Me.nudSC.TabStop = False
        Me.nudSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSC.ThousandsSeparator = True
        Me.nudSC.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblLRC
        '
        Me.lblLRC.AutoSize = True
        Me.lblLRC.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblLRC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLRC.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLRC.Location = New System.Drawing.Point(4, 1)
        Me.lblLRC.Name = "lblLRC"
        Me.lblLRC.Size = New System.Drawing.Size(148, 28)
        Me.lblLRC.TabIndex = 3
        Me.lblLRC.Text = "Last Received Cost:"
        Me.lblLRC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'scJobClose
        '
        Me.scJobClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scJobClose.Location = New System.Drawing.Point(0, 126)
        Me.scJobClose.Name = "scJobClose"
        Me.scJobClose.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scJobClose.Panel1
        '
        Me.scJobClose.Panel1.Controls.Add(Me.flxBOM)
        Me.scJobClose.Panel1.Controls.Add(Me.Label13)
        '
        'scJobClose.Panel2
        '
        Me.scJobClose.Panel2.Controls.Add(Me.Panel2)
        Me.scJobClose.Panel2.Controls.Add(Me.Label1)
        Me.scJobClose.Size = New System.Drawing.Size(1066, 429)
        Me.scJobClose.SplitterDistance = 220
        Me.scJobClose.TabIndex = 3
        '
        'flxBOM
        '
        Me.flxBOM.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxBOM.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxBOM.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxBOM.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxBOM.ColumnInfo = resources.GetString("flxBOM.ColumnInfo")
        Me.flxBOM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxBOM.ExtendLastCol = True
        Me.flxBOM.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxBOM.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxBOM.Location = New System.Drawing.Point(0, 25)
        Me.flxBOM.Name = "flxBOM"
        Me.flxBOM.Rows.Count = 1
        Me.flxBOM.Rows.DefaultSize = 21
        Me.flxBOM.Size = New System.Drawing.Size(1066, 195)
        Me.flxBOM.StyleInfo = resources.GetString("flxBOM.StyleInfo")
        Me.flxBOM.TabIndex = 1
        Me.flxBOM.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(1066, 25)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "BILL OF MATERIALS"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Controls.Add(Me.tlp2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1066, 180)
        Me.Panel2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudVarTotal, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVarTotal, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudWIPTotal, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWIPTotal, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudManTotal, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblManTotal, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(721, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(295, 89)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'nudVarTotal
        '
        Me.nudVarTotal.DecimalPlaces = 2
        Me.nudVarTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVarTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVarTotal.Location = New System.Drawing.Point(151, 62)
        Me.nudVarTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVarTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVarTotal.Name = "nudVarTotal"
        Me.nudVarTotal.ReadOnly = True
        Me.nudVarTotal.Size = New System.Drawing.Size(140, 22)
        Me.nudVarTotal.TabIndex = 2
        Me.nudVarTotal.TabStop = False
        Me.nudVarTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVarTotal.ThousandsSeparator = True
        Me.nudVarTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblVarTotal
        '
        Me.lblVarTotal.AutoSize = True
        Me.lblVarTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblVarTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVarTotal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVarTotal.Location = New System.Drawing.Point(4, 59)
        Me.lblVarTotal.Name = "lblVarTotal"
        Me.lblVarTotal.Size = New System.Drawing.Size(140, 29)
        Me.lblVarTotal.TabIndex = 5
        Me.lblVarTotal.Text = "Variance Total:"
        Me.lblVarTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudWIPTotal
        '
        Me.nudWIPTotal.DecimalPlaces = 2
        Me.nudWIPTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWIPTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWIPTotal.Location = New System.Drawing.Point(151, 33)
        Me.nudWIPTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWIPTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWIPTotal.Name = "nudWIPTotal"
        Me.nudWIPTotal.ReadOnly = True
        Me.nudWIPTotal.Size = New System.Drawing.Size(140, 22)
        Me.nudWIPTotal.TabIndex = 1
        Me.nudWIPTotal.TabStop = False
        Me.nudWIPTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWIPTotal.ThousandsSeparator = True
        Me.nudWIPTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblWIPTotal
        '
        Me.lblWIPTotal.AutoSize = True
        Me.lblWIPTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblWIPTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWIPTotal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWIPTotal.Location = New System.Drawing.Point(4, 30)
        Me.lblWIPTotal.Name = "lblWIPTotal"
        Me.lblWIPTotal.Size = New System.Drawing.Size(140, 28)
        Me.lblWIPTotal.TabIndex = 4
        Me.lblWIPTotal.Text = "Work In Progress Total:"
        Me.lblWIPTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudManTotal
        '
        Me.nudManTotal.DecimalPlaces = 2
        Me.nudManTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudManTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudManTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudManTotal.Location = New System.Drawing.Point(151, 4)
        Me.nudManTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudManTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudManTotal.Name = "nudManTotal"
        Me.nudManTotal.ReadOnly = True
        Me.nudManTotal.Size = New System.Drawing.Size(140, 22)
        Me.nudManTotal.TabIndex = 0
        Me.nudManTotal.TabStop = False
        Me.nudManTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudManTotal.ThousandsSeparator = True
        Me.nudManTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblManTotal
        '
        Me.lblManTotal.AutoSize = True
        Me.lblManTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblManTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblManTotal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManTotal.Location = New System.Drawing.Point(4, 1)
        Me.lblManTotal.Name = "lblManTotal"
        Me.lblManTotal.Size = New System.Drawing.Size(140, 28)
        Me.lblManTotal.TabIndex = 3
        Me.lblManTotal.Text = "Manufactured Total:"
        Me.lblManTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp2
        '
        Me.tlp2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp2.ColumnCount = 4
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp2.Controls.Add(Me.Label2, 0, 0)
        Me.tlp2.Controls.Add(Me.lblEUC_VAR, 3, 6)
        Me.tlp2.Controls.Add(Me.lblEUC_ACT, 2, 6)
        Me.tlp2.Controls.Add(Me.lblEUC_THEO, 1, 6)
        Me.tlp2.Controls.Add(Me.Label21, 0, 6)
        Me.tlp2.Controls.Add(Me.lblTOT_VAR, 3, 5)
        Me.tlp2.Controls.Add(Me.lblTOT_ACT, 2, 5)
        Me.tlp2.Controls.Add(Me.lblTOT_THEO, 1, 5)
        Me.tlp2.Controls.Add(Me.Label8, 0, 5)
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
        Me.tlp2.Location = New System.Drawing.Point(12, 9)
        Me.tlp2.Name = "tlp2"
        Me.tlp2.RowCount = 7
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp2.Size = New System.Drawing.Size(598, 164)
        Me.tlp2.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "All Work Centres"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.lblEUC_VAR.TabIndex = 27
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
        Me.lblEUC_ACT.TabIndex = 26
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
        Me.lblEUC_THEO.TabIndex = 25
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
        Me.Label21.TabIndex = 24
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
        Me.lblTOT_VAR.TabIndex = 23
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
        Me.lblTOT_ACT.TabIndex = 22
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
        Me.lblTOT_THEO.TabIndex = 21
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
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Totals:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOVER_VAR
        '
        Me.lblOVER_VAR.AutoSize = True
        Me.lblOVER_VAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOVER_VAR.Location = New System.Drawing.Point(451, 97)
        Me.lblOVER_VAR.Name = "lblOVER_VAR"
        Me.lblOVER_VAR.Size = New System.Drawing.Size(143, 23)
        Me.lblOVER_VAR.TabIndex = 19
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
        Me.lblMACH_VAR.TabIndex = 15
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
        Me.lblLAB_VAR.TabIndex = 11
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
        Me.lblMAT_VAR.TabIndex = 7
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
        Me.Label11.TabIndex = 3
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
        Me.Label28.TabIndex = 1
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
        Me.lblMAT_THEO.TabIndex = 5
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
        Me.lblLAB_THEO.TabIndex = 9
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
        Me.lblOVER_THEO.TabIndex = 17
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
        Me.lblMACH_THEO.TabIndex = 13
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
        Me.lblOVER_ACT.TabIndex = 18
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
        Me.lblMACH_ACT.TabIndex = 14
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
        Me.lblLAB_ACT.TabIndex = 10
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
        Me.Label17.TabIndex = 2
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
        Me.lblMAT_ACT.TabIndex = 6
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
        Me.Label15.TabIndex = 16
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
        Me.Label12.TabIndex = 8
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
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Materials:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1066, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SUMMARY"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ofdXML
        '
        Me.ofdXML.DefaultExt = "xml"
        Me.ofdXML.Filter = "XML Files | *.xml"
        Me.ofdXML.RestoreDirectory = True
        Me.ofdXML.Title = "Select XML File..."
        '
        'frmManufactureJobClose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1066, 622)
        Me.Controls.Add(Me.scJobClose)
        Me.Controls.Add(Me.pnlCosts)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1027, 661)
        Me.Name = "frmManufactureJobClose"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Close Job"
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbxClose.ResumeLayout(False)
        Me.gbxClose.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlCosts.ResumeLayout(False)
        Me.tlpCosts.ResumeLayout(False)
        Me.tlpCosts.PerformLayout()
        CType(Me.nudAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLRC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scJobClose.Panel1.ResumeLayout(False)
        Me.scJobClose.Panel2.ResumeLayout(False)
        CType(Me.scJobClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scJobClose.ResumeLayout(False)
        CType(Me.flxBOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudVarTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWIPTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudManTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlp2.ResumeLayout(False)
        Me.tlp2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
