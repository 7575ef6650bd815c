Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Home
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing Items", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cash Book", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipt & Payment Journal", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("GL Journal Entry", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Invoices", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Payments", 4)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Invoices", 5)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipts", 6)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("POS Sales", 7)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Home))
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Actions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Standard Cubes", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Cubes", System.Windows.Forms.HorizontalAlignment.Left)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.tpgHomePage = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.gbMyPalladium = New System.Windows.Forms.GroupBox()
        Me.lnkBulletins = New System.Windows.Forms.LinkLabel()
        Me.lnkTasks = New System.Windows.Forms.LinkLabel()
        Me.lnkMyStatistics = New System.Windows.Forms.LinkLabel()
        Me.lnkMyAccount = New System.Windows.Forms.LinkLabel()
        Me.gbCurrentSessionDate = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdChange = New System.Windows.Forms.Button()
        Me.dtpSessionDate = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tpgFileCabinet = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton()
        Me.btnFEject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton()
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.tpgTaskList = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lvwToDoList = New System.Windows.Forms.ListView()
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.toolToDo = New System.Windows.Forms.ToolStrip()
        Me.btnToDoNew = New System.Windows.Forms.ToolStripButton()
        Me.btnToDoEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnToDoAssign = New System.Windows.Forms.ToolStripButton()
        Me.btnToDoInProgress = New System.Windows.Forms.ToolStripButton()
        Me.btnToDoCompleted = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnToDoDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboTasks = New System.Windows.Forms.ToolStripComboBox()
        Me.tpgBulletins = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rtbBulletin = New System.Windows.Forms.RichTextBox()
        Me.tbarBulletins = New System.Windows.Forms.ToolStrip()
        Me.btnBulletinSave = New System.Windows.Forms.ToolStripButton()
        Me.btnBulletineDelete = New System.Windows.Forms.ToolStripButton()
        Me.tpgBusinessIntelligence = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwBusinessIntelligence = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListBI = New System.Windows.Forms.ImageList(Me.components)
        Me.tpgDashboard = New C1.Win.C1Command.C1DockingTabPage()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.mnuBI = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsBIUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsBIDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.tpgHomePage.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.gbMyPalladium.SuspendLayout()
        Me.gbCurrentSessionDate.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFileCabinet.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.tpgTaskList.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.toolToDo.SuspendLayout()
        Me.tpgBulletins.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tbarBulletins.SuspendLayout()
        Me.tpgBusinessIntelligence.SuspendLayout()
        Me.tpgDashboard.SuspendLayout()
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuBI.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(36, 40)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(93, 22)
        Me.txtFocus.TabIndex = 61
        Me.txtFocus.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind.example)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(730, 536)
        Me.Panel1.TabIndex = 63
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.tpgHomePage)
        Me.C1DockingTab1.Controls.Add(Me.tpgFileCabinet)
        Me.C1DockingTab1.Controls.Add(Me.tpgTaskList)
        Me.C1DockingTab1.Controls.Add(Me.tpgBulletins)
        Me.C1DockingTab1.Controls.Add(Me.tpgBusinessIntelligence)
        Me.C1DockingTab1.Controls.Add(Me.tpgDashboard)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(730, 536)
        Me.C1DockingTab1.TabIndex = 0
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tpgHomePage
        '
        Me.tpgHomePage.CaptionText = "Home Page"
        Me.tpgHomePage.Controls.Add(Me.Panel5)
        Me.tpgHomePage.Location = New System.Drawing.Point(0, 0)
        Me.tpgHomePage.Name = "tpgHomePage"
        Me.tpgHomePage.Size = New System.Drawing.Size(730, 510)
        Me.tpgHomePage.TabIndex = 0
        Me.tpgHomePage.Text = "Home Page"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(730, 510)
        Me.Panel5.TabIndex = 58
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.lvwMenu)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 218)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(730, 292)
        Me.Panel7.TabIndex = 61
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMenu.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ListViewGroup1.Header = "Processing Items"
        ListViewGroup1.Name = "lvgQL"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "CashBook"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "CashBookBatch"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "JournalEntry"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "Purchases"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "Payments"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "Sales"
        ListViewItem7.Group = ListViewGroup1
        ListViewItem7.Tag = "Receipts"
        ListViewItem13.Group = ListViewGroup1
        ListViewItem13.Tag = "POSSales"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem13})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(730, 292)
        Me.lvwMenu.TabIndex = 59
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Cash Book.png")
        Me.ImageList1.Images.SetKeyName(1, "Receipt & Payment Journal.png")
        Me.ImageList1.Images.SetKeyName(2, "GL Journal Entry.png")
        Me.ImageList1.Images.SetKeyName(3, "Purchase Invoices.png")
        Me.ImageList1.Images.SetKeyName(4, "Payments.png")
        Me.ImageList1.Images.SetKeyName(5, "Sales Invoices.png")
        Me.ImageList1.Images.SetKeyName(6, "Receipts.png")
        Me.ImageList1.Images.SetKeyName(7, "POS Sales.png")
        Me.ImageList1.Images.SetKeyName(8, "POSDashboard.png")
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.gbMyPalladium)
        Me.Panel6.Controls.Add(Me.gbCurrentSessionDate)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(730, 218)
        Me.Panel6.TabIndex = 60
        '
        'gbMyPalladium
        '
        Me.gbMyPalladium.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbMyPalladium.BackColor = System.Drawing.Color.White
        Me.gbMyPalladium.Controls.Add(Me.lnkBulletins)
        Me.gbMyPalladium.Controls.Add(Me.lnkTasks)
        Me.gbMyPalladium.Controls.Add(Me.lnkMyStatistics)
        Me.gbMyPalladium.Controls.Add(Me.lnkMyAccount)
        Me.gbMyPalladium.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMyPalladium.Location = New System.Drawing.Point(6, 109)
        Me.gbMyPalladium.Name = "gbMyPalladium"
        Me.gbMyPalladium.Size = New System.Drawing.Size(717, 97)
        Me.gbMyPalladium.TabIndex = 61
        Me.gbMyPalladium.TabStop = False
        Me.gbMyPalladium.Text = "My Palladium"
        '
        'lnkBulletins
        '
        Me.lnkBulletins.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBulletins.Image = My.Resources.Resources.Presentation
        Me.lnkBulletins.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkBulletins.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkBulletins.Location = New System.Drawing.Point(278, 25)
        Me.lnkBulletins.Name = "lnkBulletins"
        Me.lnkBulletins.Size = New System.Drawing.Size(145, 54)
        Me.lnkBulletins.TabIndex = 3
        Me.lnkBulletins.TabStop = True
        Me.lnkBulletins.Text = "Company Bulletins"
        Me.lnkBulletins.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkTasks
        '
        Me.lnkTasks.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTasks.Image = CType(resources.GetObject("lnkTasks.Image"), System.Drawing.Image)
        Me.lnkTasks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkTasks.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkTasks.Location = New System.Drawing.Point(138, 25)
        Me.lnkTasks.Name = "lnkTasks"
        Me.lnkTasks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lnkTasks.Size = New System.Drawing.Size(107, 54)
        Me.lnkTasks.TabIndex = 2
        Me.lnkTasks.TabStop = True
        Me.lnkTasks.Text = "Task List"
        Me.lnkTasks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkMyStatistics
        '
        Me.lnkMyStatistics.AutoSize = True
        Me.lnkMyStatistics.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkMyStatistics.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkMyStatistics.Location = New System.Drawing.Point(27, 57)
        Me.lnkMyStatistics.Name = "lnkMyStatistics"
        Me.lnkMyStatistics.Size = New System.Drawing.Size(70, 13)
        Me.lnkMyStatistics.TabIndex = 1
        Me.lnkMyStatistics.TabStop = True
        Me.lnkMyStatistics.Text = "My Statistics"
        '
        'lnkMyAccount
        '
        Me.lnkMyAccount.AutoSize = True
        Me.lnkMyAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkMyAccount.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkMyAccount.Location = New System.Drawing.Point(27, 34)
        Me.lnkMyAccount.Name = "lnkMyAccount"
        Me.lnkMyAccount.Size = New System.Drawing.Size(67, 13)
        Me.lnkMyAccount.TabIndex = 0
        Me.lnkMyAccount.TabStop = True
        Me.lnkMyAccount.Text = "My Account"
        '
        'gbCurrentSessionDate
        '
        Me.gbCurrentSessionDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCurrentSessionDate.BackColor = System.Drawing.Color.White
        Me.gbCurrentSessionDate.Controls.Add(Me.Label1)
        Me.gbCurrentSessionDate.Controls.Add(Me.cmdChange)
        Me.gbCurrentSessionDate.Controls.Add(Me.dtpSessionDate)
        Me.gbCurrentSessionDate.Controls.Add(Me.PictureBox1)
        Me.gbCurrentSessionDate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbCurrentSessionDate.Location = New System.Drawing.Point(6, 6)
        Me.gbCurrentSessionDate.Name = "gbCurrentSessionDate"
        Me.gbCurrentSessionDate.Size = New System.Drawing.Size(717, 97)
        Me.gbCurrentSessionDate.TabIndex = 60
        Me.gbCurrentSessionDate.TabStop = False
        Me.gbCurrentSessionDate.Text = "Current Session Date"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(88, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(623, 47)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "The session date is the default date used on all new transactions and reports.  Changing your session date " & _
    "to the day or period you are currently working on will save you time."
        '
        'cmdChange
        '
        Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChange.Location = New System.Drawing.Point(260, 23)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(67, 23)
        Me.cmdChange.TabIndex = 2
        Me.cmdChange.Text = "Change"
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'dtpSessionDate
        '
        Me.dtpSessionDate.Location = New System.Drawing.Point(91, 24)
        Me.dtpSessionDate.Name = "dtpSessionDate"
        Me.dtpSessionDate.Size = New System.Drawing.Size(163, 22)
        Me.dtpSessionDate.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 53)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'tpgFileCabinet
        '
        Me.tpgFileCabinet.CaptionText = "File Cabinet"
        Me.tpgFileCabinet.Controls.Add(Me.Panel2)
        Me.tpgFileCabinet.Location = New System.Drawing.Point(0, 0)
        Me.tpgFileCabinet.Name = "tpgFileCabinet"
        Me.tpgFileCabinet.Size = New System.Drawing.Size(730, 510)
        Me.tpgFileCabinet.TabIndex = 1
        Me.tpgFileCabinet.Text = "File Cabinet"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwFiles)
        Me.Panel2.Controls.Add(Me.tbarFiles)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(730, 510)
        Me.Panel2.TabIndex = 7
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(0, 25)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(730, 485)
        Me.lvwFiles.TabIndex = 7
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 200
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Date Modified"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 100
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 100
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 120
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator5, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(0, 0)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tbarFiles.Size = New System.Drawing.Size(730, 25)
        Me.tbarFiles.TabIndex = 4
        Me.tbarFiles.Text = "ToolStrip2"
        '
        'btnFAdd
        '
        Me.btnFAdd.Image = My.Resources.Resources.Add
        Me.btnFAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnFAdd.Text = "Add"
        Me.btnFAdd.ToolTipText = "Add Files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFExtract
        '
        Me.btnFExtract.Image = My.Resources.Resources.Arrow_Up
        Me.btnFExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFExtract.Name = "btnFExtract"
        Me.btnFExtract.Size = New System.Drawing.Size(62, 22)
        Me.btnFExtract.Text = "Extract"
        Me.btnFExtract.ToolTipText = "Extract Files"
        '
        'btnFEject
        '
        Me.btnFEject.Image = My.Resources.Resources.Export
        Me.btnFEject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEject.Name = "btnFEject"
        Me.btnFEject.Size = New System.Drawing.Size(52, 22)
        Me.btnFEject.Text = "Eject"
        Me.btnFEject.ToolTipText = "Extract & Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnFDelete
        '
        Me.btnFDelete.Image = My.Resources.Resources.Delete
        Me.btnFDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFDelete.Name = "btnFDelete"
        Me.btnFDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnFDelete.Text = "Delete"
        Me.btnFDelete.ToolTipText = "Delete Files"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(70, 25)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "Search"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnFEncryption
        '
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(67, 22)
        Me.btnFEncryption.Text = "Encrypt"
        Me.btnFEncryption.ToolTipText = "Use 256bit AES Encryption"
        '
        'lblFPassword
        '
        Me.lblFPassword.Name = "lblFPassword"
        Me.lblFPassword.Size = New System.Drawing.Size(60, 22)
        Me.lblFPassword.Text = "Password:"
        Me.lblFPassword.Visible = False
        '
        'txtFPassword
        '
        Me.txtFPassword.Name = "txtFPassword"
        Me.txtFPassword.Size = New System.Drawing.Size(100, 25)
        Me.txtFPassword.Visible = False
        '
        'tpgTaskList
        '
        Me.tpgTaskList.CaptionText = "Task List"
        Me.tpgTaskList.Controls.Add(Me.Panel3)
        Me.tpgTaskList.Location = New System.Drawing.Point(0, 0)
        Me.tpgTaskList.Name = "tpgTaskList"
        Me.tpgTaskList.Size = New System.Drawing.Size(730, 510)
        Me.tpgTaskList.TabIndex = 2
        Me.tpgTaskList.Text = "Task List"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lvwToDoList)
        Me.Panel3.Controls.Add(Me.toolToDo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(730, 510)
        Me.Panel3.TabIndex = 0
        '
        'lvwToDoList
        '
        Me.lvwToDoList.BackColor = System.Drawing.Color.White
        Me.lvwToDoList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwToDoList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24})
        Me.lvwToDoList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwToDoList.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwToDoList.FullRowSelect = True
        Me.lvwToDoList.HideSelection = False
        Me.lvwToDoList.Location = New System.Drawing.Point(0, 25)
        Me.lvwToDoList.MultiSelect = False
        Me.lvwToDoList.Name = "lvwToDoList"
        Me.lvwToDoList.ShowGroups = False
        Me.lvwToDoList.Size = New System.Drawing.Size(730, 485)
        Me.lvwToDoList.TabIndex = 3
        Me.lvwToDoList.UseCompatibleStateImageBehavior = False
        Me.lvwToDoList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Assigned To"
        Me.ColumnHeader18.Width = 90
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Due Date"
        Me.ColumnHeader19.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Assigned By"
        Me.ColumnHeader20.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Assigned Time"
        Me.ColumnHeader21.Width = 140
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Module"
        Me.ColumnHeader22.Width = 120
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Title"
        Me.ColumnHeader23.Width = 200
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "ID"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 0
        '
        'toolToDo
        '
        Me.toolToDo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.toolToDo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.toolToDo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolToDo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnToDoNew, Me.btnToDoEdit, Me.ToolStripSeparator1, Me.btnToDoAssign, Me.btnToDoInProgress, Me.btnToDoCompleted, Me.ToolStripSeparator6, Me.btnToDoDelete, Me.ToolStripSeparator8, Me.cboTasks})
        Me.toolToDo.Location = New System.Drawing.Point(0, 0)
        Me.toolToDo.Name = "toolToDo"
        Me.toolToDo.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.toolToDo.Size = New System.Drawing.Size(730, 25)
        Me.toolToDo.TabIndex = 2
        Me.toolToDo.Text = "ToolStrip2"
        '
        'btnToDoNew
        '
        Me.btnToDoNew.Image = My.Resources.Resources._New
        Me.btnToDoNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoNew.Name = "btnToDoNew"
        Me.btnToDoNew.Size = New System.Drawing.Size(51, 22)
        Me.btnToDoNew.Text = "New"
        '
        'btnToDoEdit
        '
        Me.btnToDoEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnToDoEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoEdit.Name = "btnToDoEdit"
        Me.btnToDoEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnToDoEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnToDoAssign
        '
        Me.btnToDoAssign.Image = CType(resources.GetObject("btnToDoAssign.Image"), System.Drawing.Image)
        Me.btnToDoAssign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoAssign.Name = "btnToDoAssign"
        Me.btnToDoAssign.Size = New System.Drawing.Size(75, 22)
        Me.btnToDoAssign.Text = "Assigned"
        Me.btnToDoAssign.ToolTipText = "Mark Assigned"
        '
        'btnToDoInProgress
        '
        Me.btnToDoInProgress.Image = CType(resources.GetObject("btnToDoInProgress.Image"), System.Drawing.Image)
        Me.btnToDoInProgress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoInProgress.Name = "btnToDoInProgress"
        Me.btnToDoInProgress.Size = New System.Drawing.Size(85, 22)
        Me.btnToDoInProgress.Text = "In Progress"
        Me.btnToDoInProgress.ToolTipText = "Mark In Progress"
        '
        'btnToDoCompleted
        '
        Me.btnToDoCompleted.Image = CType(resources.GetObject("btnToDoCompleted.Image"), System.Drawing.Image)
        Me.btnToDoCompleted.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoCompleted.Name = "btnToDoCompleted"
        Me.btnToDoCompleted.Size = New System.Drawing.Size(86, 22)
        Me.btnToDoCompleted.Text = "Completed"
        Me.btnToDoCompleted.ToolTipText = "Mark Completed"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnToDoDelete
        '
        Me.btnToDoDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnToDoDelete.Image = My.Resources.Resources.Delete
        Me.btnToDoDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoDelete.Name = "btnToDoDelete"
        Me.btnToDoDelete.Size = New System.Drawing.Size(23, 22)
        Me.btnToDoDelete.Text = "Delete"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'cboTasks
        '
        Me.cboTasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTasks.Items.AddRange(New Object() {"Open", "Assigned", "In Progress", "Completed"})
        Me.cboTasks.Name = "cboTasks"
        Me.cboTasks.Size = New System.Drawing.Size(110, 25)
        '
        'tpgBulletins
        '
        Me.tpgBulletins.CaptionText = "Company Bulletins"
        Me.tpgBulletins.Controls.Add(Me.Panel4)
        Me.tpgBulletins.Location = New System.Drawing.Point(0, 0)
        Me.tpgBulletins.Name = "tpgBulletins"
        Me.tpgBulletins.Size = New System.Drawing.Size(730, 510)
        Me.tpgBulletins.TabIndex = 3
        Me.tpgBulletins.Text = "Company Bulletins"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.rtbBulletin)
        Me.Panel4.Controls.Add(Me.tbarBulletins)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(730, 510)
        Me.Panel4.TabIndex = 0
        '
        'rtbBulletin
        '
        Me.rtbBulletin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbBulletin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbBulletin.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbBulletin.Location = New System.Drawing.Point(0, 25)
        Me.rtbBulletin.MaxLength = 1073741823
        Me.rtbBulletin.Name = "rtbBulletin"
        Me.rtbBulletin.Size = New System.Drawing.Size(730, 485)
        Me.rtbBulletin.TabIndex = 1
        Me.rtbBulletin.Text = ""
        '
        'tbarBulletins
        '
        Me.tbarBulletins.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbarBulletins.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarBulletins.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarBulletins.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBulletinSave, Me.btnBulletineDelete})
        Me.tbarBulletins.Location = New System.Drawing.Point(0, 0)
        Me.tbarBulletins.Name = "tbarBulletins"
        Me.tbarBulletins.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tbarBulletins.Size = New System.Drawing.Size(730, 25)
        Me.tbarBulletins.TabIndex = 3
        Me.tbarBulletins.Text = "ToolStrip2"
        '
        'btnBulletinSave
        '
        Me.btnBulletinSave.Image = My.Resources.Resources.Save
        Me.btnBulletinSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBulletinSave.Name = "btnBulletinSave"
        Me.btnBulletinSave.Size = New System.Drawing.Size(51, 22)
        Me.btnBulletinSave.Text = "Save"
        '
        'btnBulletineDelete
        '
        Me.btnBulletineDelete.Image = My.Resources.Resources.Delete
        Me.btnBulletineDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBulletineDelete.Name = "btnBulletineDelete"
        Me.btnBulletineDelete.Size = New System.Drawing.Size(98, 22)
        Me.btnBulletineDelete.Text = "Delete / Clear"
        Me.btnBulletineDelete.ToolTipText = "Delete / Clear"
        '
        'tpgBusinessIntelligence
        '
        Me.tpgBusinessIntelligence.Controls.Add(Me.lvwBusinessIntelligence)
        Me.tpgBusinessIntelligence.Location = New System.Drawing.Point(0, 0)
        Me.tpgBusinessIntelligence.Name = "tpgBusinessIntelligence"
        Me.tpgBusinessIntelligence.Size = New System.Drawing.Size(730, 510)
        Me.tpgBusinessIntelligence.TabIndex = 4
        Me.tpgBusinessIntelligence.Text = "Business Intelligence"
        '
        'lvwBusinessIntelligence
        '
        Me.lvwBusinessIntelligence.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwBusinessIntelligence.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwBusinessIntelligence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwBusinessIntelligence.FullRowSelect = True
        ListViewGroup2.Header = "Actions"
        ListViewGroup2.Name = "lvgActions"
        ListViewGroup3.Header = "Standard Cubes"
        ListViewGroup3.Name = "lvgStandardViews"
        ListViewGroup4.Header = "Custom Cubes"
        ListViewGroup4.Name = "lvgCustomViews"
        Me.lvwBusinessIntelligence.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup2, ListViewGroup3, ListViewGroup4})
        Me.lvwBusinessIntelligence.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwBusinessIntelligence.LargeImageList = Me.imgListBI
        Me.lvwBusinessIntelligence.Location = New System.Drawing.Point(0, 0)
        Me.lvwBusinessIntelligence.MultiSelect = False
        Me.lvwBusinessIntelligence.Name = "lvwBusinessIntelligence"
        Me.lvwBusinessIntelligence.ShowItemToolTips = True
        Me.lvwBusinessIntelligence.Size = New System.Drawing.Size(730, 510)
        Me.lvwBusinessIntelligence.SmallImageList = Me.imgListBI
        Me.lvwBusinessIntelligence.TabIndex = 0
        Me.lvwBusinessIntelligence.UseCompatibleStateImageBehavior = False
        Me.lvwBusinessIntelligence.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 300
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Description"
        Me.ColumnHeader4.Width = 600
        '
        'imgListBI
        '
        Me.imgListBI.ImageStream = CType(resources.GetObject("imgListBI.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListBI.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListBI.Images.SetKeyName(0, "Atom.png")
        Me.imgListBI.Images.SetKeyName(1, "Atom Configuration.png")
        Me.imgListBI.Images.SetKeyName(2, "Atom Add.png")
        Me.imgListBI.Images.SetKeyName(3, "Atom Refresh.png")
        '
        'tpgDashboard
        '
        Me.tpgDashboard.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpgDashboard.Controls.Add(Me.ElementHost1)
        Me.tpgDashboard.Controls.Add(Me.pbLoading)
        Me.tpgDashboard.Location = New System.Drawing.Point(0, 0)
        Me.tpgDashboard.Name = "tpgDashboard"
        Me.tpgDashboard.Size = New System.Drawing.Size(730, 510)
        Me.tpgDashboard.TabIndex = 5
        Me.tpgDashboard.Text = "Dashboard"
        Me.tpgDashboard.Visible = False
        '
        'ElementHost1
        '
        Me.ElementHost1.BackColor = System.Drawing.Color.White
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(730, 510)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Visible = False
        Me.ElementHost1.Child = Nothing
        '
        'pbLoading
        '
        Me.pbLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbLoading.Image = CType(resources.GetObject("pbLoading.Image"), System.Drawing.Image)
        Me.pbLoading.Location = New System.Drawing.Point(0, 0)
        Me.pbLoading.Name = "pbLoading"
        Me.pbLoading.Size = New System.Drawing.Size(730, 510)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbLoading.TabIndex = 1
        Me.pbLoading.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'mnuBI
        '
        Me.mnuBI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBIUpdate, Me.tsBIDelete})
        Me.mnuBI.Name = "mnuBI"
        Me.mnuBI.Size = New System.Drawing.Size(108, 48)
        '
        'tsBIUpdate
        '
        Me.tsBIUpdate.Image = My.Resources.Resources.Edit_Pen
        Me.tsBIUpdate.Name = "tsBIUpdate"
        Me.tsBIUpdate.Size = New System.Drawing.Size(107, 22)
        Me.tsBIUpdate.Text = "Edit"
        '
        'tsBIDelete
        '
        Me.tsBIDelete.Image = My.Resources.Resources.Delete
        Me.tsBIDelete.Name = "tsBIDelete"
        Me.tsBIDelete.Size = New System.Drawing.Size(107, 22)
        Me.tsBIDelete.Text = "Delete"
        '
        'frmMain_Home
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(730, 536)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Home"
        Me.Text = "Home Page"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.tpgHomePage.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.gbMyPalladium.ResumeLayout(False)
        Me.gbMyPalladium.PerformLayout()
        Me.gbCurrentSessionDate.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFileCabinet.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.tpgTaskList.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.toolToDo.ResumeLayout(False)
        Me.toolToDo.PerformLayout()
        Me.tpgBulletins.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tbarBulletins.ResumeLayout(False)
        Me.tbarBulletins.PerformLayout()
        Me.tpgBusinessIntelligence.ResumeLayout(False)
        Me.tpgDashboard.ResumeLayout(False)
        CType(Me.pbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuBI.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents gbMyPalladium As System.Windows.Forms.GroupBox
    Friend WithEvents lnkBulletins As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTasks As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMyStatistics As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMyAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents gbCurrentSessionDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdChange As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tpgBusinessIntelligence As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents imgListBI As System.Windows.Forms.ImageList
    Friend WithEvents tpgDashboard As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
End Class
End Namespace
