Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.optAROverCreditBlock.UseVisualStyleBackColor = True
        '
        'optAROverCreditWarn
        '
        Me.optAROverCreditWarn.AutoSize = True
        Me.optAROverCreditWarn.Location = New System.Drawing.Point(84, 18)
        Me.optAROverCreditWarn.Name = "optAROverCreditWarn"
        Me.optAROverCreditWarn.Size = New System.Drawing.Size(70, 17)
        Me.optAROverCreditWarn.TabIndex = 1
        Me.optAROverCreditWarn.TabStop = True
        Me.optAROverCreditWarn.Text = "Warning"
        Me.optAROverCreditWarn.UseVisualStyleBackColor = True
        '
        'optAROverCreditAllow
        '
        Me.optAROverCreditAllow.AutoSize = True
        Me.optAROverCreditAllow.Location = New System.Drawing.Point(11, 18)
        Me.optAROverCreditAllow.Name = "optAROverCreditAllow"
        Me.optAROverCreditAllow.Size = New System.Drawing.Size(59, 17)
        Me.optAROverCreditAllow.TabIndex = 0
        Me.optAROverCreditAllow.TabStop = True
        Me.optAROverCreditAllow.Text = "Ignore"
        Me.optAROverCreditAllow.UseVisualStyleBackColor = True
        '
        'GroupBox100
        '
        Me.GroupBox100.Controls.Add(Me.nudAROverCreditLimitSI)
        Me.GroupBox100.Controls.Add(Me.Label269)
        Me.GroupBox100.Controls.Add(Me.optAROverCreditLimitBlock)
        Me.GroupBox100.Controls.Add(Me.optAROverCreditLimitWarn)
        Me.GroupBox100.Controls.Add(Me.optAROverCreditLimitAllow)
        Me.GroupBox100.Location = New System.Drawing.Point(6, 17)
        Me.GroupBox100.Name = "GroupBox100"
        Me.GroupBox100.Size = New System.Drawing.Size(233, 85)
        Me.GroupBox100.TabIndex = 15
        Me.GroupBox100.TabStop = False
        Me.GroupBox100.Text = "Sales Invoice Processing"
        '
        'nudAROverCreditLimitSI
        '
        Me.nudAROverCreditLimitSI.DecimalPlaces = 2
        Me.nudAROverCreditLimitSI.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudAROverCreditLimitSI.Location = New System.Drawing.Point(134, 48)
        Me.nudAROverCreditLimitSI.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudAROverCreditLimitSI.Name = "nudAROverCreditLimitSI"
        Me.nudAROverCreditLimitSI.Size = New System.Drawing.Size(93, 22)
        Me.nudAROverCreditLimitSI.TabIndex = 3
        Me.nudAROverCreditLimitSI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAROverCreditLimitSI.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.nudAROverCreditLimitSI, "System will Auto Calculate Equivalent Foreign Value")
        '
        'Label269
        '
        Me.Label269.Location = New System.Drawing.Point(7, 45)
        Me.Label269.Name = "Label269"
        Me.Label269.Size = New System.Drawing.Size(128, 28)
        Me.Label269.TabIndex = 4
        Me.Label269.Text = "Ignore Amounts Under (Local Currency):"
        Me.ToolTip1.SetToolTip(Me.Label269, "System will Auto Calculate Equivalent Foreign Value")
        '
        'optAROverCreditLimitBlock
        '
        Me.optAROverCreditLimitBlock.AutoSize = True
        Me.optAROverCreditLimitBlock.Location = New System.Drawing.Point(169, 18)
        Me.optAROverCreditLimitBlock.Name = "optAROverCreditLimitBlock"
        Me.optAROverCreditLimitBlock.Size = New System.Drawing.Size(53, 17)
        Me.optAROverCreditLimitBlock.TabIndex = 2
        Me.optAROverCreditLimitBlock.TabStop = True
        Me.optAROverCreditLimitBlock.Text = "Block"
        Me.ToolTip1.SetToolTip(Me.optAROverCreditLimitBlock, "Override on Block requires user authorisation.")
        Me.optAROverCreditLimitBlock.UseVisualStyleBackColor = True
        '
        'optAROverCreditLimitWarn
        '
        Me.optAROverCreditLimitWarn.AutoSize = True
        Me.optAROverCreditLimitWarn.Location = New System.Drawing.Point(84, 18)
        Me.optAROverCreditLimitWarn.Name = "optAROverCreditLimitWarn"
        Me.optAROverCreditLimitWarn.Size = New System.Drawing.Size(70, 17)
        Me.optAROverCreditLimitWarn.TabIndex = 1
        Me.optAROverCreditLimitWarn.TabStop = True
        Me.optAROverCreditLimitWarn.Text = "Warning"
        Me.optAROverCreditLimitWarn.UseVisualStyleBackColor = True
        '
        'optAROverCreditLimitAllow
        '
        Me.optAROverCreditLimitAllow.AutoSize = True
        Me.optAROverCreditLimitAllow.Location = New System.Drawing.Point(11, 18)
        Me.optAROverCreditLimitAllow.Name = "optAROverCreditLimitAllow"
        Me.optAROverCreditLimitAllow.Size = New System.Drawing.Size(59, 17)
        Me.optAROverCreditLimitAllow.TabIndex = 0
        Me.optAROverCreditLimitAllow.TabStop = True
        Me.optAROverCreditLimitAllow.Text = "Ignore"
        Me.optAROverCreditLimitAllow.UseVisualStyleBackColor = True
        '
        'gbARCustVAT
        '
        Me.gbARCustVAT.Controls.Add(Me.nudARMinValueForVAT)
        Me.gbARCustVAT.Controls.Add(Me.Label243)
        Me.gbARCustVAT.Controls.Add(Me.chkARRequestVAT)
        Me.gbARCustVAT.Location = New System.Drawing.Point(508, 110)
        Me.gbARCustVAT.Name = "gbARCustVAT"
        Me.gbARCustVAT.Size = New System.Drawing.Size(268, 101)
        Me.gbARCustVAT.TabIndex = 7
        Me.gbARCustVAT.TabStop = False
        Me.gbARCustVAT.Text = "#Cust# VAT No. Per Document"
        '
        'nudARMinValueForVAT
        '
        Me.nudARMinValueForVAT.DecimalPlaces = 2
        Me.nudARMinValueForVAT.Enabled = False
        Me.nudARMinValueForVAT.Location = New System.Drawing.Point(168, 44)
        Me.nudARMinValueForVAT.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudARMinValueForVAT.Name = "nudARMinValueForVAT"
        Me.nudARMinValueForVAT.Size = New System.Drawing.Size(88, 22)
        Me.nudARMinValueForVAT.TabIndex = 2
        Me.nudARMinValueForVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(15, 46)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(146, 13)
        Me.Label243.TabIndex = 1
        Me.Label243.Text = "Invoice Value Greater Than:"
        '
        'chkARRequestVAT
        '
        Me.chkARRequestVAT.AutoSize = True
        Me.chkARRequestVAT.Location = New System.Drawing.Point(18, 19)
        Me.chkARRequestVAT.Name = "chkARRequestVAT"
        Me.chkARRequestVAT.Size = New System.Drawing.Size(170, 17)
        Me.chkARRequestVAT.TabIndex = 0
        Me.chkARRequestVAT.Text = "Request VAT No. on Invoices"
        Me.chkARRequestVAT.UseVisualStyleBackColor = True
        '
        'GroupBox62
        '
        Me.GroupBox62.Controls.Add(Me.optARDefDeptUser)
        Me.GroupBox62.Controls.Add(Me.optARDefDeptCust)
        Me.GroupBox62.Location = New System.Drawing.Point(508, 3)
        Me.GroupBox62.Name = "GroupBox62"
        Me.GroupBox62.Size = New System.Drawing.Size(268, 48)
        Me.GroupBox62.TabIndex = 2
        Me.GroupBox62.TabStop = False
        Me.GroupBox62.Text = "Default Department"
        '
        'optARDefDeptUser
        '
        Me.optARDefDeptUser.AutoSize = True
        Me.optARDefDeptUser.Location = New System.Drawing.Point(119, 17)
        Me.optARDefDeptUser.Name = "optARDefDeptUser"
        Me.optARDefDeptUser.Size = New System.Drawing.Size(48, 17)
        Me.optARDefDeptUser.TabIndex = 1
        Me.optARDefDeptUser.TabStop = True
        Me.optARDefDeptUser.Text = "User"
        Me.optARDefDeptUser.UseVisualStyleBackColor = True
        '
        'optARDefDeptCust
        '
        Me.optARDefDeptCust.AutoSize = True
        Me.optARDefDeptCust.Location = New System.Drawing.Point(16, 17)
        Me.optARDefDeptCust.Name = "optARDefDeptCust"
        Me.optARDefDeptCust.Size = New System.Drawing.Size(62, 17)
        Me.optARDefDeptCust.TabIndex = 0
        Me.optARDefDeptCust.TabStop = True
        Me.optARDefDeptCust.Text = "#Cust#"
        Me.optARDefDeptCust.UseVisualStyleBackColor = True
        '
        'GroupBox61
        '
        Me.GroupBox61.Controls.Add(Me.optARDefSPUser)
        Me.GroupBox61.Controls.Add(Me.optARDefSPCust)
        Me.GroupBox61.Location = New System.Drawing.Point(6, 217)
        Me.GroupBox61.Name = "GroupBox61"
        Me.GroupBox61.Size = New System.Drawing.Size(245, 47)
        Me.GroupBox61.TabIndex = 8
        Me.GroupBox61.TabStop = False
        Me.GroupBox61.Text = "Default Sales Person"
        '
        'optARDefSPUser
        '
        Me.optARDefSPUser.AutoSize = True
        Me.optARDefSPUser.Location = New System.Drawing.Point(105, 17)
        Me.optARDefSPUser.Name = "optARDefSPUser"
        Me.optARDefSPUser.Size = New System.Drawing.Size(48, 17)
        Me.optARDefSPUser.TabIndex = 1
        Me.optARDefSPUser.TabStop = True
        Me.optARDefSPUser.Text = "User"
        Me.optARDefSPUser.UseVisualStyleBackColor = True
        '
        'optARDefSPCust
        '
        Me.optARDefSPCust.AutoSize = True
        Me.optARDefSPCust.Location = New System.Drawing.Point(17, 17)
        Me.optARDefSPCust.Name = "optARDefSPCust"
        Me.optARDefSPCust.Size = New System.Drawing.Size(62, 17)
        Me.optARDefSPCust.TabIndex = 0
        Me.optARDefSPCust.TabStop = True
        Me.optARDefSPCust.Text = "#Cust#"
        Me.optARDefSPCust.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.optSPLineLevel)
        Me.GroupBox22.Controls.Add(Me.optSPDocLevel)
        Me.GroupBox22.Location = New System.Drawing.Point(508, 217)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(268, 47)
        Me.GroupBox22.TabIndex = 10
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Sales Person Processing"
        '
        'optSPLineLevel
        '
        Me.optSPLineLevel.AutoSize = True
        Me.optSPLineLevel.Location = New System.Drawing.Point(166, 17)
        Me.optSPLineLevel.Name = "optSPLineLevel"
        Me.optSPLineLevel.Size = New System.Drawing.Size(74, 17)
        Me.optSPLineLevel.TabIndex = 2
        Me.optSPLineLevel.TabStop = True
        Me.optSPLineLevel.Text = "Line Level"
        Me.optSPLineLevel.UseVisualStyleBackColor = True
        '
        'optSPDocLevel
        '
        Me.optSPDocLevel.AutoSize = True
        Me.optSPDocLevel.Location = New System.Drawing.Point(16, 17)
        Me.optSPDocLevel.Name = "optSPDocLevel"
        Me.optSPDocLevel.Size = New System.Drawing.Size(106, 17)
        Me.optSPDocLevel.TabIndex = 0
        Me.optSPDocLevel.TabStop = True
        Me.optSPDocLevel.Text = "Document Level"
        Me.optSPDocLevel.UseVisualStyleBackColor = True
        '
        'GroupBox55
        '
        Me.GroupBox55.Controls.Add(Me.GroupBox69)
        Me.GroupBox55.Controls.Add(Me.GroupBox67)
        Me.GroupBox55.Location = New System.Drawing.Point(6, 270)
        Me.GroupBox55.Name = "GroupBox55"
        Me.GroupBox55.Size = New System.Drawing.Size(245, 244)
        Me.GroupBox55.TabIndex = 11
        Me.GroupBox55.TabStop = False
        Me.GroupBox55.Text = "Credit Block On Overdue Invoices"
        '
        'GroupBox69
        '
        Me.GroupBox69.Controls.Add(Me.nudCreditBlockSO)
        Me.GroupBox69.Controls.Add(Me.Label155)
        Me.GroupBox69.Controls.Add(Me.chkAROverueOrdersConvertSQ)
        Me.GroupBox69.Controls.Add(Me.optAROverdueOrdersBlock)
        Me.GroupBox69.Controls.Add(Me.optAROverdueOrdersWarn)
        Me.GroupBox69.Controls.Add(Me.optAROverdueOrdersAllow)
        Me.GroupBox69.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox69.Name = "GroupBox69"
        Me.GroupBox69.Size = New System.Drawing.Size(233, 130)
        Me.GroupBox69.TabIndex = 1
        Me.GroupBox69.TabStop = False
        Me.GroupBox69.Text = "Sales Order Processing"
        '
        'nudCreditBlockSO
        '
        Me.nudCreditBlockSO.DecimalPlaces = 2
        Me.nudCreditBlockSO.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCreditBlockSO.Location = New System.Drawing.Point(134, 45)
        Me.nudCreditBlockSO.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCreditBlockSO.Name = "nudCreditBlockSO"
        Me.nudCreditBlockSO.Size = New System.Drawing.Size(93, 22)
        Me.nudCreditBlockSO.TabIndex = 3
        Me.nudCreditBlockSO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditBlockSO.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.nudCreditBlockSO, "System will Auto Calculate Equivalent Foreign Value")
        '
        'Label155
        '
        Me.Label155.Location = New System.Drawing.Point(7, 44)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(128, 28)
        Me.Label155.TabIndex = 5
        Me.Label155.Text = "Ignore Amounts Under (Local Currency):"
        Me.ToolTip1.SetToolTip(Me.Label155, "System will Auto Calculate Equivalent Foreign Value")
        '
        'chkAROverueOrdersConvertSQ
        '
        Me.chkAROverueOrdersConvertSQ.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAROverueOrdersConvertSQ.Location = New System.Drawing.Point(11, 80)
        Me.chkAROverueOrdersConvertSQ.Name = "chkAROverueOrdersConvertSQ"
        Me.chkAROverueOrdersConvertSQ.Size = New System.Drawing.Size(206, 43)
        Me.chkAROverueOrdersConvertSQ.TabIndex = 4
        Me.chkAROverueOrdersConvertSQ.Text = "The Warning or Block Options will Give you the Ability to Convert to a Sales Quot" & _
    "e on the Fly."
        Me.chkAROverueOrdersConvertSQ.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAROverueOrdersConvertSQ.UseVisualStyleBackColor = True
        '
        'optAROverdueOrdersBlock
        '
        Me.optAROverdueOrdersBlock.AutoSize = True
        Me.optAROverdueOrdersBlock.Location = New System.Drawing.Point(169, 18)
        Me.optAROverdueOrdersBlock.Name = "optAROverdueOrdersBlock"
        Me.optAROverdueOrdersBlock.Size = New System.Drawing.Size(53, 17)
        Me.optAROverdueOrdersBlock.TabIndex = 2
        Me.optAROverdueOrdersBlock.TabStop = True
        Me.optAROverdueOrdersBlock.Text = "Block"
        Me.ToolTip1.SetToolTip(Me.optAROverdueOrdersBlock, "Override on Block requires user authorisation.")
        Me.optAROverdueOrdersBlock.UseVisualStyleBackColor = True
        '
        'optAROverdueOrdersWarn
        '
        Me.optAROverdueOrdersWarn.AutoSize = True
        Me.optAROverdueOrdersWarn.Location = New System.Drawing.Point(84, 18)
        Me.optAROverdueOrdersWarn.Name = "optAROverdueOrdersWarn"
        Me.optAROverdueOrdersWarn.Size = New System.Drawing.Size(70, 17)
        Me.optAROverdueOrdersWarn.TabIndex = 1
        Me.optAROverdueOrdersWarn.TabStop = True
        Me.optAROverdueOrdersWarn.Text = "Warning"
        Me.optAROverdueOrdersWarn.UseVisualStyleBackColor = True
        '
        'optAROverdueOrdersAllow
        '
        Me.optAROverdueOrdersAllow.AutoSize = True
        Me.optAROverdueOrdersAllow.Location = New System.Drawing.Point(11, 18)
        Me.optAROverdueOrdersAllow.Name = "optAROverdueOrdersAllow"
        Me.optAROverdueOrdersAllow.Size = New System.Drawing.Size(59, 17)
        Me.optAROverdueOrdersAllow.TabIndex = 0
        Me.optAROverdueOrdersAllow.TabStop = True
        Me.optAROverdueOrdersAllow.Text = "Ignore"
        Me.optAROverdueOrdersAllow.UseVisualStyleBackColor = True
        '
        'GroupBox67
        '
        Me.GroupBox67.Controls.Add(Me.nudCreditBlockSI)
        Me.GroupBox67.Controls.Add(Me.Label154)
        Me.GroupBox67.Controls.Add(Me.optAROverdueInvoicesBlock)
        Me.GroupBox67.Controls.Add(Me.optAROverdueInvoicesWarn)
        Me.GroupBox67.Controls.Add(Me.optAROverdueInvoicesAllow)
        Me.GroupBox67.Location = New System.Drawing.Point(6, 17)
        Me.GroupBox67.Name = "GroupBox67"
        Me.GroupBox67.Size = New System.Drawing.Size(233, 85)
        Me.GroupBox67.TabIndex = 0
        Me.GroupBox67.TabStop = False
        Me.GroupBox67.Text = "Sales Invoice Processing"
        '
        'nudCreditBlockSI
        '
        Me.nudCreditBlockSI.DecimalPlaces = 2
        Me.nudCreditBlockSI.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCreditBlockSI.Location = New System.Drawing.Point(134, 48)
        Me.nudCreditBlockSI.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCreditBlockSI.Name = "nudCreditBlockSI"
        Me.nudCreditBlockSI.Size = New System.Drawing.Size(93, 22)
        Me.nudCreditBlockSI.TabIndex = 3
        Me.nudCreditBlockSI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditBlockSI.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.nudCreditBlockSI, "System will Auto Calculate Equivalent Foreign Value")
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(7, 45)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(128, 28)
        Me.Label154.TabIndex = 4
        Me.Label154.Text = "Ignore Amounts Under (Local Currency):"
        Me.ToolTip1.SetToolTip(Me.Label154, "System will Auto Calculate Equivalent Foreign Value")
        '
        'optAROverdueInvoicesBlock
        '
        Me.optAROverdueInvoicesBlock.AutoSize = True
        Me.optAROverdueInvoicesBlock.Location = New System.Drawing.Point(169, 18)
        Me.optAROverdueInvoicesBlock.Name = "optAROverdueInvoicesBlock"
        Me.optAROverdueInvoicesBlock.Size = New System.Drawing.Size(53, 17)
        Me.optAROverdueInvoicesBlock.TabIndex = 2
        Me.optAROverdueInvoicesBlock.TabStop = True
        Me.optAROverdueInvoicesBlock.Text = "Block"
        Me.ToolTip1.SetToolTip(Me.optAROverdueInvoicesBlock, "Override on Block requires user authorisation.")
        Me.optAROverdueInvoicesBlock.UseVisualStyleBackColor = True
        '
        'optAROverdueInvoicesWarn
        '
        Me.optAROverdueInvoicesWarn.AutoSize = True
        Me.optAROverdueInvoicesWarn.Location = New System.Drawing.Point(84, 18)
        Me.optAROverdueInvoicesWarn.Name = "optAROverdueInvoicesWarn"
        Me.optAROverdueInvoicesWarn.Size = New System.Drawing.Size(70, 17)
        Me.optAROverdueInvoicesWarn.TabIndex = 1
        Me.optAROverdueInvoicesWarn.TabStop = True
        Me.optAROverdueInvoicesWarn.Text = "Warning"
        Me.optAROverdueInvoicesWarn.UseVisualStyleBackColor = True
        '
        'optAROverdueInvoicesAllow
        '
        Me.optAROverdueInvoicesAllow.AutoSize = True
        Me.optAROverdueInvoicesAllow.Location = New System.Drawing.Point(11, 18)
        Me.optAROverdueInvoicesAllow.Name = "optAROverdueInvoicesAllow"
        Me.optAROverdueInvoicesAllow.Size = New System.Drawing.Size(59, 17)
        Me.optAROverdueInvoicesAllow.TabIndex = 0
        Me.optAROverdueInvoicesAllow.TabStop = True
        Me.optAROverdueInvoicesAllow.Text = "Ignore"
        Me.optAROverdueInvoicesAllow.UseVisualStyleBackColor = True
        '
        'GroupBox48
        '
        Me.GroupBox48.Controls.Add(Me.optARCreateCNBoth)
        Me.GroupBox48.Controls.Add(Me.optARCreateCNIcon)
        Me.GroupBox48.Controls.Add(Me.optARCreateCNInv)
        Me.GroupBox48.Location = New System.Drawing.Point(6, 110)
        Me.GroupBox48.Name = "GroupBox48"
        Me.GroupBox48.Size = New System.Drawing.Size(245, 101)
        Me.GroupBox48.TabIndex = 4
        Me.GroupBox48.TabStop = False
        Me.GroupBox48.Text = "Create a Credit Note"
        '
        'optARCreateCNBoth
        '
        Me.optARCreateCNBoth.AutoSize = True
        Me.optARCreateCNBoth.Location = New System.Drawing.Point(17, 71)
        Me.optARCreateCNBoth.Name = "optARCreateCNBoth"
        Me.optARCreateCNBoth.Size = New System.Drawing.Size(50, 17)
        Me.optARCreateCNBoth.TabIndex = 2
        Me.optARCreateCNBoth.TabStop = True
        Me.optARCreateCNBoth.Text = "Both"
        Me.optARCreateCNBoth.UseVisualStyleBackColor = True
        '
        'optARCreateCNIcon
        '
        Me.optARCreateCNIcon.AutoSize = True
        Me.optARCreateCNIcon.Location = New System.Drawing.Point(17, 45)
        Me.optARCreateCNIcon.Name = "optARCreateCNIcon"
        Me.optARCreateCNIcon.Size = New System.Drawing.Size(114, 17)
        Me.optARCreateCNIcon.TabIndex = 1
        Me.optARCreateCNIcon.TabStop = True
        Me.optARCreateCNIcon.Text = "Credit Notes Icon"
        Me.optARCreateCNIcon.UseVisualStyleBackColor = True
        '
        'optARCreateCNInv
        '
        Me.optARCreateCNInv.AutoSize = True
        Me.optARCreateCNInv.Location = New System.Drawing.Point(17, 18)
        Me.optARCreateCNInv.Name = "optARCreateCNInv"
        Me.optARCreateCNInv.Size = New System.Drawing.Size(146, 17)
        Me.optARCreateCNInv.TabIndex = 0
        Me.optARCreateCNInv.TabStop = True
        Me.optARCreateCNInv.Text = "From Invoice Document"
        Me.optARCreateCNInv.UseVisualStyleBackColor = True
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.optARAuthRCBlankError)
        Me.GroupBox44.Controls.Add(Me.optARAuthRCBlankWarning)
        Me.GroupBox44.Controls.Add(Me.optARAuthRCBlankAllow)
        Me.GroupBox44.Location = New System.Drawing.Point(257, 163)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(245, 48)
        Me.GroupBox44.TabIndex = 6
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "Blank Authorization Reason Codes"
        '
        'optARAuthRCBlankError
        '
        Me.optARAuthRCBlankError.AutoSize = True
        Me.optARAuthRCBlankError.Location = New System.Drawing.Point(175, 17)
        Me.optARAuthRCBlankError.Name = "optARAuthRCBlankError"
        Me.optARAuthRCBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optARAuthRCBlankError.TabIndex = 2
        Me.optARAuthRCBlankError.TabStop = True
        Me.optARAuthRCBlankError.Text = "Block"
        Me.optARAuthRCBlankError.UseVisualStyleBackColor = True
        '
        'optARAuthRCBlankWarning
        '
        Me.optARAuthRCBlankWarning.AutoSize = True
        Me.optARAuthRCBlankWarning.Location = New System.Drawing.Point(90, 17)
        Me.optARAuthRCBlankWarning.Name = "optARAuthRCBlankWarning"
        Me.optARAuthRCBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optARAuthRCBlankWarning.TabIndex = 1
        Me.optARAuthRCBlankWarning.TabStop = True
        Me.optARAuthRCBlankWarning.Text = "Warning"
        Me.optARAuthRCBlankWarning.UseVisualStyleBackColor = True
        '
        'optARAuthRCBlankAllow
        '
        Me.optARAuthRCBlankAllow.AutoSize = True
        Me.optARAuthRCBlankAllow.Location = New System.Drawing.Point(17, 17)
        Me.optARAuthRCBlankAllow.Name = "optARAuthRCBlankAllow"
        Me.optARAuthRCBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optARAuthRCBlankAllow.TabIndex = 0
        Me.optARAuthRCBlankAllow.TabStop = True
        Me.optARAuthRCBlankAllow.Text = "Allow"
        Me.optARAuthRCBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.optARDeptBlankError)
        Me.GroupBox37.Controls.Add(Me.optARDeptBlankWarning)
        Me.GroupBox37.Controls.Add(Me.optARDeptBlankAllow)
        Me.GroupBox37.Location = New System.Drawing.Point(508, 57)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(268, 47)
        Me.GroupBox37.TabIndex = 3
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Blank Department"
        '
        'optARDeptBlankError
        '
        Me.optARDeptBlankError.AutoSize = True
        Me.optARDeptBlankError.Location = New System.Drawing.Point(203, 17)
        Me.optARDeptBlankError.Name = "optARDeptBlankError"
        Me.optARDeptBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optARDeptBlankError.TabIndex = 2
        Me.optARDeptBlankError.TabStop = True
        Me.optARDeptBlankError.Text = "Block"
        Me.optARDeptBlankError.UseVisualStyleBackColor = True
        '
        'optARDeptBlankWarning
        '
        Me.optARDeptBlankWarning.AutoSize = True
        Me.optARDeptBlankWarning.Location = New System.Drawing.Point(102, 17)
        Me.optARDeptBlankWarning.Name = "optARDeptBlankWarning"
        Me.optARDeptBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optARDeptBlankWarning.TabIndex = 1
        Me.optARDeptBlankWarning.TabStop = True
        Me.optARDeptBlankWarning.Text = "Warning"
        Me.optARDeptBlankWarning.UseVisualStyleBackColor = True
        '
        'optARDeptBlankAllow
        '
        Me.optARDeptBlankAllow.AutoSize = True
        Me.optARDeptBlankAllow.Location = New System.Drawing.Point(16, 17)
        Me.optARDeptBlankAllow.Name = "optARDeptBlankAllow"
        Me.optARDeptBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optARDeptBlankAllow.TabIndex = 0
        Me.optARDeptBlankAllow.TabStop = True
        Me.optARDeptBlankAllow.Text = "Allow"
        Me.optARDeptBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox38
        '
        Me.GroupBox38.Controls.Add(Me.optSPBlankError)
        Me.GroupBox38.Controls.Add(Me.optSPBlankWarning)
        Me.GroupBox38.Controls.Add(Me.optSPBlankAllow)
        Me.GroupBox38.Location = New System.Drawing.Point(257, 217)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(245, 47)
        Me.GroupBox38.TabIndex = 9
        Me.GroupBox38.TabStop = False
        Me.GroupBox38.Text = "Blank Sales Person"
        '
        'optSPBlankError
        '
        Me.optSPBlankError.AutoSize = True
        Me.optSPBlankError.Location = New System.Drawing.Point(175, 17)
        Me.optSPBlankError.Name = "optSPBlankError"
        Me.optSPBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optSPBlankError.TabIndex = 2
        Me.optSPBlankError.TabStop = True
        Me.optSPBlankError.Text = "Block"
        Me.optSPBlankError.UseVisualStyleBackColor = True
        '
        'optSPBlankWarning
        '
        Me.optSPBlankWarning.AutoSize = True
        Me.optSPBlankWarning.Location = New System.Drawing.Point(90, 17)
        Me.optSPBlankWarning.Name = "optSPBlankWarning"
        Me.optSPBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optSPBlankWarning.TabIndex = 1
        Me.optSPBlankWarning.TabStop = True
        Me.optSPBlankWarning.Text = "Warning"
        Me.optSPBlankWarning.UseVisualStyleBackColor = True
        '
        'optSPBlankAllow
        '
        Me.optSPBlankAllow.AutoSize = True
        Me.optSPBlankAllow.Location = New System.Drawing.Point(17, 17)
        Me.optSPBlankAllow.Name = "optSPBlankAllow"
        Me.optSPBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optSPBlankAllow.TabIndex = 0
        Me.optSPBlankAllow.TabStop = True
        Me.optSPBlankAllow.Text = "Allow"
        Me.optSPBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.optCNBlankError)
        Me.GroupBox32.Controls.Add(Me.optCNBlankWarning)
        Me.GroupBox32.Controls.Add(Me.optCNBlankAllow)
        Me.GroupBox32.Location = New System.Drawing.Point(257, 110)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(245, 47)
        Me.GroupBox32.TabIndex = 5
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Blank Credit Note Reason"
        '
        'optCNBlankError
        '
        Me.optCNBlankError.AutoSize = True
        Me.optCNBlankError.Location = New System.Drawing.Point(175, 17)
        Me.optCNBlankError.Name = "optCNBlankError"
        Me.optCNBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optCNBlankError.TabIndex = 2
        Me.optCNBlankError.TabStop = True
        Me.optCNBlankError.Text = "Block"
        Me.optCNBlankError.UseVisualStyleBackColor = True
        '
        'optCNBlankWarning
        '
        Me.optCNBlankWarning.AutoSize = True
        Me.optCNBlankWarning.Location = New System.Drawing.Point(90, 17)
        Me.optCNBlankWarning.Name = "optCNBlankWarning"
        Me.optCNBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optCNBlankWarning.TabIndex = 1
        Me.optCNBlankWarning.TabStop = True
        Me.optCNBlankWarning.Text = "Warning"
        Me.optCNBlankWarning.UseVisualStyleBackColor = True
        '
        'optCNBlankAllow
        '
        Me.optCNBlankAllow.AutoSize = True
        Me.optCNBlankAllow.Location = New System.Drawing.Point(17, 17)
        Me.optCNBlankAllow.Name = "optCNBlankAllow"
        Me.optCNBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optCNBlankAllow.TabIndex = 0
        Me.optCNBlankAllow.TabStop = True
        Me.optCNBlankAllow.Text = "Allow"
        Me.optCNBlankAllow.UseVisualStyleBackColor = True
        '
        'gbxCreditControl
        '
        Me.gbxCreditControl.Controls.Add(Me.chkARIncludeOpenOrdersInCL)
        Me.gbxCreditControl.Controls.Add(Me.GroupBox65)
        Me.gbxCreditControl.Controls.Add(Me.Label113)
        Me.gbxCreditControl.Controls.Add(Me.nudAPR)
        Me.gbxCreditControl.Controls.Add(Me.Label114)
        Me.gbxCreditControl.Controls.Add(Me.nudCreditLimit)
        Me.gbxCreditControl.Controls.Add(Me.Label76)
        Me.gbxCreditControl.Controls.Add(Me.chkUseCredControl)
        Me.gbxCreditControl.Location = New System.Drawing.Point(508, 324)
        Me.gbxCreditControl.Name = "gbxCreditControl"
        Me.gbxCreditControl.Size = New System.Drawing.Size(268, 190)
        Me.gbxCreditControl.TabIndex = 14
        Me.gbxCreditControl.TabStop = False
        Me.gbxCreditControl.Text = "Default Credit Control for New Customers"
        '
        'chkARIncludeOpenOrdersInCL
        '
        Me.chkARIncludeOpenOrdersInCL.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkARIncludeOpenOrdersInCL.Location = New System.Drawing.Point(15, 40)
        Me.chkARIncludeOpenOrdersInCL.Name = "chkARIncludeOpenOrdersInCL"
        Me.chkARIncludeOpenOrdersInCL.Size = New System.Drawing.Size(245, 30)
        Me.chkARIncludeOpenOrdersInCL.TabIndex = 1
        Me.chkARIncludeOpenOrdersInCL.Text = "Include Open Sales Orders In Available Credit Statistics"
        Me.chkARIncludeOpenOrdersInCL.UseVisualStyleBackColor = True
        '
        'GroupBox65
        '
        Me.GroupBox65.Controls.Add(Me.optARCompoundedInt)
        Me.GroupBox65.Controls.Add(Me.optARStandardInt)
        Me.GroupBox65.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox65.Name = "GroupBox65"
        Me.GroupBox65.Size = New System.Drawing.Size(254, 42)
        Me.GroupBox65.TabIndex = 3
        Me.GroupBox65.TabStop = False
        Me.GroupBox65.Text = "Interest Method"
        '
        'optARCompoundedInt
        '
        Me.optARCompoundedInt.AutoSize = True
        Me.optARCompoundedInt.Location = New System.Drawing.Point(113, 17)
        Me.optARCompoundedInt.Name = "optARCompoundedInt"
        Me.optARCompoundedInt.Size = New System.Drawing.Size(96, 17)
        Me.optARCompoundedInt.TabIndex = 1
        Me.optARCompoundedInt.TabStop = True
        Me.optARCompoundedInt.Text = "Compounded"
        Me.optARCompoundedInt.UseVisualStyleBackColor = True
        '
        'optARStandardInt
        '
        Me.optARStandardInt.AutoSize = True
        Me.optARStandardInt.Location = New System.Drawing.Point(13, 17)
        Me.optARStandardInt.Name = "optARStandardInt"
        Me.optARStandardInt.Size = New System.Drawing.Size(72, 17)
        Me.optARStandardInt.TabIndex = 0
        Me.optARStandardInt.TabStop = True
        Me.optARStandardInt.Text = "Standard"
        Me.optARStandardInt.UseVisualStyleBackColor = True
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(13, 161)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(104, 13)
        Me.Label113.TabIndex = 6
        Me.Label113.Text = "Interest Rate (APR):"
        '
        'nudAPR
        '
        Me.nudAPR.DecimalPlaces = 2
        Me.nudAPR.Location = New System.Drawing.Point(119, 157)
        Me.nudAPR.Maximum = New Decimal(New Integer() {99999999, 0, 0, 131072})
        Me.nudAPR.Name = "nudAPR"
        Me.nudAPR.Size = New System.Drawing.Size(75, 22)
        Me.nudAPR.TabIndex = 4
        Me.nudAPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAPR.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(197, 161)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(16, 13)
        Me.Label114.TabIndex = 7
        Me.Label114.Text = "%"
        '
        'nudCreditLimit
        '
        Me.nudCreditLimit.DecimalPlaces = 2
        Me.nudCreditLimit.Enabled = False
        Me.nudCreditLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCreditLimit.Location = New System.Drawing.Point(96, 80)
        Me.nudCreditLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCreditLimit.Name = "nudCreditLimit"
        Me.nudCreditLimit.Size = New System.Drawing.Size(98, 22)
        Me.nudCreditLimit.TabIndex = 2
        Me.nudCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditLimit.ThousandsSeparator = True
        Me.nudCreditLimit.Value = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(13, 82)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(78, 13)
        Me.Label76.TabIndex = 5
        Me.Label76.Text = "Limit Amount:"
        '
        'chkUseCredControl
        '
        Me.chkUseCredControl.AutoSize = True
        Me.chkUseCredControl.Location = New System.Drawing.Point(15, 21)
        Me.chkUseCredControl.Name = "chkUseCredControl"
        Me.chkUseCredControl.Size = New System.Drawing.Size(106, 17)
        Me.chkUseCredControl.TabIndex = 0
        Me.chkUseCredControl.Text = "Use Credit Limit"
        Me.chkUseCredControl.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.optRefBlankError)
        Me.GroupBox15.Controls.Add(Me.optRefBlankWarning)
        Me.GroupBox15.Controls.Add(Me.optRefBlankAllow)
        Me.GroupBox15.Location = New System.Drawing.Point(508, 270)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(268, 48)
        Me.GroupBox15.TabIndex = 13
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Blank Reference Number"
        '
        'optRefBlankError
        '
        Me.optRefBlankError.AutoSize = True
        Me.optRefBlankError.Location = New System.Drawing.Point(203, 17)
        Me.optRefBlankError.Name = "optRefBlankError"
        Me.optRefBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optRefBlankError.TabIndex = 2
        Me.optRefBlankError.TabStop = True
        Me.optRefBlankError.Text = "Block"
        Me.optRefBlankError.UseVisualStyleBackColor = True
        '
        'optRefBlankWarning
        '
        Me.optRefBlankWarning.AutoSize = True
        Me.optRefBlankWarning.Location = New System.Drawing.Point(102, 17)
        Me.optRefBlankWarning.Name = "optRefBlankWarning"
        Me.optRefBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optRefBlankWarning.TabIndex = 1
        Me.optRefBlankWarning.TabStop = True
        Me.optRefBlankWarning.Text = "Warning"
        Me.optRefBlankWarning.UseVisualStyleBackColor = True
        '
        'optRefBlankAllow
        '
        Me.optRefBlankAllow.AutoSize = True
        Me.optRefBlankAllow.Location = New System.Drawing.Point(16, 17)
        Me.optRefBlankAllow.Name = "optRefBlankAllow"
        Me.optRefBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optRefBlankAllow.TabIndex = 0
        Me.optRefBlankAllow.TabStop = True
        Me.optRefBlankAllow.Text = "Allow"
        Me.optRefBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.optRefCkError)
        Me.GroupBox14.Controls.Add(Me.optRefCkWarning)
        Me.GroupBox14.Controls.Add(Me.optRefCkDisabled)
        Me.GroupBox14.Location = New System.Drawing.Point(257, 3)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(245, 101)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Reference Number Checking"
        '
        'optRefCkError
        '
        Me.optRefCkError.AutoSize = True
        Me.optRefCkError.Location = New System.Drawing.Point(17, 71)
        Me.optRefCkError.Name = "optRefCkError"
        Me.optRefCkError.Size = New System.Drawing.Size(171, 17)
        Me.optRefCkError.TabIndex = 2
        Me.optRefCkError.TabStop = True
        Me.optRefCkError.Text = "Error on Duplicate (SO / INV)"
        Me.optRefCkError.UseVisualStyleBackColor = True
        '
        'optRefCkWarning
        '
        Me.optRefCkWarning.AutoSize = True
        Me.optRefCkWarning.Location = New System.Drawing.Point(17, 45)
        Me.optRefCkWarning.Name = "optRefCkWarning"
        Me.optRefCkWarning.Size = New System.Drawing.Size(191, 17)
        Me.optRefCkWarning.TabIndex = 1
        Me.optRefCkWarning.TabStop = True
        Me.optRefCkWarning.Text = "Warning on Duplicate (SO / INV)"
        Me.optRefCkWarning.UseVisualStyleBackColor = True
        '
        'optRefCkDisabled
        '
        Me.optRefCkDisabled.AutoSize = True
        Me.optRefCkDisabled.Location = New System.Drawing.Point(17, 19)
        Me.optRefCkDisabled.Name = "optRefCkDisabled"
        Me.optRefCkDisabled.Size = New System.Drawing.Size(70, 17)
        Me.optRefCkDisabled.TabIndex = 0
        Me.optRefCkDisabled.TabStop = True
        Me.optRefCkDisabled.Text = "Disabled"
        Me.optRefCkDisabled.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.nudR3)
        Me.GroupBox3.Controls.Add(Me.nudR2)
        Me.GroupBox3.Controls.Add(Me.nudR1)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(245, 101)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Aging Periods"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(102, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Days Overdue"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(102, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Days Overdue"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(102, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Days Overdue"
        '
        'nudR3
        '
        Me.nudR3.Location = New System.Drawing.Point(26, 71)
        Me.nudR3.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudR3.Name = "nudR3"
        Me.nudR3.Size = New System.Drawing.Size(70, 22)
        Me.nudR3.TabIndex = 2
        Me.nudR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudR3.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'nudR2
        '
        Me.nudR2.Location = New System.Drawing.Point(26, 45)
        Me.nudR2.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudR2.Name = "nudR2"
        Me.nudR2.Size = New System.Drawing.Size(70, 22)
        Me.nudR2.TabIndex = 1
        Me.nudR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudR2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudR1
        '
        Me.nudR1.Location = New System.Drawing.Point(26, 19)
        Me.nudR1.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudR1.Name = "nudR1"
        Me.nudR1.Size = New System.Drawing.Size(70, 22)
        Me.nudR1.TabIndex = 0
        Me.nudR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudR1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.GroupBox109)
        Me.TabPage17.Controls.Add(Me.GroupBox31)
        Me.TabPage17.Controls.Add(Me.GroupBox75)
        Me.TabPage17.Controls.Add(Me.GroupBox71)
        Me.TabPage17.Controls.Add(Me.GroupBox66)
        Me.TabPage17.Controls.Add(Me.GroupBox27)
        Me.TabPage17.Controls.Add(Me.gbCustomerCodeCon)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(894, 554)
        Me.TabPage17.TabIndex = 1
        Me.TabPage17.Text = "Settings 2"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'GroupBox109
        '
        Me.GroupBox109.Controls.Add(Me.chkARDeliveryAdvice)
        Me.GroupBox109.Controls.Add(Me.GroupBox110)
        Me.GroupBox109.Location = New System.Drawing.Point(449, 442)
        Me.GroupBox109.Name = "GroupBox109"
        Me.GroupBox109.Size = New System.Drawing.Size(411, 90)
        Me.GroupBox109.TabIndex = 6
        Me.GroupBox109.TabStop = False
        Me.GroupBox109.Text = "Validate the Customer Required Date"
        Me.ToolTip1.SetToolTip(Me.GroupBox109, "This feature will validate the customer Required date against the Delivery Days i" & _
                "n the Customer Masterfile")
        '
        'chkARDeliveryAdvice
        '
        Me.chkARDeliveryAdvice.AutoSize = True
        Me.chkARDeliveryAdvice.Location = New System.Drawing.Point(17, 18)
        Me.chkARDeliveryAdvice.Name = "chkARDeliveryAdvice"
        Me.chkARDeliveryAdvice.Size = New System.Drawing.Size(284, 17)
        Me.chkARDeliveryAdvice.TabIndex = 0
        Me.chkARDeliveryAdvice.Text = "Highlight Delivery Days In Required Date Calendar"
        Me.chkARDeliveryAdvice.UseVisualStyleBackColor = True
        '
        'GroupBox110
        '
        Me.GroupBox110.Controls.Add(Me.optARConfDelDtOnSaleIgnore)
        Me.GroupBox110.Controls.Add(Me.optARConfDelDtOnSaleWarning)
        Me.GroupBox110.Controls.Add(Me.optARConfDelDtOnSaleAllow)
        Me.GroupBox110.Location = New System.Drawing.Point(17, 41)
        Me.GroupBox110.Name = "GroupBox110"
        Me.GroupBox110.Size = New System.Drawing.Size(260, 40)
        Me.GroupBox110.TabIndex = 1
        Me.GroupBox110.TabStop = False
        Me.GroupBox110.Text = "Confirm Delivery Date On Sales Documents"
        '
        'optARConfDelDtOnSaleIgnore
        '
        Me.optARConfDelDtOnSaleIgnore.AutoSize = True
        Me.optARConfDelDtOnSaleIgnore.Location = New System.Drawing.Point(17, 17)
        Me.optARConfDelDtOnSaleIgnore.Name = "optARConfDelDtOnSaleIgnore"
        Me.optARConfDelDtOnSaleIgnore.Size = New System.Drawing.Size(59, 17)
        Me.optARConfDelDtOnSaleIgnore.TabIndex = 0
        Me.optARConfDelDtOnSaleIgnore.TabStop = True
        Me.optARConfDelDtOnSaleIgnore.Text = "Ignore"
        Me.optARConfDelDtOnSaleIgnore.UseVisualStyleBackColor = True
        '
        'optARConfDelDtOnSaleWarning
        '
        Me.optARConfDelDtOnSaleWarning.AutoSize = True
        Me.optARConfDelDtOnSaleWarning.Location = New System.Drawing.Point(90, 17)
        Me.optARConfDelDtOnSaleWarning.Name = "optARConfDelDtOnSaleWarning"
        Me.optARConfDelDtOnSaleWarning.Size = New System.Drawing.Size(70, 17)
        Me.optARConfDelDtOnSaleWarning.TabIndex = 1
        Me.optARConfDelDtOnSaleWarning.TabStop = True
        Me.optARConfDelDtOnSaleWarning.Text = "Warning"
        Me.optARConfDelDtOnSaleWarning.UseVisualStyleBackColor = True
        '
        'optARConfDelDtOnSaleAllow
        '
        Me.optARConfDelDtOnSaleAllow.AutoSize = True
        Me.optARConfDelDtOnSaleAllow.Location = New System.Drawing.Point(175, 17)
        Me.optARConfDelDtOnSaleAllow.Name = "optARConfDelDtOnSaleAllow"
        Me.optARConfDelDtOnSaleAllow.Size = New System.Drawing.Size(53, 17)
        Me.optARConfDelDtOnSaleAllow.TabIndex = 2
        Me.optARConfDelDtOnSaleAllow.TabStop = True
        Me.optARConfDelDtOnSaleAllow.Text = "Block"
        Me.optARConfDelDtOnSaleAllow.UseVisualStyleBackColor = True
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.Label190)
        Me.GroupBox31.Controls.Add(Me.Label191)
        Me.GroupBox31.Controls.Add(Me.optQuickProcessingNo)
        Me.GroupBox31.Controls.Add(Me.optQuickProcessingYes)
        Me.GroupBox31.Controls.Add(Me.Label192)
        Me.GroupBox31.Controls.Add(Me.Label193)
        Me.GroupBox31.Controls.Add(Me.Label194)
        Me.GroupBox31.Controls.Add(Me.optNormalProcessingNo)
        Me.GroupBox31.Controls.Add(Me.optNormalProcessingYes)
        Me.GroupBox31.Controls.Add(Me.Label195)
        Me.GroupBox31.Location = New System.Drawing.Point(449, 6)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(411, 101)
        Me.GroupBox31.TabIndex = 4
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Document Processing Mode"
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label190.Location = New System.Drawing.Point(254, 66)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(125, 13)
        Me.Label190.TabIndex = 9
        Me.Label190.Text = "(Wrap to the Next Line)"
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label191.Location = New System.Drawing.Point(254, 41)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(72, 13)
        Me.Label191.TabIndex = 8
        Me.Label191.Text = "(Park on Qty)"
        '
        'optQuickProcessingNo
        '
        Me.optQuickProcessingNo.AutoSize = True
        Me.optQuickProcessingNo.Location = New System.Drawing.Point(211, 64)
        Me.optQuickProcessingNo.Name = "optQuickProcessingNo"
        Me.optQuickProcessingNo.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingNo.TabIndex = 3
        Me.optQuickProcessingNo.Text = "No"
        Me.optQuickProcessingNo.UseVisualStyleBackColor = True
        '
        'optQuickProcessingYes
        '
        Me.optQuickProcessingYes.AutoSize = True
        Me.optQuickProcessingYes.Location = New System.Drawing.Point(211, 39)
        Me.optQuickProcessingYes.Name = "optQuickProcessingYes"
        Me.optQuickProcessingYes.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingYes.TabIndex = 2
        Me.optQuickProcessingYes.Text = "Yes"
        Me.optQuickProcessingYes.UseVisualStyleBackColor = True
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(206, 18)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(144, 13)
        Me.Label192.TabIndex = 7
        Me.Label192.Text = "Quick  (Invoke Item Search)"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label193.Location = New System.Drawing.Point(60, 66)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(125, 13)
        Me.Label193.TabIndex = 6
        Me.Label193.Text = "(Wrap to the Next Line)"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label194.Location = New System.Drawing.Point(60, 41)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(72, 13)
        Me.Label194.TabIndex = 5
        Me.Label194.Text = "(Park on Qty)"
        '
        'optNormalProcessingNo
        '
        Me.optNormalProcessingNo.AutoSize = True
        Me.optNormalProcessingNo.Location = New System.Drawing.Point(17, 64)
        Me.optNormalProcessingNo.Name = "optNormalProcessingNo"
        Me.optNormalProcessingNo.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingNo.TabIndex = 1
        Me.optNormalProcessingNo.Text = "No"
        Me.optNormalProcessingNo.UseVisualStyleBackColor = True
        '
        'optNormalProcessingYes
        '
        Me.optNormalProcessingYes.AutoSize = True
        Me.optNormalProcessingYes.Location = New System.Drawing.Point(17, 39)
        Me.optNormalProcessingYes.Name = "optNormalProcessingYes"
        Me.optNormalProcessingYes.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingYes.TabIndex = 0
        Me.optNormalProcessingYes.Text = "Yes"
        Me.optNormalProcessingYes.UseVisualStyleBackColor = True
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(13, 18)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(54, 13)
        Me.Label195.TabIndex = 4
        Me.Label195.Text = "Standard"
        '
        'GroupBox75
        '
        Me.GroupBox75.Controls.Add(Me.chkPODRequired)
        Me.GroupBox75.Controls.Add(Me.chkARDropShipments)
        Me.GroupBox75.Controls.Add(Me.chkAllowReceiptToSalesOrder)
        Me.GroupBox75.Controls.Add(Me.chkCustStockCodes)
        Me.GroupBox75.Controls.Add(Me.chkInvReceipts)
        Me.GroupBox75.Controls.Add(Me.Label33)
        Me.GroupBox75.Controls.Add(Me.nudRecReq)
        Me.GroupBox75.Controls.Add(Me.chkInvBlockSession)
        Me.GroupBox75.Controls.Add(Me.chkCreditRequest)
        Me.GroupBox75.Controls.Add(Me.chkAutoApplyCreditNotes)
        Me.GroupBox75.Controls.Add(Me.chkInvokeSplitPayment)
        Me.GroupBox75.Controls.Add(Me.chkARAllowProcessTotal)
        Me.GroupBox75.Controls.Add(Me.chkBlockOrigInvReprint)
        Me.GroupBox75.Controls.Add(Me.chkARClearDocs)
        Me.GroupBox75.Controls.Add(Me.chkARAutoPrintInv)
        Me.GroupBox75.Location = New System.Drawing.Point(449, 113)
        Me.GroupBox75.Name = "GroupBox75"
        Me.GroupBox75.Size = New System.Drawing.Size(411, 323)
        Me.GroupBox75.TabIndex = 5
        Me.GroupBox75.TabStop = False
        Me.GroupBox75.Text = "General"
        '
        'chkPODRequired
        '
        Me.chkPODRequired.AutoSize = True
        Me.chkPODRequired.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPODRequired.Location = New System.Drawing.Point(18, 272)
        Me.chkPODRequired.Name = "chkPODRequired"
        Me.chkPODRequired.Size = New System.Drawing.Size(99, 17)
        Me.chkPODRequired.TabIndex = 12
        Me.chkPODRequired.Text = "POD Required"
        Me.chkPODRequired.UseVisualStyleBackColor = True
        '
        'chkARDropShipments
        '
        Me.chkARDropShipments.AutoSize = True
        Me.chkARDropShipments.Location = New System.Drawing.Point(18, 252)
        Me.chkARDropShipments.Name = "chkARDropShipments"
        Me.chkARDropShipments.Size = New System.Drawing.Size(109, 17)
        Me.chkARDropShipments.TabIndex = 11
        Me.chkARDropShipments.Text = "Drop Shipments"
        Me.ToolTip1.SetToolTip(Me.chkARDropShipments, "Have the Option to Convert the Supplier Delivery Address to the Customer Delivery" & _
                " Address")
        Me.chkARDropShipments.UseVisualStyleBackColor = True
        '
        'chkAllowReceiptToSalesOrder
        '
        Me.chkAllowReceiptToSalesOrder.AutoSize = True
        Me.chkAllowReceiptToSalesOrder.Location = New System.Drawing.Point(18, 42)
        Me.chkAllowReceiptToSalesOrder.Name = "chkAllowReceiptToSalesOrder"
        Me.chkAllowReceiptToSalesOrder.Size = New System.Drawing.Size(326, 17)
        Me.chkAllowReceiptToSalesOrder.TabIndex = 1
        Me.chkAllowReceiptToSalesOrder.Text = "Allow Receipt Processing to Sales Orders / Credit Requests"
        Me.chkAllowReceiptToSalesOrder.UseVisualStyleBackColor = True
        '
        'chkCustStockCodes
        '
        Me.chkCustStockCodes.AutoSize = True
        Me.chkCustStockCodes.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCustStockCodes.Location = New System.Drawing.Point(18, 231)
        Me.chkCustStockCodes.Name = "chkCustStockCodes"
        Me.chkCustStockCodes.Size = New System.Drawing.Size(350, 17)
        Me.chkCustStockCodes.TabIndex = 10
        Me.chkCustStockCodes.Text = "Display #Cust# Item Code and Description on Sales Documents"
        Me.chkCustStockCodes.UseVisualStyleBackColor = True
        '
        'chkInvReceipts
        '
        Me.chkInvReceipts.AutoSize = True
        Me.chkInvReceipts.Location = New System.Drawing.Point(18, 21)
        Me.chkInvReceipts.Name = "chkInvReceipts"
        Me.chkInvReceipts.Size = New System.Drawing.Size(186, 17)
        Me.chkInvReceipts.TabIndex = 0
        Me.chkInvReceipts.Text = "Allow Receipts on Invoice Entry"
        Me.chkInvReceipts.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(15, 297)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(201, 13)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "Default Number of Days for Required:"
        '
        'nudRecReq
        '
        Me.nudRecReq.Location = New System.Drawing.Point(222, 294)
        Me.nudRecReq.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudRecReq.Name = "nudRecReq"
        Me.nudRecReq.Size = New System.Drawing.Size(55, 22)
        Me.nudRecReq.TabIndex = 13
        Me.nudRecReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRecReq.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkInvBlockSession
        '
        Me.chkInvBlockSession.AutoSize = True
        Me.chkInvBlockSession.Location = New System.Drawing.Point(18, 63)
        Me.chkInvBlockSession.Name = "chkInvBlockSession"
        Me.chkInvBlockSession.Size = New System.Drawing.Size(205, 17)
        Me.chkInvBlockSession.TabIndex = 2
        Me.chkInvBlockSession.Text = "Block Invoice Entry to Session Date"
        Me.chkInvBlockSession.UseVisualStyleBackColor = True
        '
        'chkCreditRequest
        '
        Me.chkCreditRequest.AutoSize = True
        Me.chkCreditRequest.Location = New System.Drawing.Point(18, 126)
        Me.chkCreditRequest.Name = "chkCreditRequest"
        Me.chkCreditRequest.Size = New System.Drawing.Size(150, 17)
        Me.chkCreditRequest.TabIndex = 5
        Me.chkCreditRequest.Text = "Activate Credit Requests"
        Me.chkCreditRequest.UseVisualStyleBackColor = True
        '
        'chkAutoApplyCreditNotes
        '
        Me.chkAutoApplyCreditNotes.AutoSize = True
        Me.chkAutoApplyCreditNotes.Location = New System.Drawing.Point(18, 189)
        Me.chkAutoApplyCreditNotes.Name = "chkAutoApplyCreditNotes"
        Me.chkAutoApplyCreditNotes.Size = New System.Drawing.Size(250, 17)
        Me.chkAutoApplyCreditNotes.TabIndex = 8
        Me.chkAutoApplyCreditNotes.Text = "Auto-Apply Credit Notes to Unpaid Invoices"
        Me.chkAutoApplyCreditNotes.UseVisualStyleBackColor = True
        '
        'chkInvokeSplitPayment
        '
        Me.chkInvokeSplitPayment.AutoSize = True
        Me.chkInvokeSplitPayment.Location = New System.Drawing.Point(18, 168)
        Me.chkInvokeSplitPayment.Name = "chkInvokeSplitPayment"
        Me.chkInvokeSplitPayment.Size = New System.Drawing.Size(293, 17)
        Me.chkInvokeSplitPayment.TabIndex = 7
        Me.chkInvokeSplitPayment.Text = "Invoke Split Payment Option on COD Payment Terms"
        Me.chkInvokeSplitPayment.UseVisualStyleBackColor = True
        '
        'chkARAllowProcessTotal
        '
        Me.chkARAllowProcessTotal.AutoSize = True
        Me.chkARAllowProcessTotal.Location = New System.Drawing.Point(18, 210)
        Me.chkARAllowProcessTotal.Name = "chkARAllowProcessTotal"
        Me.chkARAllowProcessTotal.Size = New System.Drawing.Size(237, 17)
        Me.chkARAllowProcessTotal.TabIndex = 9
        Me.chkARAllowProcessTotal.Text = "Allow Processing on Document Line Total"
        Me.chkARAllowProcessTotal.UseVisualStyleBackColor = True
        '
        'chkBlockOrigInvReprint
        '
        Me.chkBlockOrigInvReprint.AutoSize = True
        Me.chkBlockOrigInvReprint.Location = New System.Drawing.Point(18, 84)
        Me.chkBlockOrigInvReprint.Name = "chkBlockOrigInvReprint"
        Me.chkBlockOrigInvReprint.Size = New System.Drawing.Size(184, 17)
        Me.chkBlockOrigInvReprint.TabIndex = 3
        Me.chkBlockOrigInvReprint.Text = "Block Original Invoice Reprints"
        Me.chkBlockOrigInvReprint.UseVisualStyleBackColor = True
        '
        'chkARClearDocs
        '
        Me.chkARClearDocs.AutoSize = True
        Me.chkARClearDocs.Location = New System.Drawing.Point(18, 147)
        Me.chkARClearDocs.Name = "chkARClearDocs"
        Me.chkARClearDocs.Size = New System.Drawing.Size(160, 17)
        Me.chkARClearDocs.TabIndex = 6
        Me.chkARClearDocs.Text = "Clear Document on #Rec#"
        Me.chkARClearDocs.UseVisualStyleBackColor = True
        '
        'chkARAutoPrintInv
        '
        Me.chkARAutoPrintInv.AutoSize = True
        Me.chkARAutoPrintInv.Location = New System.Drawing.Point(18, 105)
        Me.chkARAutoPrintInv.Name = "chkARAutoPrintInv"
        Me.chkARAutoPrintInv.Size = New System.Drawing.Size(174, 17)
        Me.chkARAutoPrintInv.TabIndex = 4
        Me.chkARAutoPrintInv.Text = "Auto Print Invoices on #Rec#"
        Me.chkARAutoPrintInv.UseVisualStyleBackColor = True
        '
        'GroupBox71
        '
        Me.GroupBox71.Controls.Add(Me.GroupBox70)
        Me.GroupBox71.Controls.Add(Me.chkAutoInvokeDA)
        Me.GroupBox71.Controls.Add(Me.chkARDelAdvSO)
        Me.GroupBox71.Location = New System.Drawing.Point(6, 369)
        Me.GroupBox71.Name = "GroupBox71"
        Me.GroupBox71.Size = New System.Drawing.Size(437, 163)
        Me.GroupBox71.TabIndex = 3
        Me.GroupBox71.TabStop = False
        Me.GroupBox71.Text = "Delivery Advice"
        '
        'GroupBox70
        '
        Me.GroupBox70.Controls.Add(Me.chkARShowPricesDAPrint)
        Me.GroupBox70.Controls.Add(Me.chkARShowPricesDAProcess)
        Me.GroupBox70.Location = New System.Drawing.Point(17, 63)
        Me.GroupBox70.Name = "GroupBox70"
        Me.GroupBox70.Size = New System.Drawing.Size(373, 50)
        Me.GroupBox70.TabIndex = 2
        Me.GroupBox70.TabStop = False
        Me.GroupBox70.Text = "Display Prices on Delivery Advice"
        '
        'chkARShowPricesDAPrint
        '
        Me.chkARShowPricesDAPrint.AutoSize = True
        Me.chkARShowPricesDAPrint.Location = New System.Drawing.Point(154, 21)
        Me.chkARShowPricesDAPrint.Name = "chkARShowPricesDAPrint"
        Me.chkARShowPricesDAPrint.Size = New System.Drawing.Size(119, 17)
        Me.chkARShowPricesDAPrint.TabIndex = 1
        Me.chkARShowPricesDAPrint.Text = "Printed Document"
        Me.chkARShowPricesDAPrint.UseVisualStyleBackColor = True
        '
        'chkARShowPricesDAProcess
        '
        Me.chkARShowPricesDAProcess.AutoSize = True
        Me.chkARShowPricesDAProcess.Location = New System.Drawing.Point(20, 21)
        Me.chkARShowPricesDAProcess.Name = "chkARShowPricesDAProcess"
        Me.chkARShowPricesDAProcess.Size = New System.Drawing.Size(118, 17)
        Me.chkARShowPricesDAProcess.TabIndex = 0
        Me.chkARShowPricesDAProcess.Text = "Processing Screen"
        Me.chkARShowPricesDAProcess.UseVisualStyleBackColor = True
        '
        'chkAutoInvokeDA
        '
        Me.chkAutoInvokeDA.AutoSize = True
        Me.chkAutoInvokeDA.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoInvokeDA.Location = New System.Drawing.Point(17, 40)
        Me.chkAutoInvokeDA.Name = "chkAutoInvokeDA"
        Me.chkAutoInvokeDA.Size = New System.Drawing.Size(322, 17)
        Me.chkAutoInvokeDA.TabIndex = 1
        Me.chkAutoInvokeDA.Text = "Prompt Open Delivery Advices on Sales Invoice Processing"
        Me.chkAutoInvokeDA.UseVisualStyleBackColor = True
        '
        'chkARDelAdvSO
        '
        Me.chkARDelAdvSO.AutoSize = True
        Me.chkARDelAdvSO.Location = New System.Drawing.Point(17, 18)
        Me.chkARDelAdvSO.Name = "chkARDelAdvSO"
        Me.chkARDelAdvSO.Size = New System.Drawing.Size(191, 17)
        Me.chkARDelAdvSO.TabIndex = 0
        Me.chkARDelAdvSO.Text = "Create Delivery from Sales Order"
        Me.chkARDelAdvSO.UseVisualStyleBackColor = True
        '
        'GroupBox66
        '
        Me.GroupBox66.Controls.Add(Me.optGPMoveAvgCost)
        Me.GroupBox66.Controls.Add(Me.optGPStanCost)
        Me.GroupBox66.Controls.Add(Me.optGPHighest)
        Me.GroupBox66.Controls.Add(Me.optGPLPP)
        Me.GroupBox66.Controls.Add(Me.gbxGPLocation)
        Me.GroupBox66.Location = New System.Drawing.Point(6, 237)
        Me.GroupBox66.Name = "GroupBox66"
        Me.GroupBox66.Size = New System.Drawing.Size(437, 126)
        Me.GroupBox66.TabIndex = 2
        Me.GroupBox66.TabStop = False
        Me.GroupBox66.Text = "GP Display Option Used on Sales Forms"
        '
        'optGPMoveAvgCost
        '
        Me.optGPMoveAvgCost.AutoSize = True
        Me.optGPMoveAvgCost.Location = New System.Drawing.Point(17, 67)
        Me.optGPMoveAvgCost.Name = "optGPMoveAvgCost"
        Me.optGPMoveAvgCost.Size = New System.Drawing.Size(134, 17)
        Me.optGPMoveAvgCost.TabIndex = 2
        Me.optGPMoveAvgCost.TabStop = True
        Me.optGPMoveAvgCost.Text = "Moving Average Cost"
        Me.optGPMoveAvgCost.UseVisualStyleBackColor = True
        '
        'optGPStanCost
        '
        Me.optGPStanCost.AutoSize = True
        Me.optGPStanCost.Location = New System.Drawing.Point(17, 21)
        Me.optGPStanCost.Name = "optGPStanCost"
        Me.optGPStanCost.Size = New System.Drawing.Size(98, 17)
        Me.optGPStanCost.TabIndex = 0
        Me.optGPStanCost.TabStop = True
        Me.optGPStanCost.Text = "Standard Cost"
        Me.optGPStanCost.UseVisualStyleBackColor = True
        '
        'optGPHighest
        '
        Me.optGPHighest.AutoSize = True
        Me.optGPHighest.Location = New System.Drawing.Point(17, 90)
        Me.optGPHighest.Name = "optGPHighest"
    End Sub

End Class

End Namespace
