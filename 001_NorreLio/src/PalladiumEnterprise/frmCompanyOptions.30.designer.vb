Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyOptions))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Invoices / Returns", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Orders", 0)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Requisitions & Quotations", 0)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bulk Request For Quotations", 0)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Invoices", 0)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Orders", 0)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Credit Requests", 0)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Quotes", 0)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Freehand Quotes", 0)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Invoices / Returns", 0)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Orders", 0)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Requisitions & Quotations", 0)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bulk Request For Quotations", 0)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Invoices", 0)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Orders", 0)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Credit Requests", 0)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Quotes", 0)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Freehand Quotes", 0)
        Me.optGPHighest.Size = New System.Drawing.Size(199, 17)
        Me.optGPHighest.TabIndex = 3
        Me.optGPHighest.TabStop = True
        Me.optGPHighest.Text = "Greater of LRC or Moving Average"
        Me.optGPHighest.UseVisualStyleBackColor = True
        '
        'optGPLPP
        '
        Me.optGPLPP.AutoSize = True
        Me.optGPLPP.Location = New System.Drawing.Point(17, 44)
        Me.optGPLPP.Name = "optGPLPP"
        Me.optGPLPP.Size = New System.Drawing.Size(147, 17)
        Me.optGPLPP.TabIndex = 1
        Me.optGPLPP.TabStop = True
        Me.optGPLPP.Text = "Last Received Cost (LRC)"
        Me.optGPLPP.UseVisualStyleBackColor = True
        '
        'gbxGPLocation
        '
        Me.gbxGPLocation.Controls.Add(Me.optGPLocation)
        Me.gbxGPLocation.Controls.Add(Me.optGPCompany)
        Me.gbxGPLocation.Location = New System.Drawing.Point(250, 54)
        Me.gbxGPLocation.Name = "gbxGPLocation"
        Me.gbxGPLocation.Size = New System.Drawing.Size(140, 60)
        Me.gbxGPLocation.TabIndex = 4
        Me.gbxGPLocation.TabStop = False
        '
        'optGPLocation
        '
        Me.optGPLocation.AutoSize = True
        Me.optGPLocation.Location = New System.Drawing.Point(14, 36)
        Me.optGPLocation.Name = "optGPLocation"
        Me.optGPLocation.Size = New System.Drawing.Size(88, 17)
        Me.optGPLocation.TabIndex = 1
        Me.optGPLocation.TabStop = True
        Me.optGPLocation.Text = "Per Location"
        Me.optGPLocation.UseVisualStyleBackColor = True
        '
        'optGPCompany
        '
        Me.optGPCompany.AutoSize = True
        Me.optGPCompany.Location = New System.Drawing.Point(14, 13)
        Me.optGPCompany.Name = "optGPCompany"
        Me.optGPCompany.Size = New System.Drawing.Size(118, 17)
        Me.optGPCompany.TabIndex = 0
        Me.optGPCompany.TabStop = True
        Me.optGPCompany.Text = "Location Summary"
        Me.optGPCompany.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Label235)
        Me.GroupBox27.Controls.Add(Me.cboPricelist)
        Me.GroupBox27.Controls.Add(Me.chkFHQRequireApproval)
        Me.GroupBox27.Controls.Add(Me.nudQSPct)
        Me.GroupBox27.Controls.Add(Me.Label179)
        Me.GroupBox27.Controls.Add(Me.Label178)
        Me.GroupBox27.Controls.Add(Me.optQSMargin)
        Me.GroupBox27.Controls.Add(Me.optQSMarkup)
        Me.GroupBox27.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(437, 101)
        Me.GroupBox27.TabIndex = 0
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Freehand Quotes"
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(166, 46)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(90, 13)
        Me.Label235.TabIndex = 7
        Me.Label235.Text = "Default Pricelist:"
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(262, 43)
        Me.cboPricelist.MaxDropDownItems = 12
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(124, 21)
        Me.cboPricelist.TabIndex = 4
        '
        'chkFHQRequireApproval
        '
        Me.chkFHQRequireApproval.AutoSize = True
        Me.chkFHQRequireApproval.Location = New System.Drawing.Point(17, 70)
        Me.chkFHQRequireApproval.Name = "chkFHQRequireApproval"
        Me.chkFHQRequireApproval.Size = New System.Drawing.Size(115, 17)
        Me.chkFHQRequireApproval.TabIndex = 2
        Me.chkFHQRequireApproval.Text = "Require Approval"
        Me.chkFHQRequireApproval.UseVisualStyleBackColor = True
        '
        'nudQSPct
        '
        Me.nudQSPct.DecimalPlaces = 2
        Me.nudQSPct.Location = New System.Drawing.Point(262, 15)
        Me.nudQSPct.Maximum = New Decimal(New Integer() {99999999, 0, 0, 131072})
        Me.nudQSPct.Name = "nudQSPct"
        Me.nudQSPct.Size = New System.Drawing.Size(75, 22)
        Me.nudQSPct.TabIndex = 3
        Me.nudQSPct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudQSPct.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(338, 20)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(16, 13)
        Me.Label179.TabIndex = 6
        Me.Label179.Text = "%"
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(166, 20)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(48, 13)
        Me.Label178.TabIndex = 5
        Me.Label178.Text = "Default:"
        '
        'optQSMargin
        '
        Me.optQSMargin.AutoSize = True
        Me.optQSMargin.Location = New System.Drawing.Point(17, 44)
        Me.optQSMargin.Name = "optQSMargin"
        Me.optQSMargin.Size = New System.Drawing.Size(96, 17)
        Me.optQSMargin.TabIndex = 1
        Me.optQSMargin.TabStop = True
        Me.optQSMargin.Text = "Use Margin %"
        Me.optQSMargin.UseVisualStyleBackColor = True
        '
        'optQSMarkup
        '
        Me.optQSMarkup.AutoSize = True
        Me.optQSMarkup.Location = New System.Drawing.Point(17, 18)
        Me.optQSMarkup.Name = "optQSMarkup"
        Me.optQSMarkup.Size = New System.Drawing.Size(99, 17)
        Me.optQSMarkup.TabIndex = 0
        Me.optQSMarkup.TabStop = True
        Me.optQSMarkup.Text = "Use Markup %"
        Me.optQSMarkup.UseVisualStyleBackColor = True
        '
        'gbCustomerCodeCon
        '
        Me.gbCustomerCodeCon.Controls.Add(Me.nudRecCodeConSeg2CharCount)
        Me.gbCustomerCodeCon.Controls.Add(Me.Label229)
        Me.gbCustomerCodeCon.Controls.Add(Me.cboRecCodeConSeg2CharType)
        Me.gbCustomerCodeCon.Controls.Add(Me.Label230)
        Me.gbCustomerCodeCon.Controls.Add(Me.Label231)
        Me.gbCustomerCodeCon.Controls.Add(Me.nudRecCodeConSeg1CharCount)
        Me.gbCustomerCodeCon.Controls.Add(Me.Label232)
        Me.gbCustomerCodeCon.Controls.Add(Me.cboRecCodeConSeg1CharType)
        Me.gbCustomerCodeCon.Controls.Add(Me.Label233)
        Me.gbCustomerCodeCon.Controls.Add(Me.Label234)
        Me.gbCustomerCodeCon.Controls.Add(Me.optRecCodeConSystemGenerated)
        Me.gbCustomerCodeCon.Controls.Add(Me.optRecCodeConManual)
        Me.gbCustomerCodeCon.Controls.Add(Me.optRecCodeConFreeFormat)
        Me.gbCustomerCodeCon.Location = New System.Drawing.Point(6, 113)
        Me.gbCustomerCodeCon.Name = "gbCustomerCodeCon"
        Me.gbCustomerCodeCon.Size = New System.Drawing.Size(437, 118)
        Me.gbCustomerCodeCon.TabIndex = 1
        Me.gbCustomerCodeCon.TabStop = False
        Me.gbCustomerCodeCon.Text = "#Cust# Account Number Coding Convention"
        '
        'nudRecCodeConSeg2CharCount
        '
        Me.nudRecCodeConSeg2CharCount.Enabled = False
        Me.nudRecCodeConSeg2CharCount.Location = New System.Drawing.Point(371, 81)
        Me.nudRecCodeConSeg2CharCount.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudRecCodeConSeg2CharCount.Name = "nudRecCodeConSeg2CharCount"
        Me.nudRecCodeConSeg2CharCount.Size = New System.Drawing.Size(46, 22)
        Me.nudRecCodeConSeg2CharCount.TabIndex = 12
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(272, 85)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(93, 13)
        Me.Label229.TabIndex = 11
        Me.Label229.Text = "Character Places:"
        '
        'cboRecCodeConSeg2CharType
        '
        Me.cboRecCodeConSeg2CharType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecCodeConSeg2CharType.Enabled = False
        Me.cboRecCodeConSeg2CharType.FormattingEnabled = True
        Me.cboRecCodeConSeg2CharType.Items.AddRange(New Object() {"Alpha", "Numeric"})
        Me.cboRecCodeConSeg2CharType.Location = New System.Drawing.Point(145, 82)
        Me.cboRecCodeConSeg2CharType.Name = "cboRecCodeConSeg2CharType"
        Me.cboRecCodeConSeg2CharType.Size = New System.Drawing.Size(121, 21)
        Me.cboRecCodeConSeg2CharType.TabIndex = 10
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(93, 85)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(46, 13)
        Me.Label230.TabIndex = 9
        Me.Label230.Text = "Format:"
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(14, 85)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(61, 13)
        Me.Label231.TabIndex = 8
        Me.Label231.Text = "Segment 2"
        '
        'nudRecCodeConSeg1CharCount
        '
        Me.nudRecCodeConSeg1CharCount.Enabled = False
        Me.nudRecCodeConSeg1CharCount.Location = New System.Drawing.Point(371, 53)
        Me.nudRecCodeConSeg1CharCount.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudRecCodeConSeg1CharCount.Name = "nudRecCodeConSeg1CharCount"
        Me.nudRecCodeConSeg1CharCount.Size = New System.Drawing.Size(46, 22)
        Me.nudRecCodeConSeg1CharCount.TabIndex = 7
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(272, 57)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(93, 13)
        Me.Label232.TabIndex = 6
        Me.Label232.Text = "Character Places:"
        '
        'cboRecCodeConSeg1CharType
        '
        Me.cboRecCodeConSeg1CharType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecCodeConSeg1CharType.Enabled = False
        Me.cboRecCodeConSeg1CharType.FormattingEnabled = True
        Me.cboRecCodeConSeg1CharType.Items.AddRange(New Object() {"Alpha", "Numeric"})
        Me.cboRecCodeConSeg1CharType.Location = New System.Drawing.Point(145, 54)
        Me.cboRecCodeConSeg1CharType.Name = "cboRecCodeConSeg1CharType"
        Me.cboRecCodeConSeg1CharType.Size = New System.Drawing.Size(121, 21)
        Me.cboRecCodeConSeg1CharType.TabIndex = 5
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(93, 57)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(46, 13)
        Me.Label233.TabIndex = 4
        Me.Label233.Text = "Format:"
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(14, 57)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(61, 13)
        Me.Label234.TabIndex = 3
        Me.Label234.Text = "Segment 1"
        '
        'optRecCodeConSystemGenerated
        '
        Me.optRecCodeConSystemGenerated.AutoSize = True
        Me.optRecCodeConSystemGenerated.Location = New System.Drawing.Point(179, 21)
        Me.optRecCodeConSystemGenerated.Name = "optRecCodeConSystemGenerated"
        Me.optRecCodeConSystemGenerated.Size = New System.Drawing.Size(117, 17)
        Me.optRecCodeConSystemGenerated.TabIndex = 2
        Me.optRecCodeConSystemGenerated.TabStop = True
        Me.optRecCodeConSystemGenerated.Text = "System Generated"
        Me.optRecCodeConSystemGenerated.UseVisualStyleBackColor = True
        '
        'optRecCodeConManual
        '
        Me.optRecCodeConManual.AutoSize = True
        Me.optRecCodeConManual.Location = New System.Drawing.Point(109, 21)
        Me.optRecCodeConManual.Name = "optRecCodeConManual"
        Me.optRecCodeConManual.Size = New System.Drawing.Size(64, 17)
        Me.optRecCodeConManual.TabIndex = 1
        Me.optRecCodeConManual.TabStop = True
        Me.optRecCodeConManual.Text = "Manual"
        Me.optRecCodeConManual.UseVisualStyleBackColor = True
        '
        'optRecCodeConFreeFormat
        '
        Me.optRecCodeConFreeFormat.AutoSize = True
        Me.optRecCodeConFreeFormat.Location = New System.Drawing.Point(17, 21)
        Me.optRecCodeConFreeFormat.Name = "optRecCodeConFreeFormat"
        Me.optRecCodeConFreeFormat.Size = New System.Drawing.Size(87, 17)
        Me.optRecCodeConFreeFormat.TabIndex = 0
        Me.optRecCodeConFreeFormat.TabStop = True
        Me.optRecCodeConFreeFormat.Text = "Free-Format"
        Me.optRecCodeConFreeFormat.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.TabControl1)
        Me.TabPage13.Location = New System.Drawing.Point(4, 40)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage13.Size = New System.Drawing.Size(912, 590)
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "Inventory & Services"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage22)
        Me.TabControl1.Controls.Add(Me.TabPage23)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(5, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(61, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(902, 580)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage22
        '
        Me.TabPage22.Controls.Add(Me.GroupBox111)
        Me.TabPage22.Controls.Add(Me.GroupBox108)
        Me.TabPage22.Controls.Add(Me.GroupBox103)
        Me.TabPage22.Controls.Add(Me.gbxWeightandDimension)
        Me.TabPage22.Controls.Add(Me.GroupBox97)
        Me.TabPage22.Controls.Add(Me.GroupBox84)
        Me.TabPage22.Controls.Add(Me.GroupBox83)
        Me.TabPage22.Controls.Add(Me.GroupBox47)
        Me.TabPage22.Controls.Add(Me.GroupBox19)
        Me.TabPage22.Controls.Add(Me.gbxNegInv)
        Me.TabPage22.Controls.Add(Me.GroupBox76)
        Me.TabPage22.Location = New System.Drawing.Point(4, 22)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage22.Size = New System.Drawing.Size(894, 554)
        Me.TabPage22.TabIndex = 0
        Me.TabPage22.Text = "Settings"
        Me.TabPage22.UseVisualStyleBackColor = True
        '
        'GroupBox108
        '
        Me.GroupBox108.Controls.Add(Me.optCBItemExclusion)
        Me.GroupBox108.Controls.Add(Me.optCBItemInclusion)
        Me.GroupBox108.Location = New System.Drawing.Point(6, 382)
        Me.GroupBox108.Name = "GroupBox108"
        Me.GroupBox108.Size = New System.Drawing.Size(359, 50)
        Me.GroupBox108.TabIndex = 5
        Me.GroupBox108.TabStop = False
        Me.GroupBox108.Text = "Add New Items to Contract Pricing"
        '
        'optCBItemExclusion
        '
        Me.optCBItemExclusion.AutoSize = True
        Me.optCBItemExclusion.Checked = True
        Me.optCBItemExclusion.Location = New System.Drawing.Point(125, 22)
        Me.optCBItemExclusion.Name = "optCBItemExclusion"
        Me.optCBItemExclusion.Size = New System.Drawing.Size(78, 17)
        Me.optCBItemExclusion.TabIndex = 1
        Me.optCBItemExclusion.TabStop = True
        Me.optCBItemExclusion.Text = "Exclusions"
        Me.optCBItemExclusion.UseVisualStyleBackColor = True
        '
        'optCBItemInclusion
        '
        Me.optCBItemInclusion.AutoSize = True
        Me.optCBItemInclusion.Location = New System.Drawing.Point(17, 22)
        Me.optCBItemInclusion.Name = "optCBItemInclusion"
        Me.optCBItemInclusion.Size = New System.Drawing.Size(77, 17)
        Me.optCBItemInclusion.TabIndex = 0
        Me.optCBItemInclusion.Text = "Inclusions"
        Me.optCBItemInclusion.UseVisualStyleBackColor = True
        '
        'GroupBox103
        '
        Me.GroupBox103.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox103.Controls.Add(Me.GroupBox105)
        Me.GroupBox103.Controls.Add(Me.GroupBox104)
        Me.GroupBox103.Controls.Add(Me.cboSSPMargMark)
        Me.GroupBox103.Controls.Add(Me.nudSSPPercent)
        Me.GroupBox103.Controls.Add(Me.Label283)
        Me.GroupBox103.Controls.Add(Me.Label284)
        Me.GroupBox103.Location = New System.Drawing.Point(371, 215)
        Me.GroupBox103.Name = "GroupBox103"
        Me.GroupBox103.Size = New System.Drawing.Size(517, 161)
        Me.GroupBox103.TabIndex = 9
        Me.GroupBox103.TabStop = False
        Me.GroupBox103.Text = "Set System Pricing"
        '
        'GroupBox105
        '
        Me.GroupBox105.Controls.Add(Me.optSSPFifty)
        Me.GroupBox105.Controls.Add(Me.optSSPZeroOne)
        Me.GroupBox105.Controls.Add(Me.optSSPOne)
        Me.GroupBox105.Controls.Add(Me.optSSPFive)
        Me.GroupBox105.Controls.Add(Me.optSSPWhole)
        Me.GroupBox105.Location = New System.Drawing.Point(15, 111)
        Me.GroupBox105.Name = "GroupBox105"
        Me.GroupBox105.Size = New System.Drawing.Size(374, 44)
        Me.GroupBox105.TabIndex = 3
        Me.GroupBox105.TabStop = False
        Me.GroupBox105.Text = "Round Prices To"
        '
        'optSSPFifty
        '
        Me.optSSPFifty.AutoSize = True
        Me.optSSPFifty.Location = New System.Drawing.Point(128, 18)
        Me.optSSPFifty.Name = "optSSPFifty"
        Me.optSSPFifty.Size = New System.Drawing.Size(40, 17)
        Me.optSSPFifty.TabIndex = 1
        Me.optSSPFifty.Text = ".50"
        Me.optSSPFifty.UseVisualStyleBackColor = True
        '
        'optSSPZeroOne
        '
        Me.optSSPZeroOne.AutoSize = True
        Me.optSSPZeroOne.Location = New System.Drawing.Point(271, 18)
        Me.optSSPZeroOne.Name = "optSSPZeroOne"
        Me.optSSPZeroOne.Size = New System.Drawing.Size(52, 17)
        Me.optSSPZeroOne.TabIndex = 3
        Me.optSSPZeroOne.Text = ".0001"
        Me.optSSPZeroOne.UseVisualStyleBackColor = True
        '
        'optSSPOne
        '
        Me.optSSPOne.AutoSize = True
        Me.optSSPOne.Checked = True
        Me.optSSPOne.Location = New System.Drawing.Point(222, 18)
        Me.optSSPOne.Name = "optSSPOne"
        Me.optSSPOne.Size = New System.Drawing.Size(40, 17)
        Me.optSSPOne.TabIndex = 2
        Me.optSSPOne.TabStop = True
        Me.optSSPOne.Text = ".01"
        Me.optSSPOne.UseVisualStyleBackColor = True
        '
        'optSSPFive
        '
        Me.optSSPFive.AutoSize = True
        Me.optSSPFive.Location = New System.Drawing.Point(175, 18)
        Me.optSSPFive.Name = "optSSPFive"
        Me.optSSPFive.Size = New System.Drawing.Size(40, 17)
        Me.optSSPFive.TabIndex = 13
        Me.optSSPFive.Text = ".05"
        Me.optSSPFive.UseVisualStyleBackColor = True
        '
        'optSSPWhole
        '
        Me.optSSPWhole.AutoSize = True
        Me.optSSPWhole.Location = New System.Drawing.Point(18, 18)
        Me.optSSPWhole.Name = "optSSPWhole"
        Me.optSSPWhole.Size = New System.Drawing.Size(103, 17)
        Me.optSSPWhole.TabIndex = 0
        Me.optSSPWhole.Text = "Whole Number"
        Me.optSSPWhole.UseVisualStyleBackColor = True
        '
        'GroupBox104
        '
        Me.GroupBox104.Controls.Add(Me.optSSPNIC)
        Me.GroupBox104.Controls.Add(Me.optSSPNLC)
        Me.GroupBox104.Controls.Add(Me.optSSPLPP)
        Me.GroupBox104.Controls.Add(Me.optSSPVLC)
        Me.GroupBox104.Location = New System.Drawing.Point(15, 43)
        Me.GroupBox104.Name = "GroupBox104"
        Me.GroupBox104.Size = New System.Drawing.Size(374, 64)
        Me.GroupBox104.TabIndex = 2
        Me.GroupBox104.TabStop = False
        Me.GroupBox104.Text = "Update From"
        '
        'optSSPNIC
        '
        Me.optSSPNIC.AutoSize = True
        Me.optSSPNIC.Location = New System.Drawing.Point(158, 37)
        Me.optSSPNIC.Name = "optSSPNIC"
        Me.optSSPNIC.Size = New System.Drawing.Size(111, 17)
        Me.optSSPNIC.TabIndex = 3
        Me.optSSPNIC.Text = "New Import Cost"
        Me.optSSPNIC.UseVisualStyleBackColor = True
        '
        'optSSPNLC
        '
        Me.optSSPNLC.AutoSize = True
        Me.optSSPNLC.Location = New System.Drawing.Point(18, 37)
        Me.optSSPNLC.Name = "optSSPNLC"
        Me.optSSPNLC.Size = New System.Drawing.Size(103, 17)
        Me.optSSPNLC.TabIndex = 2
        Me.optSSPNLC.Text = "New Local Cost"
        Me.optSSPNLC.UseVisualStyleBackColor = True
        '
        'optSSPLPP
        '
        Me.optSSPLPP.AutoSize = True
        Me.optSSPLPP.Checked = True
        Me.optSSPLPP.Location = New System.Drawing.Point(18, 18)
        Me.optSSPLPP.Name = "optSSPLPP"
        Me.optSSPLPP.Size = New System.Drawing.Size(119, 17)
        Me.optSSPLPP.TabIndex = 0
        Me.optSSPLPP.TabStop = True
        Me.optSSPLPP.Text = "Last Received Cost"
        Me.optSSPLPP.UseVisualStyleBackColor = True
        '
        'optSSPVLC
        '
        Me.optSSPVLC.AutoSize = True
        Me.optSSPVLC.Location = New System.Drawing.Point(158, 18)
        Me.optSSPVLC.Name = "optSSPVLC"
        Me.optSSPVLC.Size = New System.Drawing.Size(182, 17)
        Me.optSSPVLC.TabIndex = 1
        Me.optSSPVLC.Text = "Preferred #Vend# Landed Cost"
        Me.optSSPVLC.UseVisualStyleBackColor = True
        '
        'cboSSPMargMark
        '
        Me.cboSSPMargMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSSPMargMark.FormattingEnabled = True
        Me.cboSSPMargMark.Items.AddRange(New Object() {"Margin", "Markup"})
        Me.cboSSPMargMark.Location = New System.Drawing.Point(216, 16)
        Me.cboSSPMargMark.Name = "cboSSPMargMark"
        Me.cboSSPMargMark.Size = New System.Drawing.Size(81, 21)
        Me.cboSSPMargMark.TabIndex = 1
        '
        'nudSSPPercent
        '
        Me.nudSSPPercent.DecimalPlaces = 2
        Me.nudSSPPercent.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudSSPPercent.Location = New System.Drawing.Point(106, 17)
        Me.nudSSPPercent.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudSSPPercent.Name = "nudSSPPercent"
        Me.nudSSPPercent.Size = New System.Drawing.Size(74, 22)
        Me.nudSSPPercent.TabIndex = 0
        Me.nudSSPPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label283
        '
        Me.Label283.AutoSize = True
        Me.Label283.Location = New System.Drawing.Point(12, 20)
        Me.Label283.Name = "Label283"
        Me.Label283.Size = New System.Drawing.Size(69, 13)
        Me.Label283.TabIndex = 4
        Me.Label283.Text = "Set Prices to"
        '
        'Label284
        '
        Me.Label284.AutoSize = True
        Me.Label284.Location = New System.Drawing.Point(186, 19)
        Me.Label284.Name = "Label284"
        Me.Label284.Size = New System.Drawing.Size(16, 13)
        Me.Label284.TabIndex = 5
        Me.Label284.Text = "%"
        '
        'gbxWeightandDimension
        '
        Me.gbxWeightandDimension.Controls.Add(Me.txtUnitofMeasureCL)
        Me.gbxWeightandDimension.Controls.Add(Me.lblUnitofMeasure)
        Me.gbxWeightandDimension.Controls.Add(Me.chkActivateProcessingDocCL)
        Me.gbxWeightandDimension.Controls.Add(Me.nudFactorCL)
        Me.gbxWeightandDimension.Controls.Add(Me.Label266)
        Me.gbxWeightandDimension.Location = New System.Drawing.Point(6, 271)
        Me.gbxWeightandDimension.Name = "gbxWeightandDimension"
        Me.gbxWeightandDimension.Size = New System.Drawing.Size(359, 105)
        Me.gbxWeightandDimension.TabIndex = 4
        Me.gbxWeightandDimension.TabStop = False
        Me.gbxWeightandDimension.Text = "Item Weight and Dimensions"
        '
        'txtUnitofMeasureCL
        '
        Me.txtUnitofMeasureCL.Location = New System.Drawing.Point(234, 72)
        Me.txtUnitofMeasureCL.Name = "txtUnitofMeasureCL"
        Me.txtUnitofMeasureCL.Size = New System.Drawing.Size(84, 22)
        Me.txtUnitofMeasureCL.TabIndex = 2
        Me.txtUnitofMeasureCL.Text = "EA"
        '
        'lblUnitofMeasure
        '
        Me.lblUnitofMeasure.AutoSize = True
        Me.lblUnitofMeasure.Location = New System.Drawing.Point(88, 75)
        Me.lblUnitofMeasure.Name = "lblUnitofMeasure"
        Me.lblUnitofMeasure.Size = New System.Drawing.Size(128, 13)
        Me.lblUnitofMeasure.TabIndex = 4
        Me.lblUnitofMeasure.Text = "Default Unit of Weight:"
        '
        'chkActivateProcessingDocCL
        '
        Me.chkActivateProcessingDocCL.AutoSize = True
        Me.chkActivateProcessingDocCL.Location = New System.Drawing.Point(18, 21)
        Me.chkActivateProcessingDocCL.Name = "chkActivateProcessingDocCL"
        Me.chkActivateProcessingDocCL.Size = New System.Drawing.Size(290, 17)
        Me.chkActivateProcessingDocCL.TabIndex = 0
        Me.chkActivateProcessingDocCL.Text = "Activate Weight Displays On Processing Documents"
        Me.chkActivateProcessingDocCL.UseVisualStyleBackColor = True
        '
        'nudFactorCL
        '
        Me.nudFactorCL.DecimalPlaces = 2
        Me.nudFactorCL.Location = New System.Drawing.Point(234, 44)
        Me.nudFactorCL.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudFactorCL.Name = "nudFactorCL"
        Me.nudFactorCL.Size = New System.Drawing.Size(84, 22)
        Me.nudFactorCL.TabIndex = 1
        Me.nudFactorCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFactorCL.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label266
        '
        Me.Label266.AutoSize = True
        Me.Label266.Location = New System.Drawing.Point(34, 49)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(181, 13)
        Me.Label266.TabIndex = 3
        Me.Label266.Text = "Default Volumetric Weight Factor:"
        '
        'GroupBox97
        '
        Me.GroupBox97.Controls.Add(Me.optSOUnavailableError)
        Me.GroupBox97.Controls.Add(Me.optSOUnavailableWarning)
        Me.GroupBox97.Controls.Add(Me.optSOUnavailableAllow)
        Me.GroupBox97.Location = New System.Drawing.Point(6, 441)
        Me.GroupBox97.Name = "GroupBox97"
        Me.GroupBox97.Size = New System.Drawing.Size(359, 64)
        Me.GroupBox97.TabIndex = 6
        Me.GroupBox97.TabStop = False
        Me.GroupBox97.Text = "Sales Order / Works Order / Process Job Processing with Unavailable Inventory"
        '
        'optSOUnavailableError
        '
        Me.optSOUnavailableError.AutoSize = True
        Me.optSOUnavailableError.Location = New System.Drawing.Point(193, 34)
        Me.optSOUnavailableError.Name = "optSOUnavailableError"
        Me.optSOUnavailableError.Size = New System.Drawing.Size(53, 17)
        Me.optSOUnavailableError.TabIndex = 2
        Me.optSOUnavailableError.TabStop = True
        Me.optSOUnavailableError.Text = "Block"
        Me.optSOUnavailableError.UseVisualStyleBackColor = True
        '
        'optSOUnavailableWarning
        '
        Me.optSOUnavailableWarning.AutoSize = True
        Me.optSOUnavailableWarning.Location = New System.Drawing.Point(96, 34)
        Me.optSOUnavailableWarning.Name = "optSOUnavailableWarning"
        Me.optSOUnavailableWarning.Size = New System.Drawing.Size(70, 17)
        Me.optSOUnavailableWarning.TabIndex = 1
        Me.optSOUnavailableWarning.TabStop = True
        Me.optSOUnavailableWarning.Text = "Warning"
        Me.optSOUnavailableWarning.UseVisualStyleBackColor = True
        '
        'optSOUnavailableAllow
        '
        Me.optSOUnavailableAllow.AutoSize = True
        Me.optSOUnavailableAllow.Location = New System.Drawing.Point(17, 34)
        Me.optSOUnavailableAllow.Name = "optSOUnavailableAllow"
        Me.optSOUnavailableAllow.Size = New System.Drawing.Size(54, 17)
        Me.optSOUnavailableAllow.TabIndex = 0
        Me.optSOUnavailableAllow.TabStop = True
        Me.optSOUnavailableAllow.Text = "Allow"
        Me.optSOUnavailableAllow.UseVisualStyleBackColor = True
        '
        'GroupBox84
        '
        Me.GroupBox84.Controls.Add(Me.Label245)
        Me.GroupBox84.Controls.Add(Me.cboDecimalQuantity)
        Me.GroupBox84.Location = New System.Drawing.Point(6, 62)
        Me.GroupBox84.Name = "GroupBox84"
        Me.GroupBox84.Size = New System.Drawing.Size(359, 50)
        Me.GroupBox84.TabIndex = 1
        Me.GroupBox84.TabStop = False
        Me.GroupBox84.Text = "Default Decimal Quantity"
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(6, 23)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(208, 13)
        Me.Label245.TabIndex = 1
        Me.Label245.Text = "Inventory Decimal on Sales Documents:"
        '
        'cboDecimalQuantity
        '
        Me.cboDecimalQuantity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDecimalQuantity.FormattingEnabled = True
        Me.cboDecimalQuantity.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cboDecimalQuantity.Location = New System.Drawing.Point(229, 20)
        Me.cboDecimalQuantity.Name = "cboDecimalQuantity"
        Me.cboDecimalQuantity.Size = New System.Drawing.Size(59, 21)
        Me.cboDecimalQuantity.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboDecimalQuantity, "Default Decimal Quantity for All New Inventory Items.")
        '
        'GroupBox83
        '
        Me.GroupBox83.Controls.Add(Me.Label267)
        Me.GroupBox83.Controls.Add(Me.chkInvIntChanged)
        Me.GroupBox83.Controls.Add(Me.optPerpetual)
        Me.GroupBox83.Controls.Add(Me.optPeriodic)
        Me.GroupBox83.Location = New System.Drawing.Point(371, 142)
        Me.GroupBox83.Name = "GroupBox83"
        Me.GroupBox83.Size = New System.Drawing.Size(517, 67)
        Me.GroupBox83.TabIndex = 8
        Me.GroupBox83.TabStop = False
        Me.GroupBox83.Text = "Inventory Integration Method"
        '
        'Label267
        '
        Me.Label267.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label267.Location = New System.Drawing.Point(39, 43)
        Me.Label267.Name = "Label267"
        Me.Label267.Size = New System.Drawing.Size(472, 17)
        Me.Label267.TabIndex = 5
        Me.Label267.Text = "Warning: Inventory Integration has been Previously changed from Perpetual to Peri" & _
    "odic."
        '
        'chkInvIntChanged
        '
        Me.chkInvIntChanged.AutoSize = True
        Me.chkInvIntChanged.Enabled = False
        Me.chkInvIntChanged.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInvIntChanged.Location = New System.Drawing.Point(18, 44)
        Me.chkInvIntChanged.Name = "chkInvIntChanged"
        Me.chkInvIntChanged.Size = New System.Drawing.Size(15, 14)
        Me.chkInvIntChanged.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.chkInvIntChanged, "Inventory Integration Method has been changed")
        Me.chkInvIntChanged.UseVisualStyleBackColor = True
        '
        'optPerpetual
        '
        Me.optPerpetual.AutoSize = True
        Me.optPerpetual.Checked = True
        Me.optPerpetual.Location = New System.Drawing.Point(18, 19)
        Me.optPerpetual.Name = "optPerpetual"
        Me.optPerpetual.Size = New System.Drawing.Size(137, 17)
        Me.optPerpetual.TabIndex = 0
        Me.optPerpetual.TabStop = True
        Me.optPerpetual.Text = "Perpetual (Integrated)"
        Me.optPerpetual.UseVisualStyleBackColor = True
        '
        'optPeriodic
        '
        Me.optPeriodic.AutoSize = True
        Me.optPeriodic.Location = New System.Drawing.Point(173, 19)
        Me.optPeriodic.Name = "optPeriodic"
        Me.optPeriodic.Size = New System.Drawing.Size(155, 17)
        Me.optPeriodic.TabIndex = 1
        Me.optPeriodic.TabStop = True
        Me.optPeriodic.Text = "Periodic (Non-Integrated)"
        Me.optPeriodic.UseVisualStyleBackColor = True
        '
        'GroupBox47
        '
        Me.GroupBox47.Controls.Add(Me.optStockActual)
        Me.GroupBox47.Controls.Add(Me.optStockVariance)
        Me.GroupBox47.Location = New System.Drawing.Point(6, 118)
        Me.GroupBox47.Name = "GroupBox47"
        Me.GroupBox47.Size = New System.Drawing.Size(359, 50)
        Me.GroupBox47.TabIndex = 2
        Me.GroupBox47.TabStop = False
        Me.GroupBox47.Text = "Default Stock Take Entry Method"
        '
        'optStockActual
        '
        Me.optStockActual.AutoSize = True
        Me.optStockActual.Location = New System.Drawing.Point(17, 22)
        Me.optStockActual.Name = "optStockActual"
        Me.optStockActual.Size = New System.Drawing.Size(57, 17)
        Me.optStockActual.TabIndex = 0
        Me.optStockActual.TabStop = True
        Me.optStockActual.Text = "Actual"
        Me.optStockActual.UseVisualStyleBackColor = True
        '
        'optStockVariance
        '
        Me.optStockVariance.AutoSize = True
        Me.optStockVariance.Location = New System.Drawing.Point(96, 22)
        Me.optStockVariance.Name = "optStockVariance"
        Me.optStockVariance.Size = New System.Drawing.Size(68, 17)
        Me.optStockVariance.TabIndex = 1
        Me.optStockVariance.TabStop = True
        Me.optStockVariance.Text = "Variance"
        Me.optStockVariance.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label66)
        Me.GroupBox19.Controls.Add(Me.optInvSortNumber)
        Me.GroupBox19.Controls.Add(Me.optInvSortDesc)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(359, 50)
        Me.GroupBox19.TabIndex = 0
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Items Sorting"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(14, 24)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(76, 13)
        Me.Label66.TabIndex = 2
        Me.Label66.Text = "Sort Items by:"
        '
        'optInvSortNumber
        '
        Me.optInvSortNumber.AutoSize = True
        Me.optInvSortNumber.Location = New System.Drawing.Point(96, 22)
        Me.optInvSortNumber.Name = "optInvSortNumber"
        Me.optInvSortNumber.Size = New System.Drawing.Size(91, 17)
        Me.optInvSortNumber.TabIndex = 0
        Me.optInvSortNumber.TabStop = True
        Me.optInvSortNumber.Text = "Item Number"
        Me.optInvSortNumber.UseVisualStyleBackColor = True
        '
        'optInvSortDesc
        '
        Me.optInvSortDesc.AutoSize = True
        Me.optInvSortDesc.Location = New System.Drawing.Point(193, 22)
        Me.optInvSortDesc.Name = "optInvSortDesc"
        Me.optInvSortDesc.Size = New System.Drawing.Size(84, 17)
        Me.optInvSortDesc.TabIndex = 1
        Me.optInvSortDesc.TabStop = True
        Me.optInvSortDesc.Text = "Description"
        Me.optInvSortDesc.UseVisualStyleBackColor = True
        '
        'gbxNegInv
        '
        Me.gbxNegInv.Controls.Add(Me.cmdNegStockItems)
        Me.gbxNegInv.Controls.Add(Me.optNegInvZero)
        Me.gbxNegInv.Controls.Add(Me.optNegInvLastRecCost)
        Me.gbxNegInv.Controls.Add(Me.Label68)
        Me.gbxNegInv.Controls.Add(Me.chkNegInventory)
        Me.gbxNegInv.Location = New System.Drawing.Point(371, 6)
        Me.gbxNegInv.Name = "gbxNegInv"
        Me.gbxNegInv.Size = New System.Drawing.Size(517, 130)
        Me.gbxNegInv.TabIndex = 7
        Me.gbxNegInv.TabStop = False
        Me.gbxNegInv.Text = "Negative Inventory"
        '
        'cmdNegStockItems
        '
        Me.cmdNegStockItems.Image = My.Resources.Resources.Package_Closed_Information__2_
        Me.cmdNegStockItems.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNegStockItems.Location = New System.Drawing.Point(354, 14)
        Me.cmdNegStockItems.Name = "cmdNegStockItems"
        Me.cmdNegStockItems.Size = New System.Drawing.Size(139, 23)
        Me.cmdNegStockItems.TabIndex = 1
        Me.cmdNegStockItems.Text = "Negative Stock Items"
        Me.cmdNegStockItems.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNegStockItems.UseVisualStyleBackColor = True
        Me.cmdNegStockItems.Visible = False
        '
        'optNegInvZero
        '
        Me.optNegInvZero.AutoSize = True
        Me.optNegInvZero.Checked = True
        Me.optNegInvZero.Enabled = False
        Me.optNegInvZero.Location = New System.Drawing.Point(35, 59)
        Me.optNegInvZero.Name = "optNegInvZero"
        Me.optNegInvZero.Size = New System.Drawing.Size(121, 17)
        Me.optNegInvZero.TabIndex = 3
        Me.optNegInvZero.TabStop = True
        Me.optNegInvZero.Text = "Show Cost As Zero"
        Me.optNegInvZero.UseVisualStyleBackColor = True
        '
        'optNegInvLastRecCost
        '
        Me.optNegInvLastRecCost.AutoSize = True
        Me.optNegInvLastRecCost.Enabled = False
        Me.optNegInvLastRecCost.Location = New System.Drawing.Point(35, 38)
        Me.optNegInvLastRecCost.Name = "optNegInvLastRecCost"
        Me.optNegInvLastRecCost.Size = New System.Drawing.Size(299, 17)
        Me.optNegInvLastRecCost.TabIndex = 2
        Me.optNegInvLastRecCost.Text = "Use Last Received Cost on Negative Quantity Updates"
        Me.optNegInvLastRecCost.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label68.Location = New System.Drawing.Point(54, 79)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(439, 47)
        Me.Label68.TabIndex = 4
        Me.Label68.Text = resources.GetString("Label68.Text")
        '
        'chkNegInventory
        '
        Me.chkNegInventory.AutoSize = True
        Me.chkNegInventory.Location = New System.Drawing.Point(18, 19)
        Me.chkNegInventory.Name = "chkNegInventory"
        Me.chkNegInventory.Size = New System.Drawing.Size(187, 17)
        Me.chkNegInventory.TabIndex = 0
        Me.chkNegInventory.Text = "Allow Negative Inventory Levels"
        Me.chkNegInventory.UseVisualStyleBackColor = True
        '
        'GroupBox76
        '
        Me.GroupBox76.Controls.Add(Me.chkItemNumConv)
        Me.GroupBox76.Controls.Add(Me.chkAdjustWHTransferCost)
        Me.GroupBox76.Controls.Add(Me.chkLotOverUnder)
        Me.GroupBox76.Location = New System.Drawing.Point(6, 174)
        Me.GroupBox76.Name = "GroupBox76"
        Me.GroupBox76.Size = New System.Drawing.Size(359, 91)
        Me.GroupBox76.TabIndex = 3
        Me.GroupBox76.TabStop = False
        Me.GroupBox76.Text = "General"
        '
        'chkItemNumConv
        '
        Me.chkItemNumConv.AutoSize = True
        Me.chkItemNumConv.Location = New System.Drawing.Point(18, 21)
        Me.chkItemNumConv.Name = "chkItemNumConv"
        Me.chkItemNumConv.Size = New System.Drawing.Size(215, 17)
        Me.chkItemNumConv.TabIndex = 0
        Me.chkItemNumConv.Text = "Activate Item Numbering Convention"
        Me.chkItemNumConv.UseVisualStyleBackColor = True
        '
        'chkAdjustWHTransferCost
        '
        Me.chkAdjustWHTransferCost.AutoSize = True
        Me.chkAdjustWHTransferCost.Location = New System.Drawing.Point(18, 44)
        Me.chkAdjustWHTransferCost.Name = "chkAdjustWHTransferCost"
        Me.chkAdjustWHTransferCost.Size = New System.Drawing.Size(190, 17)
        Me.chkAdjustWHTransferCost.TabIndex = 1
        Me.chkAdjustWHTransferCost.Text = "Adjust Warehouse Transfer Cost"
        Me.chkAdjustWHTransferCost.UseVisualStyleBackColor = True
        '
        'chkLotOverUnder
        '
        Me.chkLotOverUnder.AutoSize = True
        Me.chkLotOverUnder.Location = New System.Drawing.Point(18, 67)
        Me.chkLotOverUnder.Name = "chkLotOverUnder"
        Me.chkLotOverUnder.Size = New System.Drawing.Size(191, 17)
        Me.chkLotOverUnder.TabIndex = 2
        Me.chkLotOverUnder.Text = "Allow Over / Under Issue of Lots"
        Me.chkLotOverUnder.UseVisualStyleBackColor = True
        '
        'TabPage23
        '
        Me.TabPage23.Controls.Add(Me.GroupBox59)
        Me.TabPage23.Controls.Add(Me.GroupBox60)
        Me.TabPage23.Controls.Add(Me.GroupBox23)
        Me.TabPage23.Controls.Add(Me.GroupBox57)
        Me.TabPage23.Location = New System.Drawing.Point(4, 22)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage23.Size = New System.Drawing.Size(894, 554)
        Me.TabPage23.TabIndex = 1
        Me.TabPage23.Text = "Display"
        Me.TabPage23.UseVisualStyleBackColor = True
        '
        'GroupBox59
        '
        Me.GroupBox59.Controls.Add(Me.lvwExtDescOnPurchaseDocs)
        Me.GroupBox59.Location = New System.Drawing.Point(6, 337)
        Me.GroupBox59.Name = "GroupBox59"
        Me.GroupBox59.Padding = New System.Windows.Forms.Padding(6, 6, 6, 2)
        Me.GroupBox59.Size = New System.Drawing.Size(338, 96)
        Me.GroupBox59.TabIndex = 3
        Me.GroupBox59.TabStop = False
        Me.GroupBox59.Text = "Display Ext Description on Purchase Documents"
        '
        'lvwExtDescOnPurchaseDocs
        '
        Me.lvwExtDescOnPurchaseDocs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwExtDescOnPurchaseDocs.CheckBoxes = True
        Me.lvwExtDescOnPurchaseDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me.lvwExtDescOnPurchaseDocs.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        Me.lvwExtDescOnPurchaseDocs.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4})
        Me.lvwExtDescOnPurchaseDocs.Location = New System.Drawing.Point(6, 21)
        Me.lvwExtDescOnPurchaseDocs.Name = "lvwExtDescOnPurchaseDocs"
        Me.lvwExtDescOnPurchaseDocs.Size = New System.Drawing.Size(326, 73)
        Me.lvwExtDescOnPurchaseDocs.TabIndex = 0
        Me.lvwExtDescOnPurchaseDocs.UseCompatibleStateImageBehavior = False
        Me.lvwExtDescOnPurchaseDocs.View = System.Windows.Forms.View.List
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Width = 200
        '
        'GroupBox60
        '
        Me.GroupBox60.Controls.Add(Me.lvwExtDescOnSalesDocs)
        Me.GroupBox60.Location = New System.Drawing.Point(6, 221)
        Me.GroupBox60.Name = "GroupBox60"
        Me.GroupBox60.Padding = New System.Windows.Forms.Padding(6, 6, 6, 2)
        Me.GroupBox60.Size = New System.Drawing.Size(338, 110)
        Me.GroupBox60.TabIndex = 2
        Me.GroupBox60.TabStop = False
        Me.GroupBox60.Text = "Display Ext Description on Sales Documents"
        '
        'lvwExtDescOnSalesDocs
        '
        Me.lvwExtDescOnSalesDocs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwExtDescOnSalesDocs.CheckBoxes = True
        Me.lvwExtDescOnSalesDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6})
        Me.lvwExtDescOnSalesDocs.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewItem5.StateImageIndex = 0
        ListViewItem6.StateImageIndex = 0
        ListViewItem7.StateImageIndex = 0
        ListViewItem8.StateImageIndex = 0
        ListViewItem9.StateImageIndex = 0
        Me.lvwExtDescOnSalesDocs.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9})
        Me.lvwExtDescOnSalesDocs.Location = New System.Drawing.Point(6, 21)
        Me.lvwExtDescOnSalesDocs.Name = "lvwExtDescOnSalesDocs"
        Me.lvwExtDescOnSalesDocs.Size = New System.Drawing.Size(326, 87)
        Me.lvwExtDescOnSalesDocs.TabIndex = 0
        Me.lvwExtDescOnSalesDocs.UseCompatibleStateImageBehavior = False
        Me.lvwExtDescOnSalesDocs.View = System.Windows.Forms.View.List
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Width = 200
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.lvwImagesOnPurchaseDocuments)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 119)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Padding = New System.Windows.Forms.Padding(6, 6, 6, 2)
        Me.GroupBox23.Size = New System.Drawing.Size(338, 96)
        Me.GroupBox23.TabIndex = 1
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Display Images on Purchase Documents"
        '
        'lvwImagesOnPurchaseDocuments
        '
        Me.lvwImagesOnPurchaseDocuments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwImagesOnPurchaseDocuments.CheckBoxes = True
        Me.lvwImagesOnPurchaseDocuments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.lvwImagesOnPurchaseDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewItem10.StateImageIndex = 0
        ListViewItem11.StateImageIndex = 0
        ListViewItem12.StateImageIndex = 0
        ListViewItem13.StateImageIndex = 0
        Me.lvwImagesOnPurchaseDocuments.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13})
        Me.lvwImagesOnPurchaseDocuments.Location = New System.Drawing.Point(6, 21)
        Me.lvwImagesOnPurchaseDocuments.Name = "lvwImagesOnPurchaseDocuments"
        Me.lvwImagesOnPurchaseDocuments.Size = New System.Drawing.Size(326, 73)
        Me.lvwImagesOnPurchaseDocuments.TabIndex = 0
        Me.lvwImagesOnPurchaseDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwImagesOnPurchaseDocuments.View = System.Windows.Forms.View.List
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 200
        '
        'GroupBox57
        '
        Me.GroupBox57.Controls.Add(Me.lvwImagesOnDocuments)
        Me.GroupBox57.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox57.Name = "GroupBox57"
        Me.GroupBox57.Padding = New System.Windows.Forms.Padding(6, 6, 6, 2)
        Me.GroupBox57.Size = New System.Drawing.Size(338, 110)
        Me.GroupBox57.TabIndex = 0
        Me.GroupBox57.TabStop = False
        Me.GroupBox57.Text = "Display Images on Sales Documents"
        '
        'lvwImagesOnDocuments
        '
        Me.lvwImagesOnDocuments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwImagesOnDocuments.CheckBoxes = True
        Me.lvwImagesOnDocuments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lvwImagesOnDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewItem14.StateImageIndex = 0
        ListViewItem15.StateImageIndex = 0
        ListViewItem16.StateImageIndex = 0
        ListViewItem17.StateImageIndex = 0
        ListViewItem18.StateImageIndex = 0
        Me.lvwImagesOnDocuments.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18})
        Me.lvwImagesOnDocuments.Location = New System.Drawing.Point(6, 21)
        Me.lvwImagesOnDocuments.Name = "lvwImagesOnDocuments"
        Me.lvwImagesOnDocuments.Size = New System.Drawing.Size(326, 87)
        Me.lvwImagesOnDocuments.TabIndex = 0
        Me.lvwImagesOnDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwImagesOnDocuments.View = System.Windows.Forms.View.List
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 200
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.GroupBox91)
        Me.TabPage14.Controls.Add(Me.GroupBox77)
        Me.TabPage14.Location = New System.Drawing.Point(4, 40)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage14.Size = New System.Drawing.Size(912, 590)
        Me.TabPage14.TabIndex = 19
        Me.TabPage14.Text = "Warehouse"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'GroupBox91
        '
        Me.GroupBox91.Controls.Add(Me.chkAPToMDaP)
        Me.GroupBox91.Location = New System.Drawing.Point(8, 153)
        Me.GroupBox91.Name = "GroupBox91"
        Me.GroupBox91.Size = New System.Drawing.Size(453, 48)
        Me.GroupBox91.TabIndex = 1
        Me.GroupBox91.TabStop = False
        Me.GroupBox91.Text = "Pick Ticket by Location"
        '
        'chkAPToMDaP
        '
        Me.chkAPToMDaP.AutoSize = True
        Me.chkAPToMDaP.Location = New System.Drawing.Point(17, 19)
        Me.chkAPToMDaP.Name = "chkAPToMDaP"
        Me.chkAPToMDaP.Size = New System.Drawing.Size(430, 17)
        Me.chkAPToMDaP.TabIndex = 0
        Me.chkAPToMDaP.Text = "Activate Pick Ticket Splitting per Location (only available for local print cachin" & _
    "g)"
        Me.chkAPToMDaP.UseVisualStyleBackColor = True
        '
        'GroupBox77
        '
        Me.GroupBox77.Controls.Add(Me.chkBinLocations)
        Me.GroupBox77.Controls.Add(Me.chkWHRecSerialLotNum)
        Me.GroupBox77.Controls.Add(Me.chkWHAutoIssuePT)
        Me.GroupBox77.Controls.Add(Me.chkWHAutoPrintPT)
        Me.GroupBox77.Controls.Add(Me.chkWHAutoAssignPT)
        Me.GroupBox77.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox77.Name = "GroupBox77"
        Me.GroupBox77.Size = New System.Drawing.Size(453, 139)
        Me.GroupBox77.TabIndex = 0
        Me.GroupBox77.TabStop = False
        Me.GroupBox77.Text = "General"
        '
        'chkBinLocations
        '
        Me.chkBinLocations.AutoSize = True
        Me.chkBinLocations.Location = New System.Drawing.Point(17, 111)
        Me.chkBinLocations.Name = "chkBinLocations"
        Me.chkBinLocations.Size = New System.Drawing.Size(181, 17)
        Me.chkBinLocations.TabIndex = 4
        Me.chkBinLocations.Text = "Activate Multiple Bins Per Item"
        Me.chkBinLocations.UseVisualStyleBackColor = True
        '
        'chkWHRecSerialLotNum
        '
        Me.chkWHRecSerialLotNum.AutoSize = True
        Me.chkWHRecSerialLotNum.Location = New System.Drawing.Point(17, 19)
        Me.chkWHRecSerialLotNum.Name = "chkWHRecSerialLotNum"
        Me.chkWHRecSerialLotNum.Size = New System.Drawing.Size(320, 17)
        Me.chkWHRecSerialLotNum.TabIndex = 0
        Me.chkWHRecSerialLotNum.Text = "Display Recommended Serial / Lot Numbers on Pick Ticket"
        Me.chkWHRecSerialLotNum.UseVisualStyleBackColor = True
        '
        'chkWHAutoIssuePT
        '
        Me.chkWHAutoIssuePT.AutoSize = True
        Me.chkWHAutoIssuePT.Location = New System.Drawing.Point(17, 65)
        Me.chkWHAutoIssuePT.Name = "chkWHAutoIssuePT"
        Me.chkWHAutoIssuePT.Size = New System.Drawing.Size(140, 17)
        Me.chkWHAutoIssuePT.TabIndex = 2
        Me.chkWHAutoIssuePT.Text = "Auto Issue Pick Tickets"
        Me.chkWHAutoIssuePT.UseVisualStyleBackColor = True
        '
        'chkWHAutoPrintPT
        '
        Me.chkWHAutoPrintPT.AutoSize = True
        Me.chkWHAutoPrintPT.Location = New System.Drawing.Point(17, 88)
        Me.chkWHAutoPrintPT.Name = "chkWHAutoPrintPT"
        Me.chkWHAutoPrintPT.Size = New System.Drawing.Size(138, 17)
        Me.chkWHAutoPrintPT.TabIndex = 3
        Me.chkWHAutoPrintPT.Text = "Auto Print Pick Tickets"
        Me.chkWHAutoPrintPT.UseVisualStyleBackColor = True
        '
        'chkWHAutoAssignPT
        '
        Me.chkWHAutoAssignPT.AutoSize = True
        Me.chkWHAutoAssignPT.Location = New System.Drawing.Point(17, 42)
        Me.chkWHAutoAssignPT.Name = "chkWHAutoAssignPT"
        Me.chkWHAutoAssignPT.Size = New System.Drawing.Size(227, 17)
        Me.chkWHAutoAssignPT.TabIndex = 1
        Me.chkWHAutoAssignPT.Text = "Auto Assign Serial / Lots on Pick Tickets"
        Me.chkWHAutoAssignPT.UseVisualStyleBackColor = True
        '
        'TabPage21
        '
        Me.TabPage21.Controls.Add(Me.GroupBox106)
        Me.TabPage21.Controls.Add(Me.GroupBox95)
        Me.TabPage21.Controls.Add(Me.GroupBox88)
        Me.TabPage21.Controls.Add(Me.GroupBox86)
        Me.TabPage21.Controls.Add(Me.GroupBox85)
        Me.TabPage21.Location = New System.Drawing.Point(4, 40)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage21.Size = New System.Drawing.Size(912, 590)
        Me.TabPage21.TabIndex = 23
        Me.TabPage21.Text = "Manufacturing"
        Me.TabPage21.UseVisualStyleBackColor = True
        '
        'GroupBox106
        '
        Me.GroupBox106.Controls.Add(Me.txtbinlocation)
        Me.GroupBox106.Controls.Add(Me.btnBinlocPicker)
        Me.GroupBox106.Controls.Add(Me.Label299)
        Me.GroupBox106.Controls.Add(Me.grpBagSizes)
        Me.GroupBox106.Controls.Add(Me.gbXMLNumbers)
        Me.GroupBox106.Controls.Add(Me.gbPromtekFTP)
        Me.GroupBox106.Controls.Add(Me.gbPalladiumFTP)
        Me.GroupBox106.Controls.Add(Me.Label289)
        Me.GroupBox106.Controls.Add(Me.txtCompCode)
        Me.GroupBox106.Controls.Add(Me.txtPrompLocation)
        Me.GroupBox106.Controls.Add(Me.btnPromptekLocation)
        Me.GroupBox106.Controls.Add(Me.lbllocationWarehouse)
        Me.GroupBox106.Controls.Add(Me.btnSendPromtek)
        Me.GroupBox106.Controls.Add(Me.chkActivatePromptek)
        Me.GroupBox106.Location = New System.Drawing.Point(362, 8)
        Me.GroupBox106.Name = "GroupBox106"
        Me.GroupBox106.Size = New System.Drawing.Size(532, 574)
        Me.GroupBox106.TabIndex = 4
        Me.GroupBox106.TabStop = False
        Me.GroupBox106.Text = "Promtek Integration"
        '
        'txtbinlocation
        '
        Me.txtbinlocation.Location = New System.Drawing.Point(158, 65)
        Me.txtbinlocation.Name = "txtbinlocation"
        Me.txtbinlocation.ReadOnly = True
        Me.txtbinlocation.Size = New System.Drawing.Size(317, 22)
        Me.txtbinlocation.TabIndex = 4
        Me.txtbinlocation.TabStop = False
        '
        'btnBinlocPicker
        '
        Me.btnBinlocPicker.Enabled = False
        Me.btnBinlocPicker.Image = My.Resources.Resources.Symbol_Find
        Me.btnBinlocPicker.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBinlocPicker.Location = New System.Drawing.Point(481, 65)
        Me.btnBinlocPicker.Name = "btnBinlocPicker"
        Me.btnBinlocPicker.Size = New System.Drawing.Size(29, 21)
        Me.btnBinlocPicker.TabIndex = 5
        Me.btnBinlocPicker.UseVisualStyleBackColor = True
        '
        'Label299
        '
        Me.Label299.AutoSize = True
        Me.Label299.Location = New System.Drawing.Point(17, 68)
        Me.Label299.Name = "Label299"
        Me.Label299.Size = New System.Drawing.Size(74, 13)
        Me.Label299.TabIndex = 8
        Me.Label299.Text = "Bin Location:"
        Me.Label299.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpBagSizes
        '
        Me.grpBagSizes.Controls.Add(Me.flxBagSizes)
        Me.grpBagSizes.Location = New System.Drawing.Point(17, 433)
        Me.grpBagSizes.Name = "grpBagSizes"
        Me.grpBagSizes.Size = New System.Drawing.Size(493, 133)
        Me.grpBagSizes.TabIndex = 13
        Me.grpBagSizes.TabStop = False
        Me.grpBagSizes.Text = "Bag Sizes"
        '
        'flxBagSizes
        '
        Me.flxBagSizes.AllowDelete = True
        Me.flxBagSizes.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxBagSizes.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxBagSizes.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxBagSizes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.flxBagSizes.ColumnInfo = "2,1,0,0,0,105,Columns:0{Width:26;Style:""TextAlign:GeneralCenter;""" & _
    ";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""Sizes"";AllowDragging:False;Style:""DataType:System.String;TextA" & _
    "lign:LeftCenter;""" & ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxBagSizes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxBagSizes.ExtendLastCol = True
        Me.flxBagSizes.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxBagSizes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxBagSizes.Location = New System.Drawing.Point(3, 18)
        Me.flxBagSizes.Name = "flxBagSizes"
        Me.flxBagSizes.Rows.Count = 1
        Me.flxBagSizes.Rows.DefaultSize = 21
        Me.flxBagSizes.Size = New System.Drawing.Size(487, 112)
        Me.flxBagSizes.StyleInfo = resources.GetString("flxBagSizes.StyleInfo")
        Me.flxBagSizes.TabIndex = 0
        Me.flxBagSizes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'gbXMLNumbers
        '
        Me.gbXMLNumbers.Controls.Add(Me.nudProcessJobs)
        Me.gbXMLNumbers.Controls.Add(Me.lblProcessJobs)
        Me.gbXMLNumbers.Controls.Add(Me.nudInventoryTransfers)
        Me.gbXMLNumbers.Controls.Add(Me.lblInventoryTransfers)
        Me.gbXMLNumbers.Controls.Add(Me.nudInventoryServices)
        Me.gbXMLNumbers.Controls.Add(Me.lblInventoryServices)
        Me.gbXMLNumbers.Location = New System.Drawing.Point(17, 347)
        Me.gbXMLNumbers.Name = "gbXMLNumbers"
        Me.gbXMLNumbers.Size = New System.Drawing.Size(493, 80)
        Me.gbXMLNumbers.TabIndex = 12
        Me.gbXMLNumbers.TabStop = False
        Me.gbXMLNumbers.Text = "XML Numbers"
        '
        'nudProcessJobs
        '
        Me.nudProcessJobs.Enabled = False
        Me.nudProcessJobs.Location = New System.Drawing.Point(373, 19)
        Me.nudProcessJobs.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudProcessJobs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudProcessJobs.Name = "nudProcessJobs"
        Me.nudProcessJobs.Size = New System.Drawing.Size(105, 22)
        Me.nudProcessJobs.TabIndex = 1
        Me.nudProcessJobs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudProcessJobs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblProcessJobs
        '
        Me.lblProcessJobs.AutoSize = True
        Me.lblProcessJobs.Location = New System.Drawing.Point(266, 22)
        Me.lblProcessJobs.Name = "lblProcessJobs"
        Me.lblProcessJobs.Size = New System.Drawing.Size(98, 13)
        Me.lblProcessJobs.TabIndex = 4
        Me.lblProcessJobs.Text = "Process Jobs (OX):"
        Me.lblProcessJobs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudInventoryTransfers
        '
        Me.nudInventoryTransfers.Enabled = False
        Me.nudInventoryTransfers.Location = New System.Drawing.Point(147, 47)
        Me.nudInventoryTransfers.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudInventoryTransfers.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInventoryTransfers.Name = "nudInventoryTransfers"
        Me.nudInventoryTransfers.Size = New System.Drawing.Size(105, 22)
        Me.nudInventoryTransfers.TabIndex = 2
        Me.nudInventoryTransfers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInventoryTransfers.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblInventoryTransfers
        '
        Me.lblInventoryTransfers.AutoSize = True
        Me.lblInventoryTransfers.Location = New System.Drawing.Point(6, 50)
        Me.lblInventoryTransfers.Name = "lblInventoryTransfers"
        Me.lblInventoryTransfers.Size = New System.Drawing.Size(129, 13)
        Me.lblInventoryTransfers.TabIndex = 5
        Me.lblInventoryTransfers.Text = "Inventory Transfers (RX):"
        Me.lblInventoryTransfers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudInventoryServices
        '
        Me.nudInventoryServices.Enabled = False
        Me.nudInventoryServices.Location = New System.Drawing.Point(147, 19)
        Me.nudInventoryServices.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
    End Sub

End Class
End Namespace
