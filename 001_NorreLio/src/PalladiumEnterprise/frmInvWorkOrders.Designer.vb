Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvWorkOrders))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.chkClosed = New System.Windows.Forms.CheckBox
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpDueDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDocNumber = New System.Windows.Forms.TextBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.lblRef = New System.Windows.Forms.Label
        Me.lblDocType = New System.Windows.Forms.Label
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.stsCompany = New System.Windows.Forms.StatusStrip
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem
        Me.btnRecord = New System.Windows.Forms.ToolStripButton
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrev = New System.Windows.Forms.ToolStripButton
        Me.btnNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFiles = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.scBottom = New System.Windows.Forms.SplitContainer
        Me.tcWorkOrder = New System.Windows.Forms.TabControl
        Me.tpgItems = New System.Windows.Forms.TabPage
        Me.flxWO = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblWHInfoWO = New System.Windows.Forms.Label
        Me.tsBottom = New System.Windows.Forms.ToolStrip
        Me.btnLoadBOM = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnJobs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCopySO = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExplode = New System.Windows.Forms.ToolStripButton
        Me.btnViewImages = New System.Windows.Forms.ToolStripButton
        Me.tpgNotes = New System.Windows.Forms.TabPage
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.flxComponent = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblWHInfoComp = New System.Windows.Forms.Label
        Me.pnlTop.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scBottom.Panel1.SuspendLayout()
        Me.scBottom.Panel2.SuspendLayout()
        Me.scBottom.SuspendLayout()
        Me.tcWorkOrder.SuspendLayout()
        Me.tpgItems.SuspendLayout()
        CType(Me.flxWO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.tsBottom.SuspendLayout()
        Me.tpgNotes.SuspendLayout()
        CType(Me.flxComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.AllowDrop = True
        Me.pnlTop.Controls.Add(Me.chkClosed)
        Me.pnlTop.Controls.Add(Me.dtpDocDate)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.dtpDueDate)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.dtpStartDate)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Controls.Add(Me.txtDocNumber)
        Me.pnlTop.Controls.Add(Me.txtReference)
        Me.pnlTop.Controls.Add(Me.lblRef)
        Me.pnlTop.Controls.Add(Me.lblDocType)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 51)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(984, 110)
        Me.pnlTop.TabIndex = 2
        '
        'chkClosed
        '
        Me.chkClosed.AutoSize = True
        Me.chkClosed.Location = New System.Drawing.Point(83, 81)
        Me.chkClosed.Name = "chkClosed"
        Me.chkClosed.Size = New System.Drawing.Size(61, 17)
        Me.chkClosed.TabIndex = 11
        Me.chkClosed.Text = "Closed"
        Me.chkClosed.UseVisualStyleBackColor = True
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(811, 53)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(150, 22)
        Me.dtpDocDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(731, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Date:"
        '
        'dtpDueDate
        '
        Me.dtpDueDate.Location = New System.Drawing.Point(83, 53)
        Me.dtpDueDate.Name = "dtpDueDate"
        Me.dtpDueDate.Size = New System.Drawing.Size(150, 22)
        Me.dtpDueDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Due Date:"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Location = New System.Drawing.Point(83, 27)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(150, 22)
        Me.dtpStartDate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Start Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(731, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(811, 27)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(150, 22)
        Me.txtDocNumber.TabIndex = 2
        Me.txtDocNumber.TabStop = False
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(811, 79)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(150, 22)
        Me.txtReference.TabIndex = 4
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(731, 82)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(71, 13)
        Me.lblRef.TabIndex = 9
        Me.lblRef.Text = "Reference #:"
        '
        'lblDocType
        '
        Me.lblDocType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocType.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocType.ForeColor = System.Drawing.Color.Maroon
        Me.lblDocType.Location = New System.Drawing.Point(3, 3)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(978, 23)
        Me.lblDocType.TabIndex = 10
        Me.lblDocType.Text = "WORKS ORDER"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = Global.My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = Global.My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripSeparator9, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = Global.My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = Global.My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = Global.My.Resources.Resources.Restart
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
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(253, 6)
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = Global.My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = Global.My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 636)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(984, 25)
        Me.stsCompany.TabIndex = 4
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(830, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = Global.My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(139, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = Global.My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem2, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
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
        Me.mnuEditAdjust.Image = Global.My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(209, 26)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = Global.My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(227, 26)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = Global.My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(64, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'btnNew
        '
        Me.btnNew.Image = Global.My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 24)
        Me.btnNew.Text = "New"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator2, Me.btnAdjust, Me.ToolStripSeparator8, Me.btnFiles, Me.btnHome, Me.ToolStripSeparator3, Me.btnUserEntered, Me.bmnuPrintMain, Me.ToolStripSeparator5, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(984, 27)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnOpen
        '
        Me.btnOpen.Image = Global.My.Resources.Resources.Find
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
        Me.btnPrev.Image = Global.My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(24, 24)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = Global.My.Resources.Resources.Collapse_Right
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
        Me.btnAdjust.Image = Global.My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(65, 24)
        Me.btnAdjust.Text = "Adjust"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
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
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = Global.My.Resources.Resources.Home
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
        Me.btnUserEntered.Image = Global.My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(24, 24)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = Global.My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(68, 24)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = Global.My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(119, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = Global.My.Resources.Resources.Printer_Laser_Search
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
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.scBottom)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 161)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(984, 475)
        Me.pnlBottom.TabIndex = 3
        '
        'scBottom
        '
        Me.scBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scBottom.Location = New System.Drawing.Point(0, 0)
        Me.scBottom.Name = "scBottom"
        Me.scBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scBottom.Panel1
        '
        Me.scBottom.Panel1.Controls.Add(Me.tcWorkOrder)
        '
        'scBottom.Panel2
        '
        Me.scBottom.Panel2.Controls.Add(Me.flxComponent)
        Me.scBottom.Panel2.Controls.Add(Me.lblWHInfoComp)
        Me.scBottom.Panel2.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.scBottom.Size = New System.Drawing.Size(984, 475)
        Me.scBottom.SplitterDistance = 306
        Me.scBottom.TabIndex = 1
        '
        'tcWorkOrder
        '
        Me.tcWorkOrder.Controls.Add(Me.tpgItems)
        Me.tcWorkOrder.Controls.Add(Me.tpgNotes)
        Me.tcWorkOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcWorkOrder.Location = New System.Drawing.Point(0, 0)
        Me.tcWorkOrder.Name = "tcWorkOrder"
        Me.tcWorkOrder.Padding = New System.Drawing.Point(40, 3)
        Me.tcWorkOrder.SelectedIndex = 0
        Me.tcWorkOrder.Size = New System.Drawing.Size(984, 306)
        Me.tcWorkOrder.TabIndex = 1
        '
        'tpgItems
        '
        Me.tpgItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpgItems.Controls.Add(Me.flxWO)
        Me.tpgItems.Controls.Add(Me.lblWHInfoWO)
        Me.tpgItems.Controls.Add(Me.tsBottom)
        Me.tpgItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgItems.Name = "tpgItems"
        Me.tpgItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgItems.Size = New System.Drawing.Size(976, 280)
        Me.tpgItems.TabIndex = 0
        Me.tpgItems.Text = "Document Items"
        '
        'flxWO
        '
        Me.flxWO.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxWO.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxWO.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxWO.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxWO.ColumnInfo = resources.GetString("flxWO.ColumnInfo")
        Me.flxWO.ContextMenuStrip = Me.cmsDelete
        Me.flxWO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxWO.ExtendLastCol = True
        Me.flxWO.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxWO.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxWO.Location = New System.Drawing.Point(3, 30)
        Me.flxWO.Name = "flxWO"
        Me.flxWO.Rows.Count = 2
        Me.flxWO.Rows.DefaultSize = 21
        Me.flxWO.Size = New System.Drawing.Size(970, 234)
        Me.flxWO.StyleInfo = resources.GetString("flxWO.StyleInfo")
        Me.flxWO.TabIndex = 1
        Me.flxWO.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDelete
        '
        Me.cmsDelete.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsInsertDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(125, 26)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Close Job"
        '
        'lblWHInfoWO
        '
        Me.lblWHInfoWO.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblWHInfoWO.Location = New System.Drawing.Point(3, 264)
        Me.lblWHInfoWO.Name = "lblWHInfoWO"
        Me.lblWHInfoWO.Size = New System.Drawing.Size(970, 13)
        Me.lblWHInfoWO.TabIndex = 14
        Me.lblWHInfoWO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsBottom
        '
        Me.tsBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsBottom.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsBottom.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsBottom.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLoadBOM, Me.ToolStripSeparator4, Me.btnJobs, Me.ToolStripSeparator7, Me.btnCopySO, Me.ToolStripSeparator6, Me.btnExplode, Me.btnViewImages})
        Me.tsBottom.Location = New System.Drawing.Point(3, 3)
        Me.tsBottom.Name = "tsBottom"
        Me.tsBottom.Size = New System.Drawing.Size(970, 27)
        Me.tsBottom.TabIndex = 0
        Me.tsBottom.Text = "ToolStrip2"
        '
        'btnLoadBOM
        '
        Me.btnLoadBOM.Image = CType(resources.GetObject("btnLoadBOM.Image"), System.Drawing.Image)
        Me.btnLoadBOM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoadBOM.Name = "btnLoadBOM"
        Me.btnLoadBOM.Size = New System.Drawing.Size(87, 24)
        Me.btnLoadBOM.Text = "Load BOM"
        Me.btnLoadBOM.ToolTipText = "Load Bill of Materials"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnJobs
        '
        Me.btnJobs.Image = CType(resources.GetObject("btnJobs.Image"), System.Drawing.Image)
        Me.btnJobs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJobs.Name = "btnJobs"
        Me.btnJobs.Size = New System.Drawing.Size(141, 24)
        Me.btnJobs.Text = "Production Schedule"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'btnCopySO
        '
        Me.btnCopySO.Image = Global.My.Resources.Resources.Copy
        Me.btnCopySO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopySO.Name = "btnCopySO"
        Me.btnCopySO.Size = New System.Drawing.Size(77, 24)
        Me.btnCopySO.Text = "Copy SO"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnExplode
        '
        Me.btnExplode.Image = Global.My.Resources.Resources.Format_Headings
        Me.btnExplode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExplode.Name = "btnExplode"
        Me.btnExplode.Size = New System.Drawing.Size(73, 24)
        Me.btnExplode.Text = "Explode"
        Me.btnExplode.ToolTipText = "Create Jobs for Sub-Assemblies"
        '
        'btnViewImages
        '
        Me.btnViewImages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnViewImages.Image = Global.My.Resources.Resources.Art
        Me.btnViewImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewImages.Name = "btnViewImages"
        Me.btnViewImages.Size = New System.Drawing.Size(97, 24)
        Me.btnViewImages.Text = "View Images"
        '
        'tpgNotes
        '
        Me.tpgNotes.Controls.Add(Me.txtNotes)
        Me.tpgNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpgNotes.Name = "tpgNotes"
        Me.tpgNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgNotes.Size = New System.Drawing.Size(976, 280)
        Me.tpgNotes.TabIndex = 2
        Me.tpgNotes.Text = "Document Notes"
        Me.tpgNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(970, 274)
        Me.txtNotes.TabIndex = 0
        '
        'flxComponent
        '
        Me.flxComponent.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxComponent.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxComponent.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxComponent.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxComponent.ColumnInfo = resources.GetString("flxComponent.ColumnInfo")
        Me.flxComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxComponent.ExtendLastCol = True
        Me.flxComponent.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxComponent.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxComponent.Location = New System.Drawing.Point(7, 0)
        Me.flxComponent.Name = "flxComponent"
        Me.flxComponent.Rows.Count = 2
        Me.flxComponent.Rows.DefaultSize = 21
        Me.flxComponent.Size = New System.Drawing.Size(970, 152)
        Me.flxComponent.StyleInfo = resources.GetString("flxComponent.StyleInfo")
        Me.flxComponent.TabIndex = 2
        Me.flxComponent.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'lblWHInfoComp
        '
        Me.lblWHInfoComp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblWHInfoComp.Location = New System.Drawing.Point(7, 152)
        Me.lblWHInfoComp.Name = "lblWHInfoComp"
        Me.lblWHInfoComp.Size = New System.Drawing.Size(970, 13)
        Me.lblWHInfoComp.TabIndex = 13
        Me.lblWHInfoComp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInvWorkOrders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(972, 700)
        Me.Name = "frmInvWorkOrders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Works Order"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.scBottom.Panel1.ResumeLayout(False)
        Me.scBottom.Panel2.ResumeLayout(False)
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scBottom.ResumeLayout(False)
        Me.tcWorkOrder.ResumeLayout(False)
        Me.tpgItems.ResumeLayout(False)
        Me.tpgItems.PerformLayout()
        CType(Me.flxWO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.tsBottom.ResumeLayout(False)
        Me.tsBottom.PerformLayout()
        Me.tpgNotes.ResumeLayout(False)
        Me.tpgNotes.PerformLayout()
        CType(Me.flxComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
