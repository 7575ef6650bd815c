Namespace NorreLio.PalladiumEnterprise
Partial Class frmPaymentApprovals
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentApprovals))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.txtVendName = New System.Windows.Forms.TextBox()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblVend = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudWithholdTax = New System.Windows.Forms.NumericUpDown()
        Me.nudWithholdTaxAmt = New System.Windows.Forms.NumericUpDown()
        Me.cboWTTaxCode = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudPrePayment = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.nudPayment = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboWTTaxCodeHidden = New System.Windows.Forms.ComboBox()
        Me.lblLocalAmount = New System.Windows.Forms.Label()
        Me.nudLocalAmount = New System.Windows.Forms.NumericUpDown()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.flxPayments = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudWithholdTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWithholdTaxAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrePayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLocalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnHome, Me.ToolStripSeparator2, Me.btnUserEntered, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.btnAdjust, Me.btnDelete, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1139, 25)
        Me.ToolStrip1.TabIndex = 43
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(61, 22)
        Me.btnAdjust.Text = "Adjust"
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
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
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1139, 24)
        Me.MenuStrip1.TabIndex = 42
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileOpen.Text = "&Open Document"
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
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust, Me.mnuDelete})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(208, 22)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = My.Resources.Resources.Delete
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDelete.Size = New System.Drawing.Size(208, 22)
        Me.mnuDelete.Text = "Delete &Document"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(126, 22)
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
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 520)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1139, 22)
        Me.stsCompany.TabIndex = 44
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1042, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(82, 17)
        Me.tslCoName.Text = "tslCoName"
        '
        'pnlHeader
        '
        Me.pnlHeader.AllowDrop = True
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlHeader.Controls.Add(Me.txtComment)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.dtpDocDate)
        Me.pnlHeader.Controls.Add(Me.txtVendName)
        Me.pnlHeader.Controls.Add(Me.cmdVendLookup)
        Me.pnlHeader.Controls.Add(Me.txtVendNumber)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.lblVend)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 49)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1139, 93)
        Me.pnlHeader.TabIndex = 45
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(366, 64)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(455, 22)
        Me.txtComment.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(301, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Comment:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Date:"
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Location = New System.Drawing.Point(72, 64)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(204, 22)
        Me.dtpDocDate.TabIndex = 17
        '
        'txtVendName
        '
        Me.txtVendName.Location = New System.Drawing.Point(72, 38)
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.ReadOnly = True
        Me.txtVendName.Size = New System.Drawing.Size(204, 22)
        Me.txtVendName.TabIndex = 9
        Me.txtVendName.TabStop = False
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(282, 11)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdVendLookup.TabIndex = 0
        Me.cmdVendLookup.UseVisualStyleBackColor = True
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(72, 12)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(204, 22)
        Me.txtVendNumber.TabIndex = 8
        Me.txtVendNumber.TabStop = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(905, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(222, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Double Click Document Number to Open"
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVend.Location = New System.Drawing.Point(12, 15)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(50, 13)
        Me.lblVend.TabIndex = 6
        Me.lblVend.Text = "#Vend#:"
        '
        'pnlFooter
        '
        Me.pnlFooter.AllowDrop = True
        Me.pnlFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlFooter.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlFooter.Controls.Add(Me.cboWTTaxCodeHidden)
        Me.pnlFooter.Controls.Add(Me.lblLocalAmount)
        Me.pnlFooter.Controls.Add(Me.nudLocalAmount)
        Me.pnlFooter.Controls.Add(Me.cmdExchange)
        Me.pnlFooter.Controls.Add(Me.lblExchange)
        Me.pnlFooter.Controls.Add(Me.nudExchange)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 392)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1139, 128)
        Me.pnlFooter.TabIndex = 47
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.1716!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.8284!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 146.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudWithholdTax, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudWithholdTaxAmt, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboWTTaxCode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotal, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPrePayment, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalAmt, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPayment, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(815, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(321, 117)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'nudWithholdTax
        '
        Me.nudWithholdTax.DecimalPlaces = 2
        Me.nudWithholdTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWithholdTax.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWithholdTax.Location = New System.Drawing.Point(106, 33)
        Me.nudWithholdTax.Name = "nudWithholdTax"
        Me.nudWithholdTax.ReadOnly = True
        Me.nudWithholdTax.Size = New System.Drawing.Size(63, 22)
        Me.nudWithholdTax.TabIndex = 8
        Me.nudWithholdTax.TabStop = False
        Me.nudWithholdTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWithholdTax.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudWithholdTax.Visible = False
        '
        'nudWithholdTaxAmt
        '
        Me.nudWithholdTaxAmt.DecimalPlaces = 2
        Me.nudWithholdTaxAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWithholdTaxAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudWithholdTaxAmt.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWithholdTaxAmt.Location = New System.Drawing.Point(176, 62)
        Me.nudWithholdTaxAmt.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWithholdTaxAmt.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWithholdTaxAmt.Name = "nudWithholdTaxAmt"
        Me.nudWithholdTaxAmt.ReadOnly = True
        Me.nudWithholdTaxAmt.Size = New System.Drawing.Size(141, 22)
        Me.nudWithholdTaxAmt.TabIndex = 7
        Me.nudWithholdTaxAmt.TabStop = False
        Me.nudWithholdTaxAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWithholdTaxAmt.ThousandsSeparator = True
        Me.nudWithholdTaxAmt.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'cboWTTaxCode
        '
        Me.cboWTTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTTaxCode.Enabled = False
        Me.cboWTTaxCode.FormattingEnabled = True
        Me.cboWTTaxCode.Location = New System.Drawing.Point(106, 62)
        Me.cboWTTaxCode.Name = "cboWTTaxCode"
        Me.cboWTTaxCode.Size = New System.Drawing.Size(63, 21)
        Me.cboWTTaxCode.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 28)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Withhold Tax %:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(176, 91)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(141, 22)
        Me.nudTotal.TabIndex = 2
        Me.nudTotal.TabStop = False
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudPrePayment
        '
        Me.nudPrePayment.DecimalPlaces = 2
        Me.nudPrePayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPrePayment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudPrePayment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPrePayment.Location = New System.Drawing.Point(176, 33)
        Me.nudPrePayment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPrePayment.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPrePayment.Name = "nudPrePayment"
        Me.nudPrePayment.Size = New System.Drawing.Size(141, 22)
        Me.nudPrePayment.TabIndex = 1
        Me.nudPrePayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPrePayment.ThousandsSeparator = True
        Me.nudPrePayment.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(4, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 28)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Prepayment:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(4, 88)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(95, 28)
        Me.lblTotalAmt.TabIndex = 5
        Me.lblTotalAmt.Text = "Total:"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPayment
        '
        Me.nudPayment.DecimalPlaces = 2
        Me.nudPayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPayment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayment.Location = New System.Drawing.Point(176, 4)
        Me.nudPayment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayment.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayment.Name = "nudPayment"
        Me.nudPayment.ReadOnly = True
        Me.nudPayment.Size = New System.Drawing.Size(141, 22)
        Me.nudPayment.TabIndex = 0
        Me.nudPayment.TabStop = False
        Me.nudPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayment.ThousandsSeparator = True
        Me.nudPayment.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 28)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Payment:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWTTaxCodeHidden
        '
        Me.cboWTTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTTaxCodeHidden.FormattingEnabled = True
        Me.cboWTTaxCodeHidden.Location = New System.Drawing.Point(660, 68)
        Me.cboWTTaxCodeHidden.Name = "cboWTTaxCodeHidden"
        Me.cboWTTaxCodeHidden.Size = New System.Drawing.Size(149, 21)
        Me.cboWTTaxCodeHidden.TabIndex = 16
        Me.cboWTTaxCodeHidden.Visible = False
        '
        'lblLocalAmount
        '
        Me.lblLocalAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLocalAmount.AutoSize = True
        Me.lblLocalAmount.Location = New System.Drawing.Point(301, 103)
        Me.lblLocalAmount.Name = "lblLocalAmount"
        Me.lblLocalAmount.Size = New System.Drawing.Size(128, 13)
        Me.lblLocalAmount.TabIndex = 8
        Me.lblLocalAmount.Text = "Local Currency Amount:"
        '
        'nudLocalAmount
        '
        Me.nudLocalAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudLocalAmount.DecimalPlaces = 2
        Me.nudLocalAmount.Location = New System.Drawing.Point(435, 101)
        Me.nudLocalAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudLocalAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudLocalAmount.Name = "nudLocalAmount"
        Me.nudLocalAmount.Size = New System.Drawing.Size(138, 22)
        Me.nudLocalAmount.TabIndex = 10
        Me.nudLocalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLocalAmount.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'cmdExchange
        '
        Me.cmdExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = My.Resources.Resources.Refresh
        Me.cmdExchange.Location = New System.Drawing.Point(252, 100)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(30, 21)
        Me.cmdExchange.TabIndex = 9
        Me.cmdExchange.UseVisualStyleBackColor = True
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(52, 103)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 11
        Me.lblExchange.Text = "Exchange:"
        '
        'nudExchange
        '
        Me.nudExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(116, 101)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(131, 22)
        Me.nudExchange.TabIndex = 7
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'flxPayments
        '
        Me.flxPayments.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPayments.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPayments.AutoClipboard = True
        Me.flxPayments.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPayments.ColumnInfo = resources.GetString("flxPayments.ColumnInfo")
        Me.flxPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPayments.ExtendLastCol = True
        Me.flxPayments.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPayments.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPayments.Location = New System.Drawing.Point(0, 142)
        Me.flxPayments.Name = "flxPayments"
        Me.flxPayments.Rows.Count = 1
        Me.flxPayments.Rows.DefaultSize = 21
        Me.flxPayments.Size = New System.Drawing.Size(1139, 250)
        Me.flxPayments.StyleInfo = resources.GetString("flxPayments.StyleInfo")
        Me.flxPayments.TabIndex = 48
        Me.flxPayments.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmPaymentApprovals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1139, 542)
        Me.Controls.Add(Me.flxPayments)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(840, 500)
        Me.Name = "frmPaymentApprovals"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payment Approvals"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudWithholdTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWithholdTaxAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrePayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLocalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
