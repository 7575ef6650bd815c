Namespace NorreLio.PalladiumEnterprise
Partial Class frmProject
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProject))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkDepRec = New System.Windows.Forms.CheckBox
        Me.dtpDepositRec = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudDeposit = New System.Windows.Forms.NumericUpDown
        Me.Label36 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cboSalesPerson = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCustNumber = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdCustFind = New System.Windows.Forms.Button
        Me.txtCenterName = New System.Windows.Forms.TextBox
        Me.cmdCenterFind = New System.Windows.Forms.Button
        Me.lblCust = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optTypeBudget = New System.Windows.Forms.RadioButton
        Me.optTypeTime = New System.Windows.Forms.RadioButton
        Me.optTypeProgress = New System.Windows.Forms.RadioButton
        Me.optTypeDraw = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optRetainPct = New System.Windows.Forms.RadioButton
        Me.optRetainAmt = New System.Windows.Forms.RadioButton
        Me.chkRetainActRec = New System.Windows.Forms.CheckBox
        Me.dtpRetainActRec = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.dtpRetainEstRec = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkRetainEstRec = New System.Windows.Forms.CheckBox
        Me.nudRetainAmt = New System.Windows.Forms.NumericUpDown
        Me.nudRetainPct = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkPSEstimated = New System.Windows.Forms.CheckBox
        Me.chkPSCompleted = New System.Windows.Forms.CheckBox
        Me.dtpPSActCompleted = New System.Windows.Forms.DateTimePicker
        Me.dtpPSEstCompleted = New System.Windows.Forms.DateTimePicker
        Me.dtpPSBegins = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkPSBegun = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkPSAccept = New System.Windows.Forms.CheckBox
        Me.dtpPSAccepted = New System.Windows.Forms.DateTimePicker
        Me.dtpPSSubmitted = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage16 = New System.Windows.Forms.TabPage
        Me.TabControl4 = New System.Windows.Forms.TabControl
        Me.TabPage18 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.flxParentStages = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage19 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.flxStages = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.pnlBudget = New System.Windows.Forms.Panel
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.flxStageBudgeting = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flxBudget = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.nudMonthsToComplete = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudTotalBudgetRevenue = New System.Windows.Forms.NumericUpDown
        Me.chkBudget = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudTotalBudgetCost = New System.Windows.Forms.NumericUpDown
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.lvwPaySchedule = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.tbarPaySched = New System.Windows.Forms.ToolStrip
        Me.btnPayNew = New System.Windows.Forms.ToolStripButton
        Me.btnPayEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPayDelete = New System.Windows.Forms.ToolStripButton
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.lvwContacts = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.tbarContact = New System.Windows.Forms.ToolStrip
        Me.btnContactNew = New System.Windows.Forms.ToolStripButton
        Me.btnContactEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btnContactDelete = New System.Windows.Forms.ToolStripButton
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.lvwProblem = New System.Windows.Forms.ListView
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.tbarProblem = New System.Windows.Forms.ToolStrip
        Me.btnProbNew = New System.Windows.Forms.ToolStripButton
        Me.btnProbEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnProbDelete = New System.Windows.Forms.ToolStripButton
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.lvwLog = New System.Windows.Forms.ListView
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.tbarProj = New System.Windows.Forms.ToolStrip
        Me.btnLogNew = New System.Windows.Forms.ToolStripButton
        Me.btnLogEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.btnLogDelete = New System.Windows.Forms.ToolStripButton
        Me.tpgFiles = New System.Windows.Forms.TabPage
        Me.lvwFiles = New System.Windows.Forms.ListView
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.clhSize = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton
        Me.btnFEject = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkField12 = New System.Windows.Forms.CheckBox
        Me.chkField11 = New System.Windows.Forms.CheckBox
        Me.lblField12 = New System.Windows.Forms.Label
        Me.lblField11 = New System.Windows.Forms.Label
        Me.dtpField12 = New System.Windows.Forms.DateTimePicker
        Me.dtpField11 = New System.Windows.Forms.DateTimePicker
        Me.txtField10 = New System.Windows.Forms.TextBox
        Me.lblField10 = New System.Windows.Forms.Label
        Me.txtField9 = New System.Windows.Forms.TextBox
        Me.lblField9 = New System.Windows.Forms.Label
        Me.txtField8 = New System.Windows.Forms.TextBox
        Me.lblField7 = New System.Windows.Forms.Label
        Me.lblField8 = New System.Windows.Forms.Label
        Me.txtField7 = New System.Windows.Forms.TextBox
        Me.txtField6 = New System.Windows.Forms.TextBox
        Me.txtField1 = New System.Windows.Forms.TextBox
        Me.lblField6 = New System.Windows.Forms.Label
        Me.lblField1 = New System.Windows.Forms.Label
        Me.txtField5 = New System.Windows.Forms.TextBox
        Me.lblField2 = New System.Windows.Forms.Label
        Me.lblField5 = New System.Windows.Forms.Label
        Me.txtField2 = New System.Windows.Forms.TextBox
        Me.txtField4 = New System.Windows.Forms.TextBox
        Me.lblField3 = New System.Windows.Forms.Label
        Me.lblField4 = New System.Windows.Forms.Label
        Me.txtField3 = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.flxResources = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.flxFInsurance = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.flxFGuarantees = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage17 = New System.Windows.Forms.TabPage
        Me.gbxFOFields = New System.Windows.Forms.GroupBox
        Me.cboFOFieldName = New System.Windows.Forms.ComboBox
        Me.gbxFieldType = New System.Windows.Forms.GroupBox
        Me.optFOFDate = New System.Windows.Forms.RadioButton
        Me.optFOFFreeText = New System.Windows.Forms.RadioButton
        Me.txtFOFieldName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnFOFNew = New System.Windows.Forms.ToolStripButton
        Me.btnFOFEdit = New System.Windows.Forms.ToolStripButton
        Me.btnFOFDelete = New System.Windows.Forms.ToolStripButton
        Me.btnFOFSave = New System.Windows.Forms.ToolStripButton
        Me.btnFOFCancel = New System.Windows.Forms.ToolStripButton
        Me.gbxFO = New System.Windows.Forms.GroupBox
        Me.cboFO = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtFO = New System.Windows.Forms.TextBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnFONew = New System.Windows.Forms.ToolStripButton
        Me.btnFOEdit = New System.Windows.Forms.ToolStripButton
        Me.btnFODelete = New System.Windows.Forms.ToolStripButton
        Me.btnFOSave = New System.Windows.Forms.ToolStripButton
        Me.btnFOCancel = New System.Windows.Forms.ToolStripButton
        Me.flxFO = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage14 = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage15 = New System.Windows.Forms.TabPage
        Me.flxChecklist = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage13 = New System.Windows.Forms.TabPage
        Me.flxCheckListSetup = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudRetainAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRetainPct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.flxParentStages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.flxStages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.pnlBudget.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.flxStageBudgeting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.nudMonthsToComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalBudgetRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalBudgetCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.tbarPaySched.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.tbarContact.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.tbarProblem.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.tbarProj.SuspendLayout()
        Me.tpgFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.flxResources, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.flxFInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.flxFGuarantees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage17.SuspendLayout()
        Me.gbxFOFields.SuspendLayout()
        Me.gbxFieldType.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.gbxFO.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.flxFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage14.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        CType(Me.flxChecklist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        CType(Me.flxCheckListSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(74, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Name:"
        '
        'txtNumber
        '
        Me.txtNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNumber.Location = New System.Drawing.Point(133, 12)
        Me.txtNumber.MaxLength = 20
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(179, 22)
        Me.txtNumber.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(133, 38)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(449, 22)
        Me.txtName.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Location = New System.Drawing.Point(12, 66)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(890, 458)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(882, 432)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Project Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkDepRec)
        Me.GroupBox5.Controls.Add(Me.dtpDepositRec)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.nudDeposit)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Location = New System.Drawing.Point(403, 97)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(365, 77)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Deposit"
        '
        'chkDepRec
        '
        Me.chkDepRec.AutoSize = True
        Me.chkDepRec.Location = New System.Drawing.Point(253, 47)
        Me.chkDepRec.Name = "chkDepRec"
        Me.chkDepRec.Size = New System.Drawing.Size(93, 17)
        Me.chkDepRec.TabIndex = 2
        Me.chkDepRec.Text = "Not Received"
        Me.chkDepRec.UseVisualStyleBackColor = True
        '
        'dtpDepositRec
        '
        Me.dtpDepositRec.Location = New System.Drawing.Point(111, 45)
        Me.dtpDepositRec.Name = "dtpDepositRec"
        Me.dtpDepositRec.Size = New System.Drawing.Size(136, 22)
        Me.dtpDepositRec.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Received:"
        '
        'nudDeposit
        '
        Me.nudDeposit.DecimalPlaces = 2
        Me.nudDeposit.Location = New System.Drawing.Point(111, 19)
        Me.nudDeposit.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudDeposit.Name = "nudDeposit"
        Me.nudDeposit.Size = New System.Drawing.Size(136, 22)
        Me.nudDeposit.TabIndex = 0
        Me.nudDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDeposit.ThousandsSeparator = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(9, 21)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(81, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Deposit Value:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboSalesPerson)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtCustNumber)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cmdCustFind)
        Me.GroupBox3.Controls.Add(Me.txtCenterName)
        Me.GroupBox3.Controls.Add(Me.cmdCenterFind)
        Me.GroupBox3.Controls.Add(Me.lblCust)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(390, 103)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Project Links"
        '
        'cboSalesPerson
        '
        Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesPerson.FormattingEnabled = True
        Me.cboSalesPerson.Location = New System.Drawing.Point(95, 75)
        Me.cboSalesPerson.MaxDropDownItems = 20
        Me.cboSalesPerson.Name = "cboSalesPerson"
        Me.cboSalesPerson.Size = New System.Drawing.Size(226, 21)
        Me.cboSalesPerson.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Sales Person:"
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(95, 19)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtCustNumber.TabIndex = 3
        Me.txtCustNumber.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Center:"
        '
        'cmdCustFind
        '
        Me.cmdCustFind.Image = CType(resources.GetObject("cmdCustFind.Image"), System.Drawing.Image)
        Me.cmdCustFind.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustFind.Location = New System.Drawing.Point(327, 18)
        Me.cmdCustFind.Name = "cmdCustFind"
        Me.cmdCustFind.Size = New System.Drawing.Size(38, 21)
        Me.cmdCustFind.TabIndex = 0
        Me.cmdCustFind.UseVisualStyleBackColor = True
        '
        'txtCenterName
        '
        Me.txtCenterName.Location = New System.Drawing.Point(95, 47)
        Me.txtCenterName.Name = "txtCenterName"
        Me.txtCenterName.ReadOnly = True
        Me.txtCenterName.Size = New System.Drawing.Size(226, 22)
        Me.txtCenterName.TabIndex = 5
        Me.txtCenterName.TabStop = False
        '
        'cmdCenterFind
        '
        Me.cmdCenterFind.Image = CType(resources.GetObject("cmdCenterFind.Image"), System.Drawing.Image)
        Me.cmdCenterFind.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCenterFind.Location = New System.Drawing.Point(327, 46)
        Me.cmdCenterFind.Name = "cmdCenterFind"
        Me.cmdCenterFind.Size = New System.Drawing.Size(38, 21)
        Me.cmdCenterFind.TabIndex = 1
        Me.cmdCenterFind.UseVisualStyleBackColor = True
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Location = New System.Drawing.Point(17, 22)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 2
        Me.lblCust.Text = "#Cust#:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optTypeBudget)
        Me.GroupBox4.Controls.Add(Me.optTypeTime)
        Me.GroupBox4.Controls.Add(Me.optTypeProgress)
        Me.GroupBox4.Controls.Add(Me.optTypeDraw)
        Me.GroupBox4.Location = New System.Drawing.Point(403, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(365, 85)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Project Type"
        '
        'optTypeBudget
        '
        Me.optTypeBudget.AutoSize = True
        Me.optTypeBudget.Location = New System.Drawing.Point(156, 42)
        Me.optTypeBudget.Name = "optTypeBudget"
        Me.optTypeBudget.Size = New System.Drawing.Size(111, 17)
        Me.optTypeBudget.TabIndex = 3
        Me.optTypeBudget.TabStop = True
        Me.optTypeBudget.Text = "Budget (Internal)"
        Me.optTypeBudget.UseVisualStyleBackColor = True
        '
        'optTypeTime
        '
        Me.optTypeTime.AutoSize = True
        Me.optTypeTime.Location = New System.Drawing.Point(156, 19)
        Me.optTypeTime.Name = "optTypeTime"
        Me.optTypeTime.Size = New System.Drawing.Size(122, 17)
        Me.optTypeTime.TabIndex = 1
        Me.optTypeTime.TabStop = True
        Me.optTypeTime.Text = "Time and Materials"
        Me.optTypeTime.UseVisualStyleBackColor = True
        '
        'optTypeProgress
        '
        Me.optTypeProgress.AutoSize = True
        Me.optTypeProgress.Location = New System.Drawing.Point(17, 42)
        Me.optTypeProgress.Name = "optTypeProgress"
        Me.optTypeProgress.Size = New System.Drawing.Size(115, 17)
        Me.optTypeProgress.TabIndex = 2
        Me.optTypeProgress.TabStop = True
        Me.optTypeProgress.Text = "Progress Payment"
        Me.optTypeProgress.UseVisualStyleBackColor = True
        '
        'optTypeDraw
        '
        Me.optTypeDraw.AutoSize = True
        Me.optTypeDraw.Location = New System.Drawing.Point(17, 19)
        Me.optTypeDraw.Name = "optTypeDraw"
        Me.optTypeDraw.Size = New System.Drawing.Size(102, 17)
        Me.optTypeDraw.TabIndex = 0
        Me.optTypeDraw.TabStop = True
        Me.optTypeDraw.Text = "Draw Schedule"
        Me.optTypeDraw.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optRetainPct)
        Me.GroupBox2.Controls.Add(Me.optRetainAmt)
        Me.GroupBox2.Controls.Add(Me.chkRetainActRec)
        Me.GroupBox2.Controls.Add(Me.dtpRetainActRec)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.dtpRetainEstRec)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.chkRetainEstRec)
        Me.GroupBox2.Controls.Add(Me.nudRetainAmt)
        Me.GroupBox2.Controls.Add(Me.nudRetainPct)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 295)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(390, 109)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Retainage"
        '
        'optRetainPct
        '
        Me.optRetainPct.AutoSize = True
        Me.optRetainPct.Location = New System.Drawing.Point(193, 20)
        Me.optRetainPct.Name = "optRetainPct"
        Me.optRetainPct.Size = New System.Drawing.Size(66, 17)
        Me.optRetainPct.TabIndex = 2
        Me.optRetainPct.TabStop = True
        Me.optRetainPct.Text = "Percent:"
        Me.optRetainPct.UseVisualStyleBackColor = True
        '
        'optRetainAmt
        '
        Me.optRetainAmt.AutoSize = True
        Me.optRetainAmt.Location = New System.Drawing.Point(7, 20)
        Me.optRetainAmt.Name = "optRetainAmt"
        Me.optRetainAmt.Size = New System.Drawing.Size(69, 17)
        Me.optRetainAmt.TabIndex = 0
        Me.optRetainAmt.TabStop = True
        Me.optRetainAmt.Text = "Amount:"
        Me.optRetainAmt.UseVisualStyleBackColor = True
        '
        'chkRetainActRec
        '
        Me.chkRetainActRec.AutoSize = True
        Me.chkRetainActRec.Location = New System.Drawing.Point(258, 77)
        Me.chkRetainActRec.Name = "chkRetainActRec"
        Me.chkRetainActRec.Size = New System.Drawing.Size(93, 17)
        Me.chkRetainActRec.TabIndex = 7
        Me.chkRetainActRec.Text = "Not Received"
        Me.chkRetainActRec.UseVisualStyleBackColor = True
        '
        'dtpRetainActRec
        '
        Me.dtpRetainActRec.Location = New System.Drawing.Point(116, 75)
        Me.dtpRetainActRec.Name = "dtpRetainActRec"
        Me.dtpRetainActRec.Size = New System.Drawing.Size(136, 22)
        Me.dtpRetainActRec.TabIndex = 6
        Me.dtpRetainActRec.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(83, 13)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Actual Receipt:"
        '
        'dtpRetainEstRec
        '
        Me.dtpRetainEstRec.Location = New System.Drawing.Point(116, 49)
        Me.dtpRetainEstRec.Name = "dtpRetainEstRec"
        Me.dtpRetainEstRec.Size = New System.Drawing.Size(136, 22)
        Me.dtpRetainEstRec.TabIndex = 4
        Me.dtpRetainEstRec.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(101, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Estimated Receipt:"
        '
        'chkRetainEstRec
        '
        Me.chkRetainEstRec.AutoSize = True
        Me.chkRetainEstRec.Location = New System.Drawing.Point(258, 51)
        Me.chkRetainEstRec.Name = "chkRetainEstRec"
        Me.chkRetainEstRec.Size = New System.Drawing.Size(98, 17)
        Me.chkRetainEstRec.TabIndex = 5
        Me.chkRetainEstRec.Text = "Not Estimated"
        Me.chkRetainEstRec.UseVisualStyleBackColor = True
        '
        'nudRetainAmt
        '
        Me.nudRetainAmt.DecimalPlaces = 2
        Me.nudRetainAmt.Location = New System.Drawing.Point(77, 20)
        Me.nudRetainAmt.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudRetainAmt.Name = "nudRetainAmt"
        Me.nudRetainAmt.Size = New System.Drawing.Size(110, 22)
        Me.nudRetainAmt.TabIndex = 1
        Me.nudRetainAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRetainAmt.ThousandsSeparator = True
        '
        'nudRetainPct
        '
        Me.nudRetainPct.DecimalPlaces = 2
        Me.nudRetainPct.Location = New System.Drawing.Point(264, 20)
        Me.nudRetainPct.Name = "nudRetainPct"
        Me.nudRetainPct.Size = New System.Drawing.Size(80, 22)
        Me.nudRetainPct.TabIndex = 3
        Me.nudRetainPct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkPSEstimated)
        Me.GroupBox1.Controls.Add(Me.chkPSCompleted)
        Me.GroupBox1.Controls.Add(Me.dtpPSActCompleted)
        Me.GroupBox1.Controls.Add(Me.dtpPSEstCompleted)
        Me.GroupBox1.Controls.Add(Me.dtpPSBegins)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.chkPSBegun)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.chkPSAccept)
        Me.GroupBox1.Controls.Add(Me.dtpPSAccepted)
        Me.GroupBox1.Controls.Add(Me.dtpPSSubmitted)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 115)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 174)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Status"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Items.AddRange(New Object() {"Active (Bid Submitted)", "Active (Accepted)", "Active (In Progress)", "Active (Delayed)", "Active (Waiting)", "Active (Retainage)", "Inactive (Closed)", "Inactive (Completed)", "Inactive (Not Accepted)", "Inactive (Terminated)"})
        Me.cboStatus.Location = New System.Drawing.Point(137, 19)
        Me.cboStatus.MaxDropDownItems = 20
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(235, 21)
        Me.cboStatus.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Status:"
        '
        'chkPSEstimated
        '
        Me.chkPSEstimated.AutoSize = True
        Me.chkPSEstimated.Location = New System.Drawing.Point(280, 126)
        Me.chkPSEstimated.Name = "chkPSEstimated"
        Me.chkPSEstimated.Size = New System.Drawing.Size(98, 17)
        Me.chkPSEstimated.TabIndex = 7
        Me.chkPSEstimated.Text = "Not Estimated"
        Me.chkPSEstimated.UseVisualStyleBackColor = True
        '
        'chkPSCompleted
        '
        Me.chkPSCompleted.AutoSize = True
        Me.chkPSCompleted.Location = New System.Drawing.Point(280, 152)
        Me.chkPSCompleted.Name = "chkPSCompleted"
        Me.chkPSCompleted.Size = New System.Drawing.Size(104, 17)
        Me.chkPSCompleted.TabIndex = 9
        Me.chkPSCompleted.Text = "Not Completed"
        Me.chkPSCompleted.UseVisualStyleBackColor = True
        '
        'dtpPSActCompleted
        '
        Me.dtpPSActCompleted.Location = New System.Drawing.Point(137, 150)
        Me.dtpPSActCompleted.Name = "dtpPSActCompleted"
        Me.dtpPSActCompleted.Size = New System.Drawing.Size(137, 22)
        Me.dtpPSActCompleted.TabIndex = 8
        Me.dtpPSActCompleted.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'dtpPSEstCompleted
        '
        Me.dtpPSEstCompleted.Location = New System.Drawing.Point(137, 124)
        Me.dtpPSEstCompleted.Name = "dtpPSEstCompleted"
        Me.dtpPSEstCompleted.Size = New System.Drawing.Size(137, 22)
        Me.dtpPSEstCompleted.TabIndex = 6
        Me.dtpPSEstCompleted.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'dtpPSBegins
        '
        Me.dtpPSBegins.Location = New System.Drawing.Point(137, 98)
        Me.dtpPSBegins.Name = "dtpPSBegins"
        Me.dtpPSBegins.Size = New System.Drawing.Size(137, 22)
        Me.dtpPSBegins.TabIndex = 4
        Me.dtpPSBegins.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 153)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Actual Completion:"
        '
        'chkPSBegun
        '
        Me.chkPSBegun.AutoSize = True
        Me.chkPSBegun.Location = New System.Drawing.Point(280, 100)
        Me.chkPSBegun.Name = "chkPSBegun"
        Me.chkPSBegun.Size = New System.Drawing.Size(81, 17)
        Me.chkPSBegun.TabIndex = 5
        Me.chkPSBegun.Text = "Not Begun"
        Me.chkPSBegun.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Estimated Completion:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Work Begins:"
        '
        'chkPSAccept
        '
        Me.chkPSAccept.AutoSize = True
        Me.chkPSAccept.Location = New System.Drawing.Point(280, 74)
        Me.chkPSAccept.Name = "chkPSAccept"
        Me.chkPSAccept.Size = New System.Drawing.Size(95, 17)
        Me.chkPSAccept.TabIndex = 3
        Me.chkPSAccept.Text = "Not Accepted"
        Me.chkPSAccept.UseVisualStyleBackColor = True
        '
        'dtpPSAccepted
        '
        Me.dtpPSAccepted.Location = New System.Drawing.Point(137, 72)
        Me.dtpPSAccepted.Name = "dtpPSAccepted"
        Me.dtpPSAccepted.Size = New System.Drawing.Size(137, 22)
        Me.dtpPSAccepted.TabIndex = 2
        Me.dtpPSAccepted.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'dtpPSSubmitted
        '
        Me.dtpPSSubmitted.Location = New System.Drawing.Point(137, 46)
        Me.dtpPSSubmitted.Name = "dtpPSSubmitted"
        Me.dtpPSSubmitted.Size = New System.Drawing.Size(137, 22)
        Me.dtpPSSubmitted.TabIndex = 1
        Me.dtpPSSubmitted.Value = New Date(2009, 6, 4, 0, 0, 0, 0)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Accepted:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 49)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Bid Submitted:"
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.TabControl4)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(882, 432)
        Me.TabPage16.TabIndex = 17
        Me.TabPage16.Text = "Stages"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage18)
        Me.TabControl4.Controls.Add(Me.TabPage19)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Location = New System.Drawing.Point(0, 0)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(882, 432)
        Me.TabControl4.TabIndex = 0
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.GroupBox8)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(874, 406)
        Me.TabPage18.TabIndex = 0
        Me.TabPage18.Text = "Parent Stages"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.flxParentStages)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(868, 400)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Parent Stages"
        '
        'flxParentStages
        '
        Me.flxParentStages.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxParentStages.AutoClipboard = True
        Me.flxParentStages.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxParentStages.ColumnInfo = "2,1,0,0,0,105,Columns:0{Width:21;}" & vbTab & "1{Width:182;Caption:""Parent Stage"";}" & vbTab
        Me.flxParentStages.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxParentStages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxParentStages.ExtendLastCol = True
        Me.flxParentStages.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxParentStages.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxParentStages.Location = New System.Drawing.Point(3, 18)
        Me.flxParentStages.Name = "flxParentStages"
        Me.flxParentStages.Rows.Count = 1
        Me.flxParentStages.Rows.DefaultSize = 21
        Me.flxParentStages.Size = New System.Drawing.Size(862, 379)
        Me.flxParentStages.StyleInfo = resources.GetString("flxParentStages.StyleInfo")
        Me.flxParentStages.TabIndex = 13
        Me.flxParentStages.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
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
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.GroupBox6)
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(874, 406)
        Me.TabPage19.TabIndex = 1
        Me.TabPage19.Text = "Stages"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.flxStages)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(868, 400)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Stages"
        '
        'flxStages
        '
        Me.flxStages.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxStages.AutoClipboard = True
        Me.flxStages.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxStages.ColumnInfo = resources.GetString("flxStages.ColumnInfo")
        Me.flxStages.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxStages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxStages.ExtendLastCol = True
        Me.flxStages.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxStages.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxStages.Location = New System.Drawing.Point(3, 18)
        Me.flxStages.Name = "flxStages"
        Me.flxStages.Rows.Count = 1
        Me.flxStages.Rows.DefaultSize = 21
        Me.flxStages.Size = New System.Drawing.Size(862, 379)
        Me.flxStages.StyleInfo = resources.GetString("flxStages.StyleInfo")
        Me.flxStages.TabIndex = 12
        Me.flxStages.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pnlBudget)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(882, 432)
        Me.TabPage3.TabIndex = 13
        Me.TabPage3.Text = "Budget"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pnlBudget
        '
        Me.pnlBudget.Controls.Add(Me.GroupBox7)
        Me.pnlBudget.Controls.Add(Me.flxBudget)
        Me.pnlBudget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBudget.Enabled = False
        Me.pnlBudget.Location = New System.Drawing.Point(0, 43)
        Me.pnlBudget.Name = "pnlBudget"
        Me.pnlBudget.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlBudget.Size = New System.Drawing.Size(882, 389)
        Me.pnlBudget.TabIndex = 2
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.flxStageBudgeting)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox7.Location = New System.Drawing.Point(3, 212)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(876, 174)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Budgeting"
        '
        'flxStageBudgeting
        '
        Me.flxStageBudgeting.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxStageBudgeting.AutoClipboard = True
        Me.flxStageBudgeting.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxStageBudgeting.ColumnInfo = "2,2,0,0,0,105,Columns:0{Width:21;}" & vbTab & "1{Width:136;Caption:""Project Stage"";AllowDragging:Fa" & _
            "lse;AllowEditing:False;Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & vbTab
        Me.flxStageBudgeting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxStageBudgeting.ExtendLastCol = True
        Me.flxStageBudgeting.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxStageBudgeting.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxStageBudgeting.Location = New System.Drawing.Point(3, 18)
        Me.flxStageBudgeting.Name = "flxStageBudgeting"
        Me.flxStageBudgeting.Rows.Count = 1
        Me.flxStageBudgeting.Rows.DefaultSize = 21
        Me.flxStageBudgeting.Size = New System.Drawing.Size(870, 153)
        Me.flxStageBudgeting.StyleInfo = resources.GetString("flxStageBudgeting.StyleInfo")
        Me.flxStageBudgeting.TabIndex = 13
        Me.flxStageBudgeting.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxBudget
        '
        Me.flxBudget.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxBudget.AutoClipboard = True
        Me.flxBudget.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxBudget.ColumnInfo = resources.GetString("flxBudget.ColumnInfo")
        Me.flxBudget.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxBudget.Dock = System.Windows.Forms.DockStyle.Top
        Me.flxBudget.ExtendLastCol = True
        Me.flxBudget.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxBudget.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxBudget.Location = New System.Drawing.Point(3, 3)
        Me.flxBudget.Name = "flxBudget"
        Me.flxBudget.Rows.Count = 1
        Me.flxBudget.Rows.DefaultSize = 21
        Me.flxBudget.Size = New System.Drawing.Size(876, 203)
        Me.flxBudget.StyleInfo = resources.GetString("flxBudget.StyleInfo")
        Me.flxBudget.TabIndex = 3
        Me.flxBudget.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.nudMonthsToComplete)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.nudTotalBudgetRevenue)
        Me.Panel1.Controls.Add(Me.chkBudget)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.nudTotalBudgetCost)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(882, 43)
        Me.Panel1.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(608, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(117, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Months To Complete:"
        '
        'nudMonthsToComplete
        '
        Me.nudMonthsToComplete.Location = New System.Drawing.Point(730, 11)
        Me.nudMonthsToComplete.Name = "nudMonthsToComplete"
        Me.nudMonthsToComplete.Size = New System.Drawing.Size(111, 22)
        Me.nudMonthsToComplete.TabIndex = 8
        Me.nudMonthsToComplete.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMonthsToComplete.ThousandsSeparator = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(379, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Total Revenue:"
        '
        'nudTotalBudgetRevenue
        '
        Me.nudTotalBudgetRevenue.DecimalPlaces = 2
        Me.nudTotalBudgetRevenue.Enabled = False
        Me.nudTotalBudgetRevenue.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudgetRevenue.Location = New System.Drawing.Point(467, 11)
        Me.nudTotalBudgetRevenue.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudgetRevenue.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, Integer.MinValue})
        Me.nudTotalBudgetRevenue.Name = "nudTotalBudgetRevenue"
        Me.nudTotalBudgetRevenue.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudgetRevenue.TabIndex = 6
        Me.nudTotalBudgetRevenue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudgetRevenue.ThousandsSeparator = True
        '
        'chkBudget
        '
        Me.chkBudget.AutoSize = True
        Me.chkBudget.Location = New System.Drawing.Point(14, 12)
        Me.chkBudget.Name = "chkBudget"
        Me.chkBudget.Size = New System.Drawing.Size(123, 17)
        Me.chkBudget.TabIndex = 3
        Me.chkBudget.Text = "Budget this Project"
        Me.chkBudget.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(171, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Total Cost:"
        '
        'nudTotalBudgetCost
        '
        Me.nudTotalBudgetCost.DecimalPlaces = 2
        Me.nudTotalBudgetCost.Enabled = False
        Me.nudTotalBudgetCost.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudgetCost.Location = New System.Drawing.Point(238, 11)
        Me.nudTotalBudgetCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudgetCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, Integer.MinValue})
        Me.nudTotalBudgetCost.Name = "nudTotalBudgetCost"
        Me.nudTotalBudgetCost.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudgetCost.TabIndex = 4
        Me.nudTotalBudgetCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudgetCost.ThousandsSeparator = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.lvwPaySchedule)
        Me.TabPage7.Controls.Add(Me.tbarPaySched)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(882, 432)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Payment Schedule"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'lvwPaySchedule
        '
        Me.lvwPaySchedule.BackColor = System.Drawing.SystemColors.Window
        Me.lvwPaySchedule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22})
        Me.lvwPaySchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPaySchedule.FullRowSelect = True
        Me.lvwPaySchedule.HideSelection = False
        Me.lvwPaySchedule.Location = New System.Drawing.Point(3, 28)
        Me.lvwPaySchedule.MultiSelect = False
        Me.lvwPaySchedule.Name = "lvwPaySchedule"
        Me.lvwPaySchedule.ShowGroups = False
        Me.lvwPaySchedule.Size = New System.Drawing.Size(876, 401)
        Me.lvwPaySchedule.TabIndex = 1
        Me.lvwPaySchedule.UseCompatibleStateImageBehavior = False
        Me.lvwPaySchedule.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Due On"
        Me.ColumnHeader1.Width = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Amount"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Percent"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 130
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Estimated"
        Me.ColumnHeader20.Width = 100
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Actual"
        Me.ColumnHeader21.Width = 100
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Completion Notes"
        Me.ColumnHeader22.Width = 0
        '
        'tbarPaySched
        '
        Me.tbarPaySched.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarPaySched.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarPaySched.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarPaySched.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPayNew, Me.btnPayEdit, Me.ToolStripSeparator1, Me.btnPayDelete})
        Me.tbarPaySched.Location = New System.Drawing.Point(3, 3)
        Me.tbarPaySched.Name = "tbarPaySched"
        Me.tbarPaySched.Size = New System.Drawing.Size(876, 25)
        Me.tbarPaySched.TabIndex = 0
        Me.tbarPaySched.Text = "ToolStrip1"
        '
        'btnPayNew
        '
        Me.btnPayNew.Image = My.Resources.Resources._New
        Me.btnPayNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPayNew.Name = "btnPayNew"
        Me.btnPayNew.Size = New System.Drawing.Size(51, 22)
        Me.btnPayNew.Text = "New"
        '
        'btnPayEdit
        '
        Me.btnPayEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnPayEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPayEdit.Name = "btnPayEdit"
        Me.btnPayEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnPayEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPayDelete
        '
        Me.btnPayDelete.Image = My.Resources.Resources.Delete
        Me.btnPayDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPayDelete.Name = "btnPayDelete"
        Me.btnPayDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnPayDelete.Text = "Delete"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.lvwContacts)
        Me.TabPage9.Controls.Add(Me.tbarContact)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(882, 432)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Contacts"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'lvwContacts
        '
        Me.lvwContacts.BackColor = System.Drawing.SystemColors.Window
        Me.lvwContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader9, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader23, Me.ColumnHeader24})
        Me.lvwContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwContacts.FullRowSelect = True
        Me.lvwContacts.HideSelection = False
        Me.lvwContacts.Location = New System.Drawing.Point(3, 28)
        Me.lvwContacts.MultiSelect = False
        Me.lvwContacts.Name = "lvwContacts"
        Me.lvwContacts.ShowGroups = False
        Me.lvwContacts.Size = New System.Drawing.Size(876, 401)
        Me.lvwContacts.TabIndex = 1
        Me.lvwContacts.UseCompatibleStateImageBehavior = False
        Me.lvwContacts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Contact"
        Me.ColumnHeader9.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Address 1"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Address 2"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "City"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Province"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Postal"
        Me.ColumnHeader23.Width = 100
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Phone"
        Me.ColumnHeader24.Width = 100
        '
        'tbarContact
        '
        Me.tbarContact.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarContact.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarContact.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarContact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnContactNew, Me.btnContactEdit, Me.ToolStripSeparator6, Me.btnContactDelete})
        Me.tbarContact.Location = New System.Drawing.Point(3, 3)
        Me.tbarContact.Name = "tbarContact"
        Me.tbarContact.Size = New System.Drawing.Size(876, 25)
        Me.tbarContact.TabIndex = 0
        Me.tbarContact.Text = "ToolStrip1"
        '
        'btnContactNew
        '
        Me.btnContactNew.Image = My.Resources.Resources._New
        Me.btnContactNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactNew.Name = "btnContactNew"
        Me.btnContactNew.Size = New System.Drawing.Size(51, 22)
        Me.btnContactNew.Text = "New"
        '
        'btnContactEdit
        '
        Me.btnContactEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnContactEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactEdit.Name = "btnContactEdit"
        Me.btnContactEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnContactEdit.Text = "Edit"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnContactDelete
        '
        Me.btnContactDelete.Image = My.Resources.Resources.Delete
        Me.btnContactDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactDelete.Name = "btnContactDelete"
        Me.btnContactDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnContactDelete.Text = "Delete"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.lvwProblem)
        Me.TabPage10.Controls.Add(Me.tbarProblem)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(882, 432)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Problem Log"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'lvwProblem
        '
        Me.lvwProblem.BackColor = System.Drawing.SystemColors.Window
        Me.lvwProblem.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30})
        Me.lvwProblem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProblem.FullRowSelect = True
        Me.lvwProblem.HideSelection = False
        Me.lvwProblem.Location = New System.Drawing.Point(3, 28)
        Me.lvwProblem.MultiSelect = False
        Me.lvwProblem.Name = "lvwProblem"
        Me.lvwProblem.ShowGroups = False
        Me.lvwProblem.Size = New System.Drawing.Size(876, 401)
        Me.lvwProblem.TabIndex = 1
        Me.lvwProblem.UseCompatibleStateImageBehavior = False
        Me.lvwProblem.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Problem"
        Me.ColumnHeader14.Width = 350
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Reported By"
        Me.ColumnHeader15.Width = 150
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Reported On"
        Me.ColumnHeader16.Width = 100
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Resolved On"
        Me.ColumnHeader28.Width = 100
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Problem Desc"
        Me.ColumnHeader29.Width = 0
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Resolution"
        Me.ColumnHeader30.Width = 0
        '
        'tbarProblem
        '
        Me.tbarProblem.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarProblem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarProblem.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarProblem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnProbNew, Me.btnProbEdit, Me.ToolStripSeparator7, Me.btnProbDelete})
        Me.tbarProblem.Location = New System.Drawing.Point(3, 3)
        Me.tbarProblem.Name = "tbarProblem"
        Me.tbarProblem.Size = New System.Drawing.Size(876, 25)
        Me.tbarProblem.TabIndex = 0
        Me.tbarProblem.Text = "ToolStrip1"
        '
        'btnProbNew
        '
        Me.btnProbNew.Image = My.Resources.Resources._New
        Me.btnProbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProbNew.Name = "btnProbNew"
        Me.btnProbNew.Size = New System.Drawing.Size(51, 22)
        Me.btnProbNew.Text = "New"
        '
        'btnProbEdit
        '
        Me.btnProbEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnProbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProbEdit.Name = "btnProbEdit"
        Me.btnProbEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnProbEdit.Text = "Edit"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'btnProbDelete
        '
        Me.btnProbDelete.Image = My.Resources.Resources.Delete
        Me.btnProbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProbDelete.Name = "btnProbDelete"
        Me.btnProbDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnProbDelete.Text = "Delete"
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.lvwLog)
        Me.TabPage11.Controls.Add(Me.tbarProj)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(882, 432)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Project Log"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'lvwLog
        '
        Me.lvwLog.BackColor = System.Drawing.SystemColors.Window
        Me.lvwLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader27})
        Me.lvwLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwLog.FullRowSelect = True
        Me.lvwLog.HideSelection = False
        Me.lvwLog.Location = New System.Drawing.Point(3, 28)
        Me.lvwLog.MultiSelect = False
        Me.lvwLog.Name = "lvwLog"
        Me.lvwLog.ShowGroups = False
        Me.lvwLog.Size = New System.Drawing.Size(876, 401)
        Me.lvwLog.TabIndex = 1
        Me.lvwLog.UseCompatibleStateImageBehavior = False
        Me.lvwLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Entry"
        Me.ColumnHeader17.Width = 220
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Entered By"
        Me.ColumnHeader18.Width = 150
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Entered On"
        Me.ColumnHeader19.Width = 100
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Description"
        Me.ColumnHeader27.Width = 0
        '
        'tbarProj
        '
        Me.tbarProj.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarProj.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarProj.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarProj.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLogNew, Me.btnLogEdit, Me.ToolStripSeparator8, Me.btnLogDelete})
        Me.tbarProj.Location = New System.Drawing.Point(3, 3)
        Me.tbarProj.Name = "tbarProj"
        Me.tbarProj.Size = New System.Drawing.Size(876, 25)
        Me.tbarProj.TabIndex = 0
        Me.tbarProj.Text = "ToolStrip1"
        '
        'btnLogNew
        '
        Me.btnLogNew.Image = My.Resources.Resources._New
        Me.btnLogNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogNew.Name = "btnLogNew"
        Me.btnLogNew.Size = New System.Drawing.Size(51, 22)
        Me.btnLogNew.Text = "New"
        '
        'btnLogEdit
        '
        Me.btnLogEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnLogEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogEdit.Name = "btnLogEdit"
        Me.btnLogEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnLogEdit.Text = "Edit"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'btnLogDelete
        '
        Me.btnLogDelete.Image = My.Resources.Resources.Delete
        Me.btnLogDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogDelete.Name = "btnLogDelete"
        Me.btnLogDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnLogDelete.Text = "Delete"
        '
        'tpgFiles
        '
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 22)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFiles.Size = New System.Drawing.Size(882, 432)
        Me.tpgFiles.TabIndex = 2
        Me.tpgFiles.Text = "Files"
        Me.tpgFiles.UseVisualStyleBackColor = True
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(3, 28)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(876, 401)
        Me.lvwFiles.SmallImageList = Me.imgFiles
        Me.lvwFiles.TabIndex = 1
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 175
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Date Modified"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 90
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 90
        '
        'imgFiles
        '
        Me.imgFiles.ImageStream = CType(resources.GetObject("imgFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFiles.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFiles.Images.SetKeyName(0, "Document.png")
        Me.imgFiles.Images.SetKeyName(1, "Document Security.png")
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(3, 3)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(876, 25)
        Me.tbarFiles.TabIndex = 0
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
        Me.btnFExtract.Size = New System.Drawing.Size(63, 22)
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
        'btnFEncryption
        '
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(84, 22)
        Me.btnFEncryption.Text = "Encryption"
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
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkField12)
        Me.TabPage2.Controls.Add(Me.chkField11)
        Me.TabPage2.Controls.Add(Me.lblField12)
        Me.TabPage2.Controls.Add(Me.lblField11)
        Me.TabPage2.Controls.Add(Me.dtpField12)
        Me.TabPage2.Controls.Add(Me.dtpField11)
        Me.TabPage2.Controls.Add(Me.txtField10)
        Me.TabPage2.Controls.Add(Me.lblField10)
        Me.TabPage2.Controls.Add(Me.txtField9)
        Me.TabPage2.Controls.Add(Me.lblField9)
        Me.TabPage2.Controls.Add(Me.txtField8)
        Me.TabPage2.Controls.Add(Me.lblField7)
        Me.TabPage2.Controls.Add(Me.lblField8)
        Me.TabPage2.Controls.Add(Me.txtField7)
        Me.TabPage2.Controls.Add(Me.txtField6)
        Me.TabPage2.Controls.Add(Me.txtField1)
        Me.TabPage2.Controls.Add(Me.lblField6)
        Me.TabPage2.Controls.Add(Me.lblField1)
        Me.TabPage2.Controls.Add(Me.txtField5)
        Me.TabPage2.Controls.Add(Me.lblField2)
        Me.TabPage2.Controls.Add(Me.lblField5)
        Me.TabPage2.Controls.Add(Me.txtField2)
        Me.TabPage2.Controls.Add(Me.txtField4)
        Me.TabPage2.Controls.Add(Me.lblField3)
        Me.TabPage2.Controls.Add(Me.lblField4)
        Me.TabPage2.Controls.Add(Me.txtField3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(882, 432)
        Me.TabPage2.TabIndex = 11
        Me.TabPage2.Text = "Optional Fields"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkField12
        '
        Me.chkField12.AutoSize = True
        Me.chkField12.Location = New System.Drawing.Point(311, 301)
        Me.chkField12.Name = "chkField12"
        Me.chkField12.Size = New System.Drawing.Size(54, 17)
        Me.chkField12.TabIndex = 13
        Me.chkField12.Text = "None"
        Me.chkField12.UseVisualStyleBackColor = True
        '
        'chkField11
        '
        Me.chkField11.AutoSize = True
        Me.chkField11.Location = New System.Drawing.Point(311, 275)
        Me.chkField11.Name = "chkField11"
        Me.chkField11.Size = New System.Drawing.Size(54, 17)
        Me.chkField11.TabIndex = 11
        Me.chkField11.Text = "None"
        Me.chkField11.UseVisualStyleBackColor = True
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(10, 301)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 25
        Me.lblField12.Text = "Field 12:"
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(10, 275)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 24
        Me.lblField11.Text = "Field 11:"
        '
        'dtpField12
        '
        Me.dtpField12.Location = New System.Drawing.Point(134, 298)
        Me.dtpField12.Name = "dtpField12"
        Me.dtpField12.Size = New System.Drawing.Size(140, 22)
        Me.dtpField12.TabIndex = 12
        '
        'dtpField11
        '
        Me.dtpField11.Location = New System.Drawing.Point(134, 272)
        Me.dtpField11.Name = "dtpField11"
        Me.dtpField11.Size = New System.Drawing.Size(140, 22)
        Me.dtpField11.TabIndex = 10
        '
        'txtField10
        '
        Me.txtField10.Location = New System.Drawing.Point(134, 246)
        Me.txtField10.MaxLength = 100
        Me.txtField10.Name = "txtField10"
        Me.txtField10.Size = New System.Drawing.Size(260, 22)
        Me.txtField10.TabIndex = 9
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(10, 249)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 23
        Me.lblField10.Text = "Field 10:"
        '
        'txtField9
        '
        Me.txtField9.Location = New System.Drawing.Point(134, 220)
        Me.txtField9.MaxLength = 100
        Me.txtField9.Name = "txtField9"
        Me.txtField9.Size = New System.Drawing.Size(260, 22)
        Me.txtField9.TabIndex = 8
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(10, 223)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 22
        Me.lblField9.Text = "Field 9:"
        '
        'txtField8
        '
        Me.txtField8.Location = New System.Drawing.Point(134, 194)
        Me.txtField8.MaxLength = 100
        Me.txtField8.Name = "txtField8"
        Me.txtField8.Size = New System.Drawing.Size(260, 22)
        Me.txtField8.TabIndex = 7
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(10, 171)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 20
        Me.lblField7.Text = "Field 7:"
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(10, 197)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 21
        Me.lblField8.Text = "Field 8:"
        '
        'txtField7
        '
        Me.txtField7.Location = New System.Drawing.Point(134, 168)
        Me.txtField7.MaxLength = 100
        Me.txtField7.Name = "txtField7"
        Me.txtField7.Size = New System.Drawing.Size(260, 22)
        Me.txtField7.TabIndex = 6
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(134, 142)
        Me.txtField6.MaxLength = 100
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(260, 22)
        Me.txtField6.TabIndex = 5
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(134, 12)
        Me.txtField1.MaxLength = 100
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(260, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(10, 145)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 19
        Me.lblField6.Text = "Field 6:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(10, 15)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 14
        Me.lblField1.Text = "Field 1:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(134, 116)
        Me.txtField5.MaxLength = 100
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(260, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(10, 41)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 15
        Me.lblField2.Text = "Field 2:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(10, 119)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 18
        Me.lblField5.Text = "Field 5:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(134, 38)
        Me.txtField2.MaxLength = 100
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(260, 22)
        Me.txtField2.TabIndex = 1
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(134, 90)
        Me.txtField4.MaxLength = 100
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(260, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(10, 67)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 16
        Me.lblField3.Text = "Field 3:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(10, 93)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 17
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(134, 64)
        Me.txtField3.MaxLength = 100
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(260, 22)
        Me.txtField3.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtNotes)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(882, 432)
        Me.TabPage4.TabIndex = 12
        Me.TabPage4.Text = "Notes"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(882, 432)
        Me.txtNotes.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.flxResources)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(882, 432)
        Me.TabPage5.TabIndex = 14
        Me.TabPage5.Text = "Resources"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'flxResources
        '
        Me.flxResources.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxResources.AutoClipboard = True
        Me.flxResources.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxResources.ColumnInfo = resources.GetString("flxResources.ColumnInfo")
        Me.flxResources.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxResources.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxResources.ExtendLastCol = True
        Me.flxResources.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxResources.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxResources.Location = New System.Drawing.Point(0, 0)
        Me.flxResources.Name = "flxResources"
        Me.flxResources.Rows.Count = 1
        Me.flxResources.Rows.DefaultSize = 21
        Me.flxResources.Size = New System.Drawing.Size(882, 432)
        Me.flxResources.StyleInfo = resources.GetString("flxResources.StyleInfo")
        Me.flxResources.TabIndex = 4
        Me.flxResources.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TabControl2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(882, 432)
        Me.TabPage6.TabIndex = 15
        Me.TabPage6.Text = "Financial"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Controls.Add(Me.TabPage17)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(882, 432)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.flxFInsurance)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(874, 406)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Insurance"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'flxFInsurance
        '
        Me.flxFInsurance.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxFInsurance.AutoClipboard = True
        Me.flxFInsurance.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxFInsurance.ColumnInfo = resources.GetString("flxFInsurance.ColumnInfo")
        Me.flxFInsurance.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxFInsurance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxFInsurance.ExtendLastCol = True
        Me.flxFInsurance.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxFInsurance.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxFInsurance.Location = New System.Drawing.Point(3, 3)
        Me.flxFInsurance.Name = "flxFInsurance"
        Me.flxFInsurance.Rows.Count = 1
        Me.flxFInsurance.Rows.DefaultSize = 21
        Me.flxFInsurance.Size = New System.Drawing.Size(868, 400)
        Me.flxFInsurance.StyleInfo = resources.GetString("flxFInsurance.StyleInfo")
        Me.flxFInsurance.TabIndex = 5
        Me.flxFInsurance.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.flxFGuarantees)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(874, 406)
        Me.TabPage12.TabIndex = 1
        Me.TabPage12.Text = "Guarantees"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'flxFGuarantees
        '
        Me.flxFGuarantees.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxFGuarantees.AutoClipboard = True
        Me.flxFGuarantees.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxFGuarantees.ColumnInfo = resources.GetString("flxFGuarantees.ColumnInfo")
        Me.flxFGuarantees.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxFGuarantees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxFGuarantees.ExtendLastCol = True
        Me.flxFGuarantees.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxFGuarantees.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxFGuarantees.Location = New System.Drawing.Point(3, 3)
        Me.flxFGuarantees.Name = "flxFGuarantees"
        Me.flxFGuarantees.Rows.Count = 1
        Me.flxFGuarantees.Rows.DefaultSize = 21
        Me.flxFGuarantees.Size = New System.Drawing.Size(868, 400)
        Me.flxFGuarantees.StyleInfo = resources.GetString("flxFGuarantees.StyleInfo")
        Me.flxFGuarantees.TabIndex = 6
        Me.flxFGuarantees.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.gbxFOFields)
        Me.TabPage17.Controls.Add(Me.gbxFO)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(874, 406)
        Me.TabPage17.TabIndex = 3
        Me.TabPage17.Text = "Other"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'gbxFOFields
        '
        Me.gbxFOFields.Controls.Add(Me.cboFOFieldName)
        Me.gbxFOFields.Controls.Add(Me.gbxFieldType)
        Me.gbxFOFields.Controls.Add(Me.txtFOFieldName)
        Me.gbxFOFields.Controls.Add(Me.Label7)
        Me.gbxFOFields.Controls.Add(Me.ToolStrip1)
        Me.gbxFOFields.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbxFOFields.Location = New System.Drawing.Point(3, 278)
        Me.gbxFOFields.Name = "gbxFOFields"
        Me.gbxFOFields.Size = New System.Drawing.Size(868, 125)
        Me.gbxFOFields.TabIndex = 12
        Me.gbxFOFields.TabStop = False
        Me.gbxFOFields.Text = "Fields"
        '
        'cboFOFieldName
        '
        Me.cboFOFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFOFieldName.FormattingEnabled = True
        Me.cboFOFieldName.Location = New System.Drawing.Point(47, 57)
        Me.cboFOFieldName.Name = "cboFOFieldName"
        Me.cboFOFieldName.Size = New System.Drawing.Size(271, 21)
        Me.cboFOFieldName.TabIndex = 17
        '
        'gbxFieldType
        '
        Me.gbxFieldType.Controls.Add(Me.optFOFDate)
        Me.gbxFieldType.Controls.Add(Me.optFOFFreeText)
        Me.gbxFieldType.Enabled = False
        Me.gbxFieldType.Location = New System.Drawing.Point(333, 46)
        Me.gbxFieldType.Name = "gbxFieldType"
        Me.gbxFieldType.Size = New System.Drawing.Size(210, 64)
        Me.gbxFieldType.TabIndex = 15
        Me.gbxFieldType.TabStop = False
        Me.gbxFieldType.Text = "Field Type"
        '
        'optFOFDate
        '
        Me.optFOFDate.AutoSize = True
        Me.optFOFDate.Location = New System.Drawing.Point(16, 40)
        Me.optFOFDate.Name = "optFOFDate"
        Me.optFOFDate.Size = New System.Drawing.Size(49, 17)
        Me.optFOFDate.TabIndex = 1
        Me.optFOFDate.Text = "Date"
        Me.optFOFDate.UseVisualStyleBackColor = True
        '
        'optFOFFreeText
        '
        Me.optFOFFreeText.AutoSize = True
        Me.optFOFFreeText.Checked = True
        Me.optFOFFreeText.Location = New System.Drawing.Point(16, 21)
        Me.optFOFFreeText.Name = "optFOFFreeText"
        Me.optFOFFreeText.Size = New System.Drawing.Size(70, 17)
        Me.optFOFFreeText.TabIndex = 0
        Me.optFOFFreeText.TabStop = True
        Me.optFOFFreeText.Text = "Free Text"
        Me.optFOFFreeText.UseVisualStyleBackColor = True
        '
        'txtFOFieldName
        '
        Me.txtFOFieldName.Location = New System.Drawing.Point(47, 56)
        Me.txtFOFieldName.MaxLength = 20
        Me.txtFOFieldName.Name = "txtFOFieldName"
        Me.txtFOFieldName.Size = New System.Drawing.Size(271, 22)
        Me.txtFOFieldName.TabIndex = 14
        Me.txtFOFieldName.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Field"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFOFNew, Me.btnFOFEdit, Me.btnFOFDelete, Me.btnFOFSave, Me.btnFOFCancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 18)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(862, 25)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFOFNew
        '
        Me.btnFOFNew.Image = My.Resources.Resources._New
        Me.btnFOFNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOFNew.Name = "btnFOFNew"
        Me.btnFOFNew.Size = New System.Drawing.Size(51, 22)
        Me.btnFOFNew.Text = "New"
        '
        'btnFOFEdit
        '
        Me.btnFOFEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnFOFEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOFEdit.Name = "btnFOFEdit"
        Me.btnFOFEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnFOFEdit.Text = "Edit"
        '
        'btnFOFDelete
        '
        Me.btnFOFDelete.Image = My.Resources.Resources.Delete
        Me.btnFOFDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOFDelete.Name = "btnFOFDelete"
        Me.btnFOFDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnFOFDelete.Text = "Delete"
        '
        'btnFOFSave
        '
        Me.btnFOFSave.Image = My.Resources.Resources.Save
        Me.btnFOFSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOFSave.Name = "btnFOFSave"
        Me.btnFOFSave.Size = New System.Drawing.Size(51, 22)
        Me.btnFOFSave.Text = "Save"
        Me.btnFOFSave.Visible = False
        '
        'btnFOFCancel
        '
        Me.btnFOFCancel.Image = My.Resources.Resources.Delete
        Me.btnFOFCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOFCancel.Name = "btnFOFCancel"
        Me.btnFOFCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnFOFCancel.Text = "Cancel"
        Me.btnFOFCancel.Visible = False
        '
        'gbxFO
        '
        Me.gbxFO.Controls.Add(Me.cboFO)
        Me.gbxFO.Controls.Add(Me.Label8)
        Me.gbxFO.Controls.Add(Me.txtFO)
        Me.gbxFO.Controls.Add(Me.ToolStrip2)
        Me.gbxFO.Controls.Add(Me.flxFO)
        Me.gbxFO.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbxFO.Location = New System.Drawing.Point(3, 3)
        Me.gbxFO.Name = "gbxFO"
        Me.gbxFO.Size = New System.Drawing.Size(868, 269)
        Me.gbxFO.TabIndex = 11
        Me.gbxFO.TabStop = False
        '
        'cboFO
        '
        Me.cboFO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFO.FormattingEnabled = True
        Me.cboFO.Location = New System.Drawing.Point(50, 45)
        Me.cboFO.Name = "cboFO"
        Me.cboFO.Size = New System.Drawing.Size(271, 21)
        Me.cboFO.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Type"
        '
        'txtFO
        '
        Me.txtFO.Location = New System.Drawing.Point(50, 44)
        Me.txtFO.MaxLength = 20
        Me.txtFO.Name = "txtFO"
        Me.txtFO.Size = New System.Drawing.Size(271, 22)
        Me.txtFO.TabIndex = 15
        Me.txtFO.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFONew, Me.btnFOEdit, Me.btnFODelete, Me.btnFOSave, Me.btnFOCancel})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 18)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(862, 25)
        Me.ToolStrip2.TabIndex = 13
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnFONew
        '
        Me.btnFONew.Image = My.Resources.Resources._New
        Me.btnFONew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFONew.Name = "btnFONew"
        Me.btnFONew.Size = New System.Drawing.Size(51, 22)
        Me.btnFONew.Text = "New"
        '
        'btnFOEdit
        '
        Me.btnFOEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnFOEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOEdit.Name = "btnFOEdit"
        Me.btnFOEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnFOEdit.Text = "Edit"
        '
        'btnFODelete
        '
        Me.btnFODelete.Image = My.Resources.Resources.Delete
        Me.btnFODelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFODelete.Name = "btnFODelete"
        Me.btnFODelete.Size = New System.Drawing.Size(60, 22)
        Me.btnFODelete.Text = "Delete"
        '
        'btnFOSave
        '
        Me.btnFOSave.Image = My.Resources.Resources.Save
        Me.btnFOSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOSave.Name = "btnFOSave"
        Me.btnFOSave.Size = New System.Drawing.Size(51, 22)
        Me.btnFOSave.Text = "Save"
        Me.btnFOSave.Visible = False
        '
        'btnFOCancel
        '
        Me.btnFOCancel.Image = My.Resources.Resources.Delete
        Me.btnFOCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFOCancel.Name = "btnFOCancel"
        Me.btnFOCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnFOCancel.Text = "Cancel"
        Me.btnFOCancel.Visible = False
        '
        'flxFO
        '
        Me.flxFO.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxFO.AutoClipboard = True
        Me.flxFO.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxFO.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:21;}" & vbTab
        Me.flxFO.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxFO.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flxFO.ExtendLastCol = True
        Me.flxFO.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxFO.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxFO.Location = New System.Drawing.Point(3, 72)
        Me.flxFO.Name = "flxFO"
        Me.flxFO.Rows.Count = 1
        Me.flxFO.Rows.DefaultSize = 21
        Me.flxFO.Size = New System.Drawing.Size(862, 194)
        Me.flxFO.StyleInfo = resources.GetString("flxFO.StyleInfo")
        Me.flxFO.TabIndex = 9
        Me.flxFO.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.TabControl3)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(882, 432)
        Me.TabPage14.TabIndex = 16
        Me.TabPage14.Text = "Checklist"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage15)
        Me.TabControl3.Controls.Add(Me.TabPage13)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(882, 432)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.flxChecklist)
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(874, 406)
        Me.TabPage15.TabIndex = 0
        Me.TabPage15.Text = "Checklist"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'flxChecklist
        '
        Me.flxChecklist.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxChecklist.AutoClipboard = True
        Me.flxChecklist.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxChecklist.ColumnInfo = resources.GetString("flxChecklist.ColumnInfo")
        Me.flxChecklist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxChecklist.ExtendLastCol = True
        Me.flxChecklist.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxChecklist.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxChecklist.Location = New System.Drawing.Point(3, 3)
        Me.flxChecklist.Name = "flxChecklist"
        Me.flxChecklist.Rows.Count = 1
        Me.flxChecklist.Rows.DefaultSize = 21
        Me.flxChecklist.Size = New System.Drawing.Size(868, 400)
        Me.flxChecklist.StyleInfo = resources.GetString("flxChecklist.StyleInfo")
        Me.flxChecklist.TabIndex = 10
        Me.flxChecklist.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.flxCheckListSetup)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(874, 406)
        Me.TabPage13.TabIndex = 1
        Me.TabPage13.Text = "Setup"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'flxCheckListSetup
        '
        Me.flxCheckListSetup.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCheckListSetup.AutoClipboard = True
        Me.flxCheckListSetup.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxCheckListSetup.ColumnInfo = resources.GetString("flxCheckListSetup.ColumnInfo")
        Me.flxCheckListSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCheckListSetup.ExtendLastCol = True
        Me.flxCheckListSetup.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxCheckListSetup.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxCheckListSetup.Location = New System.Drawing.Point(0, 0)
        Me.flxCheckListSetup.Name = "flxCheckListSetup"
        Me.flxCheckListSetup.Rows.Count = 1
        Me.flxCheckListSetup.Rows.DefaultSize = 21
        Me.flxCheckListSetup.Size = New System.Drawing.Size(874, 406)
        Me.flxCheckListSetup.StyleInfo = resources.GetString("flxCheckListSetup.StyleInfo")
        Me.flxCheckListSetup.TabIndex = 11
        Me.flxCheckListSetup.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(745, 530)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(826, 530)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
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
        'frmProject
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(914, 561)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudRetainAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRetainPct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.flxParentStages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.TabPage19.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.flxStages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.pnlBudget.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.flxStageBudgeting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudMonthsToComplete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalBudgetRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalBudgetCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.tbarPaySched.ResumeLayout(False)
        Me.tbarPaySched.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.tbarContact.ResumeLayout(False)
        Me.tbarContact.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.tbarProblem.ResumeLayout(False)
        Me.tbarProblem.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.tbarProj.ResumeLayout(False)
        Me.tbarProj.PerformLayout()
        Me.tpgFiles.ResumeLayout(False)
        Me.tpgFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.flxResources, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        CType(Me.flxFInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.flxFGuarantees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage17.ResumeLayout(False)
        Me.gbxFOFields.ResumeLayout(False)
        Me.gbxFOFields.PerformLayout()
        Me.gbxFieldType.ResumeLayout(False)
        Me.gbxFieldType.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbxFO.ResumeLayout(False)
        Me.gbxFO.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.flxFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        CType(Me.flxChecklist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        CType(Me.flxCheckListSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
