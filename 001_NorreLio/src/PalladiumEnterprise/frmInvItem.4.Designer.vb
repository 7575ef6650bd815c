Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvItem))
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Sub:"
        '
        'cboSubCategory
        '
        Me.cboSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubCategory.DropDownWidth = 350
        Me.cboSubCategory.FormattingEnabled = True
        Me.cboSubCategory.Location = New System.Drawing.Point(70, 45)
        Me.cboSubCategory.Name = "cboSubCategory"
        Me.cboSubCategory.Size = New System.Drawing.Size(211, 21)
        Me.cboSubCategory.TabIndex = 2
        '
        'lblCategoryReq
        '
        Me.lblCategoryReq.AutoSize = True
        Me.lblCategoryReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoryReq.ForeColor = System.Drawing.Color.Red
        Me.lblCategoryReq.Location = New System.Drawing.Point(6, 21)
        Me.lblCategoryReq.Name = "lblCategoryReq"
        Me.lblCategoryReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCategoryReq.TabIndex = 7
        Me.lblCategoryReq.Text = "*"
        Me.lblCategoryReq.Visible = False
        '
        'cmdCategory
        '
        Me.cmdCategory.Image = CType(resources.GetObject("cmdCategory.Image"), System.Drawing.Image)
        Me.cmdCategory.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCategory.Location = New System.Drawing.Point(287, 18)
        Me.cmdCategory.Name = "cmdCategory"
        Me.cmdCategory.Size = New System.Drawing.Size(27, 21)
        Me.cmdCategory.TabIndex = 1
        Me.cmdCategory.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.DropDownWidth = 350
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(70, 18)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(211, 21)
        Me.cboCategory.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Main:"
        '
        'gbxItemControl
        '
        Me.gbxItemControl.Controls.Add(Me.chkAllowChgSellingPrice)
        Me.gbxItemControl.Controls.Add(Me.chkInclInvForecast)
        Me.gbxItemControl.Controls.Add(Me.chkPalletItem)
        Me.gbxItemControl.Controls.Add(Me.Label245)
        Me.gbxItemControl.Controls.Add(Me.cboDecimalQuantity)
        Me.gbxItemControl.Controls.Add(Me.nudDefSaleQty)
        Me.gbxItemControl.Controls.Add(Me.Label133)
        Me.gbxItemControl.Controls.Add(Me.nudRepairCharge)
        Me.gbxItemControl.Controls.Add(Me.Label30)
        Me.gbxItemControl.Controls.Add(Me.nudStandardCost)
        Me.gbxItemControl.Controls.Add(Me.lblStandardCost)
        Me.gbxItemControl.Location = New System.Drawing.Point(432, 61)
        Me.gbxItemControl.Name = "gbxItemControl"
        Me.gbxItemControl.Size = New System.Drawing.Size(338, 176)
        Me.gbxItemControl.TabIndex = 6
        Me.gbxItemControl.TabStop = False
        Me.gbxItemControl.Text = "Item Control / Settings"
        '
        'chkAllowChgSellingPrice
        '
        Me.chkAllowChgSellingPrice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowChgSellingPrice.Checked = True
        Me.chkAllowChgSellingPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowChgSellingPrice.Location = New System.Drawing.Point(7, 150)
        Me.chkAllowChgSellingPrice.Name = "chkAllowChgSellingPrice"
        Me.chkAllowChgSellingPrice.Size = New System.Drawing.Size(318, 17)
        Me.chkAllowChgSellingPrice.TabIndex = 6
        Me.chkAllowChgSellingPrice.Text = "Allow Non-Administrative Users to Change Selling Price"
        Me.chkAllowChgSellingPrice.UseVisualStyleBackColor = True
        '
        'chkInclInvForecast
        '
        Me.chkInclInvForecast.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInclInvForecast.Location = New System.Drawing.Point(176, 128)
        Me.chkInclInvForecast.Name = "chkInclInvForecast"
        Me.chkInclInvForecast.Size = New System.Drawing.Size(149, 17)
        Me.chkInclInvForecast.TabIndex = 5
        Me.chkInclInvForecast.Text = "Inventory Forecast Item:"
        Me.ToolTip1.SetToolTip(Me.chkInclInvForecast, "Use in Inventory Forecasting")
        Me.chkInclInvForecast.UseVisualStyleBackColor = True
        '
        'chkPalletItem
        '
        Me.chkPalletItem.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPalletItem.Location = New System.Drawing.Point(7, 128)
        Me.chkPalletItem.Name = "chkPalletItem"
        Me.chkPalletItem.Size = New System.Drawing.Size(145, 17)
        Me.chkPalletItem.TabIndex = 4
        Me.chkPalletItem.Text = "Pallet Item:"
        Me.ToolTip1.SetToolTip(Me.chkPalletItem, "The Pallet Item Function is used in Delivery Cost Calculations")
        Me.chkPalletItem.UseVisualStyleBackColor = True
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(8, 104)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(126, 13)
        Me.Label245.TabIndex = 10
        Me.Label245.Text = "Sales Decimal Quantity:"
        '
        'cboDecimalQuantity
        '
        Me.cboDecimalQuantity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDecimalQuantity.FormattingEnabled = True
        Me.cboDecimalQuantity.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cboDecimalQuantity.Location = New System.Drawing.Point(138, 101)
        Me.cboDecimalQuantity.Name = "cboDecimalQuantity"
        Me.cboDecimalQuantity.Size = New System.Drawing.Size(59, 21)
        Me.cboDecimalQuantity.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboDecimalQuantity, "Default Decimal Quantity for All New Sale Documents")
        '
        'nudDefSaleQty
        '
        Me.nudDefSaleQty.DecimalPlaces = 2
        Me.nudDefSaleQty.Location = New System.Drawing.Point(138, 47)
        Me.nudDefSaleQty.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDefSaleQty.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudDefSaleQty.Name = "nudDefSaleQty"
        Me.nudDefSaleQty.Size = New System.Drawing.Size(96, 22)
        Me.nudDefSaleQty.TabIndex = 1
        Me.nudDefSaleQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDefSaleQty.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.nudDefSaleQty, "Default Sale Quantity for All New Sale Documents")
        Me.nudDefSaleQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(8, 49)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(119, 13)
        Me.Label133.TabIndex = 8
        Me.Label133.Text = "Default Sale Quantity:"
        '
        'nudRepairCharge
        '
        Me.nudRepairCharge.DecimalPlaces = 4
        Me.nudRepairCharge.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRepairCharge.Location = New System.Drawing.Point(138, 74)
        Me.nudRepairCharge.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudRepairCharge.Name = "nudRepairCharge"
        Me.nudRepairCharge.Size = New System.Drawing.Size(96, 22)
        Me.nudRepairCharge.TabIndex = 2
        Me.nudRepairCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRepairCharge.ThousandsSeparator = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(109, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Repair Cost Charge:"
        '
        'nudStandardCost
        '
        Me.nudStandardCost.DecimalPlaces = 4
        Me.nudStandardCost.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudStandardCost.Location = New System.Drawing.Point(138, 20)
        Me.nudStandardCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudStandardCost.Name = "nudStandardCost"
        Me.nudStandardCost.Size = New System.Drawing.Size(96, 22)
        Me.nudStandardCost.TabIndex = 0
        Me.nudStandardCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudStandardCost.ThousandsSeparator = True
        '
        'lblStandardCost
        '
        Me.lblStandardCost.AutoSize = True
        Me.lblStandardCost.Location = New System.Drawing.Point(8, 22)
        Me.lblStandardCost.Name = "lblStandardCost"
        Me.lblStandardCost.Size = New System.Drawing.Size(83, 13)
        Me.lblStandardCost.TabIndex = 7
        Me.lblStandardCost.Text = "Standard Cost:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optBuyout)
        Me.GroupBox1.Controls.Add(Me.optItem)
        Me.GroupBox1.Controls.Add(Me.optService)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(82, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Item Type"
        '
        'optBuyout
        '
        Me.optBuyout.AutoSize = True
        Me.optBuyout.Location = New System.Drawing.Point(15, 74)
        Me.optBuyout.Name = "optBuyout"
        Me.optBuyout.Size = New System.Drawing.Size(61, 17)
        Me.optBuyout.TabIndex = 2
        Me.optBuyout.Text = "Buyout"
        Me.optBuyout.UseVisualStyleBackColor = True
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Checked = True
        Me.optItem.Location = New System.Drawing.Point(15, 20)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(47, 17)
        Me.optItem.TabIndex = 0
        Me.optItem.TabStop = True
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(15, 47)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(60, 17)
        Me.optService.TabIndex = 1
        Me.optService.Text = "Service"
        Me.optService.UseVisualStyleBackColor = True
        '
        'gbxAirSettings
        '
        Me.gbxAirSettings.Controls.Add(Me.txtAirVoucherCode)
        Me.gbxAirSettings.Controls.Add(Me.chkAirVoucherLink)
        Me.gbxAirSettings.Controls.Add(Me.lblAirVoucherCodeRequired)
        Me.gbxAirSettings.Controls.Add(Me.cmdAirVoucher)
        Me.gbxAirSettings.Location = New System.Drawing.Point(9, 172)
        Me.gbxAirSettings.Name = "gbxAirSettings"
        Me.gbxAirSettings.Size = New System.Drawing.Size(417, 49)
        Me.gbxAirSettings.TabIndex = 3
        Me.gbxAirSettings.TabStop = False
        Me.gbxAirSettings.Text = "#Air# Mapping"
        '
        'txtAirVoucherCode
        '
        Me.txtAirVoucherCode.Location = New System.Drawing.Point(175, 18)
        Me.txtAirVoucherCode.MaxLength = 15
        Me.txtAirVoucherCode.Name = "txtAirVoucherCode"
        Me.txtAirVoucherCode.ReadOnly = True
        Me.txtAirVoucherCode.Size = New System.Drawing.Size(194, 22)
        Me.txtAirVoucherCode.TabIndex = 3
        '
        'chkAirVoucherLink
        '
        Me.chkAirVoucherLink.AutoSize = True
        Me.chkAirVoucherLink.Location = New System.Drawing.Point(15, 20)
        Me.chkAirVoucherLink.Name = "chkAirVoucherLink"
        Me.chkAirVoucherLink.Size = New System.Drawing.Size(54, 17)
        Me.chkAirVoucherLink.TabIndex = 0
        Me.chkAirVoucherLink.Text = "#Air#"
        Me.chkAirVoucherLink.UseVisualStyleBackColor = True
        '
        'lblAirVoucherCodeRequired
        '
        Me.lblAirVoucherCodeRequired.AutoSize = True
        Me.lblAirVoucherCodeRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAirVoucherCodeRequired.ForeColor = System.Drawing.Color.Red
        Me.lblAirVoucherCodeRequired.Location = New System.Drawing.Point(160, 16)
        Me.lblAirVoucherCodeRequired.Name = "lblAirVoucherCodeRequired"
        Me.lblAirVoucherCodeRequired.Size = New System.Drawing.Size(12, 13)
        Me.lblAirVoucherCodeRequired.TabIndex = 2
        Me.lblAirVoucherCodeRequired.Text = "*"
        Me.lblAirVoucherCodeRequired.Visible = False
        '
        'cmdAirVoucher
        '
        Me.cmdAirVoucher.Enabled = False
        Me.cmdAirVoucher.Image = CType(resources.GetObject("cmdAirVoucher.Image"), System.Drawing.Image)
        Me.cmdAirVoucher.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAirVoucher.Location = New System.Drawing.Point(375, 18)
        Me.cmdAirVoucher.Name = "cmdAirVoucher"
        Me.cmdAirVoucher.Size = New System.Drawing.Size(27, 21)
        Me.cmdAirVoucher.TabIndex = 1
        Me.cmdAirVoucher.UseVisualStyleBackColor = True
        '
        'gbxUnits
        '
        Me.gbxUnits.Controls.Add(Me.lblBSUReq)
        Me.gbxUnits.Controls.Add(Me.lblSUReq)
        Me.gbxUnits.Controls.Add(Me.lblBUReq)
        Me.gbxUnits.Controls.Add(Me.Label24)
        Me.gbxUnits.Controls.Add(Me.nudSellFromStock)
        Me.gbxUnits.Controls.Add(Me.Label25)
        Me.gbxUnits.Controls.Add(Me.txtSellUnits)
        Me.gbxUnits.Controls.Add(Me.Label26)
        Me.gbxUnits.Controls.Add(Me.Label22)
        Me.gbxUnits.Controls.Add(Me.nudBuyToStock)
        Me.gbxUnits.Controls.Add(Me.Label21)
        Me.gbxUnits.Controls.Add(Me.txtBuyUnits)
        Me.gbxUnits.Controls.Add(Me.txtStockUnits)
        Me.gbxUnits.Controls.Add(Me.Label20)
        Me.gbxUnits.Controls.Add(Me.Label19)
        Me.gbxUnits.Location = New System.Drawing.Point(9, 221)
        Me.gbxUnits.Name = "gbxUnits"
        Me.gbxUnits.Size = New System.Drawing.Size(417, 99)
        Me.gbxUnits.TabIndex = 4
        Me.gbxUnits.TabStop = False
        Me.gbxUnits.Text = "Units"
        '
        'lblBSUReq
        '
        Me.lblBSUReq.AutoSize = True
        Me.lblBSUReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSUReq.ForeColor = System.Drawing.Color.Red
        Me.lblBSUReq.Location = New System.Drawing.Point(7, 17)
        Me.lblBSUReq.Name = "lblBSUReq"
        Me.lblBSUReq.Size = New System.Drawing.Size(12, 13)
        Me.lblBSUReq.TabIndex = 42
        Me.lblBSUReq.Text = "*"
        Me.lblBSUReq.Visible = False
        '
        'lblSUReq
        '
        Me.lblSUReq.AutoSize = True
        Me.lblSUReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUReq.ForeColor = System.Drawing.Color.Red
        Me.lblSUReq.Location = New System.Drawing.Point(7, 73)
        Me.lblSUReq.Name = "lblSUReq"
        Me.lblSUReq.Size = New System.Drawing.Size(12, 13)
        Me.lblSUReq.TabIndex = 41
        Me.lblSUReq.Text = "*"
        Me.lblSUReq.Visible = False
        '
        'lblBUReq
        '
        Me.lblBUReq.AutoSize = True
        Me.lblBUReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBUReq.ForeColor = System.Drawing.Color.Red
        Me.lblBUReq.Location = New System.Drawing.Point(7, 45)
        Me.lblBUReq.Name = "lblBUReq"
        Me.lblBUReq.Size = New System.Drawing.Size(12, 13)
        Me.lblBUReq.TabIndex = 40
        Me.lblBUReq.Text = "*"
        Me.lblBUReq.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(273, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 13)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Stock Units"
        '
        'nudSellFromStock
        '
        Me.nudSellFromStock.DecimalPlaces = 2
        Me.nudSellFromStock.Location = New System.Drawing.Point(183, 71)
        Me.nudSellFromStock.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudSellFromStock.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudSellFromStock.Name = "nudSellFromStock"
        Me.nudSellFromStock.Size = New System.Drawing.Size(84, 22)
        Me.nudSellFromStock.TabIndex = 5
        Me.nudSellFromStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudSellFromStock.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(130, 73)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(45, 13)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = "1 Sell ="
        '
        'txtSellUnits
        '
        Me.txtSellUnits.Location = New System.Drawing.Point(62, 70)
        Me.txtSellUnits.MaxLength = 15
        Me.txtSellUnits.Name = "txtSellUnits"
        Me.txtSellUnits.Size = New System.Drawing.Size(61, 22)
        Me.txtSellUnits.TabIndex = 4
        Me.txtSellUnits.Text = "EA"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(18, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(28, 13)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "Sell:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(273, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 13)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "Stock Units"
        '
        'nudBuyToStock
        '
        Me.nudBuyToStock.DecimalPlaces = 2
        Me.nudBuyToStock.Location = New System.Drawing.Point(183, 43)
        Me.nudBuyToStock.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudBuyToStock.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudBuyToStock.Name = "nudBuyToStock"
        Me.nudBuyToStock.Size = New System.Drawing.Size(84, 22)
        Me.nudBuyToStock.TabIndex = 2
        Me.nudBuyToStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudBuyToStock.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(130, 45)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "1 Buy ="
        '
        'txtBuyUnits
        '
        Me.txtBuyUnits.Location = New System.Drawing.Point(62, 42)
        Me.txtBuyUnits.MaxLength = 15
        Me.txtBuyUnits.Name = "txtBuyUnits"
        Me.txtBuyUnits.Size = New System.Drawing.Size(61, 22)
        Me.txtBuyUnits.TabIndex = 1
        Me.txtBuyUnits.Text = "EA"
        '
        'txtStockUnits
        '
        Me.txtStockUnits.Location = New System.Drawing.Point(62, 14)
        Me.txtStockUnits.MaxLength = 15
        Me.txtStockUnits.Name = "txtStockUnits"
        Me.txtStockUnits.Size = New System.Drawing.Size(61, 22)
        Me.txtStockUnits.TabIndex = 0
        Me.txtStockUnits.Text = "EA"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(18, 45)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(28, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Buy:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Stock:"
        '
        'gbxSerialType
        '
        Me.gbxSerialType.Controls.Add(Me.chkSerialTypes)
        Me.gbxSerialType.Controls.Add(Me.lblSNReq)
        Me.gbxSerialType.Controls.Add(Me.cmdSerialType)
        Me.gbxSerialType.Controls.Add(Me.cboSerialType)
        Me.gbxSerialType.Location = New System.Drawing.Point(9, 172)
        Me.gbxSerialType.Name = "gbxSerialType"
        Me.gbxSerialType.Size = New System.Drawing.Size(417, 49)
        Me.gbxSerialType.TabIndex = 2
        Me.gbxSerialType.TabStop = False
        Me.gbxSerialType.Text = "Serial / Lot Settings"
        '
        'chkSerialTypes
        '
        Me.chkSerialTypes.AutoSize = True
        Me.chkSerialTypes.Location = New System.Drawing.Point(15, 20)
        Me.chkSerialTypes.Name = "chkSerialTypes"
        Me.chkSerialTypes.Size = New System.Drawing.Size(131, 17)
        Me.chkSerialTypes.TabIndex = 0
        Me.chkSerialTypes.Text = "Serial / Lot Item Type"
        Me.chkSerialTypes.UseVisualStyleBackColor = True
        '
        'lblSNReq
        '
        Me.lblSNReq.AutoSize = True
        Me.lblSNReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSNReq.ForeColor = System.Drawing.Color.Red
        Me.lblSNReq.Location = New System.Drawing.Point(160, 16)
        Me.lblSNReq.Name = "lblSNReq"
        Me.lblSNReq.Size = New System.Drawing.Size(12, 13)
        Me.lblSNReq.TabIndex = 36
        Me.lblSNReq.Text = "*"
        Me.lblSNReq.Visible = False
        '
        'cmdSerialType
        '
        Me.cmdSerialType.Enabled = False
        Me.cmdSerialType.Image = CType(resources.GetObject("cmdSerialType.Image"), System.Drawing.Image)
        Me.cmdSerialType.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSerialType.Location = New System.Drawing.Point(375, 18)
        Me.cmdSerialType.Name = "cmdSerialType"
        Me.cmdSerialType.Size = New System.Drawing.Size(27, 21)
        Me.cmdSerialType.TabIndex = 2
        Me.cmdSerialType.UseVisualStyleBackColor = True
        '
        'cboSerialType
        '
        Me.cboSerialType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSerialType.Enabled = False
        Me.cboSerialType.FormattingEnabled = True
        Me.cboSerialType.Location = New System.Drawing.Point(175, 18)
        Me.cboSerialType.MaxDropDownItems = 20
        Me.cboSerialType.Name = "cboSerialType"
        Me.cboSerialType.Size = New System.Drawing.Size(194, 21)
        Me.cboSerialType.TabIndex = 1
        '
        'tpgVendors
        '
        Me.tpgVendors.Controls.Add(Me.Panel5)
        Me.tpgVendors.Controls.Add(Me.Panel4)
        Me.tpgVendors.Controls.Add(Me.Panel1)
        Me.tpgVendors.Location = New System.Drawing.Point(4, 40)
        Me.tpgVendors.Name = "tpgVendors"
        Me.tpgVendors.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgVendors.Size = New System.Drawing.Size(1229, 426)
        Me.tpgVendors.TabIndex = 15
        Me.tpgVendors.Text = "#Vend#s"
        Me.tpgVendors.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.flxItemVendors)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 30)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1223, 357)
        Me.Panel5.TabIndex = 5
        '
        'flxItemVendors
        '
        Me.flxItemVendors.AllowDelete = True
        Me.flxItemVendors.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemVendors.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemVendors.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemVendors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemVendors.ColumnInfo = resources.GetString("flxItemVendors.ColumnInfo")
        Me.flxItemVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemVendors.ExtendLastCol = True
        Me.flxItemVendors.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItemVendors.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemVendors.Location = New System.Drawing.Point(0, 0)
        Me.flxItemVendors.Name = "flxItemVendors"
        Me.flxItemVendors.Rows.Count = 1
        Me.flxItemVendors.Rows.DefaultSize = 21
        Me.flxItemVendors.Size = New System.Drawing.Size(1223, 357)
        Me.flxItemVendors.StyleInfo = resources.GetString("flxItemVendors.StyleInfo")
        Me.flxItemVendors.TabIndex = 2
        Me.flxItemVendors.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ToolStrip1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1223, 27)
        Me.Panel4.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.ToolStripSeparator1, Me.btnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1223, 27)
        Me.ToolStrip1.TabIndex = 0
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblVend)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 387)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1223, 36)
        Me.Panel1.TabIndex = 4
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Location = New System.Drawing.Point(3, 12)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(258, 13)
        Me.lblVend.TabIndex = 0
        Me.lblVend.Text = "#Vend#s That Normally Supply This Item / Service"
        '
        'tpgCustomers
        '
        Me.tpgCustomers.Controls.Add(Me.flxItemCustomers)
        Me.tpgCustomers.Controls.Add(Me.Panel7)
        Me.tpgCustomers.Location = New System.Drawing.Point(4, 40)
        Me.tpgCustomers.Name = "tpgCustomers"
        Me.tpgCustomers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCustomers.Size = New System.Drawing.Size(1229, 426)
        Me.tpgCustomers.TabIndex = 24
        Me.tpgCustomers.Text = "#Cust# Items"
        Me.tpgCustomers.UseVisualStyleBackColor = True
        '
        'flxItemCustomers
        '
        Me.flxItemCustomers.AllowDelete = True
        Me.flxItemCustomers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemCustomers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemCustomers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemCustomers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemCustomers.ColumnInfo = resources.GetString("flxItemCustomers.ColumnInfo")
        Me.flxItemCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemCustomers.ExtendLastCol = True
        Me.flxItemCustomers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItemCustomers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemCustomers.Location = New System.Drawing.Point(3, 30)
        Me.flxItemCustomers.Name = "flxItemCustomers"
        Me.flxItemCustomers.Rows.Count = 1
        Me.flxItemCustomers.Rows.DefaultSize = 21
        Me.flxItemCustomers.Size = New System.Drawing.Size(1223, 393)
        Me.flxItemCustomers.StyleInfo = resources.GetString("flxItemCustomers.StyleInfo")
        Me.flxItemCustomers.TabIndex = 3
        Me.flxItemCustomers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.ToolStrip4)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1223, 27)
        Me.Panel7.TabIndex = 1
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewCustItem, Me.ToolStripSeparator7, Me.btnDeleteCustItem})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(1223, 27)
        Me.ToolStrip4.TabIndex = 0
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'btnNewCustItem
        '
        Me.btnNewCustItem.Image = My.Resources.Resources._New
        Me.btnNewCustItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewCustItem.Name = "btnNewCustItem"
        Me.btnNewCustItem.Size = New System.Drawing.Size(55, 24)
        Me.btnNewCustItem.Text = "New"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'btnDeleteCustItem
        '
        Me.btnDeleteCustItem.Image = My.Resources.Resources.Delete
        Me.btnDeleteCustItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteCustItem.Name = "btnDeleteCustItem"
        Me.btnDeleteCustItem.Size = New System.Drawing.Size(64, 24)
        Me.btnDeleteCustItem.Text = "Delete"
        '
        'tpgPricing
        '
        Me.tpgPricing.Controls.Add(Me.flxPricing)
        Me.tpgPricing.Location = New System.Drawing.Point(4, 40)
        Me.tpgPricing.Name = "tpgPricing"
        Me.tpgPricing.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgPricing.Size = New System.Drawing.Size(1229, 426)
        Me.tpgPricing.TabIndex = 11
        Me.tpgPricing.Text = "Pricing"
        Me.tpgPricing.UseVisualStyleBackColor = True
        '
        'flxPricing
        '
        Me.flxPricing.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricing.AutoClipboard = True
        Me.flxPricing.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPricing.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.flxPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPricing.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricing.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPricing.Location = New System.Drawing.Point(10, 10)
        Me.flxPricing.Name = "flxPricing"
        Me.flxPricing.Rows.Count = 1
        Me.flxPricing.Rows.DefaultSize = 21
        Me.flxPricing.Size = New System.Drawing.Size(1209, 406)
        Me.flxPricing.StyleInfo = resources.GetString("flxPricing.StyleInfo")
        Me.flxPricing.TabIndex = 0
        Me.flxPricing.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgLocation
        '
        Me.tpgLocation.Controls.Add(Me.fgAcctSetLoc)
        Me.tpgLocation.Controls.Add(Me.Panel9)
        Me.tpgLocation.Controls.Add(Me.pnlWHInfo)
        Me.tpgLocation.Location = New System.Drawing.Point(4, 40)
        Me.tpgLocation.Name = "tpgLocation"
        Me.tpgLocation.Size = New System.Drawing.Size(1229, 426)
        Me.tpgLocation.TabIndex = 22
        Me.tpgLocation.Text = "Location"
        Me.tpgLocation.UseVisualStyleBackColor = True
        '
        'fgAcctSetLoc
        '
        Me.fgAcctSetLoc.AllowDelete = True
        Me.fgAcctSetLoc.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgAcctSetLoc.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.fgAcctSetLoc.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgAcctSetLoc.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgAcctSetLoc.ColumnInfo = resources.GetString("fgAcctSetLoc.ColumnInfo")
        Me.fgAcctSetLoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgAcctSetLoc.ExtendLastCol = True
        Me.fgAcctSetLoc.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgAcctSetLoc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgAcctSetLoc.Location = New System.Drawing.Point(0, 27)
        Me.fgAcctSetLoc.Name = "fgAcctSetLoc"
        Me.fgAcctSetLoc.Rows.Count = 1
        Me.fgAcctSetLoc.Rows.DefaultSize = 21
        Me.fgAcctSetLoc.Size = New System.Drawing.Size(1229, 399)
        Me.fgAcctSetLoc.StyleInfo = resources.GetString("fgAcctSetLoc.StyleInfo")
        Me.fgAcctSetLoc.TabIndex = 6
        Me.fgAcctSetLoc.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.ToolStrip5)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1229, 27)
        Me.Panel9.TabIndex = 9
        '
        'ToolStrip5
        '
        Me.ToolStrip5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblDefLocReq, Me.lblDefault, Me.cboDefaultLoc, Me.ToolStripLabel3})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(1229, 27)
        Me.ToolStrip5.TabIndex = 0
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'lblDefLocReq
        '
        Me.lblDefLocReq.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefLocReq.ForeColor = System.Drawing.Color.Red
        Me.lblDefLocReq.Name = "lblDefLocReq"
        Me.lblDefLocReq.Size = New System.Drawing.Size(12, 24)
        Me.lblDefLocReq.Text = "*"
        Me.lblDefLocReq.Visible = False
        '
        'lblDefault
        '
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(48, 24)
        Me.lblDefault.Text = "Default:"
        '
        'cboDefaultLoc
        '
        Me.cboDefaultLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultLoc.DropDownWidth = 230
        Me.cboDefaultLoc.IntegralHeight = False
        Me.cboDefaultLoc.Name = "cboDefaultLoc"
        Me.cboDefaultLoc.Size = New System.Drawing.Size(200, 27)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(306, 24)
        Me.ToolStripLabel3.Text = "Default Account Sets are Setup in the Location Masterfile"
        '
        'pnlWHInfo
        '
        Me.pnlWHInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlWHInfo.Controls.Add(Me.lblWHInfo)
        Me.pnlWHInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWHInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlWHInfo.Name = "pnlWHInfo"
        Me.pnlWHInfo.Size = New System.Drawing.Size(1229, 426)
        Me.pnlWHInfo.TabIndex = 10
        Me.pnlWHInfo.Visible = False
        '
        'lblWHInfo
        '
        Me.lblWHInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWHInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblWHInfo.Name = "lblWHInfo"
        Me.lblWHInfo.Size = New System.Drawing.Size(1229, 426)
        Me.lblWHInfo.TabIndex = 16
        Me.lblWHInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpgUpsell
        '
        Me.tpgUpsell.Controls.Add(Me.flxItemUpsell)
        Me.tpgUpsell.Controls.Add(Me.ToolStrip2)
        Me.tpgUpsell.Location = New System.Drawing.Point(4, 40)
        Me.tpgUpsell.Name = "tpgUpsell"
        Me.tpgUpsell.Size = New System.Drawing.Size(1229, 426)
        Me.tpgUpsell.TabIndex = 17
        Me.tpgUpsell.Text = "Related Items"
        Me.tpgUpsell.UseVisualStyleBackColor = True
        '
        'flxItemUpsell
        '
        Me.flxItemUpsell.AllowDelete = True
        Me.flxItemUpsell.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemUpsell.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemUpsell.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemUpsell.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemUpsell.ColumnInfo = resources.GetString("flxItemUpsell.ColumnInfo")
        Me.flxItemUpsell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemUpsell.ExtendLastCol = True
        Me.flxItemUpsell.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItemUpsell.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemUpsell.Location = New System.Drawing.Point(0, 27)
        Me.flxItemUpsell.Name = "flxItemUpsell"
        Me.flxItemUpsell.Rows.Count = 2
        Me.flxItemUpsell.Rows.DefaultSize = 21
        Me.flxItemUpsell.Size = New System.Drawing.Size(1229, 399)
        Me.flxItemUpsell.StyleInfo = resources.GetString("flxItemUpsell.StyleInfo")
        Me.flxItemUpsell.TabIndex = 1
        Me.flxItemUpsell.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewUpsell, Me.ToolStripSeparator2, Me.btnDeleteUpsell, Me.ToolStripLabel1})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1229, 27)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnNewUpsell
        '
        Me.btnNewUpsell.Image = My.Resources.Resources._New
        Me.btnNewUpsell.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewUpsell.Name = "btnNewUpsell"
        Me.btnNewUpsell.Size = New System.Drawing.Size(55, 24)
        Me.btnNewUpsell.Text = "New"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnDeleteUpsell
        '
        Me.btnDeleteUpsell.Image = My.Resources.Resources.Delete
        Me.btnDeleteUpsell.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteUpsell.Name = "btnDeleteUpsell"
        Me.btnDeleteUpsell.Size = New System.Drawing.Size(64, 24)
        Me.btnDeleteUpsell.Text = "Delete"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(212, 24)
        Me.ToolStripLabel1.Text = "Check Boxes To Auto-Invoke Reminder"
        '
        'tpContainerItems
        '
        Me.tpContainerItems.Controls.Add(Me.pnlContainerItems)
        Me.tpContainerItems.Location = New System.Drawing.Point(4, 40)
        Me.tpContainerItems.Name = "tpContainerItems"
        Me.tpContainerItems.Size = New System.Drawing.Size(1229, 426)
        Me.tpContainerItems.TabIndex = 23
        Me.tpContainerItems.Text = "Container Items"
        Me.tpContainerItems.UseVisualStyleBackColor = True
        '
        'pnlContainerItems
        '
        Me.pnlContainerItems.Controls.Add(Me.flxItemContainers)
        Me.pnlContainerItems.Controls.Add(Me.ToolStrip3)
        Me.pnlContainerItems.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContainerItems.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainerItems.Name = "pnlContainerItems"
        Me.pnlContainerItems.Size = New System.Drawing.Size(768, 426)
        Me.pnlContainerItems.TabIndex = 4
        '
        'flxItemContainers
        '
        Me.flxItemContainers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemContainers.AllowFiltering = True
        Me.flxItemContainers.AutoClipboard = True
        Me.flxItemContainers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemContainers.ColumnInfo = resources.GetString("flxItemContainers.ColumnInfo")
        Me.flxItemContainers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemContainers.ExtendLastCol = True
        Me.flxItemContainers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxItemContainers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemContainers.Location = New System.Drawing.Point(0, 27)
        Me.flxItemContainers.Name = "flxItemContainers"
        Me.flxItemContainers.Rows.Count = 2
        Me.flxItemContainers.Rows.DefaultSize = 21
        Me.flxItemContainers.Size = New System.Drawing.Size(768, 399)
        Me.flxItemContainers.StyleInfo = resources.GetString("flxItemContainers.StyleInfo")
        Me.flxItemContainers.TabIndex = 1
        Me.flxItemContainers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeleteItemContainer, Me.ToolStripSeparator9})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(768, 27)
        Me.ToolStrip3.TabIndex = 0
        Me.ToolStrip3.Text = "ToolStrip2"
        '
        'btnDeleteItemContainer
        '
        Me.btnDeleteItemContainer.Image = My.Resources.Resources.Delete
        Me.btnDeleteItemContainer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteItemContainer.Name = "btnDeleteItemContainer"
        Me.btnDeleteItemContainer.Size = New System.Drawing.Size(64, 24)
        Me.btnDeleteItemContainer.Text = "Delete"
        Me.btnDeleteItemContainer.ToolTipText = "Delete"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'tpgReorder
        '
        Me.tpgReorder.Controls.Add(Me.lblReorderNotAvail)
        Me.tpgReorder.Controls.Add(Me.flxReorder)
        Me.tpgReorder.Controls.Add(Me.pnlReorder)
        Me.tpgReorder.Location = New System.Drawing.Point(4, 40)
        Me.tpgReorder.Name = "tpgReorder"
        Me.tpgReorder.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgReorder.Size = New System.Drawing.Size(1229, 426)
        Me.tpgReorder.TabIndex = 12
        Me.tpgReorder.Text = "Reorder"
        Me.tpgReorder.UseVisualStyleBackColor = True
        '
        'lblReorderNotAvail
        '
        Me.lblReorderNotAvail.AutoSize = True
        Me.lblReorderNotAvail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReorderNotAvail.Location = New System.Drawing.Point(25, 385)
        Me.lblReorderNotAvail.Name = "lblReorderNotAvail"
        Me.lblReorderNotAvail.Size = New System.Drawing.Size(206, 17)
        Me.lblReorderNotAvail.TabIndex = 2
        Me.lblReorderNotAvail.Text = "Not Available for this Item Type"
        '
        'flxReorder
        '
        Me.flxReorder.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxReorder.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxReorder.ColumnInfo = resources.GetString("flxReorder.ColumnInfo")
        Me.flxReorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxReorder.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxReorder.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxReorder.Location = New System.Drawing.Point(10, 117)
        Me.flxReorder.Name = "flxReorder"
        Me.flxReorder.Rows.Count = 1
        Me.flxReorder.Rows.DefaultSize = 21
        Me.flxReorder.Size = New System.Drawing.Size(1209, 299)
        Me.flxReorder.StyleInfo = resources.GetString("flxReorder.StyleInfo")
        Me.flxReorder.TabIndex = 1
        Me.flxReorder.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlReorder
        '
        Me.pnlReorder.AutoScroll = True
        Me.pnlReorder.Controls.Add(Me.GroupBox4)
        Me.pnlReorder.Controls.Add(Me.txtMinOrderQty)
        Me.pnlReorder.Controls.Add(Me.txtEconomicOrderFactor)
        Me.pnlReorder.Controls.Add(Me.txtDaysSalesStock)
        Me.pnlReorder.Controls.Add(Me.txtOrderLeadTime)
        Me.pnlReorder.Controls.Add(Me.txtSafety)
        Me.pnlReorder.Controls.Add(Me.Label40)
        Me.pnlReorder.Controls.Add(Me.Label38)
        Me.pnlReorder.Controls.Add(Me.Label39)
        Me.pnlReorder.Controls.Add(Me.Label37)
        Me.pnlReorder.Controls.Add(Me.Label42)
        Me.pnlReorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReorder.Location = New System.Drawing.Point(10, 10)
        Me.pnlReorder.Name = "pnlReorder"
        Me.pnlReorder.Size = New System.Drawing.Size(1209, 107)
        Me.pnlReorder.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.nudReorderPoint)
        Me.GroupBox4.Controls.Add(Me.txtMinLevel)
        Me.GroupBox4.Controls.Add(Me.cmdReorderAllocate)
        Me.GroupBox4.Controls.Add(Me.lblReorder)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(376, 79)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Company Order"
        '
        'nudReorderPoint
        '
        Me.nudReorderPoint.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudReorderPoint.Location = New System.Drawing.Point(119, 20)
        Me.nudReorderPoint.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudReorderPoint.Name = "nudReorderPoint"
        Me.nudReorderPoint.Size = New System.Drawing.Size(99, 22)
        Me.nudReorderPoint.TabIndex = 0
        Me.nudReorderPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudReorderPoint.ThousandsSeparator = True
        '
        'txtMinLevel
        '
        Me.txtMinLevel.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtMinLevel.Location = New System.Drawing.Point(119, 47)
        Me.txtMinLevel.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtMinLevel.Name = "txtMinLevel"
        Me.txtMinLevel.Size = New System.Drawing.Size(99, 22)
        Me.txtMinLevel.TabIndex = 1
        Me.txtMinLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMinLevel.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.txtMinLevel, "Minimum level used to trigger the reorder process, calculated as follows: (Order " & _
        "Lead Time x Average Daily Sales) x (1+ Safety Factor)")
        '
        'cmdReorderAllocate
        '
        Me.cmdReorderAllocate.Location = New System.Drawing.Point(234, 19)
        Me.cmdReorderAllocate.Name = "cmdReorderAllocate"
        Me.cmdReorderAllocate.Size = New System.Drawing.Size(122, 23)
        Me.cmdReorderAllocate.TabIndex = 2
        Me.cmdReorderAllocate.Text = "Allocate to locations"
        Me.cmdReorderAllocate.UseVisualStyleBackColor = True
        '
        'lblReorder
        '
        Me.lblReorder.AutoSize = True
        Me.lblReorder.Location = New System.Drawing.Point(17, 23)
        Me.lblReorder.Name = "lblReorder"
        Me.lblReorder.Size = New System.Drawing.Size(100, 13)
        Me.lblReorder.TabIndex = 3
        Me.lblReorder.Text = "Fill To Point (Max):"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(17, 50)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(86, 13)
        Me.Label41.TabIndex = 4
        Me.Label41.Text = "Minimum Level:"
        '
        'txtMinOrderQty
        '
        Me.txtMinOrderQty.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtMinOrderQty.Location = New System.Drawing.Point(1061, 23)
        Me.txtMinOrderQty.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtMinOrderQty.Name = "txtMinOrderQty"
        Me.txtMinOrderQty.Size = New System.Drawing.Size(99, 22)
        Me.txtMinOrderQty.TabIndex = 5
        Me.txtMinOrderQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMinOrderQty.ThousandsSeparator = True
        '
        'txtEconomicOrderFactor
        '
        Me.txtEconomicOrderFactor.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtEconomicOrderFactor.Location = New System.Drawing.Point(804, 50)
        Me.txtEconomicOrderFactor.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtEconomicOrderFactor.Name = "txtEconomicOrderFactor"
        Me.txtEconomicOrderFactor.Size = New System.Drawing.Size(99, 22)
        Me.txtEconomicOrderFactor.TabIndex = 4
        Me.txtEconomicOrderFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEconomicOrderFactor.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.txtEconomicOrderFactor, "The multiple on which to Order goods from your Vendor")
        '
        'txtDaysSalesStock
        '
        Me.txtDaysSalesStock.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtDaysSalesStock.Location = New System.Drawing.Point(804, 23)
        Me.txtDaysSalesStock.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtDaysSalesStock.Name = "txtDaysSalesStock"
        Me.txtDaysSalesStock.Size = New System.Drawing.Size(99, 22)
        Me.txtDaysSalesStock.TabIndex = 3
        Me.txtDaysSalesStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDaysSalesStock.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.txtDaysSalesStock, "Number of Days Sales Stockholding Required")
        '
        'txtOrderLeadTime
        '
        Me.txtOrderLeadTime.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtOrderLeadTime.Location = New System.Drawing.Point(555, 50)
        Me.txtOrderLeadTime.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtOrderLeadTime.Name = "txtOrderLeadTime"
        Me.txtOrderLeadTime.Size = New System.Drawing.Size(99, 22)
        Me.txtOrderLeadTime.TabIndex = 2
        Me.txtOrderLeadTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOrderLeadTime.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.txtOrderLeadTime, "Vendor Delivery Lead Time")
        '
        'txtSafety
        '
        Me.txtSafety.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSafety.Location = New System.Drawing.Point(555, 23)
        Me.txtSafety.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtSafety.Name = "txtSafety"
        Me.txtSafety.Size = New System.Drawing.Size(99, 22)
        Me.txtSafety.TabIndex = 1
        Me.txtSafety.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    End Sub
End Class
End Namespace
