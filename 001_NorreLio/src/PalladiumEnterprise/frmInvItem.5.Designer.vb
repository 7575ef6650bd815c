Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvItem))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp1.Size = New System.Drawing.Size(337, 117)
        Me.tlp1.TabIndex = 8
        '
        'lblLastManufacturedPrice
        '
        Me.lblLastManufacturedPrice.AutoSize = True
        Me.lblLastManufacturedPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLastManufacturedPrice.Location = New System.Drawing.Point(195, 93)
        Me.lblLastManufacturedPrice.Name = "lblLastManufacturedPrice"
        Me.lblLastManufacturedPrice.Size = New System.Drawing.Size(138, 23)
        Me.lblLastManufacturedPrice.TabIndex = 9
        Me.lblLastManufacturedPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(4, 93)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(184, 23)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Last Manufactured Cost (per unit):"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(4, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 22)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Date of Last Sale:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastPaidPrice
        '
        Me.lblLastPaidPrice.AutoSize = True
        Me.lblLastPaidPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLastPaidPrice.Location = New System.Drawing.Point(195, 70)
        Me.lblLastPaidPrice.Name = "lblLastPaidPrice"
        Me.lblLastPaidPrice.Size = New System.Drawing.Size(138, 22)
        Me.lblLastPaidPrice.TabIndex = 5
        Me.lblLastPaidPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateLastUpdated
        '
        Me.lblDateLastUpdated.AutoSize = True
        Me.lblDateLastUpdated.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastUpdated.Location = New System.Drawing.Point(195, 47)
        Me.lblDateLastUpdated.Name = "lblDateLastUpdated"
        Me.lblDateLastUpdated.Size = New System.Drawing.Size(138, 22)
        Me.lblDateLastUpdated.TabIndex = 7
        Me.lblDateLastUpdated.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(4, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 22)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Date of Last Purchase:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(4, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(184, 22)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Date Last Updated:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLastPurchase
        '
        Me.lblDateLastPurchase.AutoSize = True
        Me.lblDateLastPurchase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastPurchase.Location = New System.Drawing.Point(195, 24)
        Me.lblDateLastPurchase.Name = "lblDateLastPurchase"
        Me.lblDateLastPurchase.Size = New System.Drawing.Size(138, 22)
        Me.lblDateLastPurchase.TabIndex = 3
        Me.lblDateLastPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(4, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(184, 22)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Last Received Cost (per unit):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLastSale
        '
        Me.lblDateLastSale.AutoSize = True
        Me.lblDateLastSale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastSale.Location = New System.Drawing.Point(195, 1)
        Me.lblDateLastSale.Name = "lblDateLastSale"
        Me.lblDateLastSale.Size = New System.Drawing.Size(138, 22)
        Me.lblDateLastSale.TabIndex = 1
        Me.lblDateLastSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpgTargets
        '
        Me.tpgTargets.AutoScroll = True
        Me.tpgTargets.Controls.Add(Me.chkPurchaseBudget)
        Me.tpgTargets.Controls.Add(Me.pnlPurchaseBudget)
        Me.tpgTargets.Controls.Add(Me.chkTargets)
        Me.tpgTargets.Controls.Add(Me.pnlBudgetInner)
        Me.tpgTargets.Location = New System.Drawing.Point(4, 40)
        Me.tpgTargets.Name = "tpgTargets"
        Me.tpgTargets.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTargets.Size = New System.Drawing.Size(1229, 426)
        Me.tpgTargets.TabIndex = 16
        Me.tpgTargets.Text = "Targets"
        Me.tpgTargets.UseVisualStyleBackColor = True
        '
        'chkPurchaseBudget
        '
        Me.chkPurchaseBudget.AutoSize = True
        Me.chkPurchaseBudget.Location = New System.Drawing.Point(634, 19)
        Me.chkPurchaseBudget.Name = "chkPurchaseBudget"
        Me.chkPurchaseBudget.Size = New System.Drawing.Size(201, 17)
        Me.chkPurchaseBudget.TabIndex = 7
        Me.chkPurchaseBudget.Text = "Set Purchase Budgets for this Item"
        Me.chkPurchaseBudget.UseVisualStyleBackColor = True
        '
        'pnlPurchaseBudget
        '
        Me.pnlPurchaseBudget.AutoScroll = True
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget5)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget12)
        Me.pnlPurchaseBudget.Controls.Add(Me.Label46)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget11)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudTotalPurchaseBudget)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget10)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget1)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget9)
        Me.pnlPurchaseBudget.Controls.Add(Me.cmdAllocatePurchase)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget8)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget1)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget7)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget2)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget6)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget3)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget5)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget4)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget4)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget9)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget3)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget10)
        Me.pnlPurchaseBudget.Controls.Add(Me.lblPurchaseBudget2)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget11)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget6)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget12)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget7)
        Me.pnlPurchaseBudget.Controls.Add(Me.nudPurchaseBudget8)
        Me.pnlPurchaseBudget.Enabled = False
        Me.pnlPurchaseBudget.Location = New System.Drawing.Point(634, 62)
        Me.pnlPurchaseBudget.Name = "pnlPurchaseBudget"
        Me.pnlPurchaseBudget.Size = New System.Drawing.Size(572, 367)
        Me.pnlPurchaseBudget.TabIndex = 6
        '
        'nudPurchaseBudget5
        '
        Me.nudPurchaseBudget5.DecimalPlaces = 2
        Me.nudPurchaseBudget5.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget5.Location = New System.Drawing.Point(267, 53)
        Me.nudPurchaseBudget5.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget5.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget5.Name = "nudPurchaseBudget5"
        Me.nudPurchaseBudget5.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget5.TabIndex = 7
        Me.nudPurchaseBudget5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget5.ThousandsSeparator = True
        '
        'lblPurchaseBudget12
        '
        Me.lblPurchaseBudget12.AutoSize = True
        Me.lblPurchaseBudget12.Location = New System.Drawing.Point(391, 133)
        Me.lblPurchaseBudget12.Name = "lblPurchaseBudget12"
        Me.lblPurchaseBudget12.Size = New System.Drawing.Size(61, 13)
        Me.lblPurchaseBudget12.TabIndex = 26
        Me.lblPurchaseBudget12.Text = "December:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 12)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(132, 13)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "Total Budgeted Amount:"
        '
        'lblPurchaseBudget11
        '
        Me.lblPurchaseBudget11.AutoSize = True
        Me.lblPurchaseBudget11.Location = New System.Drawing.Point(391, 107)
        Me.lblPurchaseBudget11.Name = "lblPurchaseBudget11"
        Me.lblPurchaseBudget11.Size = New System.Drawing.Size(62, 13)
        Me.lblPurchaseBudget11.TabIndex = 25
        Me.lblPurchaseBudget11.Text = "November:"
        '
        'nudTotalPurchaseBudget
        '
        Me.nudTotalPurchaseBudget.DecimalPlaces = 2
        Me.nudTotalPurchaseBudget.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalPurchaseBudget.Location = New System.Drawing.Point(151, 10)
        Me.nudTotalPurchaseBudget.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalPurchaseBudget.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalPurchaseBudget.Name = "nudTotalPurchaseBudget"
        Me.nudTotalPurchaseBudget.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalPurchaseBudget.TabIndex = 0
        Me.nudTotalPurchaseBudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalPurchaseBudget.ThousandsSeparator = True
        '
        'lblPurchaseBudget10
        '
        Me.lblPurchaseBudget10.AutoSize = True
        Me.lblPurchaseBudget10.Location = New System.Drawing.Point(391, 81)
        Me.lblPurchaseBudget10.Name = "lblPurchaseBudget10"
        Me.lblPurchaseBudget10.Size = New System.Drawing.Size(52, 13)
        Me.lblPurchaseBudget10.TabIndex = 24
        Me.lblPurchaseBudget10.Text = "October:"
        '
        'lblPurchaseBudget1
        '
        Me.lblPurchaseBudget1.AutoSize = True
        Me.lblPurchaseBudget1.Location = New System.Drawing.Point(3, 55)
        Me.lblPurchaseBudget1.Name = "lblPurchaseBudget1"
        Me.lblPurchaseBudget1.Size = New System.Drawing.Size(49, 13)
        Me.lblPurchaseBudget1.TabIndex = 15
        Me.lblPurchaseBudget1.Text = "January:"
        '
        'lblPurchaseBudget9
        '
        Me.lblPurchaseBudget9.AutoSize = True
        Me.lblPurchaseBudget9.Location = New System.Drawing.Point(391, 55)
        Me.lblPurchaseBudget9.Name = "lblPurchaseBudget9"
        Me.lblPurchaseBudget9.Size = New System.Drawing.Size(65, 13)
        Me.lblPurchaseBudget9.TabIndex = 23
        Me.lblPurchaseBudget9.Text = "September:"
        '
        'cmdAllocatePurchase
        '
        Me.cmdAllocatePurchase.Location = New System.Drawing.Point(313, 9)
        Me.cmdAllocatePurchase.Name = "cmdAllocatePurchase"
        Me.cmdAllocatePurchase.Size = New System.Drawing.Size(159, 23)
        Me.cmdAllocatePurchase.TabIndex = 1
        Me.cmdAllocatePurchase.Text = "Allocate to Periods"
        Me.cmdAllocatePurchase.UseVisualStyleBackColor = True
        '
        'lblPurchaseBudget8
        '
        Me.lblPurchaseBudget8.AutoSize = True
        Me.lblPurchaseBudget8.Location = New System.Drawing.Point(195, 133)
        Me.lblPurchaseBudget8.Name = "lblPurchaseBudget8"
        Me.lblPurchaseBudget8.Size = New System.Drawing.Size(47, 13)
        Me.lblPurchaseBudget8.TabIndex = 22
        Me.lblPurchaseBudget8.Text = "August:"
        '
        'nudPurchaseBudget1
        '
        Me.nudPurchaseBudget1.DecimalPlaces = 2
        Me.nudPurchaseBudget1.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget1.Location = New System.Drawing.Point(74, 53)
        Me.nudPurchaseBudget1.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget1.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget1.Name = "nudPurchaseBudget1"
        Me.nudPurchaseBudget1.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget1.TabIndex = 3
        Me.nudPurchaseBudget1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget1.ThousandsSeparator = True
        '
        'lblPurchaseBudget7
        '
        Me.lblPurchaseBudget7.AutoSize = True
        Me.lblPurchaseBudget7.Location = New System.Drawing.Point(195, 107)
        Me.lblPurchaseBudget7.Name = "lblPurchaseBudget7"
        Me.lblPurchaseBudget7.Size = New System.Drawing.Size(29, 13)
        Me.lblPurchaseBudget7.TabIndex = 21
        Me.lblPurchaseBudget7.Text = "July:"
        '
        'nudPurchaseBudget2
        '
        Me.nudPurchaseBudget2.DecimalPlaces = 2
        Me.nudPurchaseBudget2.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget2.Location = New System.Drawing.Point(74, 79)
        Me.nudPurchaseBudget2.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget2.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget2.Name = "nudPurchaseBudget2"
        Me.nudPurchaseBudget2.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget2.TabIndex = 4
        Me.nudPurchaseBudget2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget2.ThousandsSeparator = True
        '
        'lblPurchaseBudget6
        '
        Me.lblPurchaseBudget6.AutoSize = True
        Me.lblPurchaseBudget6.Location = New System.Drawing.Point(195, 81)
        Me.lblPurchaseBudget6.Name = "lblPurchaseBudget6"
        Me.lblPurchaseBudget6.Size = New System.Drawing.Size(34, 13)
        Me.lblPurchaseBudget6.TabIndex = 20
        Me.lblPurchaseBudget6.Text = "June:"
        '
        'nudPurchaseBudget3
        '
        Me.nudPurchaseBudget3.DecimalPlaces = 2
        Me.nudPurchaseBudget3.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget3.Location = New System.Drawing.Point(74, 105)
        Me.nudPurchaseBudget3.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget3.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget3.Name = "nudPurchaseBudget3"
        Me.nudPurchaseBudget3.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget3.TabIndex = 5
        Me.nudPurchaseBudget3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget3.ThousandsSeparator = True
        '
        'lblPurchaseBudget5
        '
        Me.lblPurchaseBudget5.AutoSize = True
        Me.lblPurchaseBudget5.Location = New System.Drawing.Point(195, 55)
        Me.lblPurchaseBudget5.Name = "lblPurchaseBudget5"
        Me.lblPurchaseBudget5.Size = New System.Drawing.Size(31, 13)
        Me.lblPurchaseBudget5.TabIndex = 19
        Me.lblPurchaseBudget5.Text = "May:"
        '
        'nudPurchaseBudget4
        '
        Me.nudPurchaseBudget4.DecimalPlaces = 2
        Me.nudPurchaseBudget4.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget4.Location = New System.Drawing.Point(74, 131)
        Me.nudPurchaseBudget4.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget4.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget4.Name = "nudPurchaseBudget4"
        Me.nudPurchaseBudget4.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget4.TabIndex = 6
        Me.nudPurchaseBudget4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget4.ThousandsSeparator = True
        '
        'lblPurchaseBudget4
        '
        Me.lblPurchaseBudget4.AutoSize = True
        Me.lblPurchaseBudget4.Location = New System.Drawing.Point(3, 133)
        Me.lblPurchaseBudget4.Name = "lblPurchaseBudget4"
        Me.lblPurchaseBudget4.Size = New System.Drawing.Size(34, 13)
        Me.lblPurchaseBudget4.TabIndex = 18
        Me.lblPurchaseBudget4.Text = "April:"
        '
        'nudPurchaseBudget9
        '
        Me.nudPurchaseBudget9.DecimalPlaces = 2
        Me.nudPurchaseBudget9.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget9.Location = New System.Drawing.Point(464, 53)
        Me.nudPurchaseBudget9.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget9.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget9.Name = "nudPurchaseBudget9"
        Me.nudPurchaseBudget9.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget9.TabIndex = 11
        Me.nudPurchaseBudget9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget9.ThousandsSeparator = True
        '
        'lblPurchaseBudget3
        '
        Me.lblPurchaseBudget3.AutoSize = True
        Me.lblPurchaseBudget3.Location = New System.Drawing.Point(3, 107)
        Me.lblPurchaseBudget3.Name = "lblPurchaseBudget3"
        Me.lblPurchaseBudget3.Size = New System.Drawing.Size(42, 13)
        Me.lblPurchaseBudget3.TabIndex = 17
        Me.lblPurchaseBudget3.Text = "March:"
        '
        'nudPurchaseBudget10
        '
        Me.nudPurchaseBudget10.DecimalPlaces = 2
        Me.nudPurchaseBudget10.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget10.Location = New System.Drawing.Point(464, 79)
        Me.nudPurchaseBudget10.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget10.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget10.Name = "nudPurchaseBudget10"
        Me.nudPurchaseBudget10.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget10.TabIndex = 12
        Me.nudPurchaseBudget10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget10.ThousandsSeparator = True
        '
        'lblPurchaseBudget2
        '
        Me.lblPurchaseBudget2.AutoSize = True
        Me.lblPurchaseBudget2.Location = New System.Drawing.Point(3, 81)
        Me.lblPurchaseBudget2.Name = "lblPurchaseBudget2"
        Me.lblPurchaseBudget2.Size = New System.Drawing.Size(55, 13)
        Me.lblPurchaseBudget2.TabIndex = 16
        Me.lblPurchaseBudget2.Text = "February:"
        '
        'nudPurchaseBudget11
        '
        Me.nudPurchaseBudget11.DecimalPlaces = 2
        Me.nudPurchaseBudget11.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget11.Location = New System.Drawing.Point(464, 105)
        Me.nudPurchaseBudget11.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget11.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget11.Name = "nudPurchaseBudget11"
        Me.nudPurchaseBudget11.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget11.TabIndex = 13
        Me.nudPurchaseBudget11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget11.ThousandsSeparator = True
        '
        'nudPurchaseBudget6
        '
        Me.nudPurchaseBudget6.DecimalPlaces = 2
        Me.nudPurchaseBudget6.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget6.Location = New System.Drawing.Point(267, 79)
        Me.nudPurchaseBudget6.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget6.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget6.Name = "nudPurchaseBudget6"
        Me.nudPurchaseBudget6.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget6.TabIndex = 8
        Me.nudPurchaseBudget6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget6.ThousandsSeparator = True
        '
        'nudPurchaseBudget12
        '
        Me.nudPurchaseBudget12.DecimalPlaces = 2
        Me.nudPurchaseBudget12.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget12.Location = New System.Drawing.Point(464, 131)
        Me.nudPurchaseBudget12.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget12.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget12.Name = "nudPurchaseBudget12"
        Me.nudPurchaseBudget12.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget12.TabIndex = 14
        Me.nudPurchaseBudget12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget12.ThousandsSeparator = True
        '
        'nudPurchaseBudget7
        '
        Me.nudPurchaseBudget7.DecimalPlaces = 2
        Me.nudPurchaseBudget7.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget7.Location = New System.Drawing.Point(267, 105)
        Me.nudPurchaseBudget7.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget7.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget7.Name = "nudPurchaseBudget7"
        Me.nudPurchaseBudget7.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget7.TabIndex = 9
        Me.nudPurchaseBudget7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget7.ThousandsSeparator = True
        '
        'nudPurchaseBudget8
        '
        Me.nudPurchaseBudget8.DecimalPlaces = 2
        Me.nudPurchaseBudget8.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseBudget8.Location = New System.Drawing.Point(267, 131)
        Me.nudPurchaseBudget8.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPurchaseBudget8.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPurchaseBudget8.Name = "nudPurchaseBudget8"
        Me.nudPurchaseBudget8.Size = New System.Drawing.Size(97, 22)
        Me.nudPurchaseBudget8.TabIndex = 10
        Me.nudPurchaseBudget8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseBudget8.ThousandsSeparator = True
        '
        'chkTargets
        '
        Me.chkTargets.AutoSize = True
        Me.chkTargets.Location = New System.Drawing.Point(9, 19)
        Me.chkTargets.Name = "chkTargets"
        Me.chkTargets.Size = New System.Drawing.Size(176, 17)
        Me.chkTargets.TabIndex = 0
        Me.chkTargets.Text = "Set Sales Targets for this Item"
        Me.chkTargets.UseVisualStyleBackColor = True
        '
        'pnlBudgetInner
        '
        Me.pnlBudgetInner.AutoScroll = True
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget5)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget12)
        Me.pnlBudgetInner.Controls.Add(Me.Label23)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget11)
        Me.pnlBudgetInner.Controls.Add(Me.nudTotalBudget)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget10)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget1)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget9)
        Me.pnlBudgetInner.Controls.Add(Me.cmdAllocate)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget8)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget1)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget7)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget2)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget6)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget3)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget5)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget4)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget4)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget9)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget3)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget10)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget2)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget11)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget6)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget12)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget7)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget8)
        Me.pnlBudgetInner.Enabled = False
        Me.pnlBudgetInner.Location = New System.Drawing.Point(3, 60)
        Me.pnlBudgetInner.Name = "pnlBudgetInner"
        Me.pnlBudgetInner.Size = New System.Drawing.Size(1220, 367)
        Me.pnlBudgetInner.TabIndex = 1
        '
        'nudBudget5
        '
        Me.nudBudget5.DecimalPlaces = 2
        Me.nudBudget5.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget5.Location = New System.Drawing.Point(267, 53)
        Me.nudBudget5.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget5.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget5.Name = "nudBudget5"
        Me.nudBudget5.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget5.TabIndex = 7
        Me.nudBudget5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget5.ThousandsSeparator = True
        '
        'lblBudget12
        '
        Me.lblBudget12.AutoSize = True
        Me.lblBudget12.Location = New System.Drawing.Point(391, 133)
        Me.lblBudget12.Name = "lblBudget12"
        Me.lblBudget12.Size = New System.Drawing.Size(61, 13)
        Me.lblBudget12.TabIndex = 26
        Me.lblBudget12.Text = "December:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(127, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Total Targeted Amount:"
        '
        'lblBudget11
        '
        Me.lblBudget11.AutoSize = True
        Me.lblBudget11.Location = New System.Drawing.Point(391, 107)
        Me.lblBudget11.Name = "lblBudget11"
        Me.lblBudget11.Size = New System.Drawing.Size(62, 13)
        Me.lblBudget11.TabIndex = 25
        Me.lblBudget11.Text = "November:"
        '
        'nudTotalBudget
        '
        Me.nudTotalBudget.DecimalPlaces = 2
        Me.nudTotalBudget.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudget.Location = New System.Drawing.Point(151, 10)
        Me.nudTotalBudget.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudget.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalBudget.Name = "nudTotalBudget"
        Me.nudTotalBudget.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudget.TabIndex = 0
        Me.nudTotalBudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudget.ThousandsSeparator = True
        '
        'lblBudget10
        '
        Me.lblBudget10.AutoSize = True
        Me.lblBudget10.Location = New System.Drawing.Point(391, 81)
        Me.lblBudget10.Name = "lblBudget10"
        Me.lblBudget10.Size = New System.Drawing.Size(52, 13)
        Me.lblBudget10.TabIndex = 24
        Me.lblBudget10.Text = "October:"
        '
        'lblBudget1
        '
        Me.lblBudget1.AutoSize = True
        Me.lblBudget1.Location = New System.Drawing.Point(3, 55)
        Me.lblBudget1.Name = "lblBudget1"
        Me.lblBudget1.Size = New System.Drawing.Size(49, 13)
        Me.lblBudget1.TabIndex = 15
        Me.lblBudget1.Text = "January:"
        '
        'lblBudget9
        '
        Me.lblBudget9.AutoSize = True
        Me.lblBudget9.Location = New System.Drawing.Point(391, 55)
        Me.lblBudget9.Name = "lblBudget9"
        Me.lblBudget9.Size = New System.Drawing.Size(65, 13)
        Me.lblBudget9.TabIndex = 23
        Me.lblBudget9.Text = "September:"
        '
        'cmdAllocate
        '
        Me.cmdAllocate.Location = New System.Drawing.Point(313, 9)
        Me.cmdAllocate.Name = "cmdAllocate"
        Me.cmdAllocate.Size = New System.Drawing.Size(159, 23)
        Me.cmdAllocate.TabIndex = 1
        Me.cmdAllocate.Text = "Allocate to Periods"
        Me.cmdAllocate.UseVisualStyleBackColor = True
        '
        'lblBudget8
        '
        Me.lblBudget8.AutoSize = True
        Me.lblBudget8.Location = New System.Drawing.Point(195, 133)
        Me.lblBudget8.Name = "lblBudget8"
        Me.lblBudget8.Size = New System.Drawing.Size(47, 13)
        Me.lblBudget8.TabIndex = 22
        Me.lblBudget8.Text = "August:"
        '
        'nudBudget1
        '
        Me.nudBudget1.DecimalPlaces = 2
        Me.nudBudget1.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget1.Location = New System.Drawing.Point(74, 53)
        Me.nudBudget1.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget1.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget1.Name = "nudBudget1"
        Me.nudBudget1.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget1.TabIndex = 3
        Me.nudBudget1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget1.ThousandsSeparator = True
        '
        'lblBudget7
        '
        Me.lblBudget7.AutoSize = True
        Me.lblBudget7.Location = New System.Drawing.Point(195, 107)
        Me.lblBudget7.Name = "lblBudget7"
        Me.lblBudget7.Size = New System.Drawing.Size(29, 13)
        Me.lblBudget7.TabIndex = 21
        Me.lblBudget7.Text = "July:"
        '
        'nudBudget2
        '
        Me.nudBudget2.DecimalPlaces = 2
        Me.nudBudget2.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget2.Location = New System.Drawing.Point(74, 79)
        Me.nudBudget2.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget2.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget2.Name = "nudBudget2"
        Me.nudBudget2.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget2.TabIndex = 4
        Me.nudBudget2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget2.ThousandsSeparator = True
        '
        'lblBudget6
        '
        Me.lblBudget6.AutoSize = True
        Me.lblBudget6.Location = New System.Drawing.Point(195, 81)
        Me.lblBudget6.Name = "lblBudget6"
        Me.lblBudget6.Size = New System.Drawing.Size(34, 13)
        Me.lblBudget6.TabIndex = 20
        Me.lblBudget6.Text = "June:"
        '
        'nudBudget3
        '
        Me.nudBudget3.DecimalPlaces = 2
        Me.nudBudget3.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget3.Location = New System.Drawing.Point(74, 105)
        Me.nudBudget3.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget3.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget3.Name = "nudBudget3"
        Me.nudBudget3.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget3.TabIndex = 5
        Me.nudBudget3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget3.ThousandsSeparator = True
        '
        'lblBudget5
        '
        Me.lblBudget5.AutoSize = True
        Me.lblBudget5.Location = New System.Drawing.Point(195, 55)
        Me.lblBudget5.Name = "lblBudget5"
        Me.lblBudget5.Size = New System.Drawing.Size(31, 13)
        Me.lblBudget5.TabIndex = 19
        Me.lblBudget5.Text = "May:"
        '
        'nudBudget4
        '
        Me.nudBudget4.DecimalPlaces = 2
        Me.nudBudget4.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget4.Location = New System.Drawing.Point(74, 131)
        Me.nudBudget4.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget4.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget4.Name = "nudBudget4"
        Me.nudBudget4.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget4.TabIndex = 6
        Me.nudBudget4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget4.ThousandsSeparator = True
        '
        'lblBudget4
        '
        Me.lblBudget4.AutoSize = True
        Me.lblBudget4.Location = New System.Drawing.Point(3, 133)
        Me.lblBudget4.Name = "lblBudget4"
        Me.lblBudget4.Size = New System.Drawing.Size(34, 13)
        Me.lblBudget4.TabIndex = 18
        Me.lblBudget4.Text = "April:"
        '
        'nudBudget9
        '
        Me.nudBudget9.DecimalPlaces = 2
        Me.nudBudget9.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget9.Location = New System.Drawing.Point(464, 53)
        Me.nudBudget9.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget9.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget9.Name = "nudBudget9"
        Me.nudBudget9.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget9.TabIndex = 11
        Me.nudBudget9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget9.ThousandsSeparator = True
        '
        'lblBudget3
        '
        Me.lblBudget3.AutoSize = True
        Me.lblBudget3.Location = New System.Drawing.Point(3, 107)
        Me.lblBudget3.Name = "lblBudget3"
        Me.lblBudget3.Size = New System.Drawing.Size(42, 13)
        Me.lblBudget3.TabIndex = 17
        Me.lblBudget3.Text = "March:"
        '
        'nudBudget10
        '
        Me.nudBudget10.DecimalPlaces = 2
        Me.nudBudget10.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget10.Location = New System.Drawing.Point(464, 79)
        Me.nudBudget10.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget10.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget10.Name = "nudBudget10"
        Me.nudBudget10.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget10.TabIndex = 12
        Me.nudBudget10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget10.ThousandsSeparator = True
        '
        'lblBudget2
        '
        Me.lblBudget2.AutoSize = True
        Me.lblBudget2.Location = New System.Drawing.Point(3, 81)
        Me.lblBudget2.Name = "lblBudget2"
        Me.lblBudget2.Size = New System.Drawing.Size(55, 13)
        Me.lblBudget2.TabIndex = 16
        Me.lblBudget2.Text = "February:"
        '
        'nudBudget11
        '
        Me.nudBudget11.DecimalPlaces = 2
        Me.nudBudget11.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget11.Location = New System.Drawing.Point(464, 105)
        Me.nudBudget11.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget11.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget11.Name = "nudBudget11"
        Me.nudBudget11.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget11.TabIndex = 13
        Me.nudBudget11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget11.ThousandsSeparator = True
        '
        'nudBudget6
        '
        Me.nudBudget6.DecimalPlaces = 2
        Me.nudBudget6.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget6.Location = New System.Drawing.Point(267, 79)
        Me.nudBudget6.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget6.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget6.Name = "nudBudget6"
        Me.nudBudget6.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget6.TabIndex = 8
        Me.nudBudget6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget6.ThousandsSeparator = True
        '
        'nudBudget12
        '
        Me.nudBudget12.DecimalPlaces = 2
        Me.nudBudget12.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget12.Location = New System.Drawing.Point(464, 131)
        Me.nudBudget12.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget12.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget12.Name = "nudBudget12"
        Me.nudBudget12.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget12.TabIndex = 14
        Me.nudBudget12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget12.ThousandsSeparator = True
        '
        'nudBudget7
        '
        Me.nudBudget7.DecimalPlaces = 2
        Me.nudBudget7.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget7.Location = New System.Drawing.Point(267, 105)
        Me.nudBudget7.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget7.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget7.Name = "nudBudget7"
        Me.nudBudget7.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget7.TabIndex = 9
        Me.nudBudget7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget7.ThousandsSeparator = True
        '
        'nudBudget8
        '
        Me.nudBudget8.DecimalPlaces = 2
        Me.nudBudget8.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget8.Location = New System.Drawing.Point(267, 131)
        Me.nudBudget8.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget8.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget8.Name = "nudBudget8"
        Me.nudBudget8.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget8.TabIndex = 10
        Me.nudBudget8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget8.ThousandsSeparator = True
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 40)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(1229, 426)
        Me.tpgTrends.TabIndex = 14
        Me.tpgTrends.Text = "Trends"
        Me.tpgTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(1223, 420)
        Me.C1Chart1.TabIndex = 3
        '
        'tpActivity
        '
        Me.tpActivity.Controls.Add(Me.fgActivity)
        Me.tpActivity.Controls.Add(Me.Panel3)
        Me.tpActivity.Location = New System.Drawing.Point(4, 40)
        Me.tpActivity.Name = "tpActivity"
        Me.tpActivity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpActivity.Size = New System.Drawing.Size(1229, 426)
        Me.tpActivity.TabIndex = 20
        Me.tpActivity.Text = "Activity"
        Me.tpActivity.UseVisualStyleBackColor = True
        '
        'fgActivity
        '
        Me.fgActivity.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgActivity.AllowEditing = False
        Me.fgActivity.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgActivity.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgActivity.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgActivity.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgActivity.Location = New System.Drawing.Point(3, 53)
        Me.fgActivity.Name = "fgActivity"
        Me.fgActivity.Rows.DefaultSize = 21
        Me.fgActivity.Size = New System.Drawing.Size(1223, 370)
        Me.fgActivity.StyleInfo = resources.GetString("fgActivity.StyleInfo")
        Me.fgActivity.TabIndex = 5
        Me.fgActivity.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnRefresh)
        Me.Panel3.Controls.Add(Me.dtpFrom)
        Me.Panel3.Controls.Add(Me.Label35)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.dtpTo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1223, 50)
        Me.Panel3.TabIndex = 6
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = Global.My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(495, 14)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(73, 23)
        Me.btnRefresh.TabIndex = 32
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(130, 14)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(148, 22)
        Me.dtpFrom.TabIndex = 1
        Me.dtpFrom.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(70, 13)
        Me.Label35.TabIndex = 25
        Me.Label35.Text = "Date Range:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(88, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "From:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(296, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(22, 13)
        Me.Label34.TabIndex = 18
        Me.Label34.Text = "To:"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(328, 14)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(148, 22)
        Me.dtpTo.TabIndex = 2
        Me.dtpTo.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(14, 13)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 12
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'cboInvSets
        '
        Me.cboInvSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboInvSets.FormattingEnabled = True
        Me.cboInvSets.Location = New System.Drawing.Point(86, 11)
        Me.cboInvSets.Name = "cboInvSets"
        Me.cboInvSets.Size = New System.Drawing.Size(10, 21)
        Me.cboInvSets.TabIndex = 27
        Me.cboInvSets.TabStop = False
        Me.cboInvSets.Visible = False
        '
        'cboBuyoutSets
        '
        Me.cboBuyoutSets.Location = New System.Drawing.Point(0, 0)
        Me.cboBuyoutSets.Name = "cboBuyoutSets"
        Me.cboBuyoutSets.Size = New System.Drawing.Size(121, 21)
        Me.cboBuyoutSets.TabIndex = 0
        '
        'cboServSets
        '
        Me.cboServSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboServSets.FormattingEnabled = True
        Me.cboServSets.Location = New System.Drawing.Point(102, 11)
        Me.cboServSets.Name = "cboServSets"
        Me.cboServSets.Size = New System.Drawing.Size(10, 21)
        Me.cboServSets.TabIndex = 28
        Me.cboServSets.TabStop = False
        Me.cboServSets.Visible = False
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAnother.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAnother.Location = New System.Drawing.Point(792, 11)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(74, 23)
        Me.cmdAddAnother.TabIndex = 15
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.UseVisualStyleBackColor = False
        Me.cmdAddAnother.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(680, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Barcode 1:"
        '
        'txtBarCode
        '
        Me.txtBarCode.Location = New System.Drawing.Point(747, 66)
        Me.txtBarCode.MaxLength = 300
        Me.txtBarCode.Name = "txtBarCode"
        Me.txtBarCode.Size = New System.Drawing.Size(255, 22)
        Me.txtBarCode.TabIndex = 5
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = Global.My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(630, 11)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 13
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = Global.My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(711, 11)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 14
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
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
        'mskPartNumber
        '
        Me.mskPartNumber.AllowPromptAsInput = False
        Me.mskPartNumber.BeepOnError = True
        Me.mskPartNumber.Location = New System.Drawing.Point(170, 38)
        Me.mskPartNumber.Name = "mskPartNumber"
        Me.mskPartNumber.ResetOnPrompt = False
        Me.mskPartNumber.ResetOnSpace = False
        Me.mskPartNumber.Size = New System.Drawing.Size(244, 22)
        Me.mskPartNumber.TabIndex = 0
        '
        'btnBarcode
        '
        Me.btnBarcode.Enabled = False
        Me.btnBarcode.Image = Global.My.Resources.Resources.Shipping_Label_Printer
        Me.btnBarcode.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBarcode.Location = New System.Drawing.Point(1006, 66)
        Me.btnBarcode.Name = "btnBarcode"
        Me.btnBarcode.Size = New System.Drawing.Size(65, 21)
        Me.btnBarcode.TabIndex = 6
        Me.btnBarcode.Text = "Labels"
        Me.btnBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBarcode.UseVisualStyleBackColor = True
        '
        'cboInvNumConv
        '
        Me.cboInvNumConv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvNumConv.FormattingEnabled = True
        Me.cboInvNumConv.Location = New System.Drawing.Point(170, 11)
        Me.cboInvNumConv.MaxDropDownItems = 20
        Me.cboInvNumConv.Name = "cboInvNumConv"
        Me.cboInvNumConv.Size = New System.Drawing.Size(244, 21)
        Me.cboInvNumConv.TabIndex = 10
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(74, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(81, 13)
        Me.Label29.TabIndex = 17
        Me.Label29.Text = "Number Mask:"
        '
        'chkItemNumConv
        '
        Me.chkItemNumConv.AutoSize = True
        Me.chkItemNumConv.Location = New System.Drawing.Point(420, 13)
        Me.chkItemNumConv.Name = "chkItemNumConv"
        Me.chkItemNumConv.Size = New System.Drawing.Size(172, 17)
        Me.chkItemNumConv.TabIndex = 9
        Me.chkItemNumConv.Text = "Item Numbering Convention"
        Me.chkItemNumConv.UseVisualStyleBackColor = True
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
        'lblNumReq
        '
        Me.lblNumReq.AutoSize = True
        Me.lblNumReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReq.ForeColor = System.Drawing.Color.Red
        Me.lblNumReq.Location = New System.Drawing.Point(65, 42)
        Me.lblNumReq.Name = "lblNumReq"
        Me.lblNumReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNumReq.TabIndex = 19
        Me.lblNumReq.Text = "*"
        Me.lblNumReq.Visible = False
        '
        'lblDescReq
        '
        Me.lblDescReq.AutoSize = True
        Me.lblDescReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescReq.ForeColor = System.Drawing.Color.Red
        Me.lblDescReq.Location = New System.Drawing.Point(65, 70)
        Me.lblDescReq.Name = "lblDescReq"
        Me.lblDescReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDescReq.TabIndex = 21
        Me.lblDescReq.Text = "*"
        Me.lblDescReq.Visible = False
        '
        'txtPOSDescription
        '
        Me.txtPOSDescription.Location = New System.Drawing.Point(170, 94)
        Me.txtPOSDescription.MaxLength = 100
        Me.txtPOSDescription.Name = "txtPOSDescription"
        Me.txtPOSDescription.Size = New System.Drawing.Size(469, 22)
        Me.txtPOSDescription.TabIndex = 4
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(981, 7)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(247, 13)
        Me.lblRequired.TabIndex = 26
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRequired.Visible = False
        '
        'lblInvNumConvName
        '
        Me.lblInvNumConvName.AutoSize = True
        Me.lblInvNumConvName.Location = New System.Drawing.Point(535, 14)
        Me.lblInvNumConvName.Name = "lblInvNumConvName"
        Me.lblInvNumConvName.Size = New System.Drawing.Size(0, 13)
        Me.lblInvNumConvName.TabIndex = 18
        '
        'txtBarCode2
        '
        Me.txtBarCode2.Location = New System.Drawing.Point(747, 94)
        Me.txtBarCode2.MaxLength = 300
        Me.txtBarCode2.Name = "txtBarCode2"
        Me.txtBarCode2.Size = New System.Drawing.Size(255, 22)
        Me.txtBarCode2.TabIndex = 7
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(680, 97)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 13)
        Me.Label31.TabIndex = 25
        Me.Label31.Text = "Barcode 2:"
        '
        'btnBarcode2
        '
        Me.btnBarcode2.Enabled = False
        Me.btnBarcode2.Image = Global.My.Resources.Resources.Shipping_Label_Printer
        Me.btnBarcode2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBarcode2.Location = New System.Drawing.Point(1006, 93)
        Me.btnBarcode2.Name = "btnBarcode2"
        Me.btnBarcode2.Size = New System.Drawing.Size(65, 21)
        Me.btnBarcode2.TabIndex = 8
        Me.btnBarcode2.Text = "Labels"
        Me.btnBarcode2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBarcode2.UseVisualStyleBackColor = True
        '
        'cmdAddSegmentCodes
        '
        Me.cmdAddSegmentCodes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddSegmentCodes.Location = New System.Drawing.Point(475, 37)
        Me.cmdAddSegmentCodes.Name = "cmdAddSegmentCodes"
        Me.cmdAddSegmentCodes.Size = New System.Drawing.Size(164, 23)
        Me.cmdAddSegmentCodes.TabIndex = 2
        Me.cmdAddSegmentCodes.Text = "Add New Item Segments"
        Me.ToolTip1.SetToolTip(Me.cmdAddSegmentCodes, "Add Segments and change Account Type and Account Class")
        '
        'cmdDescriptionBuilder
        '
        Me.cmdDescriptionBuilder.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDescriptionBuilder.Location = New System.Drawing.Point(645, 66)
        Me.cmdDescriptionBuilder.Name = "cmdDescriptionBuilder"
        Me.cmdDescriptionBuilder.Size = New System.Drawing.Size(29, 22)
        Me.cmdDescriptionBuilder.TabIndex = 29
        Me.cmdDescriptionBuilder.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdDescriptionBuilder, "Description Builder")
        Me.cmdDescriptionBuilder.UseVisualStyleBackColor = True
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'RichEditBarController1
        '
        Me.RichEditBarController1.BarItems.Add(Me.PasteItem1)
        Me.RichEditBarController1.BarItems.Add(Me.CutItem1)
        Me.RichEditBarController1.BarItems.Add(Me.CopyItem1)
        Me.RichEditBarController1.BarItems.Add(Me.PasteSpecialItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeFontNameItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeFontSizeItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FontSizeIncreaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FontSizeDecreaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontBoldItem1)
    End Sub

End Class
End Namespace
