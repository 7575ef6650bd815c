Namespace NorreLio.PalladiumEnterprise
Partial Class frmWHDelivery
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWHDelivery))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgRates = New System.Windows.Forms.TabPage()
        Me.optCostPerUnit = New System.Windows.Forms.RadioButton()
        Me.pnlRateServices = New System.Windows.Forms.Panel()
        Me.flxRatesServices = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.btnRDeleteServiceItem = New System.Windows.Forms.ToolStripButton()
        Me.nudFixedRate = New System.Windows.Forms.NumericUpDown()
        Me.pnlRateOptions = New System.Windows.Forms.Panel()
        Me.tcBillingFactor = New System.Windows.Forms.TabControl()
        Me.tpBillingFactor = New System.Windows.Forms.TabPage()
        Me.flxRateBilling = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.optFixedCost = New System.Windows.Forms.RadioButton()
        Me.optFixedRate = New System.Windows.Forms.RadioButton()
        Me.tpgOptional = New System.Windows.Forms.TabPage()
        Me.txtField6 = New System.Windows.Forms.TextBox()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.txtField5 = New System.Windows.Forms.TextBox()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.txtField4 = New System.Windows.Forms.TextBox()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.txtField3 = New System.Windows.Forms.TextBox()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.txtField2 = New System.Windows.Forms.TextBox()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.txtField1 = New System.Windows.Forms.TextBox()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.tpgFiles = New System.Windows.Forms.TabPage()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton()
        Me.btnFEject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton()
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.tpgAddInfo = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ChkEnbleEnvironIntegration = New System.Windows.Forms.CheckBox()
        Me.grpCourierIntegrationSetting = New System.Windows.Forms.GroupBox()
        Me.grpServiceTypeSettings = New System.Windows.Forms.GroupBox()
        Me.btnAddServiceType = New System.Windows.Forms.Button()
        Me.cboServiceType = New System.Windows.Forms.ComboBox()
        Me.lblTestResult = New System.Windows.Forms.Label()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.gbxPrefix = New System.Windows.Forms.GroupBox()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbTest = New System.Windows.Forms.RadioButton()
        Me.rdbLive = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbSalesOrder = New System.Windows.Forms.RadioButton()
        Me.rdbSalesInvoice = New System.Windows.Forms.RadioButton()
        Me.txtCourierSenderWebsite = New System.Windows.Forms.TextBox()
        Me.txtCourierSenderAdd5 = New System.Windows.Forms.TextBox()
        Me.txtCourierSenderAdd4 = New System.Windows.Forms.TextBox()
        Me.txtCourierSenderAdd1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCourierStoreCode = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboCourierOpt = New System.Windows.Forms.ComboBox()
        Me.txtCourierSenderWorkTel = New System.Windows.Forms.TextBox()
        Me.txtCourierSenderCompany = New System.Windows.Forms.TextBox()
        Me.txtCourierSenderContactPerson = New System.Windows.Forms.TextBox()
        Me.txtCourierSenderAccNo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbRoute = New System.Windows.Forms.PictureBox()
        Me.pbVehicle = New System.Windows.Forms.PictureBox()
        Me.pbDriver = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pbMethod = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxDisplay = New System.Windows.Forms.GroupBox()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgRates.SuspendLayout()
        Me.pnlRateServices.SuspendLayout()
        CType(Me.flxRatesServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.nudFixedRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRateOptions.SuspendLayout()
        Me.tcBillingFactor.SuspendLayout()
        Me.tpBillingFactor.SuspendLayout()
        CType(Me.flxRateBilling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgOptional.SuspendLayout()
        Me.tpgFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.tpgAddInfo.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpCourierIntegrationSetting.SuspendLayout()
        Me.grpServiceTypeSettings.SuspendLayout()
        Me.gbxPrefix.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbRoute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbVehicle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDriver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(602, 567)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(155, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 22)
        Me.txtDesc.TabIndex = 1
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(155, 13)
        Me.txtCode.MaxLength = 50
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(154, 22)
        Me.txtCode.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(79, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 7
        Me.lblDesc.Text = "Description:"
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(79, 16)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(37, 13)
        Me.lblItem.TabIndex = 6
        Me.lblItem.Text = "Code:"
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(16, 562)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 4
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpgRates)
        Me.TabControl1.Controls.Add(Me.tpgOptional)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Controls.Add(Me.tpgAddInfo)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 81)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(74, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(742, 472)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 3
        '
        'tpgRates
        '
        Me.tpgRates.Controls.Add(Me.optCostPerUnit)
        Me.tpgRates.Controls.Add(Me.pnlRateServices)
        Me.tpgRates.Controls.Add(Me.nudFixedRate)
        Me.tpgRates.Controls.Add(Me.pnlRateOptions)
        Me.tpgRates.Controls.Add(Me.optFixedCost)
        Me.tpgRates.Controls.Add(Me.optFixedRate)
        Me.tpgRates.Location = New System.Drawing.Point(4, 22)
        Me.tpgRates.Name = "tpgRates"
        Me.tpgRates.Size = New System.Drawing.Size(734, 446)
        Me.tpgRates.TabIndex = 3
        Me.tpgRates.Text = "Rates"
        Me.tpgRates.UseVisualStyleBackColor = True
        '
        'optCostPerUnit
        '
        Me.optCostPerUnit.AutoSize = True
        Me.optCostPerUnit.Enabled = False
        Me.optCostPerUnit.Location = New System.Drawing.Point(253, 242)
        Me.optCostPerUnit.Name = "optCostPerUnit"
        Me.optCostPerUnit.Size = New System.Drawing.Size(194, 17)
        Me.optCostPerUnit.TabIndex = 13
        Me.optCostPerUnit.Text = "Variable Cost Per Mass (Per Unit) "
        Me.ToolTip1.SetToolTip(Me.optCostPerUnit, "This will assign a variable cost based on the number of Units or Mass between the" & _
                " Set Range below – ie for a Quantity of 1 – 10 the cost per Unit will be $12 eac" & _
                "h")
        Me.optCostPerUnit.UseVisualStyleBackColor = True
        '
        'pnlRateServices
        '
        Me.pnlRateServices.Controls.Add(Me.flxRatesServices)
        Me.pnlRateServices.Controls.Add(Me.MenuStrip1)
        Me.pnlRateServices.Location = New System.Drawing.Point(8, 3)
        Me.pnlRateServices.Name = "pnlRateServices"
        Me.pnlRateServices.Size = New System.Drawing.Size(721, 210)
        Me.pnlRateServices.TabIndex = 12
        '
        'flxRatesServices
        '
        Me.flxRatesServices.AllowAddNew = True
        Me.flxRatesServices.AllowDelete = True
        Me.flxRatesServices.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxRatesServices.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxRatesServices.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxRatesServices.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxRatesServices.ColumnInfo = resources.GetString("flxRatesServices.ColumnInfo")
        Me.flxRatesServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxRatesServices.ExtendLastCol = True
        Me.flxRatesServices.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxRatesServices.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxRatesServices.Location = New System.Drawing.Point(0, 27)
        Me.flxRatesServices.Name = "flxRatesServices"
        Me.flxRatesServices.Rows.Count = 1
        Me.flxRatesServices.Rows.DefaultSize = 21
        Me.flxRatesServices.Size = New System.Drawing.Size(721, 183)
        Me.flxRatesServices.StyleInfo = resources.GetString("flxRatesServices.StyleInfo")
        Me.flxRatesServices.TabIndex = 3
        Me.flxRatesServices.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRDeleteServiceItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(721, 27)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'btnRDeleteServiceItem
        '
        Me.btnRDeleteServiceItem.Image = My.Resources.Resources.Delete
        Me.btnRDeleteServiceItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRDeleteServiceItem.Name = "btnRDeleteServiceItem"
        Me.btnRDeleteServiceItem.Size = New System.Drawing.Size(60, 20)
        Me.btnRDeleteServiceItem.Text = "Delete"
        Me.btnRDeleteServiceItem.ToolTipText = "Delete"
        '
        'nudFixedRate
        '
        Me.nudFixedRate.DecimalPlaces = 2
        Me.nudFixedRate.Location = New System.Drawing.Point(253, 219)
        Me.nudFixedRate.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudFixedRate.Name = "nudFixedRate"
        Me.nudFixedRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.nudFixedRate.Size = New System.Drawing.Size(142, 22)
        Me.nudFixedRate.TabIndex = 11
        '
        'pnlRateOptions
        '
        Me.pnlRateOptions.Controls.Add(Me.tcBillingFactor)
        Me.pnlRateOptions.Enabled = False
        Me.pnlRateOptions.Location = New System.Drawing.Point(4, 265)
        Me.pnlRateOptions.Name = "pnlRateOptions"
        Me.pnlRateOptions.Size = New System.Drawing.Size(723, 180)
        Me.pnlRateOptions.TabIndex = 9
        '
        'tcBillingFactor
        '
        Me.tcBillingFactor.Controls.Add(Me.tpBillingFactor)
        Me.tcBillingFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcBillingFactor.Location = New System.Drawing.Point(0, 0)
        Me.tcBillingFactor.Name = "tcBillingFactor"
        Me.tcBillingFactor.SelectedIndex = 0
        Me.tcBillingFactor.Size = New System.Drawing.Size(723, 180)
        Me.tcBillingFactor.TabIndex = 0
        '
        'tpBillingFactor
        '
        Me.tpBillingFactor.Controls.Add(Me.flxRateBilling)
        Me.tpBillingFactor.Location = New System.Drawing.Point(4, 22)
        Me.tpBillingFactor.Name = "tpBillingFactor"
        Me.tpBillingFactor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBillingFactor.Size = New System.Drawing.Size(715, 154)
        Me.tpBillingFactor.TabIndex = 0
        Me.tpBillingFactor.Text = "Billing Factor"
        Me.tpBillingFactor.UseVisualStyleBackColor = True
        '
        'flxRateBilling
        '
        Me.flxRateBilling.AllowDelete = True
        Me.flxRateBilling.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxRateBilling.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxRateBilling.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxRateBilling.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxRateBilling.ColumnInfo = resources.GetString("flxRateBilling.ColumnInfo")
        Me.flxRateBilling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxRateBilling.ExtendLastCol = True
        Me.flxRateBilling.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxRateBilling.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxRateBilling.Location = New System.Drawing.Point(3, 3)
        Me.flxRateBilling.Name = "flxRateBilling"
        Me.flxRateBilling.Rows.Count = 2
        Me.flxRateBilling.Rows.DefaultSize = 21
        Me.flxRateBilling.Size = New System.Drawing.Size(709, 148)
        Me.flxRateBilling.StyleInfo = resources.GetString("flxRateBilling.StyleInfo")
        Me.flxRateBilling.TabIndex = 4
        Me.flxRateBilling.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'optFixedCost
        '
        Me.optFixedCost.AutoSize = True
        Me.optFixedCost.Enabled = False
        Me.optFixedCost.Location = New System.Drawing.Point(8, 242)
        Me.optFixedCost.Name = "optFixedCost"
        Me.optFixedCost.Size = New System.Drawing.Size(201, 17)
        Me.optFixedCost.TabIndex = 1
        Me.optFixedCost.Text = "Fixed Cost Per Defined Mass (Unit)"
        Me.ToolTip1.SetToolTip(Me.optFixedCost, "This will assign a set cost based on the number of Units or Mass between the Set R" & _
                "ange below – ie for a Quantity of 1 – 10 the fixed Cost will be $100")
        Me.optFixedCost.UseVisualStyleBackColor = True
        '
        'optFixedRate
        '
        Me.optFixedRate.AutoSize = True
        Me.optFixedRate.Checked = True
        Me.optFixedRate.Enabled = False
        Me.optFixedRate.Location = New System.Drawing.Point(8, 219)
        Me.optFixedRate.Name = "optFixedRate"
        Me.optFixedRate.Size = New System.Drawing.Size(78, 17)
        Me.optFixedRate.TabIndex = 0
        Me.optFixedRate.TabStop = True
        Me.optFixedRate.Text = "Fixed Rate"
        Me.optFixedRate.UseVisualStyleBackColor = True
        '
        'tpgOptional
        '
        Me.tpgOptional.Controls.Add(Me.txtField6)
        Me.tpgOptional.Controls.Add(Me.lblField6)
        Me.tpgOptional.Controls.Add(Me.txtField5)
        Me.tpgOptional.Controls.Add(Me.lblField5)
        Me.tpgOptional.Controls.Add(Me.txtField4)
        Me.tpgOptional.Controls.Add(Me.lblField4)
        Me.tpgOptional.Controls.Add(Me.txtField3)
        Me.tpgOptional.Controls.Add(Me.lblField3)
        Me.tpgOptional.Controls.Add(Me.txtField2)
        Me.tpgOptional.Controls.Add(Me.lblField2)
        Me.tpgOptional.Controls.Add(Me.txtField1)
        Me.tpgOptional.Controls.Add(Me.lblField1)
        Me.tpgOptional.Location = New System.Drawing.Point(4, 22)
        Me.tpgOptional.Name = "tpgOptional"
        Me.tpgOptional.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOptional.Size = New System.Drawing.Size(734, 446)
        Me.tpgOptional.TabIndex = 0
        Me.tpgOptional.Text = "Optional Fields"
        Me.tpgOptional.UseVisualStyleBackColor = True
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(139, 155)
        Me.txtField6.MaxLength = 100
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(260, 22)
        Me.txtField6.TabIndex = 5
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(20, 158)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 11
        Me.lblField6.Text = "Field 6:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(139, 127)
        Me.txtField5.MaxLength = 100
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(260, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(20, 130)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 10
        Me.lblField5.Text = "Field 5:"
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(139, 99)
        Me.txtField4.MaxLength = 100
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(260, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(20, 102)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 9
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(139, 71)
        Me.txtField3.MaxLength = 100
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(260, 22)
        Me.txtField3.TabIndex = 2
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(20, 74)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 8
        Me.lblField3.Text = "Field 3:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(139, 43)
        Me.txtField2.MaxLength = 100
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(260, 22)
        Me.txtField2.TabIndex = 1
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(20, 46)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 7
        Me.lblField2.Text = "Field 2:"
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(139, 15)
        Me.txtField1.MaxLength = 100
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(260, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(20, 18)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 6
        Me.lblField1.Text = "Field 1:"
        '
        'tpgFiles
        '
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 22)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFiles.Size = New System.Drawing.Size(734, 446)
        Me.tpgFiles.TabIndex = 1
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
        Me.lvwFiles.Size = New System.Drawing.Size(728, 415)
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
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator3, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator4, Me.btnFDelete, Me.ToolStripSeparator5, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(3, 3)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(728, 25)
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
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
        'tpgAddInfo
        '
        Me.tpgAddInfo.Controls.Add(Me.txtNotes)
        Me.tpgAddInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgAddInfo.Name = "tpgAddInfo"
        Me.tpgAddInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgAddInfo.Size = New System.Drawing.Size(734, 446)
        Me.tpgAddInfo.TabIndex = 2
        Me.tpgAddInfo.Text = "Notes"
        Me.tpgAddInfo.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(5, 5)
        Me.txtNotes.MaxLength = 4000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(724, 436)
        Me.txtNotes.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ChkEnbleEnvironIntegration)
        Me.TabPage1.Controls.Add(Me.grpCourierIntegrationSetting)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(734, 446)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Courier Setup"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ChkEnbleEnvironIntegration
        '
        Me.ChkEnbleEnvironIntegration.AutoSize = True
        Me.ChkEnbleEnvironIntegration.Location = New System.Drawing.Point(11, 9)
        Me.ChkEnbleEnvironIntegration.Name = "ChkEnbleEnvironIntegration"
        Me.ChkEnbleEnvironIntegration.Size = New System.Drawing.Size(163, 17)
        Me.ChkEnbleEnvironIntegration.TabIndex = 0
        Me.ChkEnbleEnvironIntegration.Text = "Enable Courier Integration"
        Me.ChkEnbleEnvironIntegration.UseVisualStyleBackColor = True
        '
        'grpCourierIntegrationSetting
        '
        Me.grpCourierIntegrationSetting.Controls.Add(Me.grpServiceTypeSettings)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.lblTestResult)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.cmdTestConnection)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.gbxPrefix)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.GroupBox2)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.GroupBox1)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderWebsite)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderAdd5)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderAdd4)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderAdd1)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label13)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label14)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label17)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierStoreCode)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label8)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label10)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.cboCourierOpt)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderWorkTel)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderCompany)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderContactPerson)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.txtCourierSenderAccNo)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label4)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label5)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label6)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label3)
        Me.grpCourierIntegrationSetting.Controls.Add(Me.Label2)
        Me.grpCourierIntegrationSetting.Location = New System.Drawing.Point(11, 32)
        Me.grpCourierIntegrationSetting.Name = "grpCourierIntegrationSetting"
        Me.grpCourierIntegrationSetting.Size = New System.Drawing.Size(713, 322)
        Me.grpCourierIntegrationSetting.TabIndex = 1
        Me.grpCourierIntegrationSetting.TabStop = False
        Me.grpCourierIntegrationSetting.Text = "Courier Integration Settings"
        '
        'grpServiceTypeSettings
        '
        Me.grpServiceTypeSettings.Controls.Add(Me.btnAddServiceType)
        Me.grpServiceTypeSettings.Controls.Add(Me.cboServiceType)
        Me.grpServiceTypeSettings.Location = New System.Drawing.Point(395, 167)
        Me.grpServiceTypeSettings.Name = "grpServiceTypeSettings"
        Me.grpServiceTypeSettings.Size = New System.Drawing.Size(246, 47)
        Me.grpServiceTypeSettings.TabIndex = 14
        Me.grpServiceTypeSettings.TabStop = False
        Me.grpServiceTypeSettings.Text = "Service Type Settings"
        '
        'btnAddServiceType
        '
        Me.btnAddServiceType.Location = New System.Drawing.Point(213, 17)
        Me.btnAddServiceType.Name = "btnAddServiceType"
        Me.btnAddServiceType.Size = New System.Drawing.Size(24, 21)
        Me.btnAddServiceType.TabIndex = 1
        Me.btnAddServiceType.Tag = ""
        Me.btnAddServiceType.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnAddServiceType, "Add New Service Type")
        Me.btnAddServiceType.UseVisualStyleBackColor = True
        '
        'cboServiceType
        '
        Me.cboServiceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboServiceType.FormattingEnabled = True
        Me.cboServiceType.Items.AddRange(New Object() {"Same Day Delivery", "Next Day Delivery"})
        Me.cboServiceType.Location = New System.Drawing.Point(11, 17)
        Me.cboServiceType.Name = "cboServiceType"
        Me.cboServiceType.Size = New System.Drawing.Size(196, 21)
        Me.cboServiceType.TabIndex = 0
        '
        'lblTestResult
        '
        Me.lblTestResult.AutoSize = True
        Me.lblTestResult.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestResult.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblTestResult.Location = New System.Drawing.Point(501, 227)
        Me.lblTestResult.Name = "lblTestResult"
        Me.lblTestResult.Size = New System.Drawing.Size(0, 13)
        Me.lblTestResult.TabIndex = 17
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.AutoSize = True
        Me.cmdTestConnection.Location = New System.Drawing.Point(395, 221)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(100, 23)
        Me.cmdTestConnection.TabIndex = 16
        Me.cmdTestConnection.Text = "Test Connection"
        Me.cmdTestConnection.UseVisualStyleBackColor = True
        '
        'gbxPrefix
        '
        Me.gbxPrefix.Controls.Add(Me.txtPrefix)
        Me.gbxPrefix.Location = New System.Drawing.Point(395, 114)
        Me.gbxPrefix.Name = "gbxPrefix"
        Me.gbxPrefix.Size = New System.Drawing.Size(246, 47)
        Me.gbxPrefix.TabIndex = 13
        Me.gbxPrefix.TabStop = False
        Me.gbxPrefix.Text = "Prefix For Invoice Setting"
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(11, 17)
        Me.txtPrefix.MaxLength = 50
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(205, 22)
        Me.txtPrefix.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbTest)
        Me.GroupBox2.Controls.Add(Me.rdbLive)
        Me.GroupBox2.Location = New System.Drawing.Point(395, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(246, 43)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Method"
        '
        'rdbTest
        '
        Me.rdbTest.AutoSize = True
        Me.rdbTest.Location = New System.Drawing.Point(122, 17)
        Me.rdbTest.Name = "rdbTest"
        Me.rdbTest.Size = New System.Drawing.Size(45, 17)
        Me.rdbTest.TabIndex = 1
        Me.rdbTest.TabStop = True
        Me.rdbTest.Text = "Test"
        Me.rdbTest.UseVisualStyleBackColor = True
        '
        'rdbLive
        '
        Me.rdbLive.AutoSize = True
        Me.rdbLive.Checked = True
        Me.rdbLive.Location = New System.Drawing.Point(11, 17)
        Me.rdbLive.Name = "rdbLive"
        Me.rdbLive.Size = New System.Drawing.Size(44, 17)
        Me.rdbLive.TabIndex = 0
        Me.rdbLive.TabStop = True
        Me.rdbLive.Text = "Live"
        Me.rdbLive.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbSalesOrder)
        Me.GroupBox1.Controls.Add(Me.rdbSalesInvoice)
        Me.GroupBox1.Location = New System.Drawing.Point(396, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(245, 43)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Document Integration Type"
        '
        'rdbSalesOrder
        '
        Me.rdbSalesOrder.AutoSize = True
        Me.rdbSalesOrder.Location = New System.Drawing.Point(122, 17)
        Me.rdbSalesOrder.Name = "rdbSalesOrder"
        Me.rdbSalesOrder.Size = New System.Drawing.Size(84, 17)
        Me.rdbSalesOrder.TabIndex = 1
        Me.rdbSalesOrder.TabStop = True
        Me.rdbSalesOrder.Text = "Sales Order"
        Me.rdbSalesOrder.UseVisualStyleBackColor = True
        '
        'rdbSalesInvoice
        '
        Me.rdbSalesInvoice.AutoSize = True
        Me.rdbSalesInvoice.Checked = True
        Me.rdbSalesInvoice.Location = New System.Drawing.Point(10, 17)
        Me.rdbSalesInvoice.Name = "rdbSalesInvoice"
        Me.rdbSalesInvoice.Size = New System.Drawing.Size(90, 17)
        Me.rdbSalesInvoice.TabIndex = 0
        Me.rdbSalesInvoice.TabStop = True
        Me.rdbSalesInvoice.Text = "Sales Invoice"
        Me.rdbSalesInvoice.UseVisualStyleBackColor = True
        '
        'txtCourierSenderWebsite
        '
        Me.txtCourierSenderWebsite.Location = New System.Drawing.Point(138, 139)
        Me.txtCourierSenderWebsite.MaxLength = 100
        Me.txtCourierSenderWebsite.Name = "txtCourierSenderWebsite"
        Me.txtCourierSenderWebsite.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderWebsite.TabIndex = 4
        '
        'txtCourierSenderAdd5
        '
        Me.txtCourierSenderAdd5.Location = New System.Drawing.Point(138, 284)
        Me.txtCourierSenderAdd5.MaxLength = 20
        Me.txtCourierSenderAdd5.Name = "txtCourierSenderAdd5"
        Me.txtCourierSenderAdd5.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderAdd5.TabIndex = 10
        '
        'txtCourierSenderAdd4
        '
        Me.txtCourierSenderAdd4.Location = New System.Drawing.Point(138, 255)
        Me.txtCourierSenderAdd4.MaxLength = 50
        Me.txtCourierSenderAdd4.Name = "txtCourierSenderAdd4"
        Me.txtCourierSenderAdd4.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderAdd4.TabIndex = 9
        '
        'txtCourierSenderAdd1
        '
        Me.txtCourierSenderAdd1.Location = New System.Drawing.Point(138, 226)
        Me.txtCourierSenderAdd1.MaxLength = 100
        Me.txtCourierSenderAdd1.Name = "txtCourierSenderAdd1"
        Me.txtCourierSenderAdd1.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderAdd1.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 142)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Site Code:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 171)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Store Code:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "Sender Work Tel:"
        '
        'txtCourierStoreCode
        '
        Me.txtCourierStoreCode.Location = New System.Drawing.Point(138, 168)
        Me.txtCourierStoreCode.MaxLength = 50
        Me.txtCourierStoreCode.Name = "txtCourierStoreCode"
        Me.txtCourierStoreCode.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierStoreCode.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 287)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Postal Code:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "City:"
        '
        'cboCourierOpt
        '
        Me.cboCourierOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCourierOpt.FormattingEnabled = True
        Me.cboCourierOpt.Items.AddRange(New Object() {"Dawn Wing"})
        Me.cboCourierOpt.Location = New System.Drawing.Point(138, 24)
        Me.cboCourierOpt.Name = "cboCourierOpt"
        Me.cboCourierOpt.Size = New System.Drawing.Size(203, 21)
        Me.cboCourierOpt.TabIndex = 0
        '
        'txtCourierSenderWorkTel
        '
        Me.txtCourierSenderWorkTel.Location = New System.Drawing.Point(138, 110)
        Me.txtCourierSenderWorkTel.MaxLength = 50
        Me.txtCourierSenderWorkTel.Name = "txtCourierSenderWorkTel"
        Me.txtCourierSenderWorkTel.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderWorkTel.TabIndex = 3
        '
        'txtCourierSenderCompany
        '
        Me.txtCourierSenderCompany.Location = New System.Drawing.Point(138, 197)
        Me.txtCourierSenderCompany.MaxLength = 50
        Me.txtCourierSenderCompany.Name = "txtCourierSenderCompany"
        Me.txtCourierSenderCompany.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderCompany.TabIndex = 7
        '
        'txtCourierSenderContactPerson
        '
        Me.txtCourierSenderContactPerson.Location = New System.Drawing.Point(138, 81)
        Me.txtCourierSenderContactPerson.MaxLength = 100
        Me.txtCourierSenderContactPerson.Name = "txtCourierSenderContactPerson"
        Me.txtCourierSenderContactPerson.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderContactPerson.TabIndex = 2
        '
        'txtCourierSenderAccNo
        '
        Me.txtCourierSenderAccNo.Location = New System.Drawing.Point(138, 52)
        Me.txtCourierSenderAccNo.MaxLength = 50
        Me.txtCourierSenderAccNo.Name = "txtCourierSenderAccNo"
        Me.txtCourierSenderAccNo.Size = New System.Drawing.Size(203, 22)
        Me.txtCourierSenderAccNo.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Street:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Sender Company:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Sender Contact Person:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Sender Acc No:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Courier:"
        '
        'pbRoute
        '
        Me.pbRoute.Image = My.Resources.Resources.Compass
        Me.pbRoute.Location = New System.Drawing.Point(12, 12)
        Me.pbRoute.Name = "pbRoute"
        Me.pbRoute.Size = New System.Drawing.Size(48, 48)
        Me.pbRoute.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbRoute.TabIndex = 19
        Me.pbRoute.TabStop = False
        '
        'pbVehicle
        '
        Me.pbVehicle.Image = My.Resources.Resources.Delivery_Truck_General
        Me.pbVehicle.Location = New System.Drawing.Point(12, 12)
        Me.pbVehicle.Name = "pbVehicle"
        Me.pbVehicle.Size = New System.Drawing.Size(48, 48)
        Me.pbVehicle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbVehicle.TabIndex = 18
        Me.pbVehicle.TabStop = False
        '
        'pbDriver
        '
        Me.pbDriver.Image = My.Resources.Resources.Delivery_Man
        Me.pbDriver.Location = New System.Drawing.Point(12, 12)
        Me.pbDriver.Name = "pbDriver"
        Me.pbDriver.Size = New System.Drawing.Size(48, 48)
        Me.pbDriver.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbDriver.TabIndex = 15
        Me.pbDriver.TabStop = False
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
        'pbMethod
        '
        Me.pbMethod.Image = CType(resources.GetObject("pbMethod.Image"), System.Drawing.Image)
        Me.pbMethod.Location = New System.Drawing.Point(12, 12)
        Me.pbMethod.Name = "pbMethod"
        Me.pbMethod.Size = New System.Drawing.Size(48, 48)
        Me.pbMethod.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbMethod.TabIndex = 20
        Me.pbMethod.TabStop = False
        '
        'gbxDisplay
        '
        Me.gbxDisplay.Controls.Add(Me.optDetail)
        Me.gbxDisplay.Controls.Add(Me.optSummary)
        Me.gbxDisplay.Location = New System.Drawing.Point(488, 9)
        Me.gbxDisplay.Name = "gbxDisplay"
        Me.gbxDisplay.Size = New System.Drawing.Size(228, 53)
        Me.gbxDisplay.TabIndex = 2
        Me.gbxDisplay.TabStop = False
        Me.gbxDisplay.Text = "Print Delivery Costs on Sales Documents"
        '
        'optDetail
        '
        Me.optDetail.AutoSize = True
        Me.optDetail.Location = New System.Drawing.Point(111, 22)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.TabStop = True
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = True
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.Checked = True
        Me.optSummary.Location = New System.Drawing.Point(22, 22)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.TabStop = True
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = True
        '
        'frmWHDelivery
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(760, 611)
        Me.Controls.Add(Me.gbxDisplay)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pbMethod)
        Me.Controls.Add(Me.pbRoute)
        Me.Controls.Add(Me.pbVehicle)
        Me.Controls.Add(Me.pbDriver)
        Me.Controls.Add(Me.chkInactive)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWHDelivery"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delivery "
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpgRates.ResumeLayout(False)
        Me.tpgRates.PerformLayout()
        Me.pnlRateServices.ResumeLayout(False)
        Me.pnlRateServices.PerformLayout()
        CType(Me.flxRatesServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.nudFixedRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRateOptions.ResumeLayout(False)
        Me.tcBillingFactor.ResumeLayout(False)
        Me.tpBillingFactor.ResumeLayout(False)
        CType(Me.flxRateBilling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgOptional.ResumeLayout(False)
        Me.tpgOptional.PerformLayout()
        Me.tpgFiles.ResumeLayout(False)
        Me.tpgFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.tpgAddInfo.ResumeLayout(False)
        Me.tpgAddInfo.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.grpCourierIntegrationSetting.ResumeLayout(False)
        Me.grpCourierIntegrationSetting.PerformLayout()
        Me.grpServiceTypeSettings.ResumeLayout(False)
        Me.gbxPrefix.ResumeLayout(False)
        Me.gbxPrefix.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbRoute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbVehicle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDriver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMethod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDisplay.ResumeLayout(False)
        Me.gbxDisplay.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
