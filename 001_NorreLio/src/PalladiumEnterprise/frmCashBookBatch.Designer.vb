Namespace NorreLio.PalladiumEnterprise
Partial Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashBookBatch))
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
        Me.mnuProjectsPmt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectsRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.btnCentersSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.btnProjectPmt = New System.Windows.Forms.ToolStripButton()
        Me.btnProjectRec = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkAutoIncrement = New System.Windows.Forms.CheckBox()
        Me.pnlCurrency = New System.Windows.Forms.Panel()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.cboUpdateBank = New System.Windows.Forms.ComboBox()
        Me.tlpReceipts = New System.Windows.Forms.TableLayoutPanel()
        Me.nudDebits = New System.Windows.Forms.NumericUpDown()
        Me.lblDebits = New System.Windows.Forms.Label()
        Me.tlpPayments = New System.Windows.Forms.TableLayoutPanel()
        Me.nudCredits = New System.Windows.Forms.NumericUpDown()
        Me.lblCredits = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpPayments = New System.Windows.Forms.TabPage()
        Me.flxPayments = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpReceipts = New System.Windows.Forms.TabPage()
        Me.flxReceipts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlCurrency.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tlpReceipts.SuspendLayout()
        CType(Me.nudDebits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpPayments.SuspendLayout()
        CType(Me.nudCredits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpPayments.SuspendLayout()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.tpReceipts.SuspendLayout()
        CType(Me.flxReceipts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuEntry, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(922, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem2, Me.mnuFileSave, Me.mnuFileRecall, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = CType(resources.GetObject("mnuFileSave.Image"), System.Drawing.Image)
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileSave.Text = "&Save Document"
        '
        'mnuFileRecall
        '
        Me.mnuFileRecall.Image = CType(resources.GetObject("mnuFileRecall.Image"), System.Drawing.Image)
        Me.mnuFileRecall.Name = "mnuFileRecall"
        Me.mnuFileRecall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileRecall.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileRecall.Text = "Recall &Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = CType(resources.GetObject("mnuFileRecord.Image"), System.Drawing.Image)
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(207, 22)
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
        Me.mnuEditAdjust.Image = CType(resources.GetObject("mnuEditAdjust.Image"), System.Drawing.Image)
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(205, 22)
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
        Me.mnuNavPreviousNumber.Image = CType(resources.GetObject("mnuNavPreviousNumber.Image"), System.Drawing.Image)
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = CType(resources.GetObject("mnuNavNextNumber.Image"), System.Drawing.Image)
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(249, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = CType(resources.GetObject("mnuNavHome.Image"), System.Drawing.Image)
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuEntry
        '
        Me.mnuEntry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCenters, Me.mnuProjectsPmt, Me.mnuProjectsRec})
        Me.mnuEntry.Name = "mnuEntry"
        Me.mnuEntry.Size = New System.Drawing.Size(39, 20)
        Me.mnuEntry.Text = "En&try"
        '
        'mnuCenters
        '
        Me.mnuCenters.Image = CType(resources.GetObject("mnuCenters.Image"), System.Drawing.Image)
        Me.mnuCenters.Name = "mnuCenters"
        Me.mnuCenters.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuCenters.Size = New System.Drawing.Size(304, 22)
        Me.mnuCenters.Text = "&Centers (Allocate / View)"
        '
        'mnuProjectsPmt
        '
        Me.mnuProjectsPmt.Image = CType(resources.GetObject("mnuProjectsPmt.Image"), System.Drawing.Image)
        Me.mnuProjectsPmt.Name = "mnuProjectsPmt"
        Me.mnuProjectsPmt.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuProjectsPmt.Size = New System.Drawing.Size(304, 22)
        Me.mnuProjectsPmt.Text = "Projects Pmt (Allocate / View)"
        '
        'mnuProjectsRec
        '
        Me.mnuProjectsRec.Image = CType(resources.GetObject("mnuProjectsRec.Image"), System.Drawing.Image)
        Me.mnuProjectsRec.Name = "mnuProjectsRec"
        Me.mnuProjectsRec.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuProjectsRec.Size = New System.Drawing.Size(304, 22)
        Me.mnuProjectsRec.Text = "Projects Rec (Allocate / View)"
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
        Me.mnuReportJournalEntry.Image = CType(resources.GetObject("mnuReportJournalEntry.Image"), System.Drawing.Image)
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = CType(resources.GetObject("mnuReportUserEntered.Image"), System.Drawing.Image)
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator4, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator1, Me.btnAdjust, Me.ToolStripSeparator2, Me.btnSave, Me.btnRecall, Me.btnCentersSeperator, Me.btnCenters, Me.btnProjectPmt, Me.btnProjectRec, Me.btnHome, Me.ToolStripSeparator5, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(922, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = CType(resources.GetObject("btnAdjust.Image"), System.Drawing.Image)
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(61, 22)
        Me.btnAdjust.Text = "Adjust"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(51, 22)
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save for Recall Later"
        '
        'btnRecall
        '
        Me.btnRecall.Image = CType(resources.GetObject("btnRecall.Image"), System.Drawing.Image)
        Me.btnRecall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecall.Name = "btnRecall"
        Me.btnRecall.Size = New System.Drawing.Size(58, 22)
        Me.btnRecall.Text = "Recall"
        Me.btnRecall.ToolTipText = "Recall a Saved Transaction"
        '
        'btnCentersSeperator
        '
        Me.btnCentersSeperator.Name = "btnCentersSeperator"
        Me.btnCentersSeperator.Size = New System.Drawing.Size(6, 25)
        '
        'btnCenters
        '
        Me.btnCenters.Image = CType(resources.GetObject("btnCenters.Image"), System.Drawing.Image)
        Me.btnCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenters.Name = "btnCenters"
        Me.btnCenters.Size = New System.Drawing.Size(67, 22)
        Me.btnCenters.Text = "Centers"
        '
        'btnProjectPmt
        '
        Me.btnProjectPmt.Image = CType(resources.GetObject("btnProjectPmt.Image"), System.Drawing.Image)
        Me.btnProjectPmt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProjectPmt.Name = "btnProjectPmt"
        Me.btnProjectPmt.Size = New System.Drawing.Size(89, 22)
        Me.btnProjectPmt.Text = "Project Pmt"
        Me.btnProjectPmt.ToolTipText = "Project Payments (Allocate / View)"
        '
        'btnProjectRec
        '
        Me.btnProjectRec.Image = CType(resources.GetObject("btnProjectRec.Image"), System.Drawing.Image)
        Me.btnProjectRec.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProjectRec.Name = "btnProjectRec"
        Me.btnProjectRec.Size = New System.Drawing.Size(86, 22)
        Me.btnProjectRec.Text = "Project Rec"
        Me.btnProjectRec.ToolTipText = "Project Receipts (Allocate / View)"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = CType(resources.GetObject("btnHome.Image"), System.Drawing.Image)
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = CType(resources.GetObject("btnUserEntered.Image"), System.Drawing.Image)
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(23, 22)
        Me.btnUserEntered.Text = "ToolStripButton1"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = CType(resources.GetObject("btnJournal.Image"), System.Drawing.Image)
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = CType(resources.GetObject("bmnuPrintMain.Image"), System.Drawing.Image)
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(64, 22)
        Me.bmnuPrintMain.Text = "Print"
        Me.bmnuPrintMain.ToolTipText = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = CType(resources.GetObject("bmnuPrint.Image"), System.Drawing.Image)
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = CType(resources.GetObject("bmnuPreview.Image"), System.Drawing.Image)
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = CType(resources.GetObject("btnRecord.Image"), System.Drawing.Image)
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(60, 22)
        Me.btnRecord.Text = "#Rec#"
        '
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(88, 22)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.chkAutoIncrement)
        Me.Panel1.Controls.Add(Me.pnlCurrency)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmdFind1)
        Me.Panel1.Controls.Add(Me.txtDesc1)
        Me.Panel1.Controls.Add(Me.txtAcct1)
        Me.Panel1.Controls.Add(Me.txtComment)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(922, 107)
        Me.Panel1.TabIndex = 0
        '
        'chkAutoIncrement
        '
        Me.chkAutoIncrement.AutoSize = True
        Me.chkAutoIncrement.Location = New System.Drawing.Point(632, 12)
        Me.chkAutoIncrement.Name = "chkAutoIncrement"
        Me.chkAutoIncrement.Size = New System.Drawing.Size(159, 17)
        Me.chkAutoIncrement.TabIndex = 11
        Me.chkAutoIncrement.Text = "Auto Increment Reference"
        Me.chkAutoIncrement.UseVisualStyleBackColor = True
        '
        'pnlCurrency
        '
        Me.pnlCurrency.Controls.Add(Me.cmdExchange)
        Me.pnlCurrency.Controls.Add(Me.lblCurrency)
        Me.pnlCurrency.Controls.Add(Me.lblExchange)
        Me.pnlCurrency.Controls.Add(Me.cboCurrency)
        Me.pnlCurrency.Controls.Add(Me.nudExchange)
        Me.pnlCurrency.Location = New System.Drawing.Point(0, 64)
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Size = New System.Drawing.Size(801, 43)
        Me.pnlCurrency.TabIndex = 3
        '
        'cmdExchange
        '
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = CType(resources.GetObject("cmdExchange.Image"), System.Drawing.Image)
        Me.cmdExchange.Location = New System.Drawing.Point(450, 11)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(30, 21)
        Me.cmdExchange.TabIndex = 2
        Me.cmdExchange.UseVisualStyleBackColor = True
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(8, 15)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(55, 13)
        Me.lblCurrency.TabIndex = 3
        Me.lblCurrency.Text = "Currency:"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(252, 15)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 4
        Me.lblExchange.Text = "Exchange:"
        '
        'cboCurrency
        '
        Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrency.Enabled = False
        Me.cboCurrency.FormattingEnabled = True
        Me.cboCurrency.Location = New System.Drawing.Point(77, 11)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Size = New System.Drawing.Size(159, 21)
        Me.cboCurrency.TabIndex = 0
        '
        'nudExchange
        '
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(321, 12)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(123, 22)
        Me.nudExchange.TabIndex = 1
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(252, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Bank:"
        '
        'cmdFind1
        '
        Me.cmdFind1.Image = CType(resources.GetObject("cmdFind1.Image"), System.Drawing.Image)
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(565, 10)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 1
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(389, 10)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(170, 22)
        Me.txtDesc1.TabIndex = 7
        Me.txtDesc1.TabStop = False
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(317, 10)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(66, 22)
        Me.txtAcct1.TabIndex = 6
        Me.txtAcct1.TabStop = False
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(317, 36)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(455, 22)
        Me.txtComment.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Document:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(252, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Comment:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(77, 10)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(160, 22)
        Me.dtpDate.TabIndex = 0
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Location = New System.Drawing.Point(77, 36)
        Me.txtDocNumber.MaxLength = 50
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(160, 22)
        Me.txtDocNumber.TabIndex = 9
        Me.txtDocNumber.TabStop = False
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 525)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(922, 22)
        Me.stsCompany.TabIndex = 5
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(771, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = CType(resources.GetObject("tslCoName.Image"), System.Drawing.Image)
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cboCurrencyCodes)
        Me.Panel2.Controls.Add(Me.cboUpdateBank)
        Me.Panel2.Controls.Add(Me.tlpReceipts)
        Me.Panel2.Controls.Add(Me.tlpPayments)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 482)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(922, 43)
        Me.Panel2.TabIndex = 2
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCodes.FormattingEnabled = True
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(225, 10)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(25, 21)
        Me.cboCurrencyCodes.TabIndex = 13
        Me.cboCurrencyCodes.Visible = False
        '
        'cboUpdateBank
        '
        Me.cboUpdateBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUpdateBank.FormattingEnabled = True
        Me.cboUpdateBank.Items.AddRange(New Object() {"Update Bank in Detail", "Update Bank in Summary"})
        Me.cboUpdateBank.Location = New System.Drawing.Point(11, 10)
        Me.cboUpdateBank.Name = "cboUpdateBank"
        Me.cboUpdateBank.Size = New System.Drawing.Size(175, 21)
        Me.cboUpdateBank.TabIndex = 1
        '
        'tlpReceipts
        '
        Me.tlpReceipts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpReceipts.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpReceipts.ColumnCount = 2
        Me.tlpReceipts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpReceipts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpReceipts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpReceipts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpReceipts.Controls.Add(Me.nudDebits, 0, 0)
        Me.tlpReceipts.Controls.Add(Me.lblDebits, 0, 0)
        Me.tlpReceipts.Location = New System.Drawing.Point(703, 6)
        Me.tlpReceipts.Name = "tlpReceipts"
        Me.tlpReceipts.RowCount = 1
        Me.tlpReceipts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReceipts.Size = New System.Drawing.Size(212, 28)
        Me.tlpReceipts.TabIndex = 0
        '
        'nudDebits
        '
        Me.nudDebits.DecimalPlaces = 2
        Me.nudDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDebits.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDebits.Location = New System.Drawing.Point(88, 4)
        Me.nudDebits.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDebits.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDebits.Name = "nudDebits"
        Me.nudDebits.ReadOnly = True
        Me.nudDebits.Size = New System.Drawing.Size(120, 22)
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
        Me.lblDebits.Size = New System.Drawing.Size(77, 26)
        Me.lblDebits.TabIndex = 2
        Me.lblDebits.Text = "Receipts:"
        Me.lblDebits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpPayments
        '
        Me.tlpPayments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpPayments.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpPayments.ColumnCount = 2
        Me.tlpPayments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpPayments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpPayments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpPayments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpPayments.Controls.Add(Me.nudCredits, 0, 0)
        Me.tlpPayments.Controls.Add(Me.lblCredits, 0, 0)
        Me.tlpPayments.Location = New System.Drawing.Point(703, 6)
        Me.tlpPayments.Name = "tlpPayments"
        Me.tlpPayments.RowCount = 1
        Me.tlpPayments.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPayments.Size = New System.Drawing.Size(212, 28)
        Me.tlpPayments.TabIndex = 2
        Me.tlpPayments.Visible = False
        '
        'nudCredits
        '
        Me.nudCredits.DecimalPlaces = 2
        Me.nudCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCredits.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCredits.Location = New System.Drawing.Point(88, 4)
        Me.nudCredits.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCredits.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudCredits.Name = "nudCredits"
        Me.nudCredits.ReadOnly = True
        Me.nudCredits.Size = New System.Drawing.Size(120, 22)
        Me.nudCredits.TabIndex = 5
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
        Me.lblCredits.Location = New System.Drawing.Point(4, 1)
        Me.lblCredits.Name = "lblCredits"
        Me.lblCredits.Size = New System.Drawing.Size(77, 26)
        Me.lblCredits.TabIndex = 4
        Me.lblCredits.Text = "Payments:"
        Me.lblCredits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpPayments)
        Me.TabControl1.Controls.Add(Me.tpReceipts)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 156)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(97, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(922, 326)
        Me.TabControl1.TabIndex = 1
        '
        'tpPayments
        '
        Me.tpPayments.Controls.Add(Me.flxPayments)
        Me.tpPayments.Location = New System.Drawing.Point(4, 22)
        Me.tpPayments.Name = "tpPayments"
        Me.tpPayments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPayments.Size = New System.Drawing.Size(914, 300)
        Me.tpPayments.TabIndex = 1
        Me.tpPayments.Text = "Payments"
        Me.tpPayments.UseVisualStyleBackColor = True
        '
        'flxPayments
        '
        Me.flxPayments.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPayments.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPayments.BackgroundImage = CType(resources.GetObject("flxPayments.BackgroundImage"), System.Drawing.Image)
        Me.flxPayments.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPayments.ColumnInfo = resources.GetString("flxPayments.ColumnInfo")
        Me.flxPayments.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPayments.ExtendLastCol = True
        Me.flxPayments.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPayments.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxPayments.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPayments.Location = New System.Drawing.Point(3, 3)
        Me.flxPayments.Name = "flxPayments"
        Me.flxPayments.Rows.DefaultSize = 21
        Me.flxPayments.Size = New System.Drawing.Size(908, 294)
        Me.flxPayments.StyleInfo = resources.GetString("flxPayments.StyleInfo")
        Me.flxPayments.TabIndex = 2
        Me.flxPayments.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsInsertDelete
        '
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
        'tpReceipts
        '
        Me.tpReceipts.Controls.Add(Me.flxReceipts)
        Me.tpReceipts.Location = New System.Drawing.Point(4, 22)
        Me.tpReceipts.Name = "tpReceipts"
        Me.tpReceipts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReceipts.Size = New System.Drawing.Size(914, 300)
        Me.tpReceipts.TabIndex = 0
        Me.tpReceipts.Text = "Receipts"
        Me.tpReceipts.UseVisualStyleBackColor = True
        '
        'flxReceipts
        '
        Me.flxReceipts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxReceipts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxReceipts.BackgroundImage = CType(resources.GetObject("flxReceipts.BackgroundImage"), System.Drawing.Image)
        Me.flxReceipts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxReceipts.ColumnInfo = resources.GetString("flxReceipts.ColumnInfo")
        Me.flxReceipts.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxReceipts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxReceipts.ExtendLastCol = True
        Me.flxReceipts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxReceipts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxReceipts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxReceipts.Location = New System.Drawing.Point(3, 3)
        Me.flxReceipts.Name = "flxReceipts"
        Me.flxReceipts.Rows.DefaultSize = 21
        Me.flxReceipts.Size = New System.Drawing.Size(908, 294)
        Me.flxReceipts.StyleInfo = resources.GetString("flxReceipts.StyleInfo")
        Me.flxReceipts.TabIndex = 1
        Me.flxReceipts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ofdExcel
        '
        Me.ofdExcel.DefaultExt = "xls"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        '
        'frmCashBookBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(922, 547)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 300)
        Me.Name = "frmCashBookBatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receipt & Payment Journal"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlCurrency.ResumeLayout(False)
        Me.pnlCurrency.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.tlpReceipts.ResumeLayout(False)
        Me.tlpReceipts.PerformLayout()
        CType(Me.nudDebits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpPayments.ResumeLayout(False)
        Me.tlpPayments.PerformLayout()
        CType(Me.nudCredits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpPayments.ResumeLayout(False)
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.tpReceipts.ResumeLayout(False)
        CType(Me.flxReceipts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
