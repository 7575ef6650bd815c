Namespace NorreLio.PalladiumEnterprise
Partial Class frmWHContainers
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWHContainers))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnConvert = New System.Windows.Forms.ToolStripButton
        Me.btnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrev = New System.Windows.Forms.ToolStripButton
        Me.btnNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.btnLabels = New System.Windows.Forms.ToolStripButton
        Me.btnSeperator22 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRecord = New System.Windows.Forms.ToolStripButton
        Me.btnFiles = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileConvert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileFormsSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewPrice = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavPrevious = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavNext = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnLocation = New System.Windows.Forms.Button
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.lblRef = New System.Windows.Forms.Label
        Me.dtpRequested = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCustNumber = New System.Windows.Forms.TextBox
        Me.txtShipTo = New System.Windows.Forms.TextBox
        Me.lblShipTo = New System.Windows.Forms.Label
        Me.txtCustInfo = New System.Windows.Forms.TextBox
        Me.lblCust = New System.Windows.Forms.Label
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDocNumber = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpgItems = New System.Windows.Forms.TabPage
        Me.flxSales = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgShipInfo = New System.Windows.Forms.TabPage
        Me.txtWaybillNo = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudWeight = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.gbxDims = New System.Windows.Forms.GroupBox
        Me.cmdCalcCube = New System.Windows.Forms.Button
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.nudCube = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.nudDeep = New System.Windows.Forms.NumericUpDown
        Me.txtTrackingNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tpgNotes = New System.Windows.Forms.TabPage
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.tpgCustomers = New System.Windows.Forms.TabPage
        Me.lvwMultipleCust = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.stsCompany = New System.Windows.Forms.StatusStrip
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDelDriverDesc = New System.Windows.Forms.TextBox
        Me.txtDelDriverCode = New System.Windows.Forms.TextBox
        Me.cmdDelDriver = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDelRouteDesc = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDelVehicleDesc = New System.Windows.Forms.TextBox
        Me.txtDelVehicleCode = New System.Windows.Forms.TextBox
        Me.cmdDelVehicle = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtDelRouteCode = New System.Windows.Forms.TextBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgItems.SuspendLayout()
        CType(Me.flxSales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgShipInfo.SuspendLayout()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDims.SuspendLayout()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCube, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDeep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgNotes.SuspendLayout()
        Me.tpgCustomers.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnConvert, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator3, Me.btnAdjust, Me.btnHome, Me.ToolStripSeparator4, Me.btnUserEntered, Me.ToolStripSeparator2, Me.txtNoCopies, Me.bmnuPrintMain, Me.btnLabels, Me.btnSeperator22, Me.btnRecord, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(778, 25)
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
        Me.btnConvert.Size = New System.Drawing.Size(71, 22)
        Me.btnConvert.Text = "Load SH"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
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
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(778, 24)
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
        Me.mnuFileConvert.Text = "Loa&d SH..."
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
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewPrice})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'mnuViewPrice
        '
        Me.mnuViewPrice.Image = My.Resources.Resources.Analyze_Information
        Me.mnuViewPrice.Name = "mnuViewPrice"
        Me.mnuViewPrice.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewPrice.Size = New System.Drawing.Size(209, 22)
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
        Me.mnuNavPrevious.Text = "&Previous Document (#Cust#)"
        '
        'mnuNavNext
        '
        Me.mnuNavNext.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNext.Name = "mnuNavNext"
        Me.mnuNavNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuNavNext.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNext.Text = "&Next Document (#Cust#)"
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
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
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
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.btnLocation)
        Me.Panel1.Controls.Add(Me.cboType)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.lblRef)
        Me.Panel1.Controls.Add(Me.dtpRequested)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtCustNumber)
        Me.Panel1.Controls.Add(Me.txtShipTo)
        Me.Panel1.Controls.Add(Me.lblShipTo)
        Me.Panel1.Controls.Add(Me.txtCustInfo)
        Me.Panel1.Controls.Add(Me.lblCust)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(778, 130)
        Me.Panel1.TabIndex = 0
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = False
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(479, 23)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(22, 23)
        Me.btnLocation.TabIndex = 36
        Me.ToolTip.SetToolTip(Me.btnLocation, "Opens the location in Google Maps" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Address Format:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Company Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "St" & _
                    "reet 1 Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "City Postal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Country")
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'cboType
        '
        Me.cboType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboType.FormattingEnabled = True
        Me.cboType.Items.AddRange(New Object() {"Container", "Box", "Pallet", "Loose", "Crate", "Bundle"})
        Me.cboType.Location = New System.Drawing.Point(630, 101)
        Me.cboType.MaxLength = 50
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(133, 21)
        Me.cboType.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(546, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Type:"
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(630, 53)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(133, 22)
        Me.txtReference.TabIndex = 1
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(546, 56)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(61, 13)
        Me.lblRef.TabIndex = 16
        Me.lblRef.Text = "Reference:"
        '
        'dtpRequested
        '
        Me.dtpRequested.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpRequested.Location = New System.Drawing.Point(630, 29)
        Me.dtpRequested.Name = "dtpRequested"
        Me.dtpRequested.Size = New System.Drawing.Size(133, 22)
        Me.dtpRequested.TabIndex = 0
        Me.dtpRequested.Value = New Date(2009, 4, 16, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(546, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Requested By:"
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(15, 23)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtCustNumber.TabIndex = 6
        Me.txtCustNumber.TabStop = False
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(247, 23)
        Me.txtShipTo.MaxLength = 500
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(226, 99)
        Me.txtShipTo.TabIndex = 4
        '
        'lblShipTo
        '
        Me.lblShipTo.AutoSize = True
        Me.lblShipTo.Location = New System.Drawing.Point(244, 8)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(60, 13)
        Me.lblShipTo.TabIndex = 8
        Me.lblShipTo.Text = "Deliver To:"
        '
        'txtCustInfo
        '
        Me.txtCustInfo.Location = New System.Drawing.Point(15, 49)
        Me.txtCustInfo.Multiline = True
        Me.txtCustInfo.Name = "txtCustInfo"
        Me.txtCustInfo.ReadOnly = True
        Me.txtCustInfo.Size = New System.Drawing.Size(226, 73)
        Me.txtCustInfo.TabIndex = 7
        Me.txtCustInfo.TabStop = False
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Location = New System.Drawing.Point(12, 8)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 5
        Me.lblCust.Text = "#Cust#:"
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(630, 77)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(133, 22)
        Me.dtpDocDate.TabIndex = 2
        Me.dtpDocDate.Value = New Date(2009, 4, 16, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(546, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(546, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(630, 5)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(133, 22)
        Me.txtDocNumber.TabIndex = 9
        Me.txtDocNumber.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgItems)
        Me.TabControl1.Controls.Add(Me.tpgShipInfo)
        Me.TabControl1.Controls.Add(Me.tpgNotes)
        Me.TabControl1.Controls.Add(Me.tpgCustomers)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 179)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(18, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(778, 223)
        Me.TabControl1.TabIndex = 1
        '
        'tpgItems
        '
        Me.tpgItems.Controls.Add(Me.flxSales)
        Me.tpgItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgItems.Name = "tpgItems"
        Me.tpgItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgItems.Size = New System.Drawing.Size(770, 197)
        Me.tpgItems.TabIndex = 0
        Me.tpgItems.Text = "Document Items"
        Me.tpgItems.UseVisualStyleBackColor = True
        '
        'flxSales
        '
        Me.flxSales.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSales.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSales.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSales.AutoClipboard = True
        Me.flxSales.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSales.ColumnInfo = resources.GetString("flxSales.ColumnInfo")
        Me.flxSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSales.ExtendLastCol = True
        Me.flxSales.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSales.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSales.Location = New System.Drawing.Point(3, 3)
        Me.flxSales.Name = "flxSales"
        Me.flxSales.Rows.Count = 2
        Me.flxSales.Rows.DefaultSize = 21
        Me.flxSales.Size = New System.Drawing.Size(764, 191)
        Me.flxSales.StyleInfo = resources.GetString("flxSales.StyleInfo")
        Me.flxSales.TabIndex = 0
        Me.flxSales.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgShipInfo
        '
        Me.tpgShipInfo.Controls.Add(Me.txtWaybillNo)
        Me.tpgShipInfo.Controls.Add(Me.Label10)
        Me.tpgShipInfo.Controls.Add(Me.nudWeight)
        Me.tpgShipInfo.Controls.Add(Me.Label9)
        Me.tpgShipInfo.Controls.Add(Me.gbxDims)
        Me.tpgShipInfo.Controls.Add(Me.txtTrackingNo)
        Me.tpgShipInfo.Controls.Add(Me.Label2)
        Me.tpgShipInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgShipInfo.Name = "tpgShipInfo"
        Me.tpgShipInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgShipInfo.Size = New System.Drawing.Size(770, 197)
        Me.tpgShipInfo.TabIndex = 1
        Me.tpgShipInfo.Text = "Container Info"
        Me.tpgShipInfo.UseVisualStyleBackColor = True
        '
        'txtWaybillNo
        '
        Me.txtWaybillNo.Location = New System.Drawing.Point(123, 33)
        Me.txtWaybillNo.MaxLength = 500
        Me.txtWaybillNo.Name = "txtWaybillNo"
        Me.txtWaybillNo.Size = New System.Drawing.Size(351, 22)
        Me.txtWaybillNo.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Waybill Number:"
        '
        'nudWeight
        '
        Me.nudWeight.DecimalPlaces = 2
        Me.nudWeight.Location = New System.Drawing.Point(123, 59)
        Me.nudWeight.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudWeight.Name = "nudWeight"
        Me.nudWeight.Size = New System.Drawing.Size(120, 22)
        Me.nudWeight.TabIndex = 2
        Me.nudWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeight.ThousandsSeparator = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Weight:"
        '
        'gbxDims
        '
        Me.gbxDims.Controls.Add(Me.cmdCalcCube)
        Me.gbxDims.Controls.Add(Me.nudWidth)
        Me.gbxDims.Controls.Add(Me.nudCube)
        Me.gbxDims.Controls.Add(Me.Label8)
        Me.gbxDims.Controls.Add(Me.Label4)
        Me.gbxDims.Controls.Add(Me.Label6)
        Me.gbxDims.Controls.Add(Me.Label7)
        Me.gbxDims.Controls.Add(Me.nudHeight)
        Me.gbxDims.Controls.Add(Me.nudDeep)
        Me.gbxDims.Location = New System.Drawing.Point(23, 89)
        Me.gbxDims.Name = "gbxDims"
        Me.gbxDims.Size = New System.Drawing.Size(446, 102)
        Me.gbxDims.TabIndex = 3
        Me.gbxDims.TabStop = False
        Me.gbxDims.Text = "Dimensions"
        '
        'cmdCalcCube
        '
        Me.cmdCalcCube.Location = New System.Drawing.Point(247, 47)
        Me.cmdCalcCube.Name = "cmdCalcCube"
        Me.cmdCalcCube.Size = New System.Drawing.Size(75, 23)
        Me.cmdCalcCube.TabIndex = 4
        Me.cmdCalcCube.Text = "Calculate"
        Me.cmdCalcCube.UseVisualStyleBackColor = True
        '
        'nudWidth
        '
        Me.nudWidth.DecimalPlaces = 2
        Me.nudWidth.Location = New System.Drawing.Point(41, 19)
        Me.nudWidth.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(120, 22)
        Me.nudWidth.TabIndex = 0
        Me.nudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWidth.ThousandsSeparator = True
        '
        'nudCube
        '
        Me.nudCube.DecimalPlaces = 2
        Me.nudCube.Location = New System.Drawing.Point(247, 19)
        Me.nudCube.Maximum = New Decimal(New Integer() {-727379968, 232, 0, 0})
        Me.nudCube.Name = "nudCube"
        Me.nudCube.Size = New System.Drawing.Size(120, 22)
        Me.nudCube.TabIndex = 3
        Me.nudCube.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCube.ThousandsSeparator = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(192, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Cube:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "W:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "D:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "H:"
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Location = New System.Drawing.Point(41, 45)
        Me.nudHeight.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(120, 22)
        Me.nudHeight.TabIndex = 1
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHeight.ThousandsSeparator = True
        '
        'nudDeep
        '
        Me.nudDeep.DecimalPlaces = 2
        Me.nudDeep.Location = New System.Drawing.Point(41, 71)
        Me.nudDeep.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudDeep.Name = "nudDeep"
        Me.nudDeep.Size = New System.Drawing.Size(120, 22)
        Me.nudDeep.TabIndex = 2
        Me.nudDeep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDeep.ThousandsSeparator = True
        '
        'txtTrackingNo
        '
        Me.txtTrackingNo.Location = New System.Drawing.Point(123, 7)
        Me.txtTrackingNo.MaxLength = 500
        Me.txtTrackingNo.Name = "txtTrackingNo"
        Me.txtTrackingNo.Size = New System.Drawing.Size(351, 22)
        Me.txtTrackingNo.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Tracking Number:"
        '
        'tpgNotes
        '
        Me.tpgNotes.Controls.Add(Me.txtNotes)
        Me.tpgNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpgNotes.Name = "tpgNotes"
        Me.tpgNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgNotes.Size = New System.Drawing.Size(770, 197)
        Me.tpgNotes.TabIndex = 2
        Me.tpgNotes.Text = "Container Notes"
        Me.tpgNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(764, 191)
        Me.txtNotes.TabIndex = 1
        '
        'tpgCustomers
        '
        Me.tpgCustomers.Controls.Add(Me.lvwMultipleCust)
        Me.tpgCustomers.Location = New System.Drawing.Point(4, 22)
        Me.tpgCustomers.Name = "tpgCustomers"
        Me.tpgCustomers.Size = New System.Drawing.Size(770, 197)
        Me.tpgCustomers.TabIndex = 3
        Me.tpgCustomers.Text = "Multiple #Cust#"
        Me.tpgCustomers.UseVisualStyleBackColor = True
        '
        'lvwMultipleCust
        '
        Me.lvwMultipleCust.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader8, Me.ColumnHeader6, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwMultipleCust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMultipleCust.FullRowSelect = True
        Me.lvwMultipleCust.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMultipleCust.HideSelection = False
        Me.lvwMultipleCust.Location = New System.Drawing.Point(0, 0)
        Me.lvwMultipleCust.Name = "lvwMultipleCust"
        Me.lvwMultipleCust.Size = New System.Drawing.Size(770, 197)
        Me.lvwMultipleCust.TabIndex = 1
        Me.lvwMultipleCust.UseCompatibleStateImageBehavior = False
        Me.lvwMultipleCust.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Name"
        Me.ColumnHeader8.Width = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Address"
        Me.ColumnHeader6.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Deliver To"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Notes"
        Me.ColumnHeader3.Width = 150
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 458)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(778, 22)
        Me.stsCompany.TabIndex = 55
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(628, 17)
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
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 402)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(778, 56)
        Me.Panel2.TabIndex = 59
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDelDriverDesc)
        Me.GroupBox1.Controls.Add(Me.txtDelDriverCode)
        Me.GroupBox1.Controls.Add(Me.cmdDelDriver)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtDelRouteDesc)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtDelVehicleDesc)
        Me.GroupBox1.Controls.Add(Me.txtDelVehicleCode)
        Me.GroupBox1.Controls.Add(Me.cmdDelVehicle)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtDelRouteCode)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(768, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Delivery Information"
        '
        'txtDelDriverDesc
        '
        Me.txtDelDriverDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelDriverDesc.Location = New System.Drawing.Point(555, 18)
        Me.txtDelDriverDesc.Name = "txtDelDriverDesc"
        Me.txtDelDriverDesc.ReadOnly = True
        Me.txtDelDriverDesc.Size = New System.Drawing.Size(167, 22)
        Me.txtDelDriverDesc.TabIndex = 25
        Me.txtDelDriverDesc.TabStop = False
        '
        'txtDelDriverCode
        '
        Me.txtDelDriverCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelDriverCode.Location = New System.Drawing.Point(555, 18)
        Me.txtDelDriverCode.Name = "txtDelDriverCode"
        Me.txtDelDriverCode.ReadOnly = True
        Me.txtDelDriverCode.Size = New System.Drawing.Size(66, 22)
        Me.txtDelDriverCode.TabIndex = 28
        Me.txtDelDriverCode.TabStop = False
        Me.txtDelDriverCode.Visible = False
        '
        'cmdDelDriver
        '
        Me.cmdDelDriver.Image = My.Resources.Resources.Delivery_Man_Find
        Me.cmdDelDriver.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDelDriver.Location = New System.Drawing.Point(725, 18)
        Me.cmdDelDriver.Name = "cmdDelDriver"
        Me.cmdDelDriver.Size = New System.Drawing.Size(29, 24)
        Me.cmdDelDriver.TabIndex = 1
        Me.cmdDelDriver.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(509, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Driver:"
        '
        'txtDelRouteDesc
        '
        Me.txtDelRouteDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelRouteDesc.Location = New System.Drawing.Point(55, 18)
        Me.txtDelRouteDesc.Name = "txtDelRouteDesc"
        Me.txtDelRouteDesc.ReadOnly = True
        Me.txtDelRouteDesc.Size = New System.Drawing.Size(167, 22)
        Me.txtDelRouteDesc.TabIndex = 24
        Me.txtDelRouteDesc.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Route:"
        '
        'txtDelVehicleDesc
        '
        Me.txtDelVehicleDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelVehicleDesc.Location = New System.Drawing.Point(292, 18)
        Me.txtDelVehicleDesc.Name = "txtDelVehicleDesc"
        Me.txtDelVehicleDesc.ReadOnly = True
        Me.txtDelVehicleDesc.Size = New System.Drawing.Size(167, 22)
        Me.txtDelVehicleDesc.TabIndex = 19
        Me.txtDelVehicleDesc.TabStop = False
        '
        'txtDelVehicleCode
        '
        Me.txtDelVehicleCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelVehicleCode.Location = New System.Drawing.Point(292, 18)
        Me.txtDelVehicleCode.Name = "txtDelVehicleCode"
        Me.txtDelVehicleCode.ReadOnly = True
        Me.txtDelVehicleCode.Size = New System.Drawing.Size(66, 22)
        Me.txtDelVehicleCode.TabIndex = 22
        Me.txtDelVehicleCode.TabStop = False
        Me.txtDelVehicleCode.Visible = False
        '
        'cmdDelVehicle
        '
        Me.cmdDelVehicle.Image = My.Resources.Resources.Delivery_Truck_General_Find__2_
        Me.cmdDelVehicle.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDelVehicle.Location = New System.Drawing.Point(462, 18)
        Me.cmdDelVehicle.Name = "cmdDelVehicle"
        Me.cmdDelVehicle.Size = New System.Drawing.Size(29, 24)
        Me.cmdDelVehicle.TabIndex = 0
        Me.cmdDelVehicle.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(239, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Vehicle:"
        '
        'txtDelRouteCode
        '
        Me.txtDelRouteCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelRouteCode.Location = New System.Drawing.Point(55, 18)
        Me.txtDelRouteCode.Name = "txtDelRouteCode"
        Me.txtDelRouteCode.ReadOnly = True
        Me.txtDelRouteCode.Size = New System.Drawing.Size(66, 22)
        Me.txtDelRouteCode.TabIndex = 29
        Me.txtDelRouteCode.TabStop = False
        Me.txtDelRouteCode.Visible = False
        '
        'frmWHContainers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(778, 480)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 300)
        Me.Name = "frmWHContainers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shipment Containers"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgItems.ResumeLayout(False)
        CType(Me.flxSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgShipInfo.ResumeLayout(False)
        Me.tpgShipInfo.PerformLayout()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDims.ResumeLayout(False)
        Me.gbxDims.PerformLayout()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCube, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDeep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgNotes.ResumeLayout(False)
        Me.tpgNotes.PerformLayout()
        Me.tpgCustomers.ResumeLayout(False)
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
