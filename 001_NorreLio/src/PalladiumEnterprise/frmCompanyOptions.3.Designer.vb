Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyOptions))
        Me.TabPage8.UseVisualStyleBackColor = true
        Me.GroupBox52.Controls.Add(Me.Label216)
        Me.GroupBox52.Controls.Add(Me.cboDefUpdateBank)
        Me.GroupBox52.Location = New System.Drawing.Point(8, 190)
        Me.GroupBox52.Name = "GroupBox52"
        Me.GroupBox52.Size = New System.Drawing.Size(431, 57)
        Me.GroupBox52.TabIndex = 1
        Me.GroupBox52.TabStop = false
        Me.GroupBox52.Text = "Receipt && Payment Journal"
        '
        'Label216
        '
        Me.Label216.AutoSize = true
        Me.Label216.Location = New System.Drawing.Point(18, 24)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(133, 13)
        Me.Label216.TabIndex = 1
        Me.Label216.Text = "Default Update Method:"
        '
        'cboDefUpdateBank
        '
        Me.cboDefUpdateBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefUpdateBank.FormattingEnabled = true
        Me.cboDefUpdateBank.Items.AddRange(New Object() {"Update Bank in Detail", "Update Bank in Summary"})
        Me.cboDefUpdateBank.Location = New System.Drawing.Point(167, 21)
        Me.cboDefUpdateBank.Name = "cboDefUpdateBank"
        Me.cboDefUpdateBank.Size = New System.Drawing.Size(175, 21)
        Me.cboDefUpdateBank.TabIndex = 0
        '
        'GroupBox51
        '
        Me.GroupBox51.Controls.Add(Me.Label62)
        Me.GroupBox51.Controls.Add(Me.Label61)
        Me.GroupBox51.Controls.Add(Me.Label60)
        Me.GroupBox51.Controls.Add(Me.optCBDisabled)
        Me.GroupBox51.Controls.Add(Me.optCBOnly)
        Me.GroupBox51.Controls.Add(Me.optCBBoth)
        Me.GroupBox51.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox51.Name = "GroupBox51"
        Me.GroupBox51.Size = New System.Drawing.Size(775, 176)
        Me.GroupBox51.TabIndex = 0
        Me.GroupBox51.TabStop = false
        Me.GroupBox51.Text = "Cash && Bank"
        '
        'Label62
        '
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label62.Location = New System.Drawing.Point(43, 147)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(701, 22)
        Me.Label62.TabIndex = 5
        Me.Label62.Text = "Cash book is disabled. Each user will be required to make entries into separate m"& _ 
            "odules based on their security level."
        '
        'Label61
        '
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label61.Location = New System.Drawing.Point(43, 93)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(701, 36)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "This option requires use of the cash book. Users will only have access to the ent"& _ 
            "ries based on their user level. All separate modules will be unavailable."
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label60.Location = New System.Drawing.Point(43, 39)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(701, 36)
        Me.Label60.TabIndex = 3
        Me.Label60.Text = resources.GetString("Label60.Text")
        '
        'optCBDisabled
        '
        Me.optCBDisabled.AutoSize = true
        Me.optCBDisabled.Location = New System.Drawing.Point(21, 127)
        Me.optCBDisabled.Name = "optCBDisabled"
        Me.optCBDisabled.Size = New System.Drawing.Size(128, 17)
        Me.optCBDisabled.TabIndex = 2
        Me.optCBDisabled.Text = "Cash Book Disabled"
        Me.optCBDisabled.UseVisualStyleBackColor = true
        '
        'optCBOnly
        '
        Me.optCBOnly.AutoSize = true
        Me.optCBOnly.Location = New System.Drawing.Point(21, 73)
        Me.optCBOnly.Name = "optCBOnly"
        Me.optCBOnly.Size = New System.Drawing.Size(159, 17)
        Me.optCBOnly.TabIndex = 1
        Me.optCBOnly.Text = "Require Use of Cash Book"
        Me.optCBOnly.UseVisualStyleBackColor = true
        '
        'optCBBoth
        '
        Me.optCBBoth.AutoSize = true
        Me.optCBBoth.Checked = true
        Me.optCBBoth.Location = New System.Drawing.Point(21, 19)
        Me.optCBBoth.Name = "optCBBoth"
        Me.optCBBoth.Size = New System.Drawing.Size(281, 17)
        Me.optCBBoth.TabIndex = 0
        Me.optCBBoth.TabStop = true
        Me.optCBBoth.Text = "Allow Access to Cash Book and Separate Modules"
        Me.optCBBoth.UseVisualStyleBackColor = true
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TabControl3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(912, 590)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Payables"
        Me.TabPage3.UseVisualStyleBackColor = true
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage18)
        Me.TabControl3.Controls.Add(Me.TabPage24)
        Me.TabControl3.Controls.Add(Me.TabPage19)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(5, 5)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(61, 3)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(902, 580)
        Me.TabControl3.TabIndex = 18
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.grpPRO)
        Me.TabPage18.Controls.Add(Me.GroupBox96)
        Me.TabPage18.Controls.Add(Me.GroupBox13)
        Me.TabPage18.Controls.Add(Me.GroupBox63)
        Me.TabPage18.Controls.Add(Me.gbVendorCodeCon)
        Me.TabPage18.Controls.Add(Me.GroupBox53)
        Me.TabPage18.Controls.Add(Me.GroupBox49)
        Me.TabPage18.Controls.Add(Me.GroupBox43)
        Me.TabPage18.Controls.Add(Me.GroupBox41)
        Me.TabPage18.Controls.Add(Me.GroupBox42)
        Me.TabPage18.Controls.Add(Me.GroupBox36)
        Me.TabPage18.Controls.Add(Me.GroupBox30)
        Me.TabPage18.Controls.Add(Me.GroupBox4)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(894, 554)
        Me.TabPage18.TabIndex = 0
        Me.TabPage18.Text = "Settings 1"
        Me.TabPage18.UseVisualStyleBackColor = true
        '
        'grpPRO
        '
        Me.grpPRO.Controls.Add(Me.optAPPOApprove)
        Me.grpPRO.Controls.Add(Me.optAPPRApprove)
        Me.grpPRO.Enabled = false
        Me.grpPRO.Location = New System.Drawing.Point(262, 466)
        Me.grpPRO.Name = "grpPRO"
        Me.grpPRO.Size = New System.Drawing.Size(303, 50)
        Me.grpPRO.TabIndex = 12
        Me.grpPRO.TabStop = false
        Me.grpPRO.Text = "Create from Bulk Reorder Form"
        '
        'optAPPOApprove
        '
        Me.optAPPOApprove.AutoSize = true
        Me.optAPPOApprove.Location = New System.Drawing.Point(17, 19)
        Me.optAPPOApprove.Name = "optAPPOApprove"
        Me.optAPPOApprove.Size = New System.Drawing.Size(104, 17)
        Me.optAPPOApprove.TabIndex = 0
        Me.optAPPOApprove.Text = "Purchase Order"
        Me.optAPPOApprove.UseVisualStyleBackColor = true
        '
        'optAPPRApprove
        '
        Me.optAPPRApprove.AutoSize = true
        Me.optAPPRApprove.Location = New System.Drawing.Point(137, 19)
        Me.optAPPRApprove.Name = "optAPPRApprove"
        Me.optAPPRApprove.Size = New System.Drawing.Size(133, 17)
        Me.optAPPRApprove.TabIndex = 1
        Me.optAPPRApprove.Text = "Purchase Requisition"
        Me.optAPPRApprove.UseVisualStyleBackColor = true
        '
        'GroupBox96
        '
        Me.GroupBox96.Controls.Add(Me.Label265)
        Me.GroupBox96.Controls.Add(Me.numWarnPurchaseOver)
        Me.GroupBox96.Controls.Add(Me.chkWarnPurchaseOver)
        Me.GroupBox96.Controls.Add(Me.chkPurchaseCostVariance)
        Me.GroupBox96.Location = New System.Drawing.Point(6, 378)
        Me.GroupBox96.Name = "GroupBox96"
        Me.GroupBox96.Size = New System.Drawing.Size(559, 82)
        Me.GroupBox96.TabIndex = 10
        Me.GroupBox96.TabStop = false
        Me.GroupBox96.Text = "Cost Variance on Purchase Documents"
        '
        'Label265
        '
        Me.Label265.AutoSize = true
        Me.Label265.Location = New System.Drawing.Point(238, 52)
        Me.Label265.Name = "Label265"
        Me.Label265.Size = New System.Drawing.Size(170, 13)
        Me.Label265.TabIndex = 4
        Me.Label265.Text = "% on Last Purchase Invoice Cost"
        '
        'numWarnPurchaseOver
        '
        Me.numWarnPurchaseOver.DecimalPlaces = 2
        Me.numWarnPurchaseOver.Location = New System.Drawing.Point(166, 48)
        Me.numWarnPurchaseOver.Name = "numWarnPurchaseOver"
        Me.numWarnPurchaseOver.Size = New System.Drawing.Size(66, 22)
        Me.numWarnPurchaseOver.TabIndex = 2
        Me.numWarnPurchaseOver.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numWarnPurchaseOver.ThousandsSeparator = true
        '
        'chkWarnPurchaseOver
        '
        Me.chkWarnPurchaseOver.AutoSize = true
        Me.chkWarnPurchaseOver.Location = New System.Drawing.Point(17, 51)
        Me.chkWarnPurchaseOver.Name = "chkWarnPurchaseOver"
        Me.chkWarnPurchaseOver.Size = New System.Drawing.Size(150, 17)
        Me.chkWarnPurchaseOver.TabIndex = 1
        Me.chkWarnPurchaseOver.Text = "Warn on Purchases over"
        Me.chkWarnPurchaseOver.UseVisualStyleBackColor = true
        '
        'chkPurchaseCostVariance
        '
        Me.chkPurchaseCostVariance.AutoSize = true
        Me.chkPurchaseCostVariance.Location = New System.Drawing.Point(17, 22)
        Me.chkPurchaseCostVariance.Name = "chkPurchaseCostVariance"
        Me.chkPurchaseCostVariance.Size = New System.Drawing.Size(187, 17)
        Me.chkPurchaseCostVariance.TabIndex = 0
        Me.chkPurchaseCostVariance.Text = "Activate Purchase Cost Variance"
        Me.chkPurchaseCostVariance.UseVisualStyleBackColor = true
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkTrackBudgetsonPurchaseRequisitions)
        Me.GroupBox13.Controls.Add(Me.numVendorLimit)
        Me.GroupBox13.Controls.Add(Me.numDocLimit)
        Me.GroupBox13.Controls.Add(Me.chkPOApprovalVenLimit)
        Me.GroupBox13.Controls.Add(Me.chkPOApprovals)
        Me.GroupBox13.Controls.Add(Me.chkPOApprovalDocLimit)
        Me.GroupBox13.Location = New System.Drawing.Point(571, 260)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(304, 135)
        Me.GroupBox13.TabIndex = 9
        Me.GroupBox13.TabStop = false
        Me.GroupBox13.Text = "Purchase Order Approvals"
        '
        'chkTrackBudgetsonPurchaseRequisitions
        '
        Me.chkTrackBudgetsonPurchaseRequisitions.AutoSize = true
        Me.chkTrackBudgetsonPurchaseRequisitions.Enabled = false
        Me.chkTrackBudgetsonPurchaseRequisitions.Location = New System.Drawing.Point(17, 105)
        Me.chkTrackBudgetsonPurchaseRequisitions.Name = "chkTrackBudgetsonPurchaseRequisitions"
        Me.chkTrackBudgetsonPurchaseRequisitions.Size = New System.Drawing.Size(230, 17)
        Me.chkTrackBudgetsonPurchaseRequisitions.TabIndex = 9
        Me.chkTrackBudgetsonPurchaseRequisitions.Text = "Track Budgets on Purchase Requisitions"
        Me.chkTrackBudgetsonPurchaseRequisitions.UseVisualStyleBackColor = true
        '
        'numVendorLimit
        '
        Me.numVendorLimit.DecimalPlaces = 2
        Me.numVendorLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numVendorLimit.Location = New System.Drawing.Point(200, 76)
        Me.numVendorLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numVendorLimit.Name = "numVendorLimit"
        Me.numVendorLimit.Size = New System.Drawing.Size(90, 22)
        Me.numVendorLimit.TabIndex = 4
        Me.numVendorLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numVendorLimit.ThousandsSeparator = true
        '
        'numDocLimit
        '
        Me.numDocLimit.DecimalPlaces = 2
        Me.numDocLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numDocLimit.Location = New System.Drawing.Point(200, 48)
        Me.numDocLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numDocLimit.Name = "numDocLimit"
        Me.numDocLimit.Size = New System.Drawing.Size(90, 22)
        Me.numDocLimit.TabIndex = 2
        Me.numDocLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDocLimit.ThousandsSeparator = true
        '
        'chkPOApprovalVenLimit
        '
        Me.chkPOApprovalVenLimit.AutoSize = true
        Me.chkPOApprovalVenLimit.Enabled = false
        Me.chkPOApprovalVenLimit.Location = New System.Drawing.Point(17, 79)
        Me.chkPOApprovalVenLimit.Name = "chkPOApprovalVenLimit"
        Me.chkPOApprovalVenLimit.Size = New System.Drawing.Size(185, 17)
        Me.chkPOApprovalVenLimit.TabIndex = 3
        Me.chkPOApprovalVenLimit.Text = "Default Monthly Vendor Limits:"
        Me.chkPOApprovalVenLimit.UseVisualStyleBackColor = true
        '
        'chkPOApprovals
        '
        Me.chkPOApprovals.AutoSize = true
        Me.chkPOApprovals.Location = New System.Drawing.Point(17, 22)
        Me.chkPOApprovals.Name = "chkPOApprovals"
        Me.chkPOApprovals.Size = New System.Drawing.Size(197, 17)
        Me.chkPOApprovals.TabIndex = 0
        Me.chkPOApprovals.Text = "Enable Purchase Order Approvals"
        Me.chkPOApprovals.UseVisualStyleBackColor = true
        '
        'chkPOApprovalDocLimit
        '
        Me.chkPOApprovalDocLimit.AutoSize = true
        Me.chkPOApprovalDocLimit.Enabled = false
        Me.chkPOApprovalDocLimit.Location = New System.Drawing.Point(17, 51)
        Me.chkPOApprovalDocLimit.Name = "chkPOApprovalDocLimit"
        Me.chkPOApprovalDocLimit.Size = New System.Drawing.Size(181, 17)
        Me.chkPOApprovalDocLimit.TabIndex = 1
        Me.chkPOApprovalDocLimit.Text = "Default User Document Limits:"
        Me.chkPOApprovalDocLimit.UseVisualStyleBackColor = true
        '
        'GroupBox63
        '
        Me.GroupBox63.Controls.Add(Me.optAPDefDeptUser)
        Me.GroupBox63.Controls.Add(Me.optAPDefDeptVend)
        Me.GroupBox63.Location = New System.Drawing.Point(262, 115)
        Me.GroupBox63.Name = "GroupBox63"
        Me.GroupBox63.Size = New System.Drawing.Size(303, 50)
        Me.GroupBox63.TabIndex = 4
        Me.GroupBox63.TabStop = false
        Me.GroupBox63.Text = "Default Department"
        '
        'optAPDefDeptUser
        '
        Me.optAPDefDeptUser.AutoSize = true
        Me.optAPDefDeptUser.Location = New System.Drawing.Point(137, 19)
        Me.optAPDefDeptUser.Name = "optAPDefDeptUser"
        Me.optAPDefDeptUser.Size = New System.Drawing.Size(48, 17)
        Me.optAPDefDeptUser.TabIndex = 1
        Me.optAPDefDeptUser.TabStop = true
        Me.optAPDefDeptUser.Text = "User"
        Me.optAPDefDeptUser.UseVisualStyleBackColor = true
        '
        'optAPDefDeptVend
        '
        Me.optAPDefDeptVend.AutoSize = true
        Me.optAPDefDeptVend.Location = New System.Drawing.Point(16, 19)
        Me.optAPDefDeptVend.Name = "optAPDefDeptVend"
        Me.optAPDefDeptVend.Size = New System.Drawing.Size(65, 17)
        Me.optAPDefDeptVend.TabIndex = 0
        Me.optAPDefDeptVend.TabStop = true
        Me.optAPDefDeptVend.Text = "#Vend#"
        Me.optAPDefDeptVend.UseVisualStyleBackColor = true
        '
        'gbVendorCodeCon
        '
        Me.gbVendorCodeCon.Controls.Add(Me.optPayCodeConManual)
        Me.gbVendorCodeCon.Controls.Add(Me.nudPayCodeConSeg2CharCount)
        Me.gbVendorCodeCon.Controls.Add(Me.Label226)
        Me.gbVendorCodeCon.Controls.Add(Me.cboPayCodeConSeg2CharType)
        Me.gbVendorCodeCon.Controls.Add(Me.Label227)
        Me.gbVendorCodeCon.Controls.Add(Me.Label228)
        Me.gbVendorCodeCon.Controls.Add(Me.nudPayCodeConSeg1CharCount)
        Me.gbVendorCodeCon.Controls.Add(Me.Label225)
        Me.gbVendorCodeCon.Controls.Add(Me.cboPayCodeConSeg1CharType)
        Me.gbVendorCodeCon.Controls.Add(Me.Label224)
        Me.gbVendorCodeCon.Controls.Add(Me.Label223)
        Me.gbVendorCodeCon.Controls.Add(Me.optPayCodeConSystemGenerated)
        Me.gbVendorCodeCon.Controls.Add(Me.optPayCodeConFreeFormat)
        Me.gbVendorCodeCon.Location = New System.Drawing.Point(6, 260)
        Me.gbVendorCodeCon.Name = "gbVendorCodeCon"
        Me.gbVendorCodeCon.Size = New System.Drawing.Size(559, 112)
        Me.gbVendorCodeCon.TabIndex = 8
        Me.gbVendorCodeCon.TabStop = false
        Me.gbVendorCodeCon.Text = "#Vend# Account Number Coding Convention"
        '
        'optPayCodeConManual
        '
        Me.optPayCodeConManual.AutoSize = true
        Me.optPayCodeConManual.Location = New System.Drawing.Point(109, 21)
        Me.optPayCodeConManual.Name = "optPayCodeConManual"
        Me.optPayCodeConManual.Size = New System.Drawing.Size(64, 17)
        Me.optPayCodeConManual.TabIndex = 1
        Me.optPayCodeConManual.TabStop = true
        Me.optPayCodeConManual.Text = "Manual"
        Me.optPayCodeConManual.UseVisualStyleBackColor = true
        '
        'nudPayCodeConSeg2CharCount
        '
        Me.nudPayCodeConSeg2CharCount.Enabled = false
        Me.nudPayCodeConSeg2CharCount.Location = New System.Drawing.Point(371, 76)
        Me.nudPayCodeConSeg2CharCount.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudPayCodeConSeg2CharCount.Name = "nudPayCodeConSeg2CharCount"
        Me.nudPayCodeConSeg2CharCount.Size = New System.Drawing.Size(46, 22)
        Me.nudPayCodeConSeg2CharCount.TabIndex = 12
        '
        'Label226
        '
        Me.Label226.AutoSize = true
        Me.Label226.Location = New System.Drawing.Point(272, 80)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(93, 13)
        Me.Label226.TabIndex = 11
        Me.Label226.Text = "Character Places:"
        '
        'cboPayCodeConSeg2CharType
        '
        Me.cboPayCodeConSeg2CharType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayCodeConSeg2CharType.Enabled = false
        Me.cboPayCodeConSeg2CharType.FormattingEnabled = true
        Me.cboPayCodeConSeg2CharType.Items.AddRange(New Object() {"Alpha", "Numeric"})
        Me.cboPayCodeConSeg2CharType.Location = New System.Drawing.Point(145, 77)
        Me.cboPayCodeConSeg2CharType.Name = "cboPayCodeConSeg2CharType"
        Me.cboPayCodeConSeg2CharType.Size = New System.Drawing.Size(121, 21)
        Me.cboPayCodeConSeg2CharType.TabIndex = 10
        '
        'Label227
        '
        Me.Label227.AutoSize = true
        Me.Label227.Location = New System.Drawing.Point(93, 80)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(46, 13)
        Me.Label227.TabIndex = 9
        Me.Label227.Text = "Format:"
        '
        'Label228
        '
        Me.Label228.AutoSize = true
        Me.Label228.Location = New System.Drawing.Point(14, 80)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(61, 13)
        Me.Label228.TabIndex = 8
        Me.Label228.Text = "Segment 2"
        '
        'nudPayCodeConSeg1CharCount
        '
        Me.nudPayCodeConSeg1CharCount.Enabled = false
        Me.nudPayCodeConSeg1CharCount.Location = New System.Drawing.Point(371, 48)
        Me.nudPayCodeConSeg1CharCount.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudPayCodeConSeg1CharCount.Name = "nudPayCodeConSeg1CharCount"
        Me.nudPayCodeConSeg1CharCount.Size = New System.Drawing.Size(46, 22)
        Me.nudPayCodeConSeg1CharCount.TabIndex = 7
        '
        'Label225
        '
        Me.Label225.AutoSize = true
        Me.Label225.Location = New System.Drawing.Point(272, 52)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(93, 13)
        Me.Label225.TabIndex = 6
        Me.Label225.Text = "Character Places:"
        '
        'cboPayCodeConSeg1CharType
        '
        Me.cboPayCodeConSeg1CharType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayCodeConSeg1CharType.Enabled = false
        Me.cboPayCodeConSeg1CharType.FormattingEnabled = true
        Me.cboPayCodeConSeg1CharType.Items.AddRange(New Object() {"Alpha", "Numeric"})
        Me.cboPayCodeConSeg1CharType.Location = New System.Drawing.Point(145, 49)
        Me.cboPayCodeConSeg1CharType.Name = "cboPayCodeConSeg1CharType"
        Me.cboPayCodeConSeg1CharType.Size = New System.Drawing.Size(121, 21)
        Me.cboPayCodeConSeg1CharType.TabIndex = 5
        '
        'Label224
        '
        Me.Label224.AutoSize = true
        Me.Label224.Location = New System.Drawing.Point(93, 52)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(46, 13)
        Me.Label224.TabIndex = 4
        Me.Label224.Text = "Format:"
        '
        'Label223
        '
        Me.Label223.AutoSize = true
        Me.Label223.Location = New System.Drawing.Point(14, 52)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(61, 13)
        Me.Label223.TabIndex = 3
        Me.Label223.Text = "Segment 1"
        '
        'optPayCodeConSystemGenerated
        '
        Me.optPayCodeConSystemGenerated.AutoSize = true
        Me.optPayCodeConSystemGenerated.Location = New System.Drawing.Point(179, 20)
        Me.optPayCodeConSystemGenerated.Name = "optPayCodeConSystemGenerated"
        Me.optPayCodeConSystemGenerated.Size = New System.Drawing.Size(117, 17)
        Me.optPayCodeConSystemGenerated.TabIndex = 2
        Me.optPayCodeConSystemGenerated.TabStop = true
        Me.optPayCodeConSystemGenerated.Text = "System Generated"
        Me.optPayCodeConSystemGenerated.UseVisualStyleBackColor = true
        '
        'optPayCodeConFreeFormat
        '
        Me.optPayCodeConFreeFormat.AutoSize = true
        Me.optPayCodeConFreeFormat.Location = New System.Drawing.Point(17, 21)
        Me.optPayCodeConFreeFormat.Name = "optPayCodeConFreeFormat"
        Me.optPayCodeConFreeFormat.Size = New System.Drawing.Size(87, 17)
        Me.optPayCodeConFreeFormat.TabIndex = 0
        Me.optPayCodeConFreeFormat.TabStop = true
        Me.optPayCodeConFreeFormat.Text = "Free-Format"
        Me.optPayCodeConFreeFormat.UseVisualStyleBackColor = true
        '
        'GroupBox53
        '
        Me.GroupBox53.Controls.Add(Me.optAPPmtRequiresApprovalY)
        Me.GroupBox53.Controls.Add(Me.Label220)
        Me.GroupBox53.Controls.Add(Me.Label221)
        Me.GroupBox53.Controls.Add(Me.optAPPmtRequiresApprovalN)
        Me.GroupBox53.Location = New System.Drawing.Point(571, 171)
        Me.GroupBox53.Name = "GroupBox53"
        Me.GroupBox53.Size = New System.Drawing.Size(304, 83)
        Me.GroupBox53.TabIndex = 7
        Me.GroupBox53.TabStop = false
        Me.GroupBox53.Text = "Force Payment Approvals"
        '
        'optAPPmtRequiresApprovalY
        '
        Me.optAPPmtRequiresApprovalY.AutoSize = true
        Me.optAPPmtRequiresApprovalY.Location = New System.Drawing.Point(17, 28)
        Me.optAPPmtRequiresApprovalY.Name = "optAPPmtRequiresApprovalY"
        Me.optAPPmtRequiresApprovalY.Size = New System.Drawing.Size(40, 17)
        Me.optAPPmtRequiresApprovalY.TabIndex = 4
        Me.optAPPmtRequiresApprovalY.Text = "Yes"
        Me.optAPPmtRequiresApprovalY.UseVisualStyleBackColor = true
        '
        'Label220
        '
        Me.Label220.AutoSize = true
        Me.Label220.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label220.Location = New System.Drawing.Point(63, 56)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(169, 13)
        Me.Label220.TabIndex = 11
        Me.Label220.Text = "(Payments can be made directly)"
        '
        'Label221
        '
        Me.Label221.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label221.Location = New System.Drawing.Point(62, 23)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(219, 28)
        Me.Label221.TabIndex = 10
        Me.Label221.Text = "(Payments can only be Created from Approvals)"
        '
        'optAPPmtRequiresApprovalN
        '
        Me.optAPPmtRequiresApprovalN.AutoSize = true
        Me.optAPPmtRequiresApprovalN.Location = New System.Drawing.Point(17, 54)
        Me.optAPPmtRequiresApprovalN.Name = "optAPPmtRequiresApprovalN"
        Me.optAPPmtRequiresApprovalN.Size = New System.Drawing.Size(40, 17)
        Me.optAPPmtRequiresApprovalN.TabIndex = 5
        Me.optAPPmtRequiresApprovalN.Text = "No"
        Me.optAPPmtRequiresApprovalN.UseVisualStyleBackColor = true
        '
        'GroupBox49
        '
        Me.GroupBox49.Controls.Add(Me.optAPCreateRTIcon)
        Me.GroupBox49.Controls.Add(Me.optAPCreateRTBoth)
        Me.GroupBox49.Controls.Add(Me.optAPCreateRTInv)
        Me.GroupBox49.Location = New System.Drawing.Point(571, 6)
        Me.GroupBox49.Name = "GroupBox49"
        Me.GroupBox49.Size = New System.Drawing.Size(304, 106)
        Me.GroupBox49.TabIndex = 2
        Me.GroupBox49.TabStop = false
        Me.GroupBox49.Text = "Create a Return"
        '
        'optAPCreateRTIcon
        '
        Me.optAPCreateRTIcon.AutoSize = true
        Me.optAPCreateRTIcon.Location = New System.Drawing.Point(17, 45)
        Me.optAPCreateRTIcon.Name = "optAPCreateRTIcon"
        Me.optAPCreateRTIcon.Size = New System.Drawing.Size(90, 17)
        Me.optAPCreateRTIcon.TabIndex = 1
        Me.optAPCreateRTIcon.TabStop = true
        Me.optAPCreateRTIcon.Text = "Returns Icon"
        Me.optAPCreateRTIcon.UseVisualStyleBackColor = true
        '
        'optAPCreateRTBoth
        '
        Me.optAPCreateRTBoth.AutoSize = true
        Me.optAPCreateRTBoth.Location = New System.Drawing.Point(17, 71)
        Me.optAPCreateRTBoth.Name = "optAPCreateRTBoth"
        Me.optAPCreateRTBoth.Size = New System.Drawing.Size(50, 17)
        Me.optAPCreateRTBoth.TabIndex = 2
        Me.optAPCreateRTBoth.TabStop = true
        Me.optAPCreateRTBoth.Text = "Both"
        Me.optAPCreateRTBoth.UseVisualStyleBackColor = true
        '
        'optAPCreateRTInv
        '
        Me.optAPCreateRTInv.AutoSize = true
        Me.optAPCreateRTInv.Location = New System.Drawing.Point(17, 19)
        Me.optAPCreateRTInv.Name = "optAPCreateRTInv"
        Me.optAPCreateRTInv.Size = New System.Drawing.Size(146, 17)
        Me.optAPCreateRTInv.TabIndex = 0
        Me.optAPCreateRTInv.TabStop = true
        Me.optAPCreateRTInv.Text = "From Invoice Document"
        Me.optAPCreateRTInv.UseVisualStyleBackColor = true
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.optAPAuthRCBlankWarning)
        Me.GroupBox43.Controls.Add(Me.optAPAuthRCBlankError)
        Me.GroupBox43.Controls.Add(Me.optAPAuthRCBlankAllow)
        Me.GroupBox43.Location = New System.Drawing.Point(6, 466)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(250, 50)
        Me.GroupBox43.TabIndex = 11
        Me.GroupBox43.TabStop = false
        Me.GroupBox43.Text = "Blank Authorization Reason Codes"
        '
        'optAPAuthRCBlankWarning
        '
        Me.optAPAuthRCBlankWarning.AutoSize = true
        Me.optAPAuthRCBlankWarning.Location = New System.Drawing.Point(86, 19)
        Me.optAPAuthRCBlankWarning.Name = "optAPAuthRCBlankWarning"
        Me.optAPAuthRCBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optAPAuthRCBlankWarning.TabIndex = 1
        Me.optAPAuthRCBlankWarning.TabStop = true
        Me.optAPAuthRCBlankWarning.Text = "Warning"
        Me.optAPAuthRCBlankWarning.UseVisualStyleBackColor = true
        '
        'optAPAuthRCBlankError
        '
        Me.optAPAuthRCBlankError.AutoSize = true
        Me.optAPAuthRCBlankError.Location = New System.Drawing.Point(171, 19)
        Me.optAPAuthRCBlankError.Name = "optAPAuthRCBlankError"
        Me.optAPAuthRCBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optAPAuthRCBlankError.TabIndex = 2
        Me.optAPAuthRCBlankError.TabStop = true
        Me.optAPAuthRCBlankError.Text = "Block"
        Me.optAPAuthRCBlankError.UseVisualStyleBackColor = true
        '
        'optAPAuthRCBlankAllow
        '
        Me.optAPAuthRCBlankAllow.AutoSize = true
        Me.optAPAuthRCBlankAllow.Location = New System.Drawing.Point(17, 19)
        Me.optAPAuthRCBlankAllow.Name = "optAPAuthRCBlankAllow"
        Me.optAPAuthRCBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optAPAuthRCBlankAllow.TabIndex = 0
        Me.optAPAuthRCBlankAllow.TabStop = true
        Me.optAPAuthRCBlankAllow.Text = "Allow"
        Me.optAPAuthRCBlankAllow.UseVisualStyleBackColor = true
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.optAPRefBlankWarning)
        Me.GroupBox41.Controls.Add(Me.optAPRefBlankError)
        Me.GroupBox41.Controls.Add(Me.optAPRefBlankAllow)
        Me.GroupBox41.Location = New System.Drawing.Point(6, 115)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(250, 50)
        Me.GroupBox41.TabIndex = 3
        Me.GroupBox41.TabStop = false
        Me.GroupBox41.Text = "Blank Reference Number"
        '
        'optAPRefBlankWarning
        '
        Me.optAPRefBlankWarning.AutoSize = true
        Me.optAPRefBlankWarning.Location = New System.Drawing.Point(86, 19)
        Me.optAPRefBlankWarning.Name = "optAPRefBlankWarning"
        Me.optAPRefBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optAPRefBlankWarning.TabIndex = 1
        Me.optAPRefBlankWarning.TabStop = true
        Me.optAPRefBlankWarning.Text = "Warning"
        Me.optAPRefBlankWarning.UseVisualStyleBackColor = true
        '
        'optAPRefBlankError
        '
        Me.optAPRefBlankError.AutoSize = true
        Me.optAPRefBlankError.Location = New System.Drawing.Point(171, 19)
        Me.optAPRefBlankError.Name = "optAPRefBlankError"
        Me.optAPRefBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optAPRefBlankError.TabIndex = 2
        Me.optAPRefBlankError.TabStop = true
        Me.optAPRefBlankError.Text = "Block"
        Me.optAPRefBlankError.UseVisualStyleBackColor = true
        '
        'optAPRefBlankAllow
        '
        Me.optAPRefBlankAllow.AutoSize = true
        Me.optAPRefBlankAllow.Location = New System.Drawing.Point(17, 19)
        Me.optAPRefBlankAllow.Name = "optAPRefBlankAllow"
        Me.optAPRefBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optAPRefBlankAllow.TabIndex = 0
        Me.optAPRefBlankAllow.TabStop = true
        Me.optAPRefBlankAllow.Text = "Allow"
        Me.optAPRefBlankAllow.UseVisualStyleBackColor = true
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.optAPRefCkWarning)
        Me.GroupBox42.Controls.Add(Me.optAPRefCkError)
        Me.GroupBox42.Controls.Add(Me.optAPRefCkDisabled)
        Me.GroupBox42.Location = New System.Drawing.Point(262, 6)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(303, 106)
        Me.GroupBox42.TabIndex = 1
        Me.GroupBox42.TabStop = false
        Me.GroupBox42.Text = "Reference Number Checking"
        '
        'optAPRefCkWarning
        '
        Me.optAPRefCkWarning.AutoSize = true
        Me.optAPRefCkWarning.Location = New System.Drawing.Point(17, 45)
        Me.optAPRefCkWarning.Name = "optAPRefCkWarning"
        Me.optAPRefCkWarning.Size = New System.Drawing.Size(191, 17)
        Me.optAPRefCkWarning.TabIndex = 1
        Me.optAPRefCkWarning.TabStop = true
        Me.optAPRefCkWarning.Text = "Warning on Duplicate (PO / INV)"
        Me.optAPRefCkWarning.UseVisualStyleBackColor = true
        '
        'optAPRefCkError
        '
        Me.optAPRefCkError.AutoSize = true
        Me.optAPRefCkError.Location = New System.Drawing.Point(17, 71)
        Me.optAPRefCkError.Name = "optAPRefCkError"
        Me.optAPRefCkError.Size = New System.Drawing.Size(171, 17)
        Me.optAPRefCkError.TabIndex = 2
        Me.optAPRefCkError.TabStop = true
        Me.optAPRefCkError.Text = "Error on Duplicate (PO / INV)"
        Me.optAPRefCkError.UseVisualStyleBackColor = true
        '
        'optAPRefCkDisabled
        '
        Me.optAPRefCkDisabled.AutoSize = true
        Me.optAPRefCkDisabled.Location = New System.Drawing.Point(17, 19)
        Me.optAPRefCkDisabled.Name = "optAPRefCkDisabled"
        Me.optAPRefCkDisabled.Size = New System.Drawing.Size(70, 17)
        Me.optAPRefCkDisabled.TabIndex = 0
        Me.optAPRefCkDisabled.TabStop = true
        Me.optAPRefCkDisabled.Text = "Disabled"
        Me.optAPRefCkDisabled.UseVisualStyleBackColor = true
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.Add(Me.optAPDeptBlankWarning)
        Me.GroupBox36.Controls.Add(Me.optAPDeptBlankError)
        Me.GroupBox36.Controls.Add(Me.optAPDeptBlankAllow)
        Me.GroupBox36.Location = New System.Drawing.Point(571, 115)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(304, 50)
        Me.GroupBox36.TabIndex = 5
        Me.GroupBox36.TabStop = false
        Me.GroupBox36.Text = "Blank Department"
        '
        'optAPDeptBlankWarning
        '
        Me.optAPDeptBlankWarning.AutoSize = true
        Me.optAPDeptBlankWarning.Location = New System.Drawing.Point(103, 19)
        Me.optAPDeptBlankWarning.Name = "optAPDeptBlankWarning"
        Me.optAPDeptBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optAPDeptBlankWarning.TabIndex = 1
        Me.optAPDeptBlankWarning.TabStop = true
        Me.optAPDeptBlankWarning.Text = "Warning"
        Me.optAPDeptBlankWarning.UseVisualStyleBackColor = true
        '
        'optAPDeptBlankError
        '
        Me.optAPDeptBlankError.AutoSize = true
        Me.optAPDeptBlankError.Location = New System.Drawing.Point(204, 19)
        Me.optAPDeptBlankError.Name = "optAPDeptBlankError"
        Me.optAPDeptBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optAPDeptBlankError.TabIndex = 2
        Me.optAPDeptBlankError.TabStop = true
        Me.optAPDeptBlankError.Text = "Block"
        Me.optAPDeptBlankError.UseVisualStyleBackColor = true
        '
        'optAPDeptBlankAllow
        '
        Me.optAPDeptBlankAllow.AutoSize = true
        Me.optAPDeptBlankAllow.Location = New System.Drawing.Point(17, 19)
        Me.optAPDeptBlankAllow.Name = "optAPDeptBlankAllow"
        Me.optAPDeptBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optAPDeptBlankAllow.TabIndex = 0
        Me.optAPDeptBlankAllow.TabStop = true
        Me.optAPDeptBlankAllow.Text = "Allow"
        Me.optAPDeptBlankAllow.UseVisualStyleBackColor = true
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.optNormalProcessingYesP)
        Me.GroupBox30.Controls.Add(Me.Label189)
        Me.GroupBox30.Controls.Add(Me.Label187)
        Me.GroupBox30.Controls.Add(Me.optQuickProcessingNoP)
        Me.GroupBox30.Controls.Add(Me.optQuickProcessingYesP)
        Me.GroupBox30.Controls.Add(Me.Label186)
        Me.GroupBox30.Controls.Add(Me.Label185)
        Me.GroupBox30.Controls.Add(Me.Label184)
        Me.GroupBox30.Controls.Add(Me.optNormalProcessingNoP)
        Me.GroupBox30.Controls.Add(Me.Label72)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 171)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(559, 83)
        Me.GroupBox30.TabIndex = 6
        Me.GroupBox30.TabStop = false
        Me.GroupBox30.Text = "Document Processing Mode"
        '
        'optNormalProcessingYesP
        '
        Me.optNormalProcessingYesP.AutoSize = true
        Me.optNormalProcessingYesP.Location = New System.Drawing.Point(31, 34)
        Me.optNormalProcessingYesP.Name = "optNormalProcessingYesP"
        Me.optNormalProcessingYesP.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingYesP.TabIndex = 0
        Me.optNormalProcessingYesP.Text = "Yes"
        Me.optNormalProcessingYesP.UseVisualStyleBackColor = true
        '
        'Label189
        '
        Me.Label189.AutoSize = true
        Me.Label189.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label189.Location = New System.Drawing.Point(287, 56)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(125, 13)
        Me.Label189.TabIndex = 9
        Me.Label189.Text = "(Wrap to the Next Line)"
        '
        'Label187
        '
        Me.Label187.AutoSize = true
        Me.Label187.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label187.Location = New System.Drawing.Point(287, 36)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(72, 13)
        Me.Label187.TabIndex = 8
        Me.Label187.Text = "(Park on Qty)"
        '
        'optQuickProcessingNoP
        '
        Me.optQuickProcessingNoP.AutoSize = true
        Me.optQuickProcessingNoP.Location = New System.Drawing.Point(240, 54)
        Me.optQuickProcessingNoP.Name = "optQuickProcessingNoP"
        Me.optQuickProcessingNoP.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingNoP.TabIndex = 3
        Me.optQuickProcessingNoP.Text = "No"
        Me.optQuickProcessingNoP.UseVisualStyleBackColor = true
        '
        'optQuickProcessingYesP
        '
        Me.optQuickProcessingYesP.AutoSize = true
        Me.optQuickProcessingYesP.Location = New System.Drawing.Point(240, 34)
        Me.optQuickProcessingYesP.Name = "optQuickProcessingYesP"
        Me.optQuickProcessingYesP.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingYesP.TabIndex = 2
        Me.optQuickProcessingYesP.Text = "Yes"
        Me.optQuickProcessingYesP.UseVisualStyleBackColor = true
        '
        'Label186
        '
        Me.Label186.AutoSize = true
        Me.Label186.Location = New System.Drawing.Point(222, 18)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(144, 13)
        Me.Label186.TabIndex = 7
        Me.Label186.Text = "Quick  (Invoke Item Search)"
        '
        'Label185
        '
        Me.Label185.AutoSize = true
        Me.Label185.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label185.Location = New System.Drawing.Point(78, 56)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(125, 13)
        Me.Label185.TabIndex = 6
        Me.Label185.Text = "(Wrap to the Next Line)"
        '
        'Label184
        '
        Me.Label184.AutoSize = true
        Me.Label184.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label184.Location = New System.Drawing.Point(78, 36)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(72, 13)
        Me.Label184.TabIndex = 5
        Me.Label184.Text = "(Park on Qty)"
        '
        'optNormalProcessingNoP
        '
        Me.optNormalProcessingNoP.AutoSize = true
        Me.optNormalProcessingNoP.Location = New System.Drawing.Point(31, 54)
        Me.optNormalProcessingNoP.Name = "optNormalProcessingNoP"
        Me.optNormalProcessingNoP.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingNoP.TabIndex = 1
        Me.optNormalProcessingNoP.Text = "No"
        Me.optNormalProcessingNoP.UseVisualStyleBackColor = true
        '
        'Label72
        '
        Me.Label72.AutoSize = true
        Me.Label72.Location = New System.Drawing.Point(13, 18)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(54, 13)
        Me.Label72.TabIndex = 4
        Me.Label72.Text = "Standard"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.nudP3)
        Me.GroupBox4.Controls.Add(Me.nudP2)
        Me.GroupBox4.Controls.Add(Me.nudP1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(250, 106)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "Aging Periods"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(101, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Days Overdue"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(101, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Days Overdue"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(101, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Days Overdue"
        '
        'nudP3
        '
        Me.nudP3.Location = New System.Drawing.Point(25, 72)
        Me.nudP3.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudP3.Name = "nudP3"
        Me.nudP3.Size = New System.Drawing.Size(70, 22)
        Me.nudP3.TabIndex = 2
        Me.nudP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudP3.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'nudP2
        '
        Me.nudP2.Location = New System.Drawing.Point(25, 46)
        Me.nudP2.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudP2.Name = "nudP2"
        Me.nudP2.Size = New System.Drawing.Size(70, 22)
        Me.nudP2.TabIndex = 1
        Me.nudP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudP2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudP1
        '
        Me.nudP1.Location = New System.Drawing.Point(25, 20)
        Me.nudP1.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudP1.Name = "nudP1"
        Me.nudP1.Size = New System.Drawing.Size(70, 22)
        Me.nudP1.TabIndex = 0
        Me.nudP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudP1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'TabPage24
        '
        Me.TabPage24.Controls.Add(Me.GroupBox73)
        Me.TabPage24.Location = New System.Drawing.Point(4, 22)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage24.Size = New System.Drawing.Size(894, 554)
        Me.TabPage24.TabIndex = 2
        Me.TabPage24.Text = "Settings 2"
        Me.TabPage24.UseVisualStyleBackColor = true
        '
        'GroupBox73
        '
        Me.GroupBox73.Controls.Add(Me.chkAPAutoPrintInv)
        Me.GroupBox73.Controls.Add(Me.Label34)
        Me.GroupBox73.Controls.Add(Me.chkAutoInvokeGRV)
        Me.GroupBox73.Controls.Add(Me.nudPayReq)
        Me.GroupBox73.Controls.Add(Me.chkInvPayments)
        Me.GroupBox73.Controls.Add(Me.chkVendStockCodes)
        Me.GroupBox73.Controls.Add(Me.chkAPClearDocs)
        Me.GroupBox73.Controls.Add(Me.chkAPAllowProcessTotal)
        Me.GroupBox73.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox73.Name = "GroupBox73"
        Me.GroupBox73.Size = New System.Drawing.Size(444, 195)
        Me.GroupBox73.TabIndex = 0
        Me.GroupBox73.TabStop = false
        Me.GroupBox73.Text = "General"
        '
        'chkAPAutoPrintInv
        '
        Me.chkAPAutoPrintInv.AutoSize = true
        Me.chkAPAutoPrintInv.Location = New System.Drawing.Point(17, 19)
        Me.chkAPAutoPrintInv.Name = "chkAPAutoPrintInv"
        Me.chkAPAutoPrintInv.Size = New System.Drawing.Size(174, 17)
        Me.chkAPAutoPrintInv.TabIndex = 0
        Me.chkAPAutoPrintInv.Text = "Auto Print Invoices on #Rec#"
        Me.chkAPAutoPrintInv.UseVisualStyleBackColor = true
        '
        'Label34
        '
        Me.Label34.AutoSize = true
        Me.Label34.Location = New System.Drawing.Point(14, 165)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(201, 13)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Default Number of Days for Required:"
        '
        'chkAutoInvokeGRV
        '
        Me.chkAutoInvokeGRV.AutoSize = true
        Me.chkAutoInvokeGRV.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoInvokeGRV.Location = New System.Drawing.Point(17, 134)
        Me.chkAutoInvokeGRV.Name = "chkAutoInvokeGRV"
        Me.chkAutoInvokeGRV.Size = New System.Drawing.Size(291, 17)
        Me.chkAutoInvokeGRV.TabIndex = 5
        Me.chkAutoInvokeGRV.Text = "Prompt Open GRV's on Purchase Invoice Processing"
        Me.chkAutoInvokeGRV.UseVisualStyleBackColor = true
        '
        'nudPayReq
        '
        Me.nudPayReq.Location = New System.Drawing.Point(221, 160)
        Me.nudPayReq.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudPayReq.Name = "nudPayReq"
        Me.nudPayReq.Size = New System.Drawing.Size(55, 22)
        Me.nudPayReq.TabIndex = 6
        Me.nudPayReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudPayReq.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkInvPayments
        '
        Me.chkInvPayments.AutoSize = true
        Me.chkInvPayments.Location = New System.Drawing.Point(17, 88)
        Me.chkInvPayments.Name = "chkInvPayments"
        Me.chkInvPayments.Size = New System.Drawing.Size(191, 17)
        Me.chkInvPayments.TabIndex = 3
        Me.chkInvPayments.Text = "Allow Payments on Invoice Entry"
        Me.chkInvPayments.UseVisualStyleBackColor = true
        '
        'chkVendStockCodes
        '
        Me.chkVendStockCodes.AutoSize = true
        Me.chkVendStockCodes.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkVendStockCodes.Location = New System.Drawing.Point(17, 65)
        Me.chkVendStockCodes.Name = "chkVendStockCodes"
        Me.chkVendStockCodes.Size = New System.Drawing.Size(373, 17)
        Me.chkVendStockCodes.TabIndex = 2
        Me.chkVendStockCodes.Text = "Display #Vend# Item Code and Description on Purchase Documents"
        Me.chkVendStockCodes.UseVisualStyleBackColor = true
        '
        'chkAPClearDocs
        '
        Me.chkAPClearDocs.AutoSize = true
        Me.chkAPClearDocs.Location = New System.Drawing.Point(17, 42)
        Me.chkAPClearDocs.Name = "chkAPClearDocs"
        Me.chkAPClearDocs.Size = New System.Drawing.Size(160, 17)
        Me.chkAPClearDocs.TabIndex = 1
        Me.chkAPClearDocs.Text = "Clear Document on #Rec#"
        Me.chkAPClearDocs.UseVisualStyleBackColor = true
        '
        'chkAPAllowProcessTotal
        '
        Me.chkAPAllowProcessTotal.AutoSize = true
        Me.chkAPAllowProcessTotal.Location = New System.Drawing.Point(17, 111)
        Me.chkAPAllowProcessTotal.Name = "chkAPAllowProcessTotal"
        Me.chkAPAllowProcessTotal.Size = New System.Drawing.Size(237, 17)
        Me.chkAPAllowProcessTotal.TabIndex = 4
        Me.chkAPAllowProcessTotal.Text = "Allow Processing on Document Line Total"
        Me.chkAPAllowProcessTotal.UseVisualStyleBackColor = true
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.grpAccuralProcessing)
        Me.TabPage19.Controls.Add(Me.GroupBox74)
        Me.TabPage19.Controls.Add(Me.GroupBox17)
        Me.TabPage19.Controls.Add(Me.GroupBox40)
        Me.TabPage19.Controls.Add(Me.GroupBox39)
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(894, 554)
        Me.TabPage19.TabIndex = 1
        Me.TabPage19.Text = "GRV"
        Me.TabPage19.UseVisualStyleBackColor = true
        '
        'grpAccuralProcessing
        '
        Me.grpAccuralProcessing.BackColor = System.Drawing.Color.Transparent
        Me.grpAccuralProcessing.Controls.Add(Me.optAPVendorInvoiceAccrual)
        Me.grpAccuralProcessing.Controls.Add(Me.optAPGRVAccrual)
        Me.grpAccuralProcessing.Location = New System.Drawing.Point(6, 200)
        Me.grpAccuralProcessing.Margin = New System.Windows.Forms.Padding(0)
        Me.grpAccuralProcessing.Name = "grpAccuralProcessing"
        Me.grpAccuralProcessing.Size = New System.Drawing.Size(389, 67)
        Me.grpAccuralProcessing.TabIndex = 4
        Me.grpAccuralProcessing.TabStop = false
        Me.grpAccuralProcessing.Text = "Accrual Processing Item Cost Method"
        '
        'optAPVendorInvoiceAccrual
        '
        Me.optAPVendorInvoiceAccrual.AutoSize = true
        Me.optAPVendorInvoiceAccrual.Location = New System.Drawing.Point(17, 40)
        Me.optAPVendorInvoiceAccrual.Name = "optAPVendorInvoiceAccrual"
        Me.optAPVendorInvoiceAccrual.Size = New System.Drawing.Size(293, 17)
        Me.optAPVendorInvoiceAccrual.TabIndex = 1
        Me.optAPVendorInvoiceAccrual.TabStop = true
        Me.optAPVendorInvoiceAccrual.Text = "Use #Vend# Invoice Cost (Full GRV Conversion Only)"
        Me.ToolTip1.SetToolTip(Me.optAPVendorInvoiceAccrual, "This method will reverse the GRV post the Vendor Invoice at the Actual Cost.")
        Me.optAPVendorInvoiceAccrual.UseVisualStyleBackColor = true
        '
        'optAPGRVAccrual
        '
        Me.optAPGRVAccrual.AutoSize = true
        Me.optAPGRVAccrual.Location = New System.Drawing.Point(17, 17)
        Me.optAPGRVAccrual.Name = "optAPGRVAccrual"
        Me.optAPGRVAccrual.Size = New System.Drawing.Size(254, 17)
        Me.optAPGRVAccrual.TabIndex = 0
        Me.optAPGRVAccrual.TabStop = true
        Me.optAPGRVAccrual.Text = "Use GRV Cost (Allow Partial GRV Conversion)"
        Me.ToolTip1.SetToolTip(Me.optAPGRVAccrual, "Using this setting will disallow item Quantity Adjustments on Vendor Invoice proc"& _ 
                "essing.")
        Me.optAPGRVAccrual.UseVisualStyleBackColor = true
        '
        'GroupBox74
        '
        Me.GroupBox74.Controls.Add(Me.chkWHAutoPrintInv)
        Me.GroupBox74.Location = New System.Drawing.Point(6, 153)
        Me.GroupBox74.Name = "GroupBox74"
        Me.GroupBox74.Size = New System.Drawing.Size(389, 44)
        Me.GroupBox74.TabIndex = 3
        Me.GroupBox74.TabStop = false
        Me.GroupBox74.Text = "General"
        '
        'chkWHAutoPrintInv
        '
        Me.chkWHAutoPrintInv.AutoSize = true
        Me.chkWHAutoPrintInv.Location = New System.Drawing.Point(17, 18)
        Me.chkWHAutoPrintInv.Name = "chkWHAutoPrintInv"
        Me.chkWHAutoPrintInv.Size = New System.Drawing.Size(155, 17)
        Me.chkWHAutoPrintInv.TabIndex = 0
        Me.chkWHAutoPrintInv.Text = "Auto Print GRV on #Rec#"
        Me.chkWHAutoPrintInv.UseVisualStyleBackColor = true
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.optWHBRDefZero)
        Me.GroupBox17.Controls.Add(Me.optWHBROpenQty)
        Me.GroupBox17.Location = New System.Drawing.Point(6, 53)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(389, 44)
        Me.GroupBox17.TabIndex = 1
        Me.GroupBox17.TabStop = false
        Me.GroupBox17.Text = "Blind Receive in GRV"
        '
        'optWHBRDefZero
        '
        Me.optWHBRDefZero.AutoSize = true
        Me.optWHBRDefZero.Location = New System.Drawing.Point(129, 17)
        Me.optWHBRDefZero.Name = "optWHBRDefZero"
        Me.optWHBRDefZero.Size = New System.Drawing.Size(89, 17)
        Me.optWHBRDefZero.TabIndex = 1
        Me.optWHBRDefZero.TabStop = true
        Me.optWHBRDefZero.Text = "Default Zero"
        Me.optWHBRDefZero.UseVisualStyleBackColor = true
        '
        'optWHBROpenQty
        '
        Me.optWHBROpenQty.AutoSize = true
        Me.optWHBROpenQty.Location = New System.Drawing.Point(17, 17)
        Me.optWHBROpenQty.Name = "optWHBROpenQty"
        Me.optWHBROpenQty.Size = New System.Drawing.Size(101, 17)
        Me.optWHBROpenQty.TabIndex = 0
        Me.optWHBROpenQty.TabStop = true
        Me.optWHBROpenQty.Text = "Open Quantity"
        Me.optWHBROpenQty.UseVisualStyleBackColor = true
        '
        'GroupBox40
        '
        Me.GroupBox40.Controls.Add(Me.optAPOverRecError)
        Me.GroupBox40.Controls.Add(Me.optAPOverRecWarning)
        Me.GroupBox40.Controls.Add(Me.optAPOverRecAllow)
        Me.GroupBox40.Location = New System.Drawing.Point(6, 103)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(389, 44)
        Me.GroupBox40.TabIndex = 2
        Me.GroupBox40.TabStop = false
        Me.GroupBox40.Text = "Allow Over Receiving"
        '
        'optAPOverRecError
        '
        Me.optAPOverRecError.AutoSize = true
        Me.optAPOverRecError.Location = New System.Drawing.Point(273, 17)
        Me.optAPOverRecError.Name = "optAPOverRecError"
        Me.optAPOverRecError.Size = New System.Drawing.Size(53, 17)
        Me.optAPOverRecError.TabIndex = 2
        Me.optAPOverRecError.TabStop = true
        Me.optAPOverRecError.Text = "Block"
        Me.optAPOverRecError.UseVisualStyleBackColor = true
        '
        'optAPOverRecWarning
        '
        Me.optAPOverRecWarning.AutoSize = true
        Me.optAPOverRecWarning.Location = New System.Drawing.Point(129, 17)
        Me.optAPOverRecWarning.Name = "optAPOverRecWarning"
        Me.optAPOverRecWarning.Size = New System.Drawing.Size(70, 17)
        Me.optAPOverRecWarning.TabIndex = 1
        Me.optAPOverRecWarning.TabStop = true
        Me.optAPOverRecWarning.Text = "Warning"
        Me.optAPOverRecWarning.UseVisualStyleBackColor = true
        '
        'optAPOverRecAllow
        '
        Me.optAPOverRecAllow.AutoSize = true
        Me.optAPOverRecAllow.Location = New System.Drawing.Point(17, 17)
        Me.optAPOverRecAllow.Name = "optAPOverRecAllow"
        Me.optAPOverRecAllow.Size = New System.Drawing.Size(54, 17)
        Me.optAPOverRecAllow.TabIndex = 0
        Me.optAPOverRecAllow.TabStop = true
        Me.optAPOverRecAllow.Text = "Allow"
        Me.optAPOverRecAllow.UseVisualStyleBackColor = true
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.optAPPartDelError)
        Me.GroupBox39.Controls.Add(Me.optAPPartDelWarning)
        Me.GroupBox39.Controls.Add(Me.optAPPartDelAllow)
        Me.GroupBox39.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(389, 44)
        Me.GroupBox39.TabIndex = 0
        Me.GroupBox39.TabStop = false
        Me.GroupBox39.Text = "Allow Backorders (Partial Inventory Receipts)"
        '
        'optAPPartDelError
        '
        Me.optAPPartDelError.AutoSize = true
        Me.optAPPartDelError.Location = New System.Drawing.Point(273, 17)
        Me.optAPPartDelError.Name = "optAPPartDelError"
        Me.optAPPartDelError.Size = New System.Drawing.Size(53, 17)
        Me.optAPPartDelError.TabIndex = 2
        Me.optAPPartDelError.TabStop = true
        Me.optAPPartDelError.Text = "Block"
        Me.optAPPartDelError.UseVisualStyleBackColor = true
        '
        'optAPPartDelWarning
        '
        Me.optAPPartDelWarning.AutoSize = true
        Me.optAPPartDelWarning.Location = New System.Drawing.Point(129, 17)
        Me.optAPPartDelWarning.Name = "optAPPartDelWarning"
        Me.optAPPartDelWarning.Size = New System.Drawing.Size(70, 17)
        Me.optAPPartDelWarning.TabIndex = 1
        Me.optAPPartDelWarning.TabStop = true
        Me.optAPPartDelWarning.Text = "Warning"
        Me.optAPPartDelWarning.UseVisualStyleBackColor = true
        '
        'optAPPartDelAllow
        '
        Me.optAPPartDelAllow.AutoSize = true
        Me.optAPPartDelAllow.Location = New System.Drawing.Point(17, 17)
        Me.optAPPartDelAllow.Name = "optAPPartDelAllow"
        Me.optAPPartDelAllow.Size = New System.Drawing.Size(54, 17)
        Me.optAPPartDelAllow.TabIndex = 0
        Me.optAPPartDelAllow.TabStop = true
        Me.optAPPartDelAllow.Text = "Allow"
        Me.optAPPartDelAllow.UseVisualStyleBackColor = true
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Size = New System.Drawing.Size(912, 590)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Receivables"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage16)
        Me.TabControl2.Controls.Add(Me.TabPage17)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(5, 5)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(61, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(902, 580)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.GroupBox101)
        Me.TabPage16.Controls.Add(Me.gbARCustVAT)
        Me.TabPage16.Controls.Add(Me.GroupBox62)
        Me.TabPage16.Controls.Add(Me.GroupBox61)
        Me.TabPage16.Controls.Add(Me.GroupBox22)
        Me.TabPage16.Controls.Add(Me.GroupBox55)
        Me.TabPage16.Controls.Add(Me.GroupBox48)
        Me.TabPage16.Controls.Add(Me.GroupBox44)
        Me.TabPage16.Controls.Add(Me.GroupBox37)
        Me.TabPage16.Controls.Add(Me.GroupBox38)
        Me.TabPage16.Controls.Add(Me.GroupBox32)
        Me.TabPage16.Controls.Add(Me.gbxCreditControl)
        Me.TabPage16.Controls.Add(Me.GroupBox15)
        Me.TabPage16.Controls.Add(Me.GroupBox14)
        Me.TabPage16.Controls.Add(Me.GroupBox3)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(894, 554)
        Me.TabPage16.TabIndex = 0
        Me.TabPage16.Text = "Settings 1"
        Me.TabPage16.UseVisualStyleBackColor = true
        '
        'GroupBox101
        '
        Me.GroupBox101.Controls.Add(Me.GroupBox68)
        Me.GroupBox101.Controls.Add(Me.GroupBox100)
        Me.GroupBox101.Location = New System.Drawing.Point(257, 270)
        Me.GroupBox101.Name = "GroupBox101"
        Me.GroupBox101.Size = New System.Drawing.Size(245, 244)
        Me.GroupBox101.TabIndex = 12
        Me.GroupBox101.TabStop = false
        Me.GroupBox101.Text = "Credit Block On Over Credit Limit"
        '
        'GroupBox68
        '
        Me.GroupBox68.Controls.Add(Me.nudAROverCreditLimitSO)
        Me.GroupBox68.Controls.Add(Me.Label270)
        Me.GroupBox68.Controls.Add(Me.chkAROverCreditConvertSQ)
        Me.GroupBox68.Controls.Add(Me.optAROverCreditBlock)
        Me.GroupBox68.Controls.Add(Me.optAROverCreditWarn)
        Me.GroupBox68.Controls.Add(Me.optAROverCreditAllow)
        Me.GroupBox68.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox68.Name = "GroupBox68"
        Me.GroupBox68.Size = New System.Drawing.Size(233, 130)
        Me.GroupBox68.TabIndex = 16
        Me.GroupBox68.TabStop = false
        Me.GroupBox68.Text = "Sales Order Processing"
        '
        'nudAROverCreditLimitSO
        '
        Me.nudAROverCreditLimitSO.DecimalPlaces = 2
        Me.nudAROverCreditLimitSO.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudAROverCreditLimitSO.Location = New System.Drawing.Point(134, 45)
        Me.nudAROverCreditLimitSO.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudAROverCreditLimitSO.Name = "nudAROverCreditLimitSO"
        Me.nudAROverCreditLimitSO.Size = New System.Drawing.Size(93, 22)
        Me.nudAROverCreditLimitSO.TabIndex = 3
        Me.nudAROverCreditLimitSO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAROverCreditLimitSO.ThousandsSeparator = true
        Me.ToolTip1.SetToolTip(Me.nudAROverCreditLimitSO, "System will Auto Calculate Equivalent Foreign Value")
        '
        'Label270
        '
        Me.Label270.Location = New System.Drawing.Point(7, 44)
        Me.Label270.Name = "Label270"
        Me.Label270.Size = New System.Drawing.Size(128, 28)
        Me.Label270.TabIndex = 5
        Me.Label270.Text = "Ignore Amounts Under (Local Currency):"
        Me.ToolTip1.SetToolTip(Me.Label270, "System will Auto Calculate Equivalent Foreign Value")
        '
        'chkAROverCreditConvertSQ
        '
        Me.chkAROverCreditConvertSQ.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAROverCreditConvertSQ.Location = New System.Drawing.Point(11, 80)
        Me.chkAROverCreditConvertSQ.Name = "chkAROverCreditConvertSQ"
        Me.chkAROverCreditConvertSQ.Size = New System.Drawing.Size(206, 43)
        Me.chkAROverCreditConvertSQ.TabIndex = 4
        Me.chkAROverCreditConvertSQ.Text = "The Warning or Block Options will Give you the Ability to Convert to a Sales Quot"& _ 
            "e on the Fly."
        Me.chkAROverCreditConvertSQ.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAROverCreditConvertSQ.UseVisualStyleBackColor = true
        '
        'optAROverCreditBlock
        '
        Me.optAROverCreditBlock.AutoSize = true
        Me.optAROverCreditBlock.Location = New System.Drawing.Point(169, 18)
        Me.optAROverCreditBlock.Name = "optAROverCreditBlock"
        Me.optAROverCreditBlock.Size = New System.Drawing.Size(53, 17)
        Me.optAROverCreditBlock.TabIndex = 2
        Me.optAROverCreditBlock.TabStop = true
        Me.optAROverCreditBlock.Text = "Block"
    End Sub

End Class
End Namespace
