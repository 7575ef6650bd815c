Namespace NorreLio.PalladiumEnterprise
Partial Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWHReceiving))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnConvert = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnLabels = New System.Windows.Forms.ToolStripButton()
        Me.btnSeperator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOptional = New System.Windows.Forms.ToolStripButton()
        Me.tssSubmit = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSubmit = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileFormsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewConvDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptional = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewPrice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceivingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReceivingProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboRevisionNumbers = New System.Windows.Forms.ComboBox()
        Me.btnRevisionNumberDetails = New System.Windows.Forms.Button()
        Me.chkPrint = New System.Windows.Forms.CheckBox()
        Me.txtAddInfo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDeliveryNoteNumber = New System.Windows.Forms.TextBox()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.dtpRequested = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPONumber = New System.Windows.Forms.TextBox()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.txtShipTo = New System.Windows.Forms.TextBox()
        Me.lblShipTo = New System.Windows.Forms.Label()
        Me.txtVendorInfo = New System.Windows.Forms.TextBox()
        Me.lblVend = New System.Windows.Forms.Label()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgItems = New System.Windows.Forms.TabPage()
        Me.flxPurchases = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgOptions = New System.Windows.Forms.TabPage()
        Me.cboField12 = New System.Windows.Forms.ComboBox()
        Me.cboField11 = New System.Windows.Forms.ComboBox()
        Me.cboField10 = New System.Windows.Forms.ComboBox()
        Me.cboField9 = New System.Windows.Forms.ComboBox()
        Me.cboField8 = New System.Windows.Forms.ComboBox()
        Me.cboField7 = New System.Windows.Forms.ComboBox()
        Me.cboField6 = New System.Windows.Forms.ComboBox()
        Me.cboField5 = New System.Windows.Forms.ComboBox()
        Me.cboField4 = New System.Windows.Forms.ComboBox()
        Me.cboField3 = New System.Windows.Forms.ComboBox()
        Me.cboField2 = New System.Windows.Forms.ComboBox()
        Me.cboField1 = New System.Windows.Forms.ComboBox()
        Me.lblField12 = New System.Windows.Forms.Label()
        Me.lblField11 = New System.Windows.Forms.Label()
        Me.lblField10 = New System.Windows.Forms.Label()
        Me.lblField9 = New System.Windows.Forms.Label()
        Me.lblField8 = New System.Windows.Forms.Label()
        Me.lblField7 = New System.Windows.Forms.Label()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.lblDoubleClick = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnItemsWeight = New System.Windows.Forms.Button()
        Me.lblTotalWeight = New System.Windows.Forms.Label()
        Me.nudWeightCL = New System.Windows.Forms.NumericUpDown()
        Me.lblVolumetricTotal = New System.Windows.Forms.Label()
        Me.nudVolumetricCL = New System.Windows.Forms.NumericUpDown()
        Me.lblTotalQty = New System.Windows.Forms.Label()
        Me.nudTotalQty = New System.Windows.Forms.NumericUpDown()
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgItems.SuspendLayout()
        CType(Me.flxPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.tpgOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVolumetricCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnConvert, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator5, Me.btnAdjust, Me.btnHome, Me.ToolStripSeparator6, Me.btnUserEntered, Me.btnJournal, Me.ToolStripSeparator2, Me.txtNoCopies, Me.bmnuPrintMain, Me.btnLabels, Me.btnSeperator22, Me.btnRecord, Me.ToolStripSeparator3, Me.btnProject, Me.btnFiles, Me.ToolStripSeparator4, Me.btnOptional, Me.tssSubmit, Me.btnSubmit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1109, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        Me.btnNew.ToolTipText = "New Document"
        '
        'btnConvert
        '
        Me.btnConvert.Image = My.Resources.Resources.Repeat
        Me.btnConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(72, 22)
        Me.btnConvert.Text = "Load PO"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(61, 22)
        Me.btnAdjust.Text = "Adjust"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(23, 22)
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
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'txtNoCopies
        '
        Me.txtNoCopies.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtNoCopies.MaxLength = 1
        Me.txtNoCopies.Name = "txtNoCopies"
        Me.txtNoCopies.Size = New System.Drawing.Size(25, 25)
        Me.txtNoCopies.Text = "1"
        Me.txtNoCopies.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNoCopies.ToolTipText = "Number of Copies"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(64, 22)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(115, 22)
        Me.bmnuEmail.Text = "Email"
        '
        'btnLabels
        '
        Me.btnLabels.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnLabels.Image = My.Resources.Resources.Shipping_Label_Printer
        Me.btnLabels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(60, 22)
        Me.btnLabels.Text = "Labels"
        '
        'btnSeperator22
        '
        Me.btnSeperator22.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSeperator22.Name = "btnSeperator22"
        Me.btnSeperator22.Size = New System.Drawing.Size(6, 25)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(60, 22)
        Me.btnRecord.Text = "#Rec#"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnProject
        '
        Me.btnProject.Image = My.Resources.Resources.Hardhat
        Me.btnProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(64, 22)
        Me.btnProject.Text = "Project"
        Me.btnProject.ToolTipText = "Projects (Allocate / View)"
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnOptional
        '
        Me.btnOptional.Image = My.Resources.Resources.Format_Headings
        Me.btnOptional.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptional.Name = "btnOptional"
        Me.btnOptional.Size = New System.Drawing.Size(54, 22)
        Me.btnOptional.Text = "Lines"
        Me.btnOptional.ToolTipText = "Line Optional Fields"
        '
        'tssSubmit
        '
        Me.tssSubmit.Name = "tssSubmit"
        Me.tssSubmit.Size = New System.Drawing.Size(6, 25)
        '
        'btnSubmit
        '
        Me.btnSubmit.Image = My.Resources.Resources.Synchronize
        Me.btnSubmit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(76, 22)
        Me.btnSubmit.Text = "e-Submit"
        Me.btnSubmit.ToolTipText = "Submit eCommerce Order"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuNavigate, Me.ReceivingToolStripMenuItem, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1109, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileConvert, Me.mnuFileOpen, Me.ToolStripMenuItem2, Me.mnuFileRemove, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileConvert
        '
        Me.mnuFileConvert.Image = My.Resources.Resources.Repeat
        Me.mnuFileConvert.Name = "mnuFileConvert"
        Me.mnuFileConvert.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuFileConvert.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileConvert.Text = "Loa&d PO..."
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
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
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileRemove.Text = "Cancel Docu&ment…"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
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
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(207, 22)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(207, 22)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuFileEmail
        '
        Me.mnuFileEmail.Image = My.Resources.Resources.Email
        Me.mnuFileEmail.Name = "mnuFileEmail"
        Me.mnuFileEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileEmail.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileEmail.Text = "&Email"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileFormsSetup
        '
        Me.mnuFileFormsSetup.Image = My.Resources.Resources.Menu
        Me.mnuFileFormsSetup.Name = "mnuFileFormsSetup"
        Me.mnuFileFormsSetup.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileFormsSetup.Text = "&Forms Setup..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(204, 6)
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
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(205, 22)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewConvDoc, Me.mnuOptional, Me.ToolStripMenuItem11, Me.mnuViewPrice})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'mnuViewConvDoc
        '
        Me.mnuViewConvDoc.Name = "mnuViewConvDoc"
        Me.mnuViewConvDoc.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuViewConvDoc.Size = New System.Drawing.Size(211, 22)
        Me.mnuViewConvDoc.Text = "&Document Converting"
        '
        'mnuOptional
        '
        Me.mnuOptional.Image = My.Resources.Resources.Format_Headings
        Me.mnuOptional.Name = "mnuOptional"
        Me.mnuOptional.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuOptional.Size = New System.Drawing.Size(211, 22)
        Me.mnuOptional.Text = "&Line Optional Fields"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(208, 6)
        '
        'mnuViewPrice
        '
        Me.mnuViewPrice.Image = My.Resources.Resources.Analyze_Information
        Me.mnuViewPrice.Name = "mnuViewPrice"
        Me.mnuViewPrice.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewPrice.Size = New System.Drawing.Size(211, 22)
        Me.mnuViewPrice.Text = "&Price && Stock Check..."
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPrevious, Me.mnuNavNext, Me.ToolStripMenuItem7, Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem8, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPrevious
        '
        Me.mnuNavPrevious.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPrevious.Name = "mnuNavPrevious"
        Me.mnuNavPrevious.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuNavPrevious.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPrevious.Text = "&Previous Document (#Vend#)"
        '
        'mnuNavNext
        '
        Me.mnuNavNext.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNext.Name = "mnuNavNext"
        Me.mnuNavNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuNavNext.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNext.Text = "&Next Document (#Vend#)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(249, 6)
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(249, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavHome.Text = "&Home"
        '
        'ReceivingToolStripMenuItem
        '
        Me.ReceivingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReceivingProjects})
        Me.ReceivingToolStripMenuItem.Name = "ReceivingToolStripMenuItem"
        Me.ReceivingToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.ReceivingToolStripMenuItem.Text = "Re&ceiving"
        '
        'mnuReceivingProjects
        '
        Me.mnuReceivingProjects.Image = My.Resources.Resources.Hardhat
        Me.mnuReceivingProjects.Name = "mnuReceivingProjects"
        Me.mnuReceivingProjects.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReceivingProjects.Size = New System.Drawing.Size(279, 22)
        Me.mnuReceivingProjects.Text = "Projects (Allocate / View)"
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
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.cboRevisionNumbers)
        Me.Panel1.Controls.Add(Me.btnRevisionNumberDetails)
        Me.Panel1.Controls.Add(Me.chkPrint)
        Me.Panel1.Controls.Add(Me.txtAddInfo)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtDeliveryNoteNumber)
        Me.Panel1.Controls.Add(Me.lblRef)
        Me.Panel1.Controls.Add(Me.dtpRequested)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtPONumber)
        Me.Panel1.Controls.Add(Me.txtVendNumber)
        Me.Panel1.Controls.Add(Me.txtShipTo)
        Me.Panel1.Controls.Add(Me.lblShipTo)
        Me.Panel1.Controls.Add(Me.txtVendorInfo)
        Me.Panel1.Controls.Add(Me.lblVend)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1109, 191)
        Me.Panel1.TabIndex = 0
        '
        'cboRevisionNumbers
        '
        Me.cboRevisionNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRevisionNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.cboRevisionNumbers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRevisionNumbers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRevisionNumbers.FormattingEnabled = True
        Me.cboRevisionNumbers.ItemHeight = 15
        Me.cboRevisionNumbers.Location = New System.Drawing.Point(1028, 7)
        Me.cboRevisionNumbers.Name = "cboRevisionNumbers"
        Me.cboRevisionNumbers.Size = New System.Drawing.Size(40, 21)
        Me.cboRevisionNumbers.TabIndex = 13
        '
        'btnRevisionNumberDetails
        '
        Me.btnRevisionNumberDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRevisionNumberDetails.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRevisionNumberDetails.Location = New System.Drawing.Point(1069, 6)
        Me.btnRevisionNumberDetails.Name = "btnRevisionNumberDetails"
        Me.btnRevisionNumberDetails.Size = New System.Drawing.Size(25, 23)
        Me.btnRevisionNumberDetails.TabIndex = 14
        Me.btnRevisionNumberDetails.Text = "..."
        Me.btnRevisionNumberDetails.UseVisualStyleBackColor = True
        '
        'chkPrint
        '
        Me.chkPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrint.AutoSize = True
        Me.chkPrint.Location = New System.Drawing.Point(918, 173)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Size = New System.Drawing.Size(92, 17)
        Me.chkPrint.TabIndex = 6
        Me.chkPrint.Text = "Print on GRV"
        Me.chkPrint.UseVisualStyleBackColor = True
        '
        'txtAddInfo
        '
        Me.txtAddInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddInfo.Location = New System.Drawing.Point(918, 150)
        Me.txtAddInfo.MaxLength = 50
        Me.txtAddInfo.Name = "txtAddInfo"
        Me.txtAddInfo.Size = New System.Drawing.Size(175, 22)
        Me.txtAddInfo.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(823, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Additional Info:"
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(918, 126)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(175, 22)
        Me.txtReference.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(823, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Reference #:"
        '
        'txtDeliveryNoteNumber
        '
        Me.txtDeliveryNoteNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeliveryNoteNumber.Location = New System.Drawing.Point(918, 102)
        Me.txtDeliveryNoteNumber.MaxLength = 50
        Me.txtDeliveryNoteNumber.Name = "txtDeliveryNoteNumber"
        Me.txtDeliveryNoteNumber.Size = New System.Drawing.Size(175, 22)
        Me.txtDeliveryNoteNumber.TabIndex = 2
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(823, 105)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(88, 13)
        Me.lblRef.TabIndex = 20
        Me.lblRef.Text = "Delivery Note #:"
        '
        'dtpRequested
        '
        Me.dtpRequested.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpRequested.Enabled = False
        Me.dtpRequested.Location = New System.Drawing.Point(918, 54)
        Me.dtpRequested.Name = "dtpRequested"
        Me.dtpRequested.Size = New System.Drawing.Size(175, 22)
        Me.dtpRequested.TabIndex = 0
        Me.dtpRequested.TabStop = False
        Me.dtpRequested.Value = New Date(2009, 4, 16, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(823, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Requested By:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(823, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "PO Number:"
        '
        'txtPONumber
        '
        Me.txtPONumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPONumber.Location = New System.Drawing.Point(918, 30)
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.ReadOnly = True
        Me.txtPONumber.Size = New System.Drawing.Size(175, 22)
        Me.txtPONumber.TabIndex = 15
        Me.txtPONumber.TabStop = False
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(15, 38)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtVendNumber.TabIndex = 8
        Me.txtVendNumber.TabStop = False
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(247, 38)
        Me.txtShipTo.MaxLength = 500
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.ReadOnly = True
        Me.txtShipTo.Size = New System.Drawing.Size(226, 147)
        Me.txtShipTo.TabIndex = 11
        Me.txtShipTo.TabStop = False
        '
        'lblShipTo
        '
        Me.lblShipTo.AutoSize = True
        Me.lblShipTo.Location = New System.Drawing.Point(244, 16)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(73, 13)
        Me.lblShipTo.TabIndex = 10
        Me.lblShipTo.Text = "Delivered To:"
        '
        'txtVendorInfo
        '
        Me.txtVendorInfo.Location = New System.Drawing.Point(15, 64)
        Me.txtVendorInfo.Multiline = True
        Me.txtVendorInfo.Name = "txtVendorInfo"
        Me.txtVendorInfo.ReadOnly = True
        Me.txtVendorInfo.Size = New System.Drawing.Size(226, 121)
        Me.txtVendorInfo.TabIndex = 9
        Me.txtVendorInfo.TabStop = False
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Location = New System.Drawing.Point(12, 16)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(50, 13)
        Me.lblVend.TabIndex = 7
        Me.lblVend.Text = "#Vend#:"
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(918, 78)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(175, 22)
        Me.dtpDocDate.TabIndex = 1
        Me.dtpDocDate.Value = New Date(2009, 4, 16, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(823, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(823, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(918, 6)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(108, 22)
        Me.txtDocNumber.TabIndex = 12
        Me.txtDocNumber.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgItems)
        Me.TabControl1.Controls.Add(Me.tpgOptions)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 240)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(34, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1109, 253)
        Me.TabControl1.TabIndex = 1
        '
        'tpgItems
        '
        Me.tpgItems.Controls.Add(Me.flxPurchases)
        Me.tpgItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgItems.Name = "tpgItems"
        Me.tpgItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgItems.Size = New System.Drawing.Size(1101, 227)
        Me.tpgItems.TabIndex = 0
        Me.tpgItems.Text = "Document Items"
        Me.tpgItems.UseVisualStyleBackColor = True
        '
        'flxPurchases
        '
        Me.flxPurchases.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPurchases.AllowEditing = False
        Me.flxPurchases.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPurchases.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPurchases.AutoClipboard = True
        Me.flxPurchases.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPurchases.ColumnInfo = resources.GetString("flxPurchases.ColumnInfo")
        Me.flxPurchases.ContextMenuStrip = Me.cmsDelete
        Me.flxPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPurchases.ExtendLastCol = True
        Me.flxPurchases.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPurchases.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPurchases.Location = New System.Drawing.Point(3, 3)
        Me.flxPurchases.Name = "flxPurchases"
        Me.flxPurchases.Rows.Count = 2
        Me.flxPurchases.Rows.DefaultSize = 21
        Me.flxPurchases.Size = New System.Drawing.Size(1095, 221)
        Me.flxPurchases.StyleInfo = resources.GetString("flxPurchases.StyleInfo")
        Me.flxPurchases.TabIndex = 0
        Me.flxPurchases.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDelete
        '
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsInsertDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(134, 26)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'tpgOptions
        '
        Me.tpgOptions.Controls.Add(Me.cboField12)
        Me.tpgOptions.Controls.Add(Me.cboField11)
        Me.tpgOptions.Controls.Add(Me.cboField10)
        Me.tpgOptions.Controls.Add(Me.cboField9)
        Me.tpgOptions.Controls.Add(Me.cboField8)
        Me.tpgOptions.Controls.Add(Me.cboField7)
        Me.tpgOptions.Controls.Add(Me.cboField6)
        Me.tpgOptions.Controls.Add(Me.cboField5)
        Me.tpgOptions.Controls.Add(Me.cboField4)
        Me.tpgOptions.Controls.Add(Me.cboField3)
        Me.tpgOptions.Controls.Add(Me.cboField2)
        Me.tpgOptions.Controls.Add(Me.cboField1)
        Me.tpgOptions.Controls.Add(Me.lblField12)
        Me.tpgOptions.Controls.Add(Me.lblField11)
        Me.tpgOptions.Controls.Add(Me.lblField10)
        Me.tpgOptions.Controls.Add(Me.lblField9)
        Me.tpgOptions.Controls.Add(Me.lblField8)
        Me.tpgOptions.Controls.Add(Me.lblField7)
        Me.tpgOptions.Controls.Add(Me.lblField6)
        Me.tpgOptions.Controls.Add(Me.lblField5)
        Me.tpgOptions.Controls.Add(Me.lblField4)
        Me.tpgOptions.Controls.Add(Me.lblField3)
        Me.tpgOptions.Controls.Add(Me.lblField2)
        Me.tpgOptions.Controls.Add(Me.lblField1)
        Me.tpgOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpgOptions.Name = "tpgOptions"
        Me.tpgOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOptions.Size = New System.Drawing.Size(1101, 227)
        Me.tpgOptions.TabIndex = 1
        Me.tpgOptions.Text = "Document Options"
        Me.tpgOptions.UseVisualStyleBackColor = True
        '
        'cboField12
        '
        Me.cboField12.FormattingEnabled = True
        Me.cboField12.Location = New System.Drawing.Point(517, 150)
        Me.cboField12.MaxDropDownItems = 25
        Me.cboField12.MaxLength = 100
        Me.cboField12.Name = "cboField12"
        Me.cboField12.Size = New System.Drawing.Size(226, 21)
        Me.cboField12.TabIndex = 11
        '
        'cboField11
        '
        Me.cboField11.FormattingEnabled = True
        Me.cboField11.Location = New System.Drawing.Point(517, 123)
        Me.cboField11.MaxDropDownItems = 25
        Me.cboField11.MaxLength = 100
        Me.cboField11.Name = "cboField11"
        Me.cboField11.Size = New System.Drawing.Size(226, 21)
        Me.cboField11.TabIndex = 10
        '
        'cboField10
        '
        Me.cboField10.FormattingEnabled = True
        Me.cboField10.Location = New System.Drawing.Point(517, 96)
        Me.cboField10.MaxDropDownItems = 25
        Me.cboField10.MaxLength = 100
        Me.cboField10.Name = "cboField10"
        Me.cboField10.Size = New System.Drawing.Size(226, 21)
        Me.cboField10.TabIndex = 9
        '
        'cboField9
        '
        Me.cboField9.FormattingEnabled = True
        Me.cboField9.Location = New System.Drawing.Point(517, 69)
        Me.cboField9.MaxDropDownItems = 25
        Me.cboField9.MaxLength = 100
        Me.cboField9.Name = "cboField9"
        Me.cboField9.Size = New System.Drawing.Size(226, 21)
        Me.cboField9.TabIndex = 8
        '
        'cboField8
        '
        Me.cboField8.FormattingEnabled = True
        Me.cboField8.Location = New System.Drawing.Point(517, 42)
        Me.cboField8.MaxDropDownItems = 25
        Me.cboField8.MaxLength = 100
        Me.cboField8.Name = "cboField8"
        Me.cboField8.Size = New System.Drawing.Size(226, 21)
        Me.cboField8.TabIndex = 7
        '
        'cboField7
        '
        Me.cboField7.FormattingEnabled = True
        Me.cboField7.Location = New System.Drawing.Point(517, 15)
        Me.cboField7.MaxDropDownItems = 25
        Me.cboField7.MaxLength = 100
        Me.cboField7.Name = "cboField7"
        Me.cboField7.Size = New System.Drawing.Size(226, 21)
        Me.cboField7.TabIndex = 6
        '
        'cboField6
        '
        Me.cboField6.FormattingEnabled = True
        Me.cboField6.Location = New System.Drawing.Point(141, 150)
        Me.cboField6.MaxDropDownItems = 25
        Me.cboField6.MaxLength = 100
        Me.cboField6.Name = "cboField6"
        Me.cboField6.Size = New System.Drawing.Size(226, 21)
        Me.cboField6.TabIndex = 5
        '
        'cboField5
        '
        Me.cboField5.FormattingEnabled = True
        Me.cboField5.Location = New System.Drawing.Point(141, 123)
        Me.cboField5.MaxDropDownItems = 25
        Me.cboField5.MaxLength = 100
        Me.cboField5.Name = "cboField5"
        Me.cboField5.Size = New System.Drawing.Size(226, 21)
        Me.cboField5.TabIndex = 4
        '
        'cboField4
        '
        Me.cboField4.FormattingEnabled = True
        Me.cboField4.Location = New System.Drawing.Point(141, 96)
        Me.cboField4.MaxDropDownItems = 25
        Me.cboField4.MaxLength = 100
        Me.cboField4.Name = "cboField4"
        Me.cboField4.Size = New System.Drawing.Size(226, 21)
        Me.cboField4.TabIndex = 3
        '
        'cboField3
        '
        Me.cboField3.FormattingEnabled = True
        Me.cboField3.Location = New System.Drawing.Point(141, 69)
        Me.cboField3.MaxDropDownItems = 25
        Me.cboField3.MaxLength = 100
        Me.cboField3.Name = "cboField3"
        Me.cboField3.Size = New System.Drawing.Size(226, 21)
        Me.cboField3.TabIndex = 2
        '
        'cboField2
        '
        Me.cboField2.FormattingEnabled = True
        Me.cboField2.Location = New System.Drawing.Point(141, 42)
        Me.cboField2.MaxDropDownItems = 25
        Me.cboField2.MaxLength = 100
        Me.cboField2.Name = "cboField2"
        Me.cboField2.Size = New System.Drawing.Size(226, 21)
        Me.cboField2.TabIndex = 1
        '
        'cboField1
        '
        Me.cboField1.FormattingEnabled = True
        Me.cboField1.Location = New System.Drawing.Point(141, 15)
        Me.cboField1.MaxDropDownItems = 25
        Me.cboField1.MaxLength = 100
        Me.cboField1.Name = "cboField1"
        Me.cboField1.Size = New System.Drawing.Size(226, 21)
        Me.cboField1.TabIndex = 0
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(385, 153)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 23
        Me.lblField12.Text = "Field 12:"
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(385, 126)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 22
        Me.lblField11.Text = "Field 11:"
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(385, 99)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 21
        Me.lblField10.Text = "Field 10:"
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(385, 72)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 20
        Me.lblField9.Text = "Field 9:"
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(385, 45)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 19
        Me.lblField8.Text = "Field 8:"
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(385, 18)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 18
        Me.lblField7.Text = "Field 7:"
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(9, 153)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 17
        Me.lblField6.Text = "Field 6:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(9, 126)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 16
        Me.lblField5.Text = "Field 5:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(9, 99)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 15
        Me.lblField4.Text = "Field 4:"
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(9, 72)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 14
        Me.lblField3.Text = "Field 3:"
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(9, 45)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 13
        Me.lblField2.Text = "Field 2:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(9, 18)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 12
        Me.lblField1.Text = "Field 1:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtNotes)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1101, 227)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Document Notes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(1095, 221)
        Me.txtNotes.TabIndex = 0
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 553)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1109, 22)
        Me.stsCompany.TabIndex = 5
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(959, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(135, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'lblDoubleClick
        '
        Me.lblDoubleClick.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDoubleClick.AutoSize = True
        Me.lblDoubleClick.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblDoubleClick.Location = New System.Drawing.Point(804, 244)
        Me.lblDoubleClick.Name = "lblDoubleClick"
        Me.lblDoubleClick.Size = New System.Drawing.Size(296, 13)
        Me.lblDoubleClick.TabIndex = 57
        Me.lblDoubleClick.Text = "Double Click Item To View Document (Sales Orders Only)"
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 493)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1109, 60)
        Me.Panel2.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudWeightCL, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVolumetricTotal, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudVolumetricCL, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalQty, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotalQty, 3, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(599, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(509, 55)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnItemsWeight)
        Me.Panel5.Controls.Add(Me.lblTotalWeight)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(100, 26)
        Me.Panel5.TabIndex = 0
        '
        'btnItemsWeight
        '
        Me.btnItemsWeight.Location = New System.Drawing.Point(64, 3)
        Me.btnItemsWeight.Name = "btnItemsWeight"
        Me.btnItemsWeight.Size = New System.Drawing.Size(27, 21)
        Me.btnItemsWeight.TabIndex = 0
        Me.btnItemsWeight.Text = "..."
        Me.btnItemsWeight.UseVisualStyleBackColor = True
        '
        'lblTotalWeight
        '
        Me.lblTotalWeight.AutoSize = True
        Me.lblTotalWeight.Location = New System.Drawing.Point(4, 7)
        Me.lblTotalWeight.Name = "lblTotalWeight"
        Me.lblTotalWeight.Size = New System.Drawing.Size(48, 13)
        Me.lblTotalWeight.TabIndex = 1
        Me.lblTotalWeight.Text = "Weight:"
        '
        'nudWeightCL
        '
        Me.nudWeightCL.BackColor = System.Drawing.SystemColors.Control
        Me.nudWeightCL.DecimalPlaces = 3
        Me.nudWeightCL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWeightCL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWeightCL.Location = New System.Drawing.Point(105, 4)
        Me.nudWeightCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWeightCL.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWeightCL.Name = "nudWeightCL"
        Me.nudWeightCL.ReadOnly = True
        Me.nudWeightCL.Size = New System.Drawing.Size(120, 22)
        Me.nudWeightCL.TabIndex = 1
        Me.nudWeightCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeightCL.ThousandsSeparator = True
        Me.nudWeightCL.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblVolumetricTotal
        '
        Me.lblVolumetricTotal.AutoSize = True
        Me.lblVolumetricTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVolumetricTotal.Location = New System.Drawing.Point(4, 28)
        Me.lblVolumetricTotal.Name = "lblVolumetricTotal"
        Me.lblVolumetricTotal.Size = New System.Drawing.Size(94, 26)
        Me.lblVolumetricTotal.TabIndex = 4
        Me.lblVolumetricTotal.Text = "Volumetric:"
        Me.lblVolumetricTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudVolumetricCL
        '
        Me.nudVolumetricCL.BackColor = System.Drawing.SystemColors.Control
        Me.nudVolumetricCL.DecimalPlaces = 3
        Me.nudVolumetricCL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVolumetricCL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVolumetricCL.Location = New System.Drawing.Point(105, 31)
        Me.nudVolumetricCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVolumetricCL.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVolumetricCL.Name = "nudVolumetricCL"
        Me.nudVolumetricCL.ReadOnly = True
        Me.nudVolumetricCL.Size = New System.Drawing.Size(120, 22)
        Me.nudVolumetricCL.TabIndex = 2
        Me.nudVolumetricCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVolumetricCL.ThousandsSeparator = True
        Me.nudVolumetricCL.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblTotalQty
        '
        Me.lblTotalQty.AutoSize = True
        Me.lblTotalQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalQty.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQty.Location = New System.Drawing.Point(232, 28)
        Me.lblTotalQty.Name = "lblTotalQty"
        Me.lblTotalQty.Size = New System.Drawing.Size(145, 26)
        Me.lblTotalQty.TabIndex = 5
        Me.lblTotalQty.Text = "Total Received Quantity:"
        Me.lblTotalQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudTotalQty
        '
        Me.nudTotalQty.AutoSize = True
        Me.nudTotalQty.DecimalPlaces = 2
        Me.nudTotalQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotalQty.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotalQty.Location = New System.Drawing.Point(384, 31)
        Me.nudTotalQty.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalQty.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalQty.Name = "nudTotalQty"
        Me.nudTotalQty.ReadOnly = True
        Me.nudTotalQty.Size = New System.Drawing.Size(121, 22)
        Me.nudTotalQty.TabIndex = 3
        Me.nudTotalQty.TabStop = False
        Me.nudTotalQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalQty.ThousandsSeparator = True
        Me.nudTotalQty.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(resources.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'frmWHReceiving
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1109, 575)
        Me.Controls.Add(Me.lblDoubleClick)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 300)
        Me.Name = "frmWHReceiving"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receiving"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgItems.ResumeLayout(False)
        CType(Me.flxPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.tpgOptions.ResumeLayout(False)
        Me.tpgOptions.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVolumetricCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
