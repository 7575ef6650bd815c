Namespace NorreLio.PalladiumEnterprise
Partial Class frmDepositSlips
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDepositSlips))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.tssSubmit = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSubmit = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSubmit = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSubmit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCashSales = New System.Windows.Forms.Label()
        Me.nudCashSales = New System.Windows.Forms.NumericUpDown()
        Me.nudToDeposit = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudSlipTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpgFrom = New System.Windows.Forms.TabPage()
        Me.flxAccounts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.tpgDeposit = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.flxCheques = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudChequeTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblChks = New System.Windows.Forms.Label()
        Me.flxCash = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudCashTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudCashSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudToDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSlipTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tpgFrom.SuspendLayout()
        CType(Me.flxAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgDeposit.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flxCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.nudChequeTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxCash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.nudCashTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        'ToolStrip1
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.ToolStripSeparator4, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.btnOpen, Me.ToolStripSeparator2, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator1, Me.btnAdjust, Me.tssSubmit, Me.btnSubmit, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(871, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        'btnNew
        Me.btnNew.Image = Global.My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        'btnHome
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = Global.My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        'btnUserEntered
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = Global.My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(23, 22)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        'btnJournal
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = Global.My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        'bmnuPrintMain
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = Global.My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(64, 22)
        Me.bmnuPrintMain.Text = "Print"
        'bmnuPrint
        Me.bmnuPrint.Image = Global.My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        'bmnuPreview
        Me.bmnuPreview.Image = Global.My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        'btnRecord
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = Global.My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(60, 22)
        Me.btnRecord.Text = "#Rec#"
        'btnOpen
        Me.btnOpen.Image = Global.My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        'btnPrev
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = Global.My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "Previous Document"
        'btnNext
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = Global.My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Next Document"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        'btnAdjust
        Me.btnAdjust.Image = Global.My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(61, 22)
        Me.btnAdjust.Text = "Adjust"
        'tssSubmit
        Me.tssSubmit.Name = "tssSubmit"
        Me.tssSubmit.Size = New System.Drawing.Size(6, 25)
        'btnSubmit
        Me.btnSubmit.Image = Global.My.Resources.Resources.Synchronize
        Me.btnSubmit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(76, 22)
        Me.btnSubmit.Text = "e-Submit"
        Me.btnSubmit.ToolTipText = "Submit eCommerce Deposit Slip"
        'btnFiles
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(88, 22)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        'Panel1
        Me.Panel1.AllowDrop = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtDesc1)
        Me.Panel1.Controls.Add(Me.cmdFind1)
        Me.Panel1.Controls.Add(Me.txtAcct1)
        Me.Panel1.Controls.Add(Me.txtComment)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(871, 90)
        Me.Panel1.TabIndex = 0
        'txtDocNumber
        Me.txtDocNumber.Location = New System.Drawing.Point(326, 5)
        Me.txtDocNumber.MaxLength = 50
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(162, 22)
        Me.txtDocNumber.TabIndex = 7
        Me.txtDocNumber.TabStop = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(261, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Document:"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Account:"
        'txtDesc1
        Me.txtDesc1.Location = New System.Drawing.Point(175, 57)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(170, 22)
        Me.txtDesc1.TabIndex = 9
        Me.txtDesc1.TabStop = False
        'cmdFind1
        Me.cmdFind1.Image = Global.My.Resources.Resources.Symbol_Find
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(351, 57)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 2
        Me.cmdFind1.UseVisualStyleBackColor = True
        'txtAcct1
        Me.txtAcct1.Location = New System.Drawing.Point(72, 57)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(97, 22)
        Me.txtAcct1.TabIndex = 8
        Me.txtAcct1.TabStop = False
        'txtComment
        Me.txtComment.Location = New System.Drawing.Point(72, 31)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(416, 22)
        Me.txtComment.TabIndex = 1
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Comment:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Date:"
        'dtpDate
        Me.dtpDate.Location = New System.Drawing.Point(72, 5)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(183, 22)
        Me.dtpDate.TabIndex = 0
        'MenuStrip1
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(871, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        'mnuFile
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.tsmSubmit, Me.mnuFileSubmit, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        'mnuFileNew
        Me.mnuFileNew.Image = Global.My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(243, 22)
        Me.mnuFileNew.Text = "&New Document"
        'mnuFileOpen
        Me.mnuFileOpen.Image = Global.My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(243, 22)
        Me.mnuFileOpen.Text = "&Open Document"
        'tsmSubmit
        Me.tsmSubmit.Name = "tsmSubmit"
        Me.tsmSubmit.Size = New System.Drawing.Size(240, 6)
        'mnuFileSubmit
        Me.mnuFileSubmit.Image = Global.My.Resources.Resources.Synchronize
        Me.mnuFileSubmit.Name = "mnuFileSubmit"
        Me.mnuFileSubmit.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSubmit.Size = New System.Drawing.Size(243, 22)
        Me.mnuFileSubmit.Text = "Submit &Document"
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(240, 6)
        'mnuFileRecord
        Me.mnuFileRecord.Image = Global.My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(243, 22)
        Me.mnuFileRecord.Text = "#Rec# Document"
        'ToolStripMenuItem4
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(240, 6)
        'mnuFilePrint
        Me.mnuFilePrint.Image = Global.My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(243, 22)
        Me.mnuFilePrint.Text = "&Print"
        'mnuFilePreview
        Me.mnuFilePreview.Image = Global.My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(243, 22)
        Me.mnuFilePreview.Text = "Pre&view"
        'ToolStripMenuItem5
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(240, 6)
        'mnuFileClose
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(243, 22)
        Me.mnuFileClose.Text = "C&lose"
        'mnuEdit
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        'mnuEditAdjust
        Me.mnuEditAdjust.Image = Global.My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(205, 22)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        'mnuNavigate
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem2, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        'mnuNavPreviousNumber
        Me.mnuNavPreviousNumber.Image = Global.My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        'mnuNavNextNumber
        Me.mnuNavNextNumber.Image = Global.My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        'ToolStripMenuItem2
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(249, 6)
        'mnuNavHome
        Me.mnuNavHome.Image = Global.My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavHome.Text = "&Home"
        'mnuReport
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportJournalEntry, Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
        'mnuReportJournalEntry
        Me.mnuReportJournalEntry.Image = Global.My.Resources.Resources.General_Ledger
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        'mnuReportUserEntered
        Me.mnuReportUserEntered.Image = Global.My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        'Panel2
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.cmdExchange)
        Me.Panel2.Controls.Add(Me.lblExchange)
        Me.Panel2.Controls.Add(Me.nudExchange)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 492)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(871, 47)
        Me.Panel2.TabIndex = 2
        'cmdExchange
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = Global.My.Resources.Resources.Refresh
        Me.cmdExchange.Location = New System.Drawing.Point(226, 12)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(30, 21)
        Me.cmdExchange.TabIndex = 11
        Me.cmdExchange.UseVisualStyleBackColor = True
        'lblExchange
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(12, 15)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 9
        Me.lblExchange.Text = "Exchange:"
        'nudExchange
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(89, 13)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(131, 22)
        Me.nudExchange.TabIndex = 10
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'TableLayoutPanel1
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.81481!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.51852!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.81481!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.51852!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.81481!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.51852!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblCashSales, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudCashSales, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudToDeposit, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudSlipTotal, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(308, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(551, 28)
        Me.TableLayoutPanel1.TabIndex = 0
        'lblCashSales
        Me.lblCashSales.AutoSize = True
        Me.lblCashSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCashSales.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashSales.Location = New System.Drawing.Point(4, 1)
        Me.lblCashSales.Name = "lblCashSales"
        Me.lblCashSales.Size = New System.Drawing.Size(74, 26)
        Me.lblCashSales.TabIndex = 5
        Me.lblCashSales.Text = "Cash Sales:"
        Me.lblCashSales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'nudCashSales
        Me.nudCashSales.DecimalPlaces = 2
        Me.nudCashSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCashSales.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCashSales.Location = New System.Drawing.Point(85, 4)
        Me.nudCashSales.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCashSales.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudCashSales.Name = "nudCashSales"
        Me.nudCashSales.ReadOnly = True
        Me.nudCashSales.Size = New System.Drawing.Size(94, 22)
        Me.nudCashSales.TabIndex = 4
        Me.nudCashSales.TabStop = False
        Me.nudCashSales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCashSales.ThousandsSeparator = True
        Me.nudCashSales.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        'nudToDeposit
        Me.nudToDeposit.DecimalPlaces = 2
        Me.nudToDeposit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudToDeposit.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudToDeposit.Location = New System.Drawing.Point(267, 4)
        Me.nudToDeposit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudToDeposit.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudToDeposit.Name = "nudToDeposit"
        Me.nudToDeposit.ReadOnly = True
        Me.nudToDeposit.Size = New System.Drawing.Size(94, 22)
        Me.nudToDeposit.TabIndex = 1
        Me.nudToDeposit.TabStop = False
        Me.nudToDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudToDeposit.ThousandsSeparator = True
        Me.nudToDeposit.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(186, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 26)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "To Deposit:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'nudSlipTotal
        Me.nudSlipTotal.DecimalPlaces = 2
        Me.nudSlipTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSlipTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSlipTotal.Location = New System.Drawing.Point(449, 4)
        Me.nudSlipTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudSlipTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudSlipTotal.Name = "nudSlipTotal"
        Me.nudSlipTotal.ReadOnly = True
        Me.nudSlipTotal.Size = New System.Drawing.Size(98, 22)
        Me.nudSlipTotal.TabIndex = 3
        Me.nudSlipTotal.TabStop = False
        Me.nudSlipTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSlipTotal.ThousandsSeparator = True
        Me.nudSlipTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(368, 1)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 26)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Slip Total:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tabMain
        Me.tabMain.Controls.Add(Me.tpgFrom)
        Me.tabMain.Controls.Add(Me.tpgDeposit)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 139)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Drawing.Point(63, 3)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(871, 353)
        Me.tabMain.TabIndex = 1
        'tpgFrom
        Me.tpgFrom.Controls.Add(Me.flxAccounts)
        Me.tpgFrom.Controls.Add(Me.Panel6)
        Me.tpgFrom.Location = New System.Drawing.Point(4, 22)
        Me.tpgFrom.Name = "tpgFrom"
        Me.tpgFrom.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFrom.Size = New System.Drawing.Size(863, 327)
        Me.tpgFrom.TabIndex = 0
        Me.tpgFrom.Text = "From Accounts / Amounts"
        Me.tpgFrom.UseVisualStyleBackColor = True
        'flxAccounts
        Me.flxAccounts.AllowDelete = True
        Me.flxAccounts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAccounts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Single]
        Me.flxAccounts.ColumnInfo = resources.GetString("flxAccounts.ColumnInfo")
        Me.flxAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAccounts.ExtendLastCol = True
        Me.flxAccounts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxAccounts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxAccounts.Location = New System.Drawing.Point(3, 3)
        Me.flxAccounts.Name = "flxAccounts"
        Me.flxAccounts.Rows.Count = 2
        Me.flxAccounts.Rows.DefaultSize = 21
        Me.flxAccounts.Size = New System.Drawing.Size(671, 321)
        Me.flxAccounts.StyleInfo = resources.GetString("flxAccounts.StyleInfo")
        Me.flxAccounts.TabIndex = 0
        Me.flxAccounts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        'Panel6
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(674, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(186, 321)
        Me.Panel6.TabIndex = 1
        'tpgDeposit
        Me.tpgDeposit.Controls.Add(Me.SplitContainer1)
        Me.tpgDeposit.Location = New System.Drawing.Point(4, 22)
        Me.tpgDeposit.Name = "tpgDeposit"
        Me.tpgDeposit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDeposit.Size = New System.Drawing.Size(863, 327)
        Me.tpgDeposit.TabIndex = 1
        Me.tpgDeposit.Text = "Deposit Breakdown"
        Me.tpgDeposit.UseVisualStyleBackColor = True
        'SplitContainer1
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        'SplitContainer1.Panel1
        Me.SplitContainer1.Panel1.Controls.Add(Me.flxCheques)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblChks)
        'SplitContainer1.Panel2
        Me.SplitContainer1.Panel2.Controls.Add(Me.flxCash)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Size = New System.Drawing.Size(857, 321)
        Me.SplitContainer1.SplitterDistance = 426
        Me.SplitContainer1.TabIndex = 0
        'flxCheques
        Me.flxCheques.AllowDelete = True
        Me.flxCheques.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCheques.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Single]
        Me.flxCheques.ColumnInfo = resources.GetString("flxCheques.ColumnInfo")
        Me.flxCheques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCheques.ExtendLastCol = True
        Me.flxCheques.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxCheques.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxCheques.Location = New System.Drawing.Point(0, 25)
        Me.flxCheques.Name = "flxCheques"
        Me.flxCheques.Rows.Count = 2
        Me.flxCheques.Rows.DefaultSize = 21
        Me.flxCheques.Size = New System.Drawing.Size(426, 249)
        Me.flxCheques.StyleInfo = resources.GetString("flxCheques.StyleInfo")
        Me.flxCheques.TabIndex = 0
        Me.flxCheques.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 274)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(426, 47)
        Me.Panel3.TabIndex = 2
        'TableLayoutPanel2
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.nudChequeTotal, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(206, 9)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(208, 28)
        Me.TableLayoutPanel2.TabIndex = 0
        'nudChequeTotal
        Me.nudChequeTotal.DecimalPlaces = 2
        Me.nudChequeTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudChequeTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudChequeTotal.Location = New System.Drawing.Point(87, 4)
        Me.nudChequeTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudChequeTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudChequeTotal.Name = "nudChequeTotal"
        Me.nudChequeTotal.ReadOnly = True
        Me.nudChequeTotal.Size = New System.Drawing.Size(117, 22)
        Me.nudChequeTotal.TabIndex = 1
        Me.nudChequeTotal.TabStop = False
        Me.nudChequeTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudChequeTotal.ThousandsSeparator = True
        Me.nudChequeTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 26)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Total:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblChks
        Me.lblChks.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblChks.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblChks.Location = New System.Drawing.Point(0, 0)
        Me.lblChks.Name = "lblChks"
        Me.lblChks.Size = New System.Drawing.Size(426, 25)
        Me.lblChks.TabIndex = 1
        Me.lblChks.Text = "#ck#s"
        Me.lblChks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'flxCash
        Me.flxCash.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCash.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxCash.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Single]
        Me.flxCash.ColumnInfo = resources.GetString("flxCash.ColumnInfo")
        Me.flxCash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCash.ExtendLastCol = True
        Me.flxCash.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxCash.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxCash.Location = New System.Drawing.Point(0, 25)
        Me.flxCash.Name = "flxCash"
        Me.flxCash.Rows.Count = 1
        Me.flxCash.Rows.DefaultSize = 21
        Me.flxCash.Size = New System.Drawing.Size(427, 249)
        Me.flxCash.StyleInfo = resources.GetString("flxCash.StyleInfo")
        Me.flxCash.TabIndex = 0
        Me.flxCash.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        'Panel4
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel4.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 274)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(427, 47)
        Me.Panel4.TabIndex = 1
        'TableLayoutPanel3
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.nudCashTotal, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(207, 9)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(208, 28)
        Me.TableLayoutPanel3.TabIndex = 0
        'nudCashTotal
        Me.nudCashTotal.DecimalPlaces = 2
        Me.nudCashTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCashTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCashTotal.Location = New System.Drawing.Point(87, 4)
        Me.nudCashTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCashTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudCashTotal.Name = "nudCashTotal"
        Me.nudCashTotal.ReadOnly = True
        Me.nudCashTotal.Size = New System.Drawing.Size(117, 22)
        Me.nudCashTotal.TabIndex = 1
        Me.nudCashTotal.TabStop = False
        Me.nudCashTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCashTotal.ThousandsSeparator = True
        Me.nudCashTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 26)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Total:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(427, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Cash"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'stsCompany
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 539)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(871, 22)
        Me.stsCompany.TabIndex = 22
        Me.stsCompany.Text = "StatusStrip1"
        'tslStatus
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(720, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tslCoName
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = Global.My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        'frmDepositSlips
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(871, 561)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(747, 500)
        Me.Name = "frmDepositSlips"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Deposit Slips"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudCashSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudToDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSlipTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tpgFrom.ResumeLayout(False)
        CType(Me.flxAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgDeposit.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flxCheques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.nudChequeTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxCash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.nudCashTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
