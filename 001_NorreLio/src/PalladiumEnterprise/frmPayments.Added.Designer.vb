Namespace NorreLio.PalladiumEnterprise
Partial Class frmPayments
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayments))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnReverse = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnConvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.cmdBankExchange = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.nudBankExchange = New System.Windows.Forms.NumericUpDown()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.lblBankExchange = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblLocalAmount = New System.Windows.Forms.Label()
        Me.cboPaidBy = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudBankAmount = New System.Windows.Forms.NumericUpDown()
        Me.txtSourceDoc = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdEnquiries = New System.Windows.Forms.Button()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.cmdAutoAll = New System.Windows.Forms.Button()
        Me.cmdAuto = New System.Windows.Forms.Button()
        Me.lblVend = New System.Windows.Forms.Label()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.nudPayUnmatched = New System.Windows.Forms.NumericUpDown()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVendName = New System.Windows.Forms.TextBox()
        Me.lblPayAmt = New System.Windows.Forms.Label()
        Me.lblPayUnmatch = New System.Windows.Forms.Label()
        Me.nudPayAmt = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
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
        Me.mnuEditReverse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.flxPayments = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboWTTaxCodeHidden = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.nudWithholdTaxAmt = New System.Windows.Forms.NumericUpDown()
        Me.cmdChangeWT = New System.Windows.Forms.Button()
        Me.nudWithholdTax = New System.Windows.Forms.NumericUpDown()
        Me.cboWTTaxCode = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.lblDiscAmt = New System.Windows.Forms.Label()
        Me.nudDiscMatched = New System.Windows.Forms.NumericUpDown()
        Me.nudPrePayment = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudPayment = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudBankExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBankAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayUnmatched, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.nudWithholdTaxAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWithholdTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscMatched, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrePayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnReverse, Me.btnAdjust, Me.btnConvert, Me.ToolStripSeparator4, Me.btnHome, Me.ToolStripSeparator2, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1241, 27)
        Me.ToolStrip1.TabIndex = 4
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
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnReverse
        '
        Me.btnReverse.Image = My.Resources.Resources.Delete
        Me.btnReverse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.Size = New System.Drawing.Size(71, 24)
        Me.btnReverse.Text = "Reverse"
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Delete
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(67, 24)
        Me.btnAdjust.Text = "Adjust"
        '
        'btnConvert
        '
        Me.btnConvert.Image = My.Resources.Resources.Find
        Me.btnConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(112, 24)
        Me.btnConvert.Text = "Convert Approval"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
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
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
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
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(119, 26)
        Me.bmnuEmail.Text = "Email"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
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
        '
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 51)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1241, 223)
        Me.Panel1.TabIndex = 0
        '
        '
        '
        '
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtReference)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtAcct1)
        Me.GroupBox2.Controls.Add(Me.cmdBankExchange)
        Me.GroupBox2.Controls.Add(Me.txtDesc1)
        Me.GroupBox2.Controls.Add(Me.nudBankExchange)
        Me.GroupBox2.Controls.Add(Me.cmdFind1)
        Me.GroupBox2.Controls.Add(Me.lblBankExchange)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblLocalAmount)
        Me.GroupBox2.Controls.Add(Me.cboPaidBy)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.nudBankAmount)
        Me.GroupBox2.Controls.Add(Me.txtSourceDoc)
        Me.GroupBox2.Controls.Add(Me.txtComment)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(405, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(824, 189)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Bank Detail"
        '
        '
        '
        '
        '
        '
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 161)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Reference:"
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(119, 158)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(291, 22)
        Me.txtReference.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "From:"
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(119, 19)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(108, 22)
        Me.txtAcct1.TabIndex = 9
        Me.txtAcct1.TabStop = False
        '
        'cmdBankExchange
        '
        Me.cmdBankExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBankExchange.Image = My.Resources.Resources.Refresh
        Me.cmdBankExchange.Location = New System.Drawing.Point(233, 101)
        Me.cmdBankExchange.Name = "cmdBankExchange"
        Me.cmdBankExchange.Size = New System.Drawing.Size(26, 22)
        Me.cmdBankExchange.TabIndex = 4
        Me.cmdBankExchange.UseVisualStyleBackColor = True
        Me.cmdBankExchange.Visible = False
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(233, 19)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(183, 22)
        Me.txtDesc1.TabIndex = 10
        Me.txtDesc1.TabStop = False
        '
        'nudBankExchange
        '
        Me.nudBankExchange.DecimalPlaces = 6
        Me.nudBankExchange.Location = New System.Drawing.Point(119, 102)
        Me.nudBankExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudBankExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudBankExchange.Name = "nudBankExchange"
        Me.nudBankExchange.Size = New System.Drawing.Size(108, 22)
        Me.nudBankExchange.TabIndex = 3
        Me.nudBankExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBankExchange.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudBankExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBankExchange.Visible = False
        '
        'cmdFind1
        '
        Me.cmdFind1.Image = CType(resources.GetObject("cmdFind1.Image"), System.Drawing.Image)
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(422, 19)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 0
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'lblBankExchange
        '
        Me.lblBankExchange.Location = New System.Drawing.Point(6, 107)
        Me.lblBankExchange.Name = "lblBankExchange"
        Me.lblBankExchange.Size = New System.Drawing.Size(107, 13)
        Me.lblBankExchange.TabIndex = 16
        Me.lblBankExchange.Text = "### Exchange"
        Me.lblBankExchange.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "By:"
        '
        'lblLocalAmount
        '
        Me.lblLocalAmount.AutoSize = True
        Me.lblLocalAmount.Location = New System.Drawing.Point(6, 77)
        Me.lblLocalAmount.Name = "lblLocalAmount"
        Me.lblLocalAmount.Size = New System.Drawing.Size(79, 13)
        Me.lblLocalAmount.TabIndex = 15
        Me.lblLocalAmount.Text = "Bank Amount:"
        '
        'cboPaidBy
        '
        Me.cboPaidBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaidBy.FormattingEnabled = True
        Me.cboPaidBy.Items.AddRange(New Object() {"Cash", "#ck#", "EFT", "Credit Card"})
        Me.cboPaidBy.Location = New System.Drawing.Point(119, 46)
        Me.cboPaidBy.Name = "cboPaidBy"
        Me.cboPaidBy.Size = New System.Drawing.Size(108, 21)
        Me.cboPaidBy.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(235, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Document:"
        '
        'nudBankAmount
        '
        Me.nudBankAmount.DecimalPlaces = 2
        Me.nudBankAmount.Location = New System.Drawing.Point(119, 74)
        Me.nudBankAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBankAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBankAmount.Name = "nudBankAmount"
        Me.nudBankAmount.Size = New System.Drawing.Size(108, 22)
        Me.nudBankAmount.TabIndex = 2
        Me.nudBankAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBankAmount.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'txtSourceDoc
        '
        Me.txtSourceDoc.Location = New System.Drawing.Point(302, 47)
        Me.txtSourceDoc.MaxLength = 50
        Me.txtSourceDoc.Name = "txtSourceDoc"
        Me.txtSourceDoc.ReadOnly = True
        Me.txtSourceDoc.Size = New System.Drawing.Size(114, 22)
        Me.txtSourceDoc.TabIndex = 12
        Me.txtSourceDoc.TabStop = False
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(119, 130)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(291, 22)
        Me.txtComment.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Comment:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmdEnquiries)
        Me.GroupBox1.Controls.Add(Me.cmdExchange)
        Me.GroupBox1.Controls.Add(Me.nudExchange)
        Me.GroupBox1.Controls.Add(Me.lblExchange)
        Me.GroupBox1.Controls.Add(Me.cmdAutoAll)
        Me.GroupBox1.Controls.Add(Me.cmdAuto)
        Me.GroupBox1.Controls.Add(Me.lblVend)
        Me.GroupBox1.Controls.Add(Me.txtVendNumber)
        Me.GroupBox1.Controls.Add(Me.nudPayUnmatched)
        Me.GroupBox1.Controls.Add(Me.cmdVendLookup)
        Me.GroupBox1.Controls.Add(Me.dtpDocDate)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtVendName)
        Me.GroupBox1.Controls.Add(Me.lblPayAmt)
        Me.GroupBox1.Controls.Add(Me.lblPayUnmatch)
        Me.GroupBox1.Controls.Add(Me.nudPayAmt)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(387, 189)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "#Vend# Detail"
        '
        'cmdEnquiries
        '
        Me.cmdEnquiries.Image = CType(resources.GetObject("cmdEnquiries.Image"), System.Drawing.Image)
        Me.cmdEnquiries.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEnquiries.Location = New System.Drawing.Point(338, 45)
        Me.cmdEnquiries.Name = "cmdEnquiries"
        Me.cmdEnquiries.Size = New System.Drawing.Size(39, 24)
        Me.cmdEnquiries.TabIndex = 15
        Me.cmdEnquiries.UseVisualStyleBackColor = True
        '
        'cmdExchange
        '
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = My.Resources.Resources.Refresh
        Me.cmdExchange.Location = New System.Drawing.Point(242, 129)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(26, 22)
        Me.cmdExchange.TabIndex = 13
        Me.cmdExchange.UseVisualStyleBackColor = True
        Me.cmdExchange.Visible = False
        '
        'nudExchange
        '
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(128, 130)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(108, 22)
        Me.nudExchange.TabIndex = 12
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudExchange.Visible = False
        '
        'lblExchange
        '
        Me.lblExchange.Location = New System.Drawing.Point(6, 132)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(116, 13)
        Me.lblExchange.TabIndex = 14
        Me.lblExchange.Text = "### Exchange"
        Me.lblExchange.Visible = False
        '
        'cmdAutoAll
        '
        Me.cmdAutoAll.Location = New System.Drawing.Point(242, 102)
        Me.cmdAutoAll.Name = "cmdAutoAll"
        Me.cmdAutoAll.Size = New System.Drawing.Size(77, 23)
        Me.cmdAutoAll.TabIndex = 3
        Me.cmdAutoAll.Text = "Match All"
        Me.cmdAutoAll.UseVisualStyleBackColor = True
        '
        'cmdAuto
        '
        Me.cmdAuto.Location = New System.Drawing.Point(242, 74)
        Me.cmdAuto.Name = "cmdAuto"
        Me.cmdAuto.Size = New System.Drawing.Size(77, 23)
        Me.cmdAuto.TabIndex = 4
        Me.cmdAuto.Text = "Auto Match"
        Me.cmdAuto.UseVisualStyleBackColor = True
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVend.Location = New System.Drawing.Point(6, 23)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(47, 13)
        Me.lblVend.TabIndex = 8
        Me.lblVend.Text = "#Vend#:"
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(128, 19)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(204, 22)
        Me.txtVendNumber.TabIndex = 5
        Me.txtVendNumber.TabStop = False
        '
        'nudPayUnmatched
        '
        Me.nudPayUnmatched.DecimalPlaces = 2
        Me.nudPayUnmatched.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayUnmatched.Location = New System.Drawing.Point(128, 102)
        Me.nudPayUnmatched.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayUnmatched.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayUnmatched.Name = "nudPayUnmatched"
        Me.nudPayUnmatched.ReadOnly = True
        Me.nudPayUnmatched.Size = New System.Drawing.Size(108, 22)
        Me.nudPayUnmatched.TabIndex = 7
        Me.nudPayUnmatched.TabStop = False
        Me.nudPayUnmatched.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayUnmatched.ThousandsSeparator = True
        Me.nudPayUnmatched.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Image = CType(resources.GetObject("cmdVendLookup.Image"), System.Drawing.Image)
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(338, 19)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdVendLookup.TabIndex = 0
        Me.cmdVendLookup.UseVisualStyleBackColor = True
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Location = New System.Drawing.Point(127, 158)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(204, 22)
        Me.dtpDocDate.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Date:"
        '
        'txtVendName
        '
        Me.txtVendName.Location = New System.Drawing.Point(128, 45)
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.ReadOnly = True
        Me.txtVendName.Size = New System.Drawing.Size(204, 22)
        Me.txtVendName.TabIndex = 6
        Me.txtVendName.TabStop = False
        '
        'lblPayAmt
        '
        Me.lblPayAmt.AutoSize = True
        Me.lblPayAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayAmt.Location = New System.Drawing.Point(5, 76)
        Me.lblPayAmt.Name = "lblPayAmt"
        Me.lblPayAmt.Size = New System.Drawing.Size(92, 13)
        Me.lblPayAmt.TabIndex = 9
        Me.lblPayAmt.Text = "Payment Amount:"
        Me.lblPayAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayUnmatch
        '
        Me.lblPayUnmatch.AutoSize = True
        Me.lblPayUnmatch.Location = New System.Drawing.Point(6, 107)
        Me.lblPayUnmatch.Name = "lblPayUnmatch"
        Me.lblPayUnmatch.Size = New System.Drawing.Size(110, 13)
        Me.lblPayUnmatch.TabIndex = 10
        Me.lblPayUnmatch.Text = "Payment Unmatched:"
        Me.lblPayUnmatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPayAmt
        '
        Me.nudPayAmt.BackColor = System.Drawing.SystemColors.Window
        Me.nudPayAmt.DecimalPlaces = 2
        Me.nudPayAmt.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayAmt.Location = New System.Drawing.Point(128, 74)
        Me.nudPayAmt.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayAmt.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayAmt.Name = "nudPayAmt"
        Me.nudPayAmt.ReadOnly = True
        Me.nudPayAmt.Size = New System.Drawing.Size(108, 22)
        Me.nudPayAmt.TabIndex = 1
        Me.nudPayAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayAmt.ThousandsSeparator = True
        Me.nudPayAmt.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(12, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(229, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Double Click Document Number to Open"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1241, 24)
        Me.MenuStrip1.TabIndex = 3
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
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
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
        'mnuFileEmail
        '
        Me.mnuFileEmail.Image = My.Resources.Resources.Email
        Me.mnuFileEmail.Name = "mnuFileEmail"
        Me.mnuFileEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileEmail.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileEmail.Text = "&Email"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileFormsSetup
        '
        Me.mnuFileFormsSetup.Image = My.Resources.Resources.Menu
        Me.mnuFileFormsSetup.Name = "mnuFileFormsSetup"
        Me.mnuFileFormsSetup.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileFormsSetup.Text = "&Forms Setup..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditReverse, Me.mnuEditAdjust, Me.mnuConvert})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditReverse
        '
        Me.mnuEditReverse.Image = My.Resources.Resources.Delete
        Me.mnuEditReverse.Name = "mnuEditReverse"
        Me.mnuEditReverse.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuEditReverse.Size = New System.Drawing.Size(200, 26)
        Me.mnuEditReverse.Text = "&Reverse..."
        '
        'mnuNavigate
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.Size = New System.Drawing.Size(180, 22)
        Me.mnuEditAdjust.Text = "&Adjust..."
        '
        'mnuConvert
        '
        Me.mnuConvert.Name = "mnuConvert"
        Me.mnuConvert.Size = New System.Drawing.Size(180, 22)
        Me.mnuConvert.Text = "&Convert Approval..."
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
        Me.mnuNavHome.Size = New System.Drawing.Size(130, 26)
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
        'flxPayments
        '
        Me.flxPayments.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPayments.AutoClipboard = True
        Me.flxPayments.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPayments.ColumnInfo = resources.GetString("flxPayments.ColumnInfo")
        Me.flxPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPayments.ExtendLastCol = True
        Me.flxPayments.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPayments.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxPayments.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPayments.Location = New System.Drawing.Point(0, 274)
        Me.flxPayments.Name = "flxPayments"
        Me.flxPayments.Rows.Count = 1
        Me.flxPayments.Rows.DefaultSize = 21
        Me.flxPayments.Size = New System.Drawing.Size(1241, 242)
        Me.flxPayments.StyleInfo = resources.GetString("flxPayments.StyleInfo")
        Me.flxPayments.TabIndex = 1
        Me.flxPayments.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cboWTTaxCodeHidden)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 516)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1241, 158)
        Me.Panel2.TabIndex = 2
        '
        'cboWTTaxCodeHidden
        '
        Me.cboWTTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTTaxCodeHidden.FormattingEnabled = True
        Me.cboWTTaxCodeHidden.Location = New System.Drawing.Point(387, 125)
        Me.cboWTTaxCodeHidden.Name = "cboWTTaxCodeHidden"
        Me.cboWTTaxCodeHidden.Size = New System.Drawing.Size(149, 21)
        Me.cboWTTaxCodeHidden.TabIndex = 16
        Me.cboWTTaxCodeHidden.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.12195!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.27737!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.6618!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudWithholdTax, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboWTTaxCode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotal, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalAmt, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDiscAmt, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudDiscMatched, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPrePayment, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPayment, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(827, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(412, 145)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.nudWithholdTaxAmt)
        Me.Panel3.Controls.Add(Me.cmdChangeWT)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(214, 87)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(195, 23)
        Me.Panel3.TabIndex = 17
        '
        'nudWithholdTaxAmt
        '
        Me.nudWithholdTaxAmt.DecimalPlaces = 2
        Me.nudWithholdTaxAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWithholdTaxAmt.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWithholdTaxAmt.Location = New System.Drawing.Point(0, 0)
        Me.nudWithholdTaxAmt.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWithholdTaxAmt.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWithholdTaxAmt.Name = "nudWithholdTaxAmt"
        Me.nudWithholdTaxAmt.ReadOnly = True
        Me.nudWithholdTaxAmt.Size = New System.Drawing.Size(167, 22)
        Me.nudWithholdTaxAmt.TabIndex = 9
        Me.nudWithholdTaxAmt.TabStop = False
        Me.nudWithholdTaxAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWithholdTaxAmt.ThousandsSeparator = True
        Me.nudWithholdTaxAmt.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'cmdChangeWT
        '
        Me.cmdChangeWT.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdChangeWT.Location = New System.Drawing.Point(167, 0)
        Me.cmdChangeWT.Name = "cmdChangeWT"
        Me.cmdChangeWT.Size = New System.Drawing.Size(28, 23)
        Me.cmdChangeWT.TabIndex = 18
        Me.cmdChangeWT.Text = "..."
        Me.cmdChangeWT.UseVisualStyleBackColor = True
        '
        'nudWithholdTax
        '
        Me.nudWithholdTax.DecimalPlaces = 2
        Me.nudWithholdTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWithholdTax.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWithholdTax.Location = New System.Drawing.Point(107, 60)
        Me.nudWithholdTax.Name = "nudWithholdTax"
        Me.nudWithholdTax.ReadOnly = True
        Me.nudWithholdTax.Size = New System.Drawing.Size(101, 22)
        Me.nudWithholdTax.TabIndex = 10
        Me.nudWithholdTax.TabStop = False
        Me.nudWithholdTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWithholdTax.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudWithholdTax.Visible = False
        '
        'cboWTTaxCode
        '
        Me.cboWTTaxCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboWTTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTTaxCode.DropDownWidth = 150
        Me.cboWTTaxCode.Enabled = False
        Me.cboWTTaxCode.FormattingEnabled = True
        Me.cboWTTaxCode.Location = New System.Drawing.Point(107, 88)
        Me.cboWTTaxCode.Name = "cboWTTaxCode"
        Me.cboWTTaxCode.Size = New System.Drawing.Size(101, 21)
        Me.cboWTTaxCode.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 27)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Withhold Tax %:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(215, 116)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(193, 22)
        Me.nudTotal.TabIndex = 3
        Me.nudTotal.TabStop = False
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(4, 113)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(96, 31)
        Me.lblTotalAmt.TabIndex = 7
        Me.lblTotalAmt.Text = "Total:"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDiscAmt
        '
        Me.lblDiscAmt.AutoSize = True
        Me.lblDiscAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDiscAmt.Location = New System.Drawing.Point(4, 29)
        Me.lblDiscAmt.Name = "lblDiscAmt"
        Me.lblDiscAmt.Size = New System.Drawing.Size(96, 27)
        Me.lblDiscAmt.TabIndex = 5
        Me.lblDiscAmt.Text = "Discount:"
        Me.lblDiscAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDiscMatched
        '
        Me.nudDiscMatched.DecimalPlaces = 2
        Me.nudDiscMatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscMatched.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDiscMatched.Location = New System.Drawing.Point(215, 32)
        Me.nudDiscMatched.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscMatched.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscMatched.Name = "nudDiscMatched"
        Me.nudDiscMatched.ReadOnly = True
        Me.nudDiscMatched.Size = New System.Drawing.Size(193, 22)
        Me.nudDiscMatched.TabIndex = 1
        Me.nudDiscMatched.TabStop = False
        Me.nudDiscMatched.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscMatched.ThousandsSeparator = True
        Me.nudDiscMatched.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudPrePayment
        '
        Me.nudPrePayment.DecimalPlaces = 2
        Me.nudPrePayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPrePayment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudPrePayment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPrePayment.Location = New System.Drawing.Point(215, 60)
        Me.nudPrePayment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPrePayment.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPrePayment.Name = "nudPrePayment"
        Me.nudPrePayment.ReadOnly = True
        Me.nudPrePayment.Size = New System.Drawing.Size(193, 22)
        Me.nudPrePayment.TabIndex = 2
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
        Me.Label11.Location = New System.Drawing.Point(4, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 27)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Prepayment:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPayment
        '
        Me.nudPayment.DecimalPlaces = 2
        Me.nudPayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPayment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayment.Location = New System.Drawing.Point(215, 4)
        Me.nudPayment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayment.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayment.Name = "nudPayment"
        Me.nudPayment.ReadOnly = True
        Me.nudPayment.Size = New System.Drawing.Size(193, 22)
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
        Me.Label9.Size = New System.Drawing.Size(96, 27)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Allocated:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 674)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1241, 25)
        Me.stsCompany.TabIndex = 44
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1087, 20)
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
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        '
        '
        '
        '
        '
        '
        '
        '
        'frmPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1241, 699)
        Me.Controls.Add(Me.flxPayments)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(830, 250)
        Me.Name = "frmPayments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payments"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudBankExchange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBankAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayUnmatched, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayAmt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.nudWithholdTaxAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWithholdTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscMatched, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrePayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
