Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvPricelist))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.lblItem = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Tabbuyoutmarkup = New System.Windows.Forms.TabControl
        Me.tpgCalculateSP = New System.Windows.Forms.TabPage
        Me.pnlCalculateSP = New System.Windows.Forms.Panel
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optFifty = New System.Windows.Forms.RadioButton
        Me.chkCalcOnlySellingPriceIncrease = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optCalcMarkupCost = New System.Windows.Forms.RadioButton
        Me.optCalcSellingPrice = New System.Windows.Forms.RadioButton
        Me.optZeroOne = New System.Windows.Forms.RadioButton
        Me.nudPercent = New System.Windows.Forms.NumericUpDown
        Me.cboDirection = New System.Windows.Forms.ComboBox
        Me.cmdCalc = New System.Windows.Forms.Button
        Me.optOne = New System.Windows.Forms.RadioButton
        Me.optFive = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.optWhole = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.optSearchDescription = New System.Windows.Forms.RadioButton
        Me.optSearchNumber = New System.Windows.Forms.RadioButton
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.flxPricing = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.flxPricingCopy = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgSetMarkup = New System.Windows.Forms.TabPage
        Me.gbNoPricelistsAvailable = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.gbLinkToOtherPricelist = New System.Windows.Forms.GroupBox
        Me.flxLinkByItems = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flxLinkByCategory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gbLinkSearch = New System.Windows.Forms.GroupBox
        Me.optLinkSearchByDesc = New System.Windows.Forms.RadioButton
        Me.optLinkSearchByNumber = New System.Windows.Forms.RadioButton
        Me.txtLinkSearch = New System.Windows.Forms.TextBox
        Me.chkLinkZeroQty = New System.Windows.Forms.CheckBox
        Me.chkLinkPriceIncreaseOnly = New System.Windows.Forms.CheckBox
        Me.chkLinkStockReceive = New System.Windows.Forms.CheckBox
        Me.gbLinkRoundPrices = New System.Windows.Forms.GroupBox
        Me.optLinkPTThreeZeroOne = New System.Windows.Forms.RadioButton
        Me.optLinkPTZeroOne = New System.Windows.Forms.RadioButton
        Me.optLinkPTZeroFive = New System.Windows.Forms.RadioButton
        Me.optLinkPTFiveZero = New System.Windows.Forms.RadioButton
        Me.optLinkWholeNumber = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.numLinkMarkupPrice = New System.Windows.Forms.NumericUpDown
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboLinkPriceLevel = New System.Windows.Forms.ComboBox
        Me.lblLinkPriceLevel = New System.Windows.Forms.Label
        Me.cboLinkPriceLevelType = New System.Windows.Forms.ComboBox
        Me.lblLinkPriceLevelType = New System.Windows.Forms.Label
        Me.gbItemSelectionMaster = New System.Windows.Forms.GroupBox
        Me.gbItemSelectionChild = New System.Windows.Forms.GroupBox
        Me.optLinkAllItems = New System.Windows.Forms.RadioButton
        Me.optLinkSpecificItems = New System.Windows.Forms.RadioButton
        Me.optLinkByItems = New System.Windows.Forms.RadioButton
        Me.optLinkByCategory = New System.Windows.Forms.RadioButton
        Me.gbSelectPricelist = New System.Windows.Forms.GroupBox
        Me.cboLinkPricelistDates = New System.Windows.Forms.ComboBox
        Me.lblLinkPricelistDates = New System.Windows.Forms.Label
        Me.cboLinkPricelist = New System.Windows.Forms.ComboBox
        Me.lblSelectPricelist = New System.Windows.Forms.Label
        Me.optLinkToOtherPricelist = New System.Windows.Forms.RadioButton
        Me.optList = New System.Windows.Forms.RadioButton
        Me.optMarkup = New System.Windows.Forms.RadioButton
        Me.gbPricelistType = New System.Windows.Forms.GroupBox
        Me.gbSearch = New System.Windows.Forms.GroupBox
        Me.optMarkupSearchByDesc = New System.Windows.Forms.RadioButton
        Me.optMarkupSearchByNumber = New System.Windows.Forms.RadioButton
        Me.txtMarkupOnCostByItemSearch = New System.Windows.Forms.TextBox
        Me.gbItemCost = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.numMarkupPrice = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboPriceLevel = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboPriceLevelType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.flxPriceListByItem = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.gbItemSelection = New System.Windows.Forms.GroupBox
        Me.optAllItems = New System.Windows.Forms.RadioButton
        Me.optSpecificItems = New System.Windows.Forms.RadioButton
        Me.optByItem = New System.Windows.Forms.RadioButton
        Me.optByCategory = New System.Windows.Forms.RadioButton
        Me.flxPricelistCategory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gbRoundPrices = New System.Windows.Forms.GroupBox
        Me.optFiftyPL = New System.Windows.Forms.RadioButton
        Me.optZeroOnePL = New System.Windows.Forms.RadioButton
        Me.optOnePL = New System.Windows.Forms.RadioButton
        Me.optFivePL = New System.Windows.Forms.RadioButton
        Me.optWholePL = New System.Windows.Forms.RadioButton
        Me.chkOnlySellingPriceIncrease = New System.Windows.Forms.CheckBox
        Me.chkShowZeroSellingPrice = New System.Windows.Forms.CheckBox
        Me.chkUpdateSellingPrice = New System.Windows.Forms.CheckBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.flxPricelistCatBuyout = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgPromotionalPricing = New System.Windows.Forms.TabPage
        Me.pnlSpecialPricing = New System.Windows.Forms.Panel
        Me.optPromotionalSearchDescription = New System.Windows.Forms.RadioButton
        Me.optPromotionalSearchNumber = New System.Windows.Forms.RadioButton
        Me.txtPromotionalSearch = New System.Windows.Forms.TextBox
        Me.lblPromotionalSearch = New System.Windows.Forms.Label
        Me.flxSpecialPricing = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgCashOnTender = New System.Windows.Forms.TabPage
        Me.pnlCashOnTender = New System.Windows.Forms.Panel
        Me.optCashOnTenderDescriptionSearch = New System.Windows.Forms.RadioButton
        Me.optCashOnTenderNumberSearch = New System.Windows.Forms.RadioButton
        Me.txtCashOnTenderSearch = New System.Windows.Forms.TextBox
        Me.lblCashOnTenderSerch = New System.Windows.Forms.Label
        Me.flxCashOnTender = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gbxPricelistIncTax = New System.Windows.Forms.GroupBox
        Me.cboTaxDesc = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cboTaxCode = New System.Windows.Forms.ComboBox
        Me.optPricelistInclTax = New System.Windows.Forms.RadioButton
        Me.optPricelistExclTax = New System.Windows.Forms.RadioButton
        Me.tsDetails = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel
        Me.txtSearchDate = New System.Windows.Forms.ToolStripTextBox
        Me.btnSearch = New System.Windows.Forms.ToolStripButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkInactiveType = New System.Windows.Forms.CheckBox
        Me.LabelStart = New System.Windows.Forms.Label
        Me.LabelEnd = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.flxValueBased = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkInactiveAll = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tabbuyoutmarkup.SuspendLayout()
        Me.tpgCalculateSP.SuspendLayout()
        Me.pnlCalculateSP.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxPricingCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSetMarkup.SuspendLayout()
        Me.gbNoPricelistsAvailable.SuspendLayout()
        Me.gbLinkToOtherPricelist.SuspendLayout()
        CType(Me.flxLinkByItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxLinkByCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLinkSearch.SuspendLayout()
        Me.gbLinkRoundPrices.SuspendLayout()
        CType(Me.numLinkMarkupPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.gbItemSelectionMaster.SuspendLayout()
        Me.gbItemSelectionChild.SuspendLayout()
        Me.gbSelectPricelist.SuspendLayout()
        Me.gbPricelistType.SuspendLayout()
        Me.gbSearch.SuspendLayout()
        Me.gbItemCost.SuspendLayout()
        CType(Me.numMarkupPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxPriceListByItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.gbItemSelection.SuspendLayout()
        CType(Me.flxPricelistCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRoundPrices.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.flxPricelistCatBuyout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgPromotionalPricing.SuspendLayout()
        Me.pnlSpecialPricing.SuspendLayout()
        CType(Me.flxSpecialPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgCashOnTender.SuspendLayout()
        Me.pnlCashOnTender.SuspendLayout()
        CType(Me.flxCashOnTender, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.gbxPricelistIncTax.SuspendLayout()
        Me.tsDetails.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.flxValueBased, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(872, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        Me.txtDesc.Location = New System.Drawing.Point(157, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(307, 22)
        Me.txtDesc.TabIndex = 1
        '
        'txtItem
        '
        Me.txtItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItem.Location = New System.Drawing.Point(157, 13)
        Me.txtItem.MaxLength = 20
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(154, 22)
        Me.txtItem.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(81, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 10
        Me.lblDesc.Text = "Description:"
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(81, 16)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(49, 13)
        Me.lblItem.TabIndex = 9
        Me.lblItem.Text = "Pricelist:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'Tabbuyoutmarkup
        '
        Me.Tabbuyoutmarkup.Controls.Add(Me.tpgCalculateSP)
        Me.Tabbuyoutmarkup.Controls.Add(Me.tpgSetMarkup)
        Me.Tabbuyoutmarkup.Controls.Add(Me.TabPage1)
        Me.Tabbuyoutmarkup.Controls.Add(Me.tpgPromotionalPricing)
        Me.Tabbuyoutmarkup.Controls.Add(Me.tpgCashOnTender)
        Me.Tabbuyoutmarkup.Location = New System.Drawing.Point(12, 44)
        Me.Tabbuyoutmarkup.Name = "Tabbuyoutmarkup"
        Me.Tabbuyoutmarkup.Padding = New System.Drawing.Point(54, 3)
        Me.Tabbuyoutmarkup.SelectedIndex = 0
        Me.Tabbuyoutmarkup.Size = New System.Drawing.Size(1005, 460)
        Me.Tabbuyoutmarkup.TabIndex = 2
        '
        'tpgCalculateSP
        '
        Me.tpgCalculateSP.Controls.Add(Me.pnlCalculateSP)
        Me.tpgCalculateSP.Location = New System.Drawing.Point(4, 22)
        Me.tpgCalculateSP.Name = "tpgCalculateSP"
        Me.tpgCalculateSP.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCalculateSP.Size = New System.Drawing.Size(997, 434)
        Me.tpgCalculateSP.TabIndex = 1
        Me.tpgCalculateSP.Text = "Pricing"
        Me.tpgCalculateSP.UseVisualStyleBackColor = True
        '
        'pnlCalculateSP
        '
        Me.pnlCalculateSP.Controls.Add(Me.cboCategory)
        Me.pnlCalculateSP.Controls.Add(Me.Label6)
        Me.pnlCalculateSP.Controls.Add(Me.GroupBox2)
        Me.pnlCalculateSP.Controls.Add(Me.optSearchDescription)
        Me.pnlCalculateSP.Controls.Add(Me.optSearchNumber)
        Me.pnlCalculateSP.Controls.Add(Me.txtSearch)
        Me.pnlCalculateSP.Controls.Add(Me.Label1)
        Me.pnlCalculateSP.Controls.Add(Me.flxPricing)
        Me.pnlCalculateSP.Controls.Add(Me.chkInactive)
        Me.pnlCalculateSP.Controls.Add(Me.flxPricingCopy)
        Me.pnlCalculateSP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCalculateSP.Location = New System.Drawing.Point(3, 3)
        Me.pnlCalculateSP.Name = "pnlCalculateSP"
        Me.pnlCalculateSP.Size = New System.Drawing.Size(991, 428)
        Me.pnlCalculateSP.TabIndex = 0
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(579, 83)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(175, 21)
        Me.cboCategory.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(517, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Category:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optFifty)
        Me.GroupBox2.Controls.Add(Me.chkCalcOnlySellingPriceIncrease)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.optZeroOne)
        Me.GroupBox2.Controls.Add(Me.nudPercent)
        Me.GroupBox2.Controls.Add(Me.cboDirection)
        Me.GroupBox2.Controls.Add(Me.cmdCalc)
        Me.GroupBox2.Controls.Add(Me.optOne)
        Me.GroupBox2.Controls.Add(Me.optFive)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.optWhole)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(745, 74)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'optFifty
        '
        Me.optFifty.AutoSize = True
        Me.optFifty.Location = New System.Drawing.Point(367, 47)
        Me.optFifty.Name = "optFifty"
        Me.optFifty.Size = New System.Drawing.Size(40, 17)
        Me.optFifty.TabIndex = 5
        Me.optFifty.Text = ".50"
        Me.optFifty.UseVisualStyleBackColor = True
        '
        'chkCalcOnlySellingPriceIncrease
        '
        Me.chkCalcOnlySellingPriceIncrease.AutoSize = True
        Me.chkCalcOnlySellingPriceIncrease.Location = New System.Drawing.Point(432, 20)
        Me.chkCalcOnlySellingPriceIncrease.Name = "chkCalcOnlySellingPriceIncrease"
        Me.chkCalcOnlySellingPriceIncrease.Size = New System.Drawing.Size(218, 17)
        Me.chkCalcOnlySellingPriceIncrease.TabIndex = 3
        Me.chkCalcOnlySellingPriceIncrease.Text = "Update Prices for Price Increases Only"
        Me.chkCalcOnlySellingPriceIncrease.UseVisualStyleBackColor = True
        Me.chkCalcOnlySellingPriceIncrease.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optCalcMarkupCost)
        Me.GroupBox1.Controls.Add(Me.optCalcSellingPrice)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(126, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'optCalcMarkupCost
        '
        Me.optCalcMarkupCost.AutoSize = True
        Me.optCalcMarkupCost.Location = New System.Drawing.Point(9, 35)
        Me.optCalcMarkupCost.Name = "optCalcMarkupCost"
        Me.optCalcMarkupCost.Size = New System.Drawing.Size(108, 17)
        Me.optCalcMarkupCost.TabIndex = 1
        Me.optCalcMarkupCost.TabStop = True
        Me.optCalcMarkupCost.Text = "Markup on Cost"
        Me.optCalcMarkupCost.UseVisualStyleBackColor = True
        '
        'optCalcSellingPrice
        '
        Me.optCalcSellingPrice.AutoSize = True
        Me.optCalcSellingPrice.Checked = True
        Me.optCalcSellingPrice.Location = New System.Drawing.Point(9, 12)
        Me.optCalcSellingPrice.Name = "optCalcSellingPrice"
        Me.optCalcSellingPrice.Size = New System.Drawing.Size(79, 17)
        Me.optCalcSellingPrice.TabIndex = 0
        Me.optCalcSellingPrice.TabStop = True
        Me.optCalcSellingPrice.Text = "Fixed Price"
        Me.optCalcSellingPrice.UseVisualStyleBackColor = True
        '
        'optZeroOne
        '
        Me.optZeroOne.AutoSize = True
        Me.optZeroOne.Location = New System.Drawing.Point(505, 47)
        Me.optZeroOne.Name = "optZeroOne"
        Me.optZeroOne.Size = New System.Drawing.Size(52, 17)
        Me.optZeroOne.TabIndex = 8
        Me.optZeroOne.Text = ".0001"
        Me.optZeroOne.UseVisualStyleBackColor = True
        '
        'nudPercent
        '
        Me.nudPercent.DecimalPlaces = 2
        Me.nudPercent.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPercent.Location = New System.Drawing.Point(314, 19)
        Me.nudPercent.Maximum = New Decimal(New Integer() {99999999, 0, 0, 131072})
        Me.nudPercent.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPercent.Name = "nudPercent"
        Me.nudPercent.Size = New System.Drawing.Size(83, 22)
        Me.nudPercent.TabIndex = 2
        Me.nudPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPercent.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'cboDirection
        '
        Me.cboDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDirection.FormattingEnabled = True
        Me.cboDirection.Items.AddRange(New Object() {"Increasing", "Decreasing"})
        Me.cboDirection.Location = New System.Drawing.Point(163, 18)
        Me.cboDirection.MaxDropDownItems = 12
        Me.cboDirection.Name = "cboDirection"
        Me.cboDirection.Size = New System.Drawing.Size(98, 21)
        Me.cboDirection.TabIndex = 1
        '
        'cmdCalc
        '
        Me.cmdCalc.Location = New System.Drawing.Point(570, 44)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(75, 23)
        Me.cmdCalc.TabIndex = 9
        Me.cmdCalc.Text = "Calculate"
        Me.cmdCalc.UseVisualStyleBackColor = True
        '
        'optOne
        '
        Me.optOne.AutoSize = True
        Me.optOne.Checked = True
        Me.optOne.Location = New System.Drawing.Point(459, 47)
        Me.optOne.Name = "optOne"
        Me.optOne.Size = New System.Drawing.Size(40, 17)
        Me.optOne.TabIndex = 7
        Me.optOne.TabStop = True
        Me.optOne.Text = ".01"
        Me.optOne.UseVisualStyleBackColor = True
        '
        'optFive
        '
        Me.optFive.AutoSize = True
        Me.optFive.Location = New System.Drawing.Point(413, 47)
        Me.optFive.Name = "optFive"
        Me.optFive.Size = New System.Drawing.Size(40, 17)
        Me.optFive.TabIndex = 6
        Me.optFive.Text = ".05"
        Me.optFive.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(403, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "%"
        '
        'optWhole
        '
        Me.optWhole.AutoSize = True
        Me.optWhole.Location = New System.Drawing.Point(258, 47)
        Me.optWhole.Name = "optWhole"
        Me.optWhole.Size = New System.Drawing.Size(103, 17)
        Me.optWhole.TabIndex = 4
        Me.optWhole.Text = "Whole Number"
        Me.optWhole.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(160, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Round prices to:"
        '
        'optSearchDescription
        '
        Me.optSearchDescription.AutoSize = True
        Me.optSearchDescription.Location = New System.Drawing.Point(359, 84)
        Me.optSearchDescription.Name = "optSearchDescription"
        Me.optSearchDescription.Size = New System.Drawing.Size(84, 17)
        Me.optSearchDescription.TabIndex = 3
        Me.optSearchDescription.TabStop = True
        Me.optSearchDescription.Text = "Description"
        Me.optSearchDescription.UseVisualStyleBackColor = True
        '
        'optSearchNumber
        '
        Me.optSearchNumber.AutoSize = True
        Me.optSearchNumber.Location = New System.Drawing.Point(283, 84)
        Me.optSearchNumber.Name = "optSearchNumber"
        Me.optSearchNumber.Size = New System.Drawing.Size(66, 17)
        Me.optSearchNumber.TabIndex = 2
        Me.optSearchNumber.TabStop = True
        Me.optSearchNumber.Text = "Number"
        Me.optSearchNumber.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(56, 83)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(211, 22)
        Me.txtSearch.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Search:"
        '
        'flxPricing
        '
        Me.flxPricing.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricing.AutoClipboard = True
        Me.flxPricing.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPricing.ColumnInfo = resources.GetString("flxPricing.ColumnInfo")
        Me.flxPricing.ExtendLastCol = True
        Me.flxPricing.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricing.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPricing.Location = New System.Drawing.Point(9, 112)
        Me.flxPricing.Name = "flxPricing"
        Me.flxPricing.Rows.Count = 1
        Me.flxPricing.Rows.DefaultSize = 21
        Me.flxPricing.Size = New System.Drawing.Size(939, 310)
        Me.flxPricing.StyleInfo = resources.GetString("flxPricing.StyleInfo")
        Me.flxPricing.TabIndex = 7
        Me.flxPricing.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(9, 406)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 8
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'flxPricingCopy
        '
        Me.flxPricingCopy.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricingCopy.AutoClipboard = True
        Me.flxPricingCopy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPricingCopy.ColumnInfo = resources.GetString("flxPricingCopy.ColumnInfo")
        Me.flxPricingCopy.ExtendLastCol = True
        Me.flxPricingCopy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricingCopy.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPricingCopy.Location = New System.Drawing.Point(9, 112)
        Me.flxPricingCopy.Name = "flxPricingCopy"
        Me.flxPricingCopy.Rows.Count = 1
        Me.flxPricingCopy.Rows.DefaultSize = 21
        Me.flxPricingCopy.Size = New System.Drawing.Size(679, 232)
        Me.flxPricingCopy.StyleInfo = resources.GetString("flxPricingCopy.StyleInfo")
        Me.flxPricingCopy.TabIndex = 9
        Me.flxPricingCopy.Visible = False
        Me.flxPricingCopy.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgSetMarkup
        '
        Me.tpgSetMarkup.Controls.Add(Me.gbNoPricelistsAvailable)
        Me.tpgSetMarkup.Controls.Add(Me.gbLinkToOtherPricelist)
        Me.tpgSetMarkup.Controls.Add(Me.optLinkToOtherPricelist)
        Me.tpgSetMarkup.Controls.Add(Me.optList)
        Me.tpgSetMarkup.Controls.Add(Me.optMarkup)
        Me.tpgSetMarkup.Controls.Add(Me.gbPricelistType)
        Me.tpgSetMarkup.Location = New System.Drawing.Point(4, 22)
        Me.tpgSetMarkup.Name = "tpgSetMarkup"
        Me.tpgSetMarkup.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSetMarkup.Size = New System.Drawing.Size(997, 434)
        Me.tpgSetMarkup.TabIndex = 0
        Me.tpgSetMarkup.Text = "Price Auto-Update"
        Me.tpgSetMarkup.UseVisualStyleBackColor = True
        '
        'gbNoPricelistsAvailable
        '
        Me.gbNoPricelistsAvailable.Controls.Add(Me.Label12)
        Me.gbNoPricelistsAvailable.Location = New System.Drawing.Point(3, 27)
        Me.gbNoPricelistsAvailable.Name = "gbNoPricelistsAvailable"
        Me.gbNoPricelistsAvailable.Size = New System.Drawing.Size(958, 400)
        Me.gbNoPricelistsAvailable.TabIndex = 13
        Me.gbNoPricelistsAvailable.TabStop = False
        Me.gbNoPricelistsAvailable.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(347, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(277, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "No Price Lists available for the Selected Date Ranges."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbLinkToOtherPricelist
        '
        Me.gbLinkToOtherPricelist.Controls.Add(Me.flxLinkByItems)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.flxLinkByCategory)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.gbLinkSearch)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.chkLinkZeroQty)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.chkLinkPriceIncreaseOnly)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.chkLinkStockReceive)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.gbLinkRoundPrices)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.Label16)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.numLinkMarkupPrice)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.GroupBox7)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.gbItemSelectionMaster)
        Me.gbLinkToOtherPricelist.Controls.Add(Me.gbSelectPricelist)
        Me.gbLinkToOtherPricelist.Location = New System.Drawing.Point(3, 27)
        Me.gbLinkToOtherPricelist.Name = "gbLinkToOtherPricelist"
        Me.gbLinkToOtherPricelist.Size = New System.Drawing.Size(913, 400)
        Me.gbLinkToOtherPricelist.TabIndex = 10
        Me.gbLinkToOtherPricelist.TabStop = False
        Me.gbLinkToOtherPricelist.Visible = False
        '
        'flxLinkByItems
        '
        Me.flxLinkByItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLinkByItems.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLinkByItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLinkByItems.AutoClipboard = True
        Me.flxLinkByItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxLinkByItems.ColumnInfo = resources.GetString("flxLinkByItems.ColumnInfo")
        Me.flxLinkByItems.ExtendLastCol = True
        Me.flxLinkByItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLinkByItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxLinkByItems.Location = New System.Drawing.Point(6, 152)
        Me.flxLinkByItems.Name = "flxLinkByItems"
        Me.flxLinkByItems.Rows.Count = 1
        Me.flxLinkByItems.Rows.DefaultSize = 21
        Me.flxLinkByItems.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.flxLinkByItems.Size = New System.Drawing.Size(899, 240)
        Me.flxLinkByItems.StyleInfo = resources.GetString("flxLinkByItems.StyleInfo")
        Me.flxLinkByItems.TabIndex = 12
        Me.flxLinkByItems.Visible = False
        Me.flxLinkByItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxLinkByCategory
        '
        Me.flxLinkByCategory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLinkByCategory.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLinkByCategory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLinkByCategory.AutoClipboard = True
        Me.flxLinkByCategory.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxLinkByCategory.ColumnInfo = resources.GetString("flxLinkByCategory.ColumnInfo")
        Me.flxLinkByCategory.ExtendLastCol = True
        Me.flxLinkByCategory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLinkByCategory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxLinkByCategory.Location = New System.Drawing.Point(6, 151)
        Me.flxLinkByCategory.Name = "flxLinkByCategory"
        Me.flxLinkByCategory.Rows.Count = 1
        Me.flxLinkByCategory.Rows.DefaultSize = 21
        Me.flxLinkByCategory.Size = New System.Drawing.Size(899, 240)
        Me.flxLinkByCategory.StyleInfo = resources.GetString("flxLinkByCategory.StyleInfo")
        Me.flxLinkByCategory.TabIndex = 11
        Me.flxLinkByCategory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'gbLinkSearch
        '
        Me.gbLinkSearch.Controls.Add(Me.optLinkSearchByDesc)
        Me.gbLinkSearch.Controls.Add(Me.optLinkSearchByNumber)
        Me.gbLinkSearch.Controls.Add(Me.txtLinkSearch)
        Me.gbLinkSearch.Enabled = False
        Me.gbLinkSearch.Location = New System.Drawing.Point(630, 82)
        Me.gbLinkSearch.Name = "gbLinkSearch"
        Me.gbLinkSearch.Size = New System.Drawing.Size(275, 56)
        Me.gbLinkSearch.TabIndex = 10
        Me.gbLinkSearch.TabStop = False
        Me.gbLinkSearch.Text = "Search"
        '
        'optLinkSearchByDesc
        '
        Me.optLinkSearchByDesc.AutoSize = True
        Me.optLinkSearchByDesc.Location = New System.Drawing.Point(186, 31)
        Me.optLinkSearchByDesc.Name = "optLinkSearchByDesc"
        Me.optLinkSearchByDesc.Size = New System.Drawing.Size(84, 17)
        Me.optLinkSearchByDesc.TabIndex = 11
        Me.optLinkSearchByDesc.Text = "Description"
        Me.optLinkSearchByDesc.UseVisualStyleBackColor = True
        '
        'optLinkSearchByNumber
        '
        Me.optLinkSearchByNumber.AutoSize = True
        Me.optLinkSearchByNumber.Checked = True
        Me.optLinkSearchByNumber.Location = New System.Drawing.Point(186, 13)
        Me.optLinkSearchByNumber.Name = "optLinkSearchByNumber"
        Me.optLinkSearchByNumber.Size = New System.Drawing.Size(66, 17)
        Me.optLinkSearchByNumber.TabIndex = 11
        Me.optLinkSearchByNumber.TabStop = True
        Me.optLinkSearchByNumber.Text = "Number"
        Me.optLinkSearchByNumber.UseVisualStyleBackColor = True
        '
        'txtLinkSearch
        '
        Me.txtLinkSearch.Location = New System.Drawing.Point(14, 21)
        Me.txtLinkSearch.Name = "txtLinkSearch"
        Me.txtLinkSearch.Size = New System.Drawing.Size(160, 22)
        Me.txtLinkSearch.TabIndex = 11
        '
        'chkLinkZeroQty
        '
        Me.chkLinkZeroQty.AutoSize = True
        Me.chkLinkZeroQty.Location = New System.Drawing.Point(359, 126)
        Me.chkLinkZeroQty.Name = "chkLinkZeroQty"
        Me.chkLinkZeroQty.Size = New System.Drawing.Size(265, 17)
        Me.chkLinkZeroQty.TabIndex = 9
        Me.chkLinkZeroQty.Text = "Show Zero Price When Zero Quantity On Hand"
        Me.chkLinkZeroQty.UseVisualStyleBackColor = True
        '
        'chkLinkPriceIncreaseOnly
        '
        Me.chkLinkPriceIncreaseOnly.AutoSize = True
        Me.chkLinkPriceIncreaseOnly.Location = New System.Drawing.Point(359, 105)
        Me.chkLinkPriceIncreaseOnly.Name = "chkLinkPriceIncreaseOnly"
        Me.chkLinkPriceIncreaseOnly.Size = New System.Drawing.Size(213, 17)
        Me.chkLinkPriceIncreaseOnly.TabIndex = 8
        Me.chkLinkPriceIncreaseOnly.Text = "Update Prices for Price Increase Only"
        Me.chkLinkPriceIncreaseOnly.UseVisualStyleBackColor = True
        '
        'chkLinkStockReceive
        '
        Me.chkLinkStockReceive.AutoSize = True
        Me.chkLinkStockReceive.Location = New System.Drawing.Point(359, 85)
        Me.chkLinkStockReceive.Name = "chkLinkStockReceive"
        Me.chkLinkStockReceive.Size = New System.Drawing.Size(255, 17)
        Me.chkLinkStockReceive.TabIndex = 7
        Me.chkLinkStockReceive.Text = "Update Selling Price at Time of Stock Receipt"
        Me.chkLinkStockReceive.UseVisualStyleBackColor = True
        '
        'gbLinkRoundPrices
        '
        Me.gbLinkRoundPrices.Controls.Add(Me.optLinkPTThreeZeroOne)
        Me.gbLinkRoundPrices.Controls.Add(Me.optLinkPTZeroOne)
        Me.gbLinkRoundPrices.Controls.Add(Me.optLinkPTZeroFive)
        Me.gbLinkRoundPrices.Controls.Add(Me.optLinkPTFiveZero)
        Me.gbLinkRoundPrices.Controls.Add(Me.optLinkWholeNumber)
        Me.gbLinkRoundPrices.Location = New System.Drawing.Point(5, 85)
        Me.gbLinkRoundPrices.Name = "gbLinkRoundPrices"
        Me.gbLinkRoundPrices.Size = New System.Drawing.Size(340, 53)
        Me.gbLinkRoundPrices.TabIndex = 6
        Me.gbLinkRoundPrices.TabStop = False
        Me.gbLinkRoundPrices.Text = "Round Prices"
        '
        'optLinkPTThreeZeroOne
        '
        Me.optLinkPTThreeZeroOne.AutoSize = True
        Me.optLinkPTThreeZeroOne.Location = New System.Drawing.Point(281, 24)
        Me.optLinkPTThreeZeroOne.Name = "optLinkPTThreeZeroOne"
        Me.optLinkPTThreeZeroOne.Size = New System.Drawing.Size(52, 17)
        Me.optLinkPTThreeZeroOne.TabIndex = 7
        Me.optLinkPTThreeZeroOne.TabStop = True
        Me.optLinkPTThreeZeroOne.Text = ".0001"
        Me.optLinkPTThreeZeroOne.UseVisualStyleBackColor = True
        '
        'optLinkPTZeroOne
        '
        Me.optLinkPTZeroOne.AutoSize = True
        Me.optLinkPTZeroOne.Checked = True
        Me.optLinkPTZeroOne.Location = New System.Drawing.Point(227, 24)
        Me.optLinkPTZeroOne.Name = "optLinkPTZeroOne"
        Me.optLinkPTZeroOne.Size = New System.Drawing.Size(40, 17)
        Me.optLinkPTZeroOne.TabIndex = 9
        Me.optLinkPTZeroOne.TabStop = True
        Me.optLinkPTZeroOne.Text = ".01"
        Me.optLinkPTZeroOne.UseVisualStyleBackColor = True
        '
        'optLinkPTZeroFive
        '
        Me.optLinkPTZeroFive.AutoSize = True
        Me.optLinkPTZeroFive.Location = New System.Drawing.Point(175, 24)
        Me.optLinkPTZeroFive.Name = "optLinkPTZeroFive"
        Me.optLinkPTZeroFive.Size = New System.Drawing.Size(40, 17)
        Me.optLinkPTZeroFive.TabIndex = 8
        Me.optLinkPTZeroFive.Text = ".05"
        Me.optLinkPTZeroFive.UseVisualStyleBackColor = True
        '
        'optLinkPTFiveZero
        '
        Me.optLinkPTFiveZero.AutoSize = True
        Me.optLinkPTFiveZero.Location = New System.Drawing.Point(122, 24)
        Me.optLinkPTFiveZero.Name = "optLinkPTFiveZero"
        Me.optLinkPTFiveZero.Size = New System.Drawing.Size(40, 17)
        Me.optLinkPTFiveZero.TabIndex = 7
        Me.optLinkPTFiveZero.Text = ".50"
        Me.optLinkPTFiveZero.UseVisualStyleBackColor = True
        '
        'optLinkWholeNumber
        '
        Me.optLinkWholeNumber.AutoSize = True
        Me.optLinkWholeNumber.Location = New System.Drawing.Point(10, 24)
        Me.optLinkWholeNumber.Name = "optLinkWholeNumber"
        Me.optLinkWholeNumber.Size = New System.Drawing.Size(103, 17)
        Me.optLinkWholeNumber.TabIndex = 7
        Me.optLinkWholeNumber.Text = "Whole Number"
        Me.optLinkWholeNumber.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(867, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "%"
        '
        'numLinkMarkupPrice
        '
        Me.numLinkMarkupPrice.Location = New System.Drawing.Point(817, 44)
        Me.numLinkMarkupPrice.Name = "numLinkMarkupPrice"
        Me.numLinkMarkupPrice.Size = New System.Drawing.Size(47, 22)
        Me.numLinkMarkupPrice.TabIndex = 3
        Me.numLinkMarkupPrice.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.cboLinkPriceLevel)
        Me.GroupBox7.Controls.Add(Me.lblLinkPriceLevel)
        Me.GroupBox7.Controls.Add(Me.cboLinkPriceLevelType)
        Me.GroupBox7.Controls.Add(Me.lblLinkPriceLevelType)
        Me.GroupBox7.Location = New System.Drawing.Point(492, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(397, 68)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(243, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Item Prices by"
        '
        'cboLinkPriceLevel
        '
        Me.cboLinkPriceLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkPriceLevel.FormattingEnabled = True
        Me.cboLinkPriceLevel.Location = New System.Drawing.Point(117, 38)
        Me.cboLinkPriceLevel.Name = "cboLinkPriceLevel"
        Me.cboLinkPriceLevel.Size = New System.Drawing.Size(121, 21)
        Me.cboLinkPriceLevel.TabIndex = 3
        '
        'lblLinkPriceLevel
        '
        Me.lblLinkPriceLevel.AutoSize = True
        Me.lblLinkPriceLevel.Location = New System.Drawing.Point(7, 40)
        Me.lblLinkPriceLevel.Name = "lblLinkPriceLevel"
        Me.lblLinkPriceLevel.Size = New System.Drawing.Size(104, 13)
        Me.lblLinkPriceLevel.TabIndex = 4
        Me.lblLinkPriceLevel.Text = "This Price Level will"
        '
        'cboLinkPriceLevelType
        '
        Me.cboLinkPriceLevelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkPriceLevelType.FormattingEnabled = True
        Me.cboLinkPriceLevelType.Location = New System.Drawing.Point(117, 14)
        Me.cboLinkPriceLevelType.Name = "cboLinkPriceLevelType"
        Me.cboLinkPriceLevelType.Size = New System.Drawing.Size(121, 21)
        Me.cboLinkPriceLevelType.TabIndex = 3
        '
        'lblLinkPriceLevelType
        '
        Me.lblLinkPriceLevelType.AutoSize = True
        Me.lblLinkPriceLevelType.Location = New System.Drawing.Point(7, 16)
        Me.lblLinkPriceLevelType.Name = "lblLinkPriceLevelType"
        Me.lblLinkPriceLevelType.Size = New System.Drawing.Size(85, 13)
        Me.lblLinkPriceLevelType.TabIndex = 3
        Me.lblLinkPriceLevelType.Text = "Price Level Type"
        '
        'gbItemSelectionMaster
        '
        Me.gbItemSelectionMaster.Controls.Add(Me.gbItemSelectionChild)
        Me.gbItemSelectionMaster.Controls.Add(Me.optLinkByItems)
        Me.gbItemSelectionMaster.Controls.Add(Me.optLinkByCategory)
        Me.gbItemSelectionMaster.Location = New System.Drawing.Point(261, 6)
        Me.gbItemSelectionMaster.Name = "gbItemSelectionMaster"
        Me.gbItemSelectionMaster.Size = New System.Drawing.Size(225, 70)
        Me.gbItemSelectionMaster.TabIndex = 1
        Me.gbItemSelectionMaster.TabStop = False
        '
        'gbItemSelectionChild
        '
        Me.gbItemSelectionChild.Controls.Add(Me.optLinkAllItems)
        Me.gbItemSelectionChild.Controls.Add(Me.optLinkSpecificItems)
        Me.gbItemSelectionChild.Location = New System.Drawing.Point(91, 10)
        Me.gbItemSelectionChild.Name = "gbItemSelectionChild"
        Me.gbItemSelectionChild.Size = New System.Drawing.Size(124, 53)
        Me.gbItemSelectionChild.TabIndex = 3
        Me.gbItemSelectionChild.TabStop = False
        Me.gbItemSelectionChild.Text = "Item Selection"
        '
        'optLinkAllItems
        '
        Me.optLinkAllItems.AutoSize = True
        Me.optLinkAllItems.Location = New System.Drawing.Point(81, 22)
        Me.optLinkAllItems.Name = "optLinkAllItems"
        Me.optLinkAllItems.Size = New System.Drawing.Size(38, 17)
        Me.optLinkAllItems.TabIndex = 3
        Me.optLinkAllItems.Text = "All"
        Me.optLinkAllItems.UseVisualStyleBackColor = True
        '
        'optLinkSpecificItems
        '
        Me.optLinkSpecificItems.AutoSize = True
        Me.optLinkSpecificItems.Checked = True
        Me.optLinkSpecificItems.Location = New System.Drawing.Point(9, 22)
        Me.optLinkSpecificItems.Name = "optLinkSpecificItems"
        Me.optLinkSpecificItems.Size = New System.Drawing.Size(64, 17)
        Me.optLinkSpecificItems.TabIndex = 3
        Me.optLinkSpecificItems.TabStop = True
        Me.optLinkSpecificItems.Text = "Specific"
        Me.optLinkSpecificItems.UseVisualStyleBackColor = True
        '
        'optLinkByItems
        '
        Me.optLinkByItems.AutoSize = True
        Me.optLinkByItems.Location = New System.Drawing.Point(6, 39)
        Me.optLinkByItems.Name = "optLinkByItems"
        Me.optLinkByItems.Size = New System.Drawing.Size(66, 17)
        Me.optLinkByItems.TabIndex = 4
        Me.optLinkByItems.Text = "By Items"
        Me.optLinkByItems.UseVisualStyleBackColor = True
        '
        'optLinkByCategory
        '
        Me.optLinkByCategory.AutoSize = True
        Me.optLinkByCategory.Checked = True
        Me.optLinkByCategory.Location = New System.Drawing.Point(6, 20)
        Me.optLinkByCategory.Name = "optLinkByCategory"
        Me.optLinkByCategory.Size = New System.Drawing.Size(85, 17)
        Me.optLinkByCategory.TabIndex = 3
        Me.optLinkByCategory.TabStop = True
        Me.optLinkByCategory.Text = "By Category"
        Me.optLinkByCategory.UseVisualStyleBackColor = True
        '
        'gbSelectPricelist
        '
        Me.gbSelectPricelist.Controls.Add(Me.cboLinkPricelistDates)
        Me.gbSelectPricelist.Controls.Add(Me.lblLinkPricelistDates)
        Me.gbSelectPricelist.Controls.Add(Me.cboLinkPricelist)
        Me.gbSelectPricelist.Controls.Add(Me.lblSelectPricelist)
        Me.gbSelectPricelist.Location = New System.Drawing.Point(5, 7)
        Me.gbSelectPricelist.Name = "gbSelectPricelist"
        Me.gbSelectPricelist.Size = New System.Drawing.Size(250, 70)
        Me.gbSelectPricelist.TabIndex = 0
        Me.gbSelectPricelist.TabStop = False
        '
        'cboLinkPricelistDates
        '
        Me.cboLinkPricelistDates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkPricelistDates.FormattingEnabled = True
        Me.cboLinkPricelistDates.Location = New System.Drawing.Point(96, 40)
        Me.cboLinkPricelistDates.Name = "cboLinkPricelistDates"
        Me.cboLinkPricelistDates.Size = New System.Drawing.Size(148, 21)
        Me.cboLinkPricelistDates.TabIndex = 13
        '
        'lblLinkPricelistDates
        '
        Me.lblLinkPricelistDates.AutoSize = True
        Me.lblLinkPricelistDates.Location = New System.Drawing.Point(7, 44)
        Me.lblLinkPricelistDates.Name = "lblLinkPricelistDates"
        Me.lblLinkPricelistDates.Size = New System.Drawing.Size(85, 13)
        Me.lblLinkPricelistDates.TabIndex = 2
        Me.lblLinkPricelistDates.Text = "Effective Dates:"
        '
        'cboLinkPricelist
        '
        Me.cboLinkPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkPricelist.FormattingEnabled = True
        Me.cboLinkPricelist.Location = New System.Drawing.Point(96, 12)
        Me.cboLinkPricelist.Name = "cboLinkPricelist"
        Me.cboLinkPricelist.Size = New System.Drawing.Size(148, 21)
        Me.cboLinkPricelist.TabIndex = 1
        '
        'lblSelectPricelist
        '
        Me.lblSelectPricelist.AutoSize = True
        Me.lblSelectPricelist.Location = New System.Drawing.Point(7, 17)
        Me.lblSelectPricelist.Name = "lblSelectPricelist"
        Me.lblSelectPricelist.Size = New System.Drawing.Size(75, 13)
        Me.lblSelectPricelist.TabIndex = 0
        Me.lblSelectPricelist.Text = "Base Pricelist:"
        '
        'optLinkToOtherPricelist
        '
        Me.optLinkToOtherPricelist.AutoSize = True
        Me.optLinkToOtherPricelist.Location = New System.Drawing.Point(262, 8)
        Me.optLinkToOtherPricelist.Name = "optLinkToOtherPricelist"
        Me.optLinkToOtherPricelist.Size = New System.Drawing.Size(129, 17)
        Me.optLinkToOtherPricelist.TabIndex = 3
        Me.optLinkToOtherPricelist.TabStop = True
        Me.optLinkToOtherPricelist.Text = "Link To Base Pricelist"
        Me.optLinkToOtherPricelist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optLinkToOtherPricelist.UseVisualStyleBackColor = True
        '
        'optList
        '
        Me.optList.AutoSize = True
        Me.optList.Checked = True
        Me.optList.Location = New System.Drawing.Point(15, 8)
        Me.optList.Name = "optList"
        Me.optList.Size = New System.Drawing.Size(105, 17)
        Me.optList.TabIndex = 0
        Me.optList.TabStop = True
        Me.optList.Text = "Manual Update"
        Me.optList.UseVisualStyleBackColor = True
        '
        'optMarkup
        '
        Me.optMarkup.AutoSize = True
        Me.optMarkup.Location = New System.Drawing.Point(135, 8)
        Me.optMarkup.Name = "optMarkup"
        Me.optMarkup.Size = New System.Drawing.Size(108, 17)
        Me.optMarkup.TabIndex = 1
        Me.optMarkup.Text = "Markup on Cost"
        Me.optMarkup.UseVisualStyleBackColor = True
        '
        'gbPricelistType
        '
        Me.gbPricelistType.Controls.Add(Me.gbSearch)
        Me.gbPricelistType.Controls.Add(Me.gbItemCost)
        Me.gbPricelistType.Controls.Add(Me.flxPriceListByItem)
        Me.gbPricelistType.Controls.Add(Me.GroupBox3)
        Me.gbPricelistType.Controls.Add(Me.flxPricelistCategory)
        Me.gbPricelistType.Controls.Add(Me.gbRoundPrices)
        Me.gbPricelistType.Controls.Add(Me.chkOnlySellingPriceIncrease)
        Me.gbPricelistType.Controls.Add(Me.chkShowZeroSellingPrice)
        Me.gbPricelistType.Controls.Add(Me.chkUpdateSellingPrice)
        Me.gbPricelistType.Enabled = False
        Me.gbPricelistType.Location = New System.Drawing.Point(3, 27)
        Me.gbPricelistType.Name = "gbPricelistType"
        Me.gbPricelistType.Size = New System.Drawing.Size(899, 400)
        Me.gbPricelistType.TabIndex = 2
        Me.gbPricelistType.TabStop = False
        '
        'gbSearch
        '
        Me.gbSearch.Controls.Add(Me.optMarkupSearchByDesc)
        Me.gbSearch.Controls.Add(Me.optMarkupSearchByNumber)
        Me.gbSearch.Controls.Add(Me.txtMarkupOnCostByItemSearch)
        Me.gbSearch.Enabled = False
        Me.gbSearch.Location = New System.Drawing.Point(610, 83)
        Me.gbSearch.Name = "gbSearch"
        Me.gbSearch.Size = New System.Drawing.Size(283, 53)
        Me.gbSearch.TabIndex = 8
        Me.gbSearch.TabStop = False
        Me.gbSearch.Text = "Search"
        '
        'optMarkupSearchByDesc
        '
        Me.optMarkupSearchByDesc.AutoSize = True
        Me.optMarkupSearchByDesc.Location = New System.Drawing.Point(182, 30)
        Me.optMarkupSearchByDesc.Name = "optMarkupSearchByDesc"
        Me.optMarkupSearchByDesc.Size = New System.Drawing.Size(84, 17)
        Me.optMarkupSearchByDesc.TabIndex = 10
        Me.optMarkupSearchByDesc.Text = "Description"
        Me.optMarkupSearchByDesc.UseVisualStyleBackColor = True
        '
        'optMarkupSearchByNumber
        '
        Me.optMarkupSearchByNumber.AutoSize = True
        Me.optMarkupSearchByNumber.Checked = True
        Me.optMarkupSearchByNumber.Location = New System.Drawing.Point(183, 12)
        Me.optMarkupSearchByNumber.Name = "optMarkupSearchByNumber"
        Me.optMarkupSearchByNumber.Size = New System.Drawing.Size(66, 17)
        Me.optMarkupSearchByNumber.TabIndex = 9
        Me.optMarkupSearchByNumber.TabStop = True
        Me.optMarkupSearchByNumber.Text = "Number"
        Me.optMarkupSearchByNumber.UseVisualStyleBackColor = True
        '
        'txtMarkupOnCostByItemSearch
        '
        Me.txtMarkupOnCostByItemSearch.Location = New System.Drawing.Point(15, 19)
        Me.txtMarkupOnCostByItemSearch.Name = "txtMarkupOnCostByItemSearch"
        Me.txtMarkupOnCostByItemSearch.Size = New System.Drawing.Size(159, 22)
        Me.txtMarkupOnCostByItemSearch.TabIndex = 9
        '
        'gbItemCost
        '
        Me.gbItemCost.Controls.Add(Me.Label11)
        Me.gbItemCost.Controls.Add(Me.numMarkupPrice)
        Me.gbItemCost.Controls.Add(Me.Label10)
        Me.gbItemCost.Controls.Add(Me.cboPriceLevel)
        Me.gbItemCost.Controls.Add(Me.Label9)
        Me.gbItemCost.Controls.Add(Me.cboPriceLevelType)
        Me.gbItemCost.Controls.Add(Me.Label8)
        Me.gbItemCost.Enabled = False
        Me.gbItemCost.Location = New System.Drawing.Point(339, 6)
        Me.gbItemCost.Name = "gbItemCost"
        Me.gbItemCost.Size = New System.Drawing.Size(406, 68)
        Me.gbItemCost.TabIndex = 7
        Me.gbItemCost.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(374, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "%"
        '
        'numMarkupPrice
        '
        Me.numMarkupPrice.Location = New System.Drawing.Point(323, 38)
        Me.numMarkupPrice.Name = "numMarkupPrice"
        Me.numMarkupPrice.Size = New System.Drawing.Size(49, 22)
        Me.numMarkupPrice.TabIndex = 3
        Me.numMarkupPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMarkupPrice.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(244, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Item Prices by"
        '
        'cboPriceLevel
        '
        Me.cboPriceLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceLevel.Enabled = False
        Me.cboPriceLevel.FormattingEnabled = True
        Me.cboPriceLevel.Location = New System.Drawing.Point(119, 39)
        Me.cboPriceLevel.Name = "cboPriceLevel"
        Me.cboPriceLevel.Size = New System.Drawing.Size(121, 21)
        Me.cboPriceLevel.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 39)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "This Price Level will"
        '
        'cboPriceLevelType
        '
        Me.cboPriceLevelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceLevelType.FormattingEnabled = True
        Me.cboPriceLevelType.Location = New System.Drawing.Point(119, 14)
        Me.cboPriceLevelType.Name = "cboPriceLevelType"
        Me.cboPriceLevelType.Size = New System.Drawing.Size(121, 21)
        Me.cboPriceLevelType.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Price Level Type:"
        '
        'flxPriceListByItem
        '
        Me.flxPriceListByItem.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPriceListByItem.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPriceListByItem.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPriceListByItem.AutoClipboard = True
        Me.flxPriceListByItem.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPriceListByItem.ColumnInfo = resources.GetString("flxPriceListByItem.ColumnInfo")
        Me.flxPriceListByItem.ExtendLastCol = True
        Me.flxPriceListByItem.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPriceListByItem.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPriceListByItem.Location = New System.Drawing.Point(11, 142)
        Me.flxPriceListByItem.Name = "flxPriceListByItem"
        Me.flxPriceListByItem.Rows.Count = 1
        Me.flxPriceListByItem.Rows.DefaultSize = 21
        Me.flxPriceListByItem.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.flxPriceListByItem.Size = New System.Drawing.Size(882, 250)
        Me.flxPriceListByItem.StyleInfo = resources.GetString("flxPriceListByItem.StyleInfo")
        Me.flxPriceListByItem.TabIndex = 6
        Me.flxPriceListByItem.Visible = False
        Me.flxPriceListByItem.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.gbItemSelection)
        Me.GroupBox3.Controls.Add(Me.optByItem)
        Me.GroupBox3.Controls.Add(Me.optByCategory)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(316, 68)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'gbItemSelection
        '
        Me.gbItemSelection.Controls.Add(Me.optAllItems)
        Me.gbItemSelection.Controls.Add(Me.optSpecificItems)
        Me.gbItemSelection.Enabled = False
        Me.gbItemSelection.Location = New System.Drawing.Point(102, 10)
        Me.gbItemSelection.Name = "gbItemSelection"
        Me.gbItemSelection.Size = New System.Drawing.Size(200, 49)
        Me.gbItemSelection.TabIndex = 7
        Me.gbItemSelection.TabStop = False
        Me.gbItemSelection.Text = "Item Selection"
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Location = New System.Drawing.Point(117, 21)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(68, 17)
        Me.optAllItems.TabIndex = 1
        Me.optAllItems.Text = "All Items"
        Me.optAllItems.UseVisualStyleBackColor = True
        '
        'optSpecificItems
        '
        Me.optSpecificItems.AutoSize = True
        Me.optSpecificItems.Checked = True
        Me.optSpecificItems.Location = New System.Drawing.Point(18, 21)
        Me.optSpecificItems.Name = "optSpecificItems"
        Me.optSpecificItems.Size = New System.Drawing.Size(94, 17)
        Me.optSpecificItems.TabIndex = 0
        Me.optSpecificItems.TabStop = True
        Me.optSpecificItems.Text = "Specific Items"
        Me.optSpecificItems.UseVisualStyleBackColor = True
        '
        'optByItem
        '
        Me.optByItem.AutoSize = True
        Me.optByItem.Location = New System.Drawing.Point(11, 36)
        Me.optByItem.Name = "optByItem"
        Me.optByItem.Size = New System.Drawing.Size(61, 17)
        Me.optByItem.TabIndex = 1
        Me.optByItem.Text = "By Item"
        Me.optByItem.UseVisualStyleBackColor = True
        '
        'optByCategory
        '
        Me.optByCategory.AutoSize = True
        Me.optByCategory.Checked = True
        Me.optByCategory.Location = New System.Drawing.Point(11, 19)
        Me.optByCategory.Name = "optByCategory"
        Me.optByCategory.Size = New System.Drawing.Size(85, 17)
        Me.optByCategory.TabIndex = 0
        Me.optByCategory.TabStop = True
        Me.optByCategory.Text = "By Category"
        Me.optByCategory.UseVisualStyleBackColor = True
        '
        'flxPricelistCategory
        '
        Me.flxPricelistCategory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricelistCategory.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPricelistCategory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPricelistCategory.AutoClipboard = True
        Me.flxPricelistCategory.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPricelistCategory.ColumnInfo = resources.GetString("flxPricelistCategory.ColumnInfo")
        Me.flxPricelistCategory.ExtendLastCol = True
        Me.flxPricelistCategory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricelistCategory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPricelistCategory.Location = New System.Drawing.Point(12, 142)
        Me.flxPricelistCategory.Name = "flxPricelistCategory"
        Me.flxPricelistCategory.Rows.Count = 1
        Me.flxPricelistCategory.Rows.DefaultSize = 21
        Me.flxPricelistCategory.Size = New System.Drawing.Size(881, 250)
        Me.flxPricelistCategory.StyleInfo = resources.GetString("flxPricelistCategory.StyleInfo")
        Me.flxPricelistCategory.TabIndex = 5
        Me.flxPricelistCategory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'gbRoundPrices
        '
        Me.gbRoundPrices.Controls.Add(Me.optFiftyPL)
        Me.gbRoundPrices.Controls.Add(Me.optZeroOnePL)
        Me.gbRoundPrices.Controls.Add(Me.optOnePL)
        Me.gbRoundPrices.Controls.Add(Me.optFivePL)
        Me.gbRoundPrices.Controls.Add(Me.optWholePL)
        Me.gbRoundPrices.Location = New System.Drawing.Point(11, 81)
        Me.gbRoundPrices.Name = "gbRoundPrices"
        Me.gbRoundPrices.Size = New System.Drawing.Size(317, 55)
        Me.gbRoundPrices.TabIndex = 1
        Me.gbRoundPrices.TabStop = False
        Me.gbRoundPrices.Text = " Round Prices"
        '
        'optFiftyPL
        '
        Me.optFiftyPL.AutoSize = True
        Me.optFiftyPL.Location = New System.Drawing.Point(120, 21)
        Me.optFiftyPL.Name = "optFiftyPL"
        Me.optFiftyPL.Size = New System.Drawing.Size(40, 17)
        Me.optFiftyPL.TabIndex = 1
        Me.optFiftyPL.Text = ".50"
        Me.optFiftyPL.UseVisualStyleBackColor = True
        '
        'optZeroOnePL
        '
        Me.optZeroOnePL.AutoSize = True
        Me.optZeroOnePL.Location = New System.Drawing.Point(258, 21)
        Me.optZeroOnePL.Name = "optZeroOnePL"
        Me.optZeroOnePL.Size = New System.Drawing.Size(52, 17)
        Me.optZeroOnePL.TabIndex = 4
        Me.optZeroOnePL.Text = ".0001"
        Me.optZeroOnePL.UseVisualStyleBackColor = True
        '
        'optOnePL
        '
        Me.optOnePL.AutoSize = True
        Me.optOnePL.Checked = True
        Me.optOnePL.Location = New System.Drawing.Point(212, 21)
        Me.optOnePL.Name = "optOnePL"
        Me.optOnePL.Size = New System.Drawing.Size(40, 17)
        Me.optOnePL.TabIndex = 3
        Me.optOnePL.TabStop = True
        Me.optOnePL.Text = ".01"
        Me.optOnePL.UseVisualStyleBackColor = True
        '
        'optFivePL
        '
        Me.optFivePL.AutoSize = True
        Me.optFivePL.Location = New System.Drawing.Point(166, 21)
        Me.optFivePL.Name = "optFivePL"
        Me.optFivePL.Size = New System.Drawing.Size(40, 17)
        Me.optFivePL.TabIndex = 2
        Me.optFivePL.Text = ".05"
        Me.optFivePL.UseVisualStyleBackColor = True
        '
        'optWholePL
        '
        Me.optWholePL.AutoSize = True
        Me.optWholePL.Location = New System.Drawing.Point(11, 21)
        Me.optWholePL.Name = "optWholePL"
        Me.optWholePL.Size = New System.Drawing.Size(103, 17)
        Me.optWholePL.TabIndex = 0
        Me.optWholePL.Text = "Whole Number"
        Me.optWholePL.UseVisualStyleBackColor = True
        '
        'chkOnlySellingPriceIncrease
        '
        Me.chkOnlySellingPriceIncrease.AutoSize = True
        Me.chkOnlySellingPriceIncrease.Location = New System.Drawing.Point(339, 101)
        Me.chkOnlySellingPriceIncrease.Name = "chkOnlySellingPriceIncrease"
        Me.chkOnlySellingPriceIncrease.Size = New System.Drawing.Size(218, 17)
        Me.chkOnlySellingPriceIncrease.TabIndex = 3
        Me.chkOnlySellingPriceIncrease.Text = "Update Prices for Price Increases Only"
        Me.chkOnlySellingPriceIncrease.UseVisualStyleBackColor = True
        '
        'chkShowZeroSellingPrice
        '
        Me.chkShowZeroSellingPrice.AutoSize = True
        Me.chkShowZeroSellingPrice.Location = New System.Drawing.Point(339, 119)
        Me.chkShowZeroSellingPrice.Name = "chkShowZeroSellingPrice"
        Me.chkShowZeroSellingPrice.Size = New System.Drawing.Size(265, 17)
        Me.chkShowZeroSellingPrice.TabIndex = 4
        Me.chkShowZeroSellingPrice.Text = "Show Zero Price When Zero Quantity On Hand"
        Me.chkShowZeroSellingPrice.UseVisualStyleBackColor = True
        '
        'chkUpdateSellingPrice
        '
        Me.chkUpdateSellingPrice.AutoSize = True
        Me.chkUpdateSellingPrice.Location = New System.Drawing.Point(339, 83)
        Me.chkUpdateSellingPrice.Name = "chkUpdateSellingPrice"
        Me.chkUpdateSellingPrice.Size = New System.Drawing.Size(255, 17)
        Me.chkUpdateSellingPrice.TabIndex = 2
        Me.chkUpdateSellingPrice.Text = "Update Selling Price at Time of Stock Receipt"
        Me.chkUpdateSellingPrice.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.flxPricelistCatBuyout)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(997, 434)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Set Buyout Markup %"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'flxPricelistCatBuyout
        '
        Me.flxPricelistCatBuyout.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricelistCatBuyout.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPricelistCatBuyout.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPricelistCatBuyout.AutoClipboard = True
        Me.flxPricelistCatBuyout.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPricelistCatBuyout.ColumnInfo = resources.GetString("flxPricelistCatBuyout.ColumnInfo")
        Me.flxPricelistCatBuyout.ExtendLastCol = True
        Me.flxPricelistCatBuyout.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricelistCatBuyout.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPricelistCatBuyout.Location = New System.Drawing.Point(6, 6)
        Me.flxPricelistCatBuyout.Name = "flxPricelistCatBuyout"
        Me.flxPricelistCatBuyout.Rows.Count = 20
        Me.flxPricelistCatBuyout.Rows.DefaultSize = 21
        Me.flxPricelistCatBuyout.Size = New System.Drawing.Size(679, 320)
        Me.flxPricelistCatBuyout.StyleInfo = resources.GetString("flxPricelistCatBuyout.StyleInfo")
        Me.flxPricelistCatBuyout.TabIndex = 6
        Me.flxPricelistCatBuyout.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgPromotionalPricing
        '
        Me.tpgPromotionalPricing.Controls.Add(Me.pnlSpecialPricing)
        Me.tpgPromotionalPricing.Location = New System.Drawing.Point(4, 22)
        Me.tpgPromotionalPricing.Name = "tpgPromotionalPricing"
        Me.tpgPromotionalPricing.Size = New System.Drawing.Size(997, 434)
        Me.tpgPromotionalPricing.TabIndex = 3
        Me.tpgPromotionalPricing.Text = "Promotional Pricing"
        Me.tpgPromotionalPricing.UseVisualStyleBackColor = True
        '
        'pnlSpecialPricing
        '
        Me.pnlSpecialPricing.Controls.Add(Me.optPromotionalSearchDescription)
        Me.pnlSpecialPricing.Controls.Add(Me.optPromotionalSearchNumber)
        Me.pnlSpecialPricing.Controls.Add(Me.txtPromotionalSearch)
        Me.pnlSpecialPricing.Controls.Add(Me.lblPromotionalSearch)
        Me.pnlSpecialPricing.Controls.Add(Me.flxSpecialPricing)
        Me.pnlSpecialPricing.Location = New System.Drawing.Point(3, 3)
        Me.pnlSpecialPricing.Name = "pnlSpecialPricing"
        Me.pnlSpecialPricing.Size = New System.Drawing.Size(962, 428)
        Me.pnlSpecialPricing.TabIndex = 0
        '
        'optPromotionalSearchDescription
        '
        Me.optPromotionalSearchDescription.AutoSize = True
        Me.optPromotionalSearchDescription.Location = New System.Drawing.Point(366, 16)
        Me.optPromotionalSearchDescription.Name = "optPromotionalSearchDescription"
        Me.optPromotionalSearchDescription.Size = New System.Drawing.Size(84, 17)
        Me.optPromotionalSearchDescription.TabIndex = 11
        Me.optPromotionalSearchDescription.Text = "Description"
        Me.optPromotionalSearchDescription.UseVisualStyleBackColor = True
        '
        'optPromotionalSearchNumber
        '
        Me.optPromotionalSearchNumber.AutoSize = True
        Me.optPromotionalSearchNumber.Checked = True
        Me.optPromotionalSearchNumber.Location = New System.Drawing.Point(290, 16)
        Me.optPromotionalSearchNumber.Name = "optPromotionalSearchNumber"
        Me.optPromotionalSearchNumber.Size = New System.Drawing.Size(66, 17)
        Me.optPromotionalSearchNumber.TabIndex = 10
        Me.optPromotionalSearchNumber.TabStop = True
        Me.optPromotionalSearchNumber.Text = "Number"
        Me.optPromotionalSearchNumber.UseVisualStyleBackColor = True
        '
        'txtPromotionalSearch
        '
        Me.txtPromotionalSearch.Location = New System.Drawing.Point(63, 15)
        Me.txtPromotionalSearch.Name = "txtPromotionalSearch"
        Me.txtPromotionalSearch.Size = New System.Drawing.Size(211, 22)
        Me.txtPromotionalSearch.TabIndex = 9
        '
        'lblPromotionalSearch
        '
        Me.lblPromotionalSearch.AutoSize = True
        Me.lblPromotionalSearch.Location = New System.Drawing.Point(13, 18)
        Me.lblPromotionalSearch.Name = "lblPromotionalSearch"
        Me.lblPromotionalSearch.Size = New System.Drawing.Size(44, 13)
        Me.lblPromotionalSearch.TabIndex = 12
        Me.lblPromotionalSearch.Text = "Search:"
        '
        'flxSpecialPricing
        '
        Me.flxSpecialPricing.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSpecialPricing.AutoClipboard = True
        Me.flxSpecialPricing.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxSpecialPricing.ColumnInfo = resources.GetString("flxSpecialPricing.ColumnInfo")
        Me.flxSpecialPricing.EditOptions = CType(123, C1.Win.C1FlexGrid.EditFlags)
        Me.flxSpecialPricing.ExtendLastCol = True
        Me.flxSpecialPricing.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSpecialPricing.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSpecialPricing.Location = New System.Drawing.Point(12, 48)
        Me.flxSpecialPricing.Name = "flxSpecialPricing"
        Me.flxSpecialPricing.Rows.Count = 1
        Me.flxSpecialPricing.Rows.DefaultSize = 21
        Me.flxSpecialPricing.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.flxSpecialPricing.Size = New System.Drawing.Size(939, 375)
        Me.flxSpecialPricing.StyleInfo = resources.GetString("flxSpecialPricing.StyleInfo")
        Me.flxSpecialPricing.TabIndex = 8
        Me.flxSpecialPricing.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
        '
        'tpgCashOnTender
        '
        Me.tpgCashOnTender.Controls.Add(Me.pnlCashOnTender)
        Me.tpgCashOnTender.Location = New System.Drawing.Point(4, 22)
        Me.tpgCashOnTender.Name = "tpgCashOnTender"
        Me.tpgCashOnTender.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tpgCashOnTender.Size = New System.Drawing.Size(997, 434)
        Me.tpgCashOnTender.TabIndex = 4
        Me.tpgCashOnTender.Text = "Cash Discount Pricing"
        Me.tpgCashOnTender.UseVisualStyleBackColor = True
        '
        'pnlCashOnTender
        '
        Me.pnlCashOnTender.Controls.Add(Me.optCashOnTenderDescriptionSearch)
        Me.pnlCashOnTender.Controls.Add(Me.optCashOnTenderNumberSearch)
        Me.pnlCashOnTender.Controls.Add(Me.txtCashOnTenderSearch)
        Me.pnlCashOnTender.Controls.Add(Me.lblCashOnTenderSerch)
        Me.pnlCashOnTender.Controls.Add(Me.flxCashOnTender)
        Me.pnlCashOnTender.Location = New System.Drawing.Point(3, 3)
        Me.pnlCashOnTender.Name = "pnlCashOnTender"
        Me.pnlCashOnTender.Size = New System.Drawing.Size(962, 428)
        Me.pnlCashOnTender.TabIndex = 1
        '
        'optCashOnTenderDescriptionSearch
        '
        Me.optCashOnTenderDescriptionSearch.AutoSize = True
        Me.optCashOnTenderDescriptionSearch.Location = New System.Drawing.Point(366, 16)
        Me.optCashOnTenderDescriptionSearch.Name = "optCashOnTenderDescriptionSearch"
        Me.optCashOnTenderDescriptionSearch.Size = New System.Drawing.Size(84, 17)
        Me.optCashOnTenderDescriptionSearch.TabIndex = 11
        Me.optCashOnTenderDescriptionSearch.Text = "Description"
        Me.optCashOnTenderDescriptionSearch.UseVisualStyleBackColor = True
        '
        'optCashOnTenderNumberSearch
        '
        Me.optCashOnTenderNumberSearch.AutoSize = True
        Me.optCashOnTenderNumberSearch.Checked = True
        Me.optCashOnTenderNumberSearch.Location = New System.Drawing.Point(290, 16)
        Me.optCashOnTenderNumberSearch.Name = "optCashOnTenderNumberSearch"
        Me.optCashOnTenderNumberSearch.Size = New System.Drawing.Size(66, 17)
        Me.optCashOnTenderNumberSearch.TabIndex = 10
        Me.optCashOnTenderNumberSearch.TabStop = True
        Me.optCashOnTenderNumberSearch.Text = "Number"
        Me.optCashOnTenderNumberSearch.UseVisualStyleBackColor = True
        '
        'txtCashOnTenderSearch
        '
        Me.txtCashOnTenderSearch.Location = New System.Drawing.Point(63, 15)
        Me.txtCashOnTenderSearch.Name = "txtCashOnTenderSearch"
        Me.txtCashOnTenderSearch.Size = New System.Drawing.Size(211, 22)
        Me.txtCashOnTenderSearch.TabIndex = 9
        '
        'lblCashOnTenderSerch
        '
        Me.lblCashOnTenderSerch.AutoSize = True
        Me.lblCashOnTenderSerch.Location = New System.Drawing.Point(13, 18)
        Me.lblCashOnTenderSerch.Name = "lblCashOnTenderSerch"
        Me.lblCashOnTenderSerch.Size = New System.Drawing.Size(44, 13)
        Me.lblCashOnTenderSerch.TabIndex = 12
        Me.lblCashOnTenderSerch.Text = "Search:"
        '
        'flxCashOnTender
        '
        Me.flxCashOnTender.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCashOnTender.AutoClipboard = True
        Me.flxCashOnTender.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxCashOnTender.ColumnInfo = resources.GetString("flxCashOnTender.ColumnInfo")
        Me.flxCashOnTender.EditOptions = CType(123, C1.Win.C1FlexGrid.EditFlags)
        Me.flxCashOnTender.ExtendLastCol = True
        Me.flxCashOnTender.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxCashOnTender.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxCashOnTender.Location = New System.Drawing.Point(12, 48)
        Me.flxCashOnTender.Name = "flxCashOnTender"
        Me.flxCashOnTender.Rows.Count = 1
        Me.flxCashOnTender.Rows.DefaultSize = 21
        Me.flxCashOnTender.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.flxCashOnTender.Size = New System.Drawing.Size(939, 375)
        Me.flxCashOnTender.StyleInfo = resources.GetString("flxCashOnTender.StyleInfo")
        Me.flxCashOnTender.TabIndex = 8
        Me.flxCashOnTender.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(270, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "prices"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(343, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Only Available to Local Currency Clients Only"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbxPricelistIncTax)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.txtDesc)
        Me.Panel1.Controls.Add(Me.lblItem)
        Me.Panel1.Controls.Add(Me.lblDesc)
        Me.Panel1.Controls.Add(Me.txtItem)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1030, 71)
        Me.Panel1.TabIndex = 0
        '
        'gbxPricelistIncTax
        '
        Me.gbxPricelistIncTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPricelistIncTax.Controls.Add(Me.cboTaxDesc)
        Me.gbxPricelistIncTax.Controls.Add(Me.Label17)
        Me.gbxPricelistIncTax.Controls.Add(Me.cboTaxCode)
        Me.gbxPricelistIncTax.Controls.Add(Me.optPricelistInclTax)
        Me.gbxPricelistIncTax.Controls.Add(Me.optPricelistExclTax)
        Me.gbxPricelistIncTax.Location = New System.Drawing.Point(766, 3)
        Me.gbxPricelistIncTax.Name = "gbxPricelistIncTax"
        Me.gbxPricelistIncTax.Size = New System.Drawing.Size(249, 64)
        Me.gbxPricelistIncTax.TabIndex = 2
        Me.gbxPricelistIncTax.TabStop = False
        Me.gbxPricelistIncTax.Text = "Pricelist Excluding / Including Tax"
        '
        'cboTaxDesc
        '
        Me.cboTaxDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxDesc.FormattingEnabled = True
        Me.cboTaxDesc.Location = New System.Drawing.Point(68, 38)
        Me.cboTaxDesc.Name = "cboTaxDesc"
        Me.cboTaxDesc.Size = New System.Drawing.Size(170, 21)
        Me.cboTaxDesc.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Tax Code:"
        '
        'cboTaxCode
        '
        Me.cboTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCode.FormattingEnabled = True
        Me.cboTaxCode.Location = New System.Drawing.Point(200, 11)
        Me.cboTaxCode.Name = "cboTaxCode"
        Me.cboTaxCode.Size = New System.Drawing.Size(38, 21)
        Me.cboTaxCode.TabIndex = 3
        Me.cboTaxCode.Visible = False
        '
        'optPricelistInclTax
        '
        Me.optPricelistInclTax.AutoSize = True
        Me.optPricelistInclTax.Location = New System.Drawing.Point(105, 17)
        Me.optPricelistInclTax.Name = "optPricelistInclTax"
        Me.optPricelistInclTax.Size = New System.Drawing.Size(74, 17)
        Me.optPricelistInclTax.TabIndex = 1
        Me.optPricelistInclTax.Text = "Including"
        Me.ToolTip1.SetToolTip(Me.optPricelistInclTax, "Setting an Item as a Tax Inclusive Pricelist will Markup on the Cost Price based " & _
                "on the required Margin plus the Default Tax Rate.")
        Me.optPricelistInclTax.UseVisualStyleBackColor = True
        '
        'optPricelistExclTax
        '
        Me.optPricelistExclTax.AutoSize = True
        Me.optPricelistExclTax.Location = New System.Drawing.Point(10, 17)
        Me.optPricelistExclTax.Name = "optPricelistExclTax"
        Me.optPricelistExclTax.Size = New System.Drawing.Size(75, 17)
        Me.optPricelistExclTax.TabIndex = 0
        Me.optPricelistExclTax.Text = "Excluding"
        Me.optPricelistExclTax.UseVisualStyleBackColor = True
        '
        'tsDetails
        '
        Me.tsDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsDetails.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsDetails.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.ToolStripSeparator1, Me.btnDelete, Me.btnSave, Me.btnCancel, Me.ToolStripSeparator2, Me.lblSearch, Me.txtSearchDate, Me.btnSearch})
        Me.tsDetails.Location = New System.Drawing.Point(0, 0)
        Me.tsDetails.Name = "tsDetails"
        Me.tsDetails.Size = New System.Drawing.Size(1028, 27)
        Me.tsDetails.TabIndex = 0
        Me.tsDetails.Text = "ToolStrip3"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 24)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(51, 24)
        Me.btnEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.Text = "Delete"
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(55, 24)
        Me.btnSave.Text = "Save"
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.Delete
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 24)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'lblSearch
        '
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(45, 24)
        Me.lblSearch.Text = "Search:"
        '
        'txtSearchDate
        '
        Me.txtSearchDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchDate.Name = "txtSearchDate"
        Me.txtSearchDate.Size = New System.Drawing.Size(100, 27)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 24)
        Me.btnSearch.Text = "Search"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tsDetails)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1028, 26)
        Me.Panel3.TabIndex = 36
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.pnlDetails)
        Me.Panel6.Controls.Add(Me.pnlMain)
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 71)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1030, 541)
        Me.Panel6.TabIndex = 39
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.Tabbuyoutmarkup)
        Me.pnlDetails.Controls.Add(Me.Panel2)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(0, 139)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(1028, 400)
        Me.pnlDetails.TabIndex = 35
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkInactiveType)
        Me.Panel2.Controls.Add(Me.LabelStart)
        Me.Panel2.Controls.Add(Me.LabelEnd)
        Me.Panel2.Controls.Add(Me.dtpEnd)
        Me.Panel2.Controls.Add(Me.dtpStart)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1028, 38)
        Me.Panel2.TabIndex = 0
        '
        'chkInactiveType
        '
        Me.chkInactiveType.AutoSize = True
        Me.chkInactiveType.Location = New System.Drawing.Point(432, 10)
        Me.chkInactiveType.Name = "chkInactiveType"
        Me.chkInactiveType.Size = New System.Drawing.Size(65, 17)
        Me.chkInactiveType.TabIndex = 2
        Me.chkInactiveType.Text = "Inactive"
        Me.chkInactiveType.UseVisualStyleBackColor = True
        Me.chkInactiveType.Visible = False
        '
        'LabelStart
        '
        Me.LabelStart.AutoSize = True
        Me.LabelStart.Location = New System.Drawing.Point(5, 11)
        Me.LabelStart.Name = "LabelStart"
        Me.LabelStart.Size = New System.Drawing.Size(34, 13)
        Me.LabelStart.TabIndex = 3
        Me.LabelStart.Text = "Start:"
        '
        'LabelEnd
        '
        Me.LabelEnd.AutoSize = True
        Me.LabelEnd.Location = New System.Drawing.Point(224, 11)
        Me.LabelEnd.Name = "LabelEnd"
        Me.LabelEnd.Size = New System.Drawing.Size(30, 13)
        Me.LabelEnd.TabIndex = 0
        Me.LabelEnd.Text = "End:"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(260, 8)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(146, 22)
        Me.dtpEnd.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(45, 8)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(146, 22)
        Me.dtpStart.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.flxValueBased)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 26)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1028, 113)
        Me.pnlMain.TabIndex = 34
        '
        'flxValueBased
        '
        Me.flxValueBased.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxValueBased.AllowEditing = False
        Me.flxValueBased.AutoClipboard = True
        Me.flxValueBased.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxValueBased.ColumnInfo = resources.GetString("flxValueBased.ColumnInfo")
        Me.flxValueBased.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxValueBased.ExtendLastCol = True
        Me.flxValueBased.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxValueBased.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxValueBased.Location = New System.Drawing.Point(0, 0)
        Me.flxValueBased.Name = "flxValueBased"
        Me.flxValueBased.Rows.Count = 1
        Me.flxValueBased.Rows.DefaultSize = 21
        Me.flxValueBased.Size = New System.Drawing.Size(1028, 113)
        Me.flxValueBased.StyleInfo = resources.GetString("flxValueBased.StyleInfo")
        Me.flxValueBased.TabIndex = 0
        Me.flxValueBased.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.Label7)
        Me.pnlBottom.Controls.Add(Me.chkInactiveAll)
        Me.pnlBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 612)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1030, 50)
        Me.pnlBottom.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label7.Location = New System.Drawing.Point(100, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(441, 30)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "If a Pricelist gets Saved with a Gap between Date Ranges, when the System Date fal" & _
            "ls within this Gap, then the Inventory Picker Screen won't Display any Items."
        '
        'chkInactiveAll
        '
        Me.chkInactiveAll.AutoSize = True
        Me.chkInactiveAll.Location = New System.Drawing.Point(12, 13)
        Me.chkInactiveAll.Name = "chkInactiveAll"
        Me.chkInactiveAll.Size = New System.Drawing.Size(65, 17)
        Me.chkInactiveAll.TabIndex = 0
        Me.chkInactiveAll.Text = "Inactive"
        Me.chkInactiveAll.UseVisualStyleBackColor = True
        '
        'frmInvPricelist
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1030, 662)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvPricelist"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pricelist"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tabbuyoutmarkup.ResumeLayout(False)
        Me.tpgCalculateSP.ResumeLayout(False)
        Me.pnlCalculateSP.ResumeLayout(False)
        Me.pnlCalculateSP.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxPricing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxPricingCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSetMarkup.ResumeLayout(False)
        Me.tpgSetMarkup.PerformLayout()
        Me.gbNoPricelistsAvailable.ResumeLayout(False)
        Me.gbNoPricelistsAvailable.PerformLayout()
        Me.gbLinkToOtherPricelist.ResumeLayout(False)
        Me.gbLinkToOtherPricelist.PerformLayout()
        CType(Me.flxLinkByItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxLinkByCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLinkSearch.ResumeLayout(False)
        Me.gbLinkSearch.PerformLayout()
        Me.gbLinkRoundPrices.ResumeLayout(False)
        Me.gbLinkRoundPrices.PerformLayout()
        CType(Me.numLinkMarkupPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.gbItemSelectionMaster.ResumeLayout(False)
        Me.gbItemSelectionMaster.PerformLayout()
        Me.gbItemSelectionChild.ResumeLayout(False)
        Me.gbItemSelectionChild.PerformLayout()
        Me.gbSelectPricelist.ResumeLayout(False)
        Me.gbSelectPricelist.PerformLayout()
        Me.gbPricelistType.ResumeLayout(False)
        Me.gbPricelistType.PerformLayout()
        Me.gbSearch.ResumeLayout(False)
        Me.gbSearch.PerformLayout()
        Me.gbItemCost.ResumeLayout(False)
        Me.gbItemCost.PerformLayout()
        CType(Me.numMarkupPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxPriceListByItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbItemSelection.ResumeLayout(False)
        Me.gbItemSelection.PerformLayout()
        CType(Me.flxPricelistCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRoundPrices.ResumeLayout(False)
        Me.gbRoundPrices.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.flxPricelistCatBuyout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgPromotionalPricing.ResumeLayout(False)
        Me.pnlSpecialPricing.ResumeLayout(False)
        Me.pnlSpecialPricing.PerformLayout()
        CType(Me.flxSpecialPricing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgCashOnTender.ResumeLayout(False)
        Me.pnlCashOnTender.ResumeLayout(False)
        Me.pnlCashOnTender.PerformLayout()
        CType(Me.flxCashOnTender, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbxPricelistIncTax.ResumeLayout(False)
        Me.gbxPricelistIncTax.PerformLayout()
        Me.tsDetails.ResumeLayout(False)
        Me.tsDetails.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.flxValueBased, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
