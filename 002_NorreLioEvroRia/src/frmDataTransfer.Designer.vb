Partial Class frmDataTransfer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataTransfer))
        Me.pnlWelcome = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.proStatusBar = New System.Windows.Forms.ProgressBar()
        Me.pnlNavigation = New System.Windows.Forms.Panel()
        Me.lblTransferCompleted = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.pnlWizSetupCon = New System.Windows.Forms.Panel()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.optEvolution = New System.Windows.Forms.RadioButton()
        Me.optPastelPartner = New System.Windows.Forms.RadioButton()
        Me.gbxDTS = New System.Windows.Forms.GroupBox()
        Me.dtpMinDate = New System.Windows.Forms.DateTimePicker()
        Me.chkOverride = New System.Windows.Forms.CheckBox()
        Me.chkTransfer23 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer22 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer21 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer20 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer19 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer16 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer18 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer17 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer15 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer14 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer13 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer12 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer11 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer10 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer09 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer08 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer05 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer07 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer06 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer04 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer03 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer02 = New System.Windows.Forms.CheckBox()
        Me.chkTransfer01 = New System.Windows.Forms.CheckBox()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.lblSetupConMsg = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.lblConnection = New System.Windows.Forms.Label()
        Me.cboConnectionTypes = New System.Windows.Forms.ComboBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cboDataSource = New System.Windows.Forms.ComboBox()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.nudPort = New System.Windows.Forms.NumericUpDown()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslServer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslDB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.pnlWelcome.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProgress.SuspendLayout()
        Me.pnlNavigation.SuspendLayout()
        Me.pnlWizSetupCon.SuspendLayout()
        Me.gbxDTS.SuspendLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlWelcome
        '
        Me.pnlWelcome.Controls.Add(Me.Label2)
        Me.pnlWelcome.Controls.Add(Me.Label1)
        Me.pnlWelcome.Controls.Add(Me.PictureBox1)
        Me.pnlWelcome.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWelcome.Location = New System.Drawing.Point(0, 63)
        Me.pnlWelcome.Name = "pnlWelcome"
        Me.pnlWelcome.Size = New System.Drawing.Size(842, 72)
        Me.pnlWelcome.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(267, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Setup Connection to the Database"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(285, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data Importer Utility"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.lblStatus)
        Me.pnlProgress.Controls.Add(Me.proStatusBar)
        Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlProgress.Location = New System.Drawing.Point(0, 555)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(842, 45)
        Me.pnlProgress.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(4, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 0
        '
        'proStatusBar
        '
        Me.proStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.proStatusBar.Location = New System.Drawing.Point(0, 20)
        Me.proStatusBar.Name = "proStatusBar"
        Me.proStatusBar.Size = New System.Drawing.Size(842, 25)
        Me.proStatusBar.TabIndex = 1
        '
        'pnlNavigation
        '
        Me.pnlNavigation.Controls.Add(Me.lblTransferCompleted)
        Me.pnlNavigation.Controls.Add(Me.OK_Button)
        Me.pnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNavigation.Location = New System.Drawing.Point(0, 600)
        Me.pnlNavigation.Name = "pnlNavigation"
        Me.pnlNavigation.Size = New System.Drawing.Size(842, 38)
        Me.pnlNavigation.TabIndex = 3
        '
        'lblTransferCompleted
        '
        Me.lblTransferCompleted.AutoSize = True
        Me.lblTransferCompleted.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransferCompleted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransferCompleted.Location = New System.Drawing.Point(12, 10)
        Me.lblTransferCompleted.Name = "lblTransferCompleted"
        Me.lblTransferCompleted.Size = New System.Drawing.Size(437, 17)
        Me.lblTransferCompleted.TabIndex = 1
        Me.lblTransferCompleted.Text = "The Data Importing Process has already been Completed Successfully"
        Me.lblTransferCompleted.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OK_Button.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.Location = New System.Drawing.Point(743, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(87, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'pnlWizSetupCon
        '
        Me.pnlWizSetupCon.Controls.Add(Me.txtCompany)
        Me.pnlWizSetupCon.Controls.Add(Me.lblCompany)
        Me.pnlWizSetupCon.Controls.Add(Me.optEvolution)
        Me.pnlWizSetupCon.Controls.Add(Me.optPastelPartner)
        Me.pnlWizSetupCon.Controls.Add(Me.gbxDTS)
        Me.pnlWizSetupCon.Controls.Add(Me.lblSetupConMsg)
        Me.pnlWizSetupCon.Controls.Add(Me.btnTest)
        Me.pnlWizSetupCon.Controls.Add(Me.lblConnection)
        Me.pnlWizSetupCon.Controls.Add(Me.cboConnectionTypes)
        Me.pnlWizSetupCon.Controls.Add(Me.txtUser)
        Me.pnlWizSetupCon.Controls.Add(Me.txtPassword)
        Me.pnlWizSetupCon.Controls.Add(Me.lblUser)
        Me.pnlWizSetupCon.Controls.Add(Me.lblPassword)
        Me.pnlWizSetupCon.Controls.Add(Me.lblName)
        Me.pnlWizSetupCon.Controls.Add(Me.cboDataSource)
        Me.pnlWizSetupCon.Controls.Add(Me.txtServerName)
        Me.pnlWizSetupCon.Controls.Add(Me.nudPort)
        Me.pnlWizSetupCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWizSetupCon.Location = New System.Drawing.Point(0, 135)
        Me.pnlWizSetupCon.Name = "pnlWizSetupCon"
        Me.pnlWizSetupCon.Size = New System.Drawing.Size(842, 420)
        Me.pnlWizSetupCon.TabIndex = 1
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(464, 45)
        Me.txtCompany.MaxLength = 250
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(360, 22)
        Me.txtCompany.TabIndex = 4
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(388, 48)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(58, 13)
        Me.lblCompany.TabIndex = 12
        Me.lblCompany.Text = "Company:"
        '
        'optEvolution
        '
        Me.optEvolution.AutoSize = True
        Me.optEvolution.Location = New System.Drawing.Point(144, 11)
        Me.optEvolution.Name = "optEvolution"
        Me.optEvolution.Size = New System.Drawing.Size(74, 17)
        Me.optEvolution.TabIndex = 1
        Me.optEvolution.TabStop = True
        Me.optEvolution.Text = "Evolution"
        Me.optEvolution.UseVisualStyleBackColor = True
        '
        'optPastelPartner
        '
        Me.optPastelPartner.AutoSize = True
        Me.optPastelPartner.Location = New System.Drawing.Point(16, 11)
        Me.optPastelPartner.Name = "optPastelPartner"
        Me.optPastelPartner.Size = New System.Drawing.Size(95, 17)
        Me.optPastelPartner.TabIndex = 0
        Me.optPastelPartner.TabStop = True
        Me.optPastelPartner.Text = "Pastel Partner"
        Me.optPastelPartner.UseVisualStyleBackColor = True
        '
        'gbxDTS
        '
        Me.gbxDTS.Controls.Add(Me.dtpMinDate)
        Me.gbxDTS.Controls.Add(Me.chkOverride)
        Me.gbxDTS.Controls.Add(Me.chkTransfer23)
        Me.gbxDTS.Controls.Add(Me.chkTransfer22)
        Me.gbxDTS.Controls.Add(Me.chkTransfer21)
        Me.gbxDTS.Controls.Add(Me.chkTransfer20)
        Me.gbxDTS.Controls.Add(Me.chkTransfer19)
        Me.gbxDTS.Controls.Add(Me.chkTransfer16)
        Me.gbxDTS.Controls.Add(Me.chkTransfer18)
        Me.gbxDTS.Controls.Add(Me.chkTransfer17)
        Me.gbxDTS.Controls.Add(Me.chkTransfer15)
        Me.gbxDTS.Controls.Add(Me.chkTransfer14)
        Me.gbxDTS.Controls.Add(Me.chkTransfer13)
        Me.gbxDTS.Controls.Add(Me.chkTransfer12)
        Me.gbxDTS.Controls.Add(Me.chkTransfer11)
        Me.gbxDTS.Controls.Add(Me.chkTransfer10)
        Me.gbxDTS.Controls.Add(Me.chkTransfer09)
        Me.gbxDTS.Controls.Add(Me.chkTransfer08)
        Me.gbxDTS.Controls.Add(Me.chkTransfer05)
        Me.gbxDTS.Controls.Add(Me.chkTransfer07)
        Me.gbxDTS.Controls.Add(Me.chkTransfer06)
        Me.gbxDTS.Controls.Add(Me.chkTransfer04)
        Me.gbxDTS.Controls.Add(Me.chkTransfer03)
        Me.gbxDTS.Controls.Add(Me.chkTransfer02)
        Me.gbxDTS.Controls.Add(Me.chkTransfer01)
        Me.gbxDTS.Controls.Add(Me.btnTransfer)
        Me.gbxDTS.Enabled = False
        Me.gbxDTS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxDTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbxDTS.Location = New System.Drawing.Point(12, 112)
        Me.gbxDTS.Name = "gbxDTS"
        Me.gbxDTS.Size = New System.Drawing.Size(818, 303)
        Me.gbxDTS.TabIndex = 10
        Me.gbxDTS.TabStop = False
        Me.gbxDTS.Text = "Data Importing Process from Pervasive SQL to MS SQL Server"
        '
        'dtpMinDate
        '
        Me.dtpMinDate.Enabled = False
        Me.dtpMinDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMinDate.Location = New System.Drawing.Point(639, 264)
        Me.dtpMinDate.Name = "dtpMinDate"
        Me.dtpMinDate.Size = New System.Drawing.Size(173, 23)
        Me.dtpMinDate.TabIndex = 25
        Me.dtpMinDate.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpMinDate.Visible = False
        '
        'chkOverride
        '
        Me.chkOverride.AutoSize = True
        Me.chkOverride.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverride.Location = New System.Drawing.Point(442, 268)
        Me.chkOverride.Name = "chkOverride"
        Me.chkOverride.Size = New System.Drawing.Size(154, 19)
        Me.chkOverride.TabIndex = 24
        Me.chkOverride.Text = "Override Minimum Date"
        Me.chkOverride.UseVisualStyleBackColor = True
        Me.chkOverride.Visible = False
        '
        'chkTransfer23
        '
        Me.chkTransfer23.AutoSize = True
        Me.chkTransfer23.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer23.Location = New System.Drawing.Point(442, 158)
        Me.chkTransfer23.Name = "chkTransfer23"
        Me.chkTransfer23.Size = New System.Drawing.Size(91, 19)
        Me.chkTransfer23.TabIndex = 19
        Me.chkTransfer23.Text = "19 - Projects"
        Me.chkTransfer23.UseVisualStyleBackColor = True
        '
        'chkTransfer22
        '
        Me.chkTransfer22.AutoSize = True
        Me.chkTransfer22.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer22.Location = New System.Drawing.Point(442, 136)
        Me.chkTransfer22.Name = "chkTransfer22"
        Me.chkTransfer22.Size = New System.Drawing.Size(156, 19)
        Me.chkTransfer22.TabIndex = 18
        Me.chkTransfer22.Text = "18 - Cash Book Currency"
        Me.chkTransfer22.UseVisualStyleBackColor = True
        '
        'chkTransfer21
        '
        Me.chkTransfer21.AutoSize = True
        Me.chkTransfer21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer21.Location = New System.Drawing.Point(442, 246)
        Me.chkTransfer21.Name = "chkTransfer21"
        Me.chkTransfer21.Size = New System.Drawing.Size(110, 19)
        Me.chkTransfer21.TabIndex = 23
        Me.chkTransfer21.Text = "23 - Open Items"
        Me.chkTransfer21.UseVisualStyleBackColor = True
        '
        'chkTransfer20
        '
        Me.chkTransfer20.AutoSize = True
        Me.chkTransfer20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer20.Location = New System.Drawing.Point(442, 114)
        Me.chkTransfer20.Name = "chkTransfer20"
        Me.chkTransfer20.Size = New System.Drawing.Size(175, 19)
        Me.chkTransfer20.TabIndex = 17
        Me.chkTransfer20.Text = "17 - Multi Store Transactions"
        Me.chkTransfer20.UseVisualStyleBackColor = True
        '
        'chkTransfer19
        '
        Me.chkTransfer19.AutoSize = True
        Me.chkTransfer19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer19.Location = New System.Drawing.Point(442, 224)
        Me.chkTransfer19.Name = "chkTransfer19"
        Me.chkTransfer19.Size = New System.Drawing.Size(153, 19)
        Me.chkTransfer19.TabIndex = 22
        Me.chkTransfer19.Text = "22 - Ledger Transactions"
        Me.chkTransfer19.UseVisualStyleBackColor = True
        '
        'chkTransfer16
        '
        Me.chkTransfer16.AutoSize = True
        Me.chkTransfer16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer16.Location = New System.Drawing.Point(442, 48)
        Me.chkTransfer16.Name = "chkTransfer16"
        Me.chkTransfer16.Size = New System.Drawing.Size(112, 19)
        Me.chkTransfer16.TabIndex = 14
        Me.chkTransfer16.Text = "14 - Multi Stores"
        Me.chkTransfer16.UseVisualStyleBackColor = True
        '
        'chkTransfer18
        '
        Me.chkTransfer18.AutoSize = True
        Me.chkTransfer18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer18.Location = New System.Drawing.Point(442, 92)
        Me.chkTransfer18.Name = "chkTransfer18"
        Me.chkTransfer18.Size = New System.Drawing.Size(147, 19)
        Me.chkTransfer18.TabIndex = 16
        Me.chkTransfer18.Text = "16 - Ledger Parameters"
        Me.chkTransfer18.UseVisualStyleBackColor = True
        '
        'chkTransfer17
        '
        Me.chkTransfer17.AutoSize = True
        Me.chkTransfer17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer17.Location = New System.Drawing.Point(442, 70)
        Me.chkTransfer17.Name = "chkTransfer17"
        Me.chkTransfer17.Size = New System.Drawing.Size(123, 19)
        Me.chkTransfer17.TabIndex = 15
        Me.chkTransfer17.Text = "15 - Currency Files"
        Me.chkTransfer17.UseVisualStyleBackColor = True
        '
        'chkTransfer15
        '
        Me.chkTransfer15.AutoSize = True
        Me.chkTransfer15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer15.Location = New System.Drawing.Point(442, 26)
        Me.chkTransfer15.Name = "chkTransfer15"
        Me.chkTransfer15.Size = New System.Drawing.Size(140, 19)
        Me.chkTransfer15.TabIndex = 13
        Me.chkTransfer15.Text = "13 - Inventory Groups"
        Me.chkTransfer15.UseVisualStyleBackColor = True
        '
        'chkTransfer14
        '
        Me.chkTransfer14.AutoSize = True
        Me.chkTransfer14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer14.Location = New System.Drawing.Point(132, 268)
        Me.chkTransfer14.Name = "chkTransfer14"
        Me.chkTransfer14.Size = New System.Drawing.Size(158, 19)
        Me.chkTransfer14.TabIndex = 12
        Me.chkTransfer14.Text = "12 - Inventory Categories"
        Me.chkTransfer14.UseVisualStyleBackColor = True
        '
        'chkTransfer13
        '
        Me.chkTransfer13.AutoSize = True
        Me.chkTransfer13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer13.Location = New System.Drawing.Point(132, 246)
        Me.chkTransfer13.Name = "chkTransfer13"
        Me.chkTransfer13.Size = New System.Drawing.Size(99, 19)
        Me.chkTransfer13.TabIndex = 11
        Me.chkTransfer13.Text = "11 - Inventory"
        Me.chkTransfer13.UseVisualStyleBackColor = True
        '
        'chkTransfer12
        '
        Me.chkTransfer12.AutoSize = True
        Me.chkTransfer12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer12.Location = New System.Drawing.Point(132, 224)
        Me.chkTransfer12.Name = "chkTransfer12"
        Me.chkTransfer12.Size = New System.Drawing.Size(151, 19)
        Me.chkTransfer12.TabIndex = 10
        Me.chkTransfer12.Text = "10 - Supplier Categories"
        Me.chkTransfer12.UseVisualStyleBackColor = True
        '
        'chkTransfer11
        '
        Me.chkTransfer11.AutoSize = True
        Me.chkTransfer11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer11.Location = New System.Drawing.Point(132, 202)
        Me.chkTransfer11.Name = "chkTransfer11"
        Me.chkTransfer11.Size = New System.Drawing.Size(131, 19)
        Me.chkTransfer11.TabIndex = 9
        Me.chkTransfer11.Text = "09 - Supplier Master"
        Me.chkTransfer11.UseVisualStyleBackColor = True
        '
        'chkTransfer10
        '
        Me.chkTransfer10.AutoSize = True
        Me.chkTransfer10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer10.Location = New System.Drawing.Point(132, 180)
        Me.chkTransfer10.Name = "chkTransfer10"
        Me.chkTransfer10.Size = New System.Drawing.Size(138, 19)
        Me.chkTransfer10.TabIndex = 8
        Me.chkTransfer10.Text = "08 - Salesman Master"
        Me.chkTransfer10.UseVisualStyleBackColor = True
        '
        'chkTransfer09
        '
        Me.chkTransfer09.AutoSize = True
        Me.chkTransfer09.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer09.Location = New System.Drawing.Point(132, 158)
        Me.chkTransfer09.Name = "chkTransfer09"
        Me.chkTransfer09.Size = New System.Drawing.Size(147, 19)
        Me.chkTransfer09.TabIndex = 7
        Me.chkTransfer09.Text = "07 - Delivery Addresses"
        Me.chkTransfer09.UseVisualStyleBackColor = True
        '
        'chkTransfer08
        '
        Me.chkTransfer08.AutoSize = True
        Me.chkTransfer08.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer08.Location = New System.Drawing.Point(132, 136)
        Me.chkTransfer08.Name = "chkTransfer08"
        Me.chkTransfer08.Size = New System.Drawing.Size(160, 19)
        Me.chkTransfer08.TabIndex = 6
        Me.chkTransfer08.Text = "06 - Customer Categories"
        Me.chkTransfer08.UseVisualStyleBackColor = True
        '
        'chkTransfer05
        '
        Me.chkTransfer05.AutoSize = True
        Me.chkTransfer05.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer05.Location = New System.Drawing.Point(132, 70)
        Me.chkTransfer05.Name = "chkTransfer05"
        Me.chkTransfer05.Size = New System.Drawing.Size(128, 19)
        Me.chkTransfer05.TabIndex = 3
        Me.chkTransfer05.Text = "03 - Tax Parameters"
        Me.chkTransfer05.UseVisualStyleBackColor = True
        '
        'chkTransfer07
        '
        Me.chkTransfer07.AutoSize = True
        Me.chkTransfer07.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer07.Location = New System.Drawing.Point(132, 114)
        Me.chkTransfer07.Name = "chkTransfer07"
        Me.chkTransfer07.Size = New System.Drawing.Size(140, 19)
        Me.chkTransfer07.TabIndex = 5
        Me.chkTransfer07.Text = "05 - Customer Master"
        Me.chkTransfer07.UseVisualStyleBackColor = True
        '
        'chkTransfer06
        '
        Me.chkTransfer06.AutoSize = True
        Me.chkTransfer06.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer06.Location = New System.Drawing.Point(132, 92)
        Me.chkTransfer06.Name = "chkTransfer06"
        Me.chkTransfer06.Size = New System.Drawing.Size(129, 19)
        Me.chkTransfer06.TabIndex = 4
        Me.chkTransfer06.Text = "04 - Tax Description"
        Me.chkTransfer06.UseVisualStyleBackColor = True
        '
        'chkTransfer04
        '
        Me.chkTransfer04.AutoSize = True
        Me.chkTransfer04.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer04.Location = New System.Drawing.Point(442, 202)
        Me.chkTransfer04.Name = "chkTransfer04"
        Me.chkTransfer04.Size = New System.Drawing.Size(117, 19)
        Me.chkTransfer04.TabIndex = 21
        Me.chkTransfer04.Text = "21 - History Lines"
        Me.chkTransfer04.UseVisualStyleBackColor = True
        '
        'chkTransfer03
        '
        Me.chkTransfer03.AutoSize = True
        Me.chkTransfer03.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer03.Location = New System.Drawing.Point(442, 180)
        Me.chkTransfer03.Name = "chkTransfer03"
        Me.chkTransfer03.Size = New System.Drawing.Size(128, 19)
        Me.chkTransfer03.TabIndex = 20
        Me.chkTransfer03.Text = "20 - History Header"
        Me.chkTransfer03.UseVisualStyleBackColor = True
        '
        'chkTransfer02
        '
        Me.chkTransfer02.AutoSize = True
        Me.chkTransfer02.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer02.Location = New System.Drawing.Point(132, 48)
        Me.chkTransfer02.Name = "chkTransfer02"
        Me.chkTransfer02.Size = New System.Drawing.Size(155, 19)
        Me.chkTransfer02.TabIndex = 2
        Me.chkTransfer02.Text = "02 - Financial Categories"
        Me.chkTransfer02.UseVisualStyleBackColor = True
        '
        'chkTransfer01
        '
        Me.chkTransfer01.AutoSize = True
        Me.chkTransfer01.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer01.Location = New System.Drawing.Point(132, 26)
        Me.chkTransfer01.Name = "chkTransfer01"
        Me.chkTransfer01.Size = New System.Drawing.Size(124, 19)
        Me.chkTransfer01.TabIndex = 1
        Me.chkTransfer01.Text = "01 - Ledger Master"
        Me.chkTransfer01.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        Me.btnTransfer.BackColor = System.Drawing.SystemColors.Control
        Me.btnTransfer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTransfer.Image = CType(resources.GetObject("btnTransfer.Image"), System.Drawing.Image)
        Me.btnTransfer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTransfer.Location = New System.Drawing.Point(15, 25)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(82, 27)
        Me.btnTransfer.TabIndex = 0
        Me.btnTransfer.Text = "Transfer"
        Me.btnTransfer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTransfer.UseVisualStyleBackColor = True
        '
        'lblSetupConMsg
        '
        Me.lblSetupConMsg.AutoSize = True
        Me.lblSetupConMsg.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetupConMsg.Location = New System.Drawing.Point(639, 79)
        Me.lblSetupConMsg.Name = "lblSetupConMsg"
        Me.lblSetupConMsg.Size = New System.Drawing.Size(148, 17)
        Me.lblSetupConMsg.TabIndex = 16
        Me.lblSetupConMsg.Text = "Connection successful!"
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTest.Location = New System.Drawing.Point(566, 77)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(67, 27)
        Me.btnTest.TabIndex = 9
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = False
        '
        'lblConnection
        '
        Me.lblConnection.AutoSize = True
        Me.lblConnection.Location = New System.Drawing.Point(12, 81)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(101, 13)
        Me.lblConnection.TabIndex = 13
        Me.lblConnection.Text = "Connection Types:"
        '
        'cboConnectionTypes
        '
        Me.cboConnectionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionTypes.FormattingEnabled = True
        Me.cboConnectionTypes.Items.AddRange(New Object() {"OLEDB", "ODBC", "ADODB"})
        Me.cboConnectionTypes.Location = New System.Drawing.Point(144, 78)
        Me.cboConnectionTypes.Name = "cboConnectionTypes"
        Me.cboConnectionTypes.Size = New System.Drawing.Size(90, 21)
        Me.cboConnectionTypes.TabIndex = 5
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(286, 78)
        Me.txtUser.MaxLength = 30
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(96, 22)
        Me.txtUser.TabIndex = 7
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(464, 78)
        Me.txtPassword.MaxLength = 128
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(96, 22)
        Me.txtPassword.TabIndex = 8
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(240, 81)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(33, 13)
        Me.lblUser.TabIndex = 14
        Me.lblUser.Text = "User:"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(388, 81)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(59, 13)
        Me.lblPassword.TabIndex = 15
        Me.lblPassword.Text = "Password:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 48)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(104, 13)
        Me.lblName.TabIndex = 11
        Me.lblName.Text = "Data Source Name:"
        '
        'cboDataSource
        '
        Me.cboDataSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataSource.FormattingEnabled = True
        Me.cboDataSource.Location = New System.Drawing.Point(144, 45)
        Me.cboDataSource.Name = "cboDataSource"
        Me.cboDataSource.Size = New System.Drawing.Size(193, 21)
        Me.cboDataSource.Sorted = True
        Me.cboDataSource.TabIndex = 2
        '
        'txtServerName
        '
        Me.txtServerName.Location = New System.Drawing.Point(144, 45)
        Me.txtServerName.MaxLength = 100
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(238, 22)
        Me.txtServerName.TabIndex = 3
        '
        'nudPort
        '
        Me.nudPort.Location = New System.Drawing.Point(144, 78)
        Me.nudPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPort.Name = "nudPort"
        Me.nudPort.Size = New System.Drawing.Size(90, 22)
        Me.nudPort.TabIndex = 6
        Me.nudPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudPort.Value = New Decimal(New Integer() {1433, 0, 0, 0})
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.tslServer, Me.ToolStripStatusLabel3, Me.tslDB, Me.tslCoName})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 638)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(842, 25)
        Me.StatusStrip1.TabIndex = 4
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripStatusLabel2.Image = CType(resources.GetObject("ToolStripStatusLabel2.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(68, 20)
        Me.ToolStripStatusLabel2.Text = "Server:"
        '
        'tslServer
        '
        Me.tslServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslServer.Name = "tslServer"
        Me.tslServer.Size = New System.Drawing.Size(51, 20)
        Me.tslServer.Text = "tslServer"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(600, 20)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslDB
        '
        Me.tslDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslDB.Image = CType(resources.GetObject("tslDB.Image"), System.Drawing.Image)
        Me.tslDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslDB.Name = "tslDB"
        Me.tslDB.Size = New System.Drawing.Size(54, 20)
        Me.tslDB.Text = "tslDb"
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tslCoName.Image = CType(resources.GetObject("tslCoName.Image"), System.Drawing.Image)
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(54, 20)
        Me.tslCoName.Text = "tslCo"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.PictureBox3)
        Me.pnlTop.Controls.Add(Me.PictureBox2)
        Me.pnlTop.Controls.Add(Me.PictureBox4)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(842, 63)
        Me.pnlTop.TabIndex = 5
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.PictureBox3.Image = My.Resources.Resources.Palladium_Enterprise_Right
        Me.PictureBox3.Location = New System.Drawing.Point(777, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(64, 62)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 43
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.PictureBox2.Image = My.Resources.Resources.Palladium_Enterprise_Header_Banner_535_x_64
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(157, 60)
        Me.PictureBox2.TabIndex = 90
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.PictureBox4.Image = My.Resources.Resources.Palladium_Enterprise_Tile_1595_x_65
        Me.PictureBox4.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(842, 63)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 89
        Me.PictureBox4.TabStop = False
        '
        'frmDataTransfer
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(842, 663)
        Me.Controls.Add(Me.pnlWizSetupCon)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.pnlNavigation)
        Me.Controls.Add(Me.pnlWelcome)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmDataTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Importer Utility"
        Me.pnlWelcome.ResumeLayout(False)
        Me.pnlWelcome.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlProgress.PerformLayout()
        Me.pnlNavigation.ResumeLayout(False)
        Me.pnlNavigation.PerformLayout()
        Me.pnlWizSetupCon.ResumeLayout(False)
        Me.pnlWizSetupCon.PerformLayout()
        Me.gbxDTS.ResumeLayout(False)
        Me.gbxDTS.PerformLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
