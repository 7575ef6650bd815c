Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvItem))
        Me.txtSafety.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.txtSafety, "Safety factor used to calculate the Minimum Level.")
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(914, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(138, 13)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Minimum Order Quantity:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(665, 53)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(130, 13)
        Me.Label38.TabIndex = 9
        Me.Label38.Text = "Economic Order Factor: "
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(665, 26)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(107, 13)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "Days Sales in Stock:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(417, 53)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(130, 13)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "Order Lead Time (Days): "
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(417, 26)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(94, 13)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "Safety Factor (%):"
        '
        'tpgTaxes
        '
        Me.tpgTaxes.Controls.Add(Me.grpKenyaDefaultTaxCode)
        Me.tpgTaxes.Controls.Add(Me.grpUgandaEFRIS)
        Me.tpgTaxes.Controls.Add(Me.grpKenyaHSCode)
        Me.tpgTaxes.Controls.Add(Me.GroupBox9)
        Me.tpgTaxes.Controls.Add(Me.GroupBox8)
        Me.tpgTaxes.Controls.Add(Me.GroupBox11)
        Me.tpgTaxes.Location = New System.Drawing.Point(4, 40)
        Me.tpgTaxes.Name = "tpgTaxes"
        Me.tpgTaxes.Size = New System.Drawing.Size(1229, 426)
        Me.tpgTaxes.TabIndex = 9
        Me.tpgTaxes.Text = "Taxes"
        Me.tpgTaxes.UseVisualStyleBackColor = True
        '
        'grpKenyaDefaultTaxCode
        '
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.Label51)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.cboKenyaCountryCode)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.Label53)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.cboKenyaItemClassification)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.txtKenyaItemCode)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.Label50)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.Label52)
        Me.grpKenyaDefaultTaxCode.Controls.Add(Me.cboKenyaTaxCode)
        Me.grpKenyaDefaultTaxCode.Location = New System.Drawing.Point(679, 174)
        Me.grpKenyaDefaultTaxCode.Name = "grpKenyaDefaultTaxCode"
        Me.grpKenyaDefaultTaxCode.Size = New System.Drawing.Size(389, 158)
        Me.grpKenyaDefaultTaxCode.TabIndex = 57
        Me.grpKenyaDefaultTaxCode.TabStop = False
        Me.grpKenyaDefaultTaxCode.Text = "Kenya Default Tax Code"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(8, 86)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(136, 13)
        Me.Label51.TabIndex = 49
        Me.Label51.Text = "Kenya Item Classification:"
        '
        'cboKenyaCountryCode
        '
        Me.cboKenyaCountryCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKenyaCountryCode.FormattingEnabled = True
        Me.cboKenyaCountryCode.Location = New System.Drawing.Point(177, 120)
        Me.cboKenyaCountryCode.Name = "cboKenyaCountryCode"
        Me.cboKenyaCountryCode.Size = New System.Drawing.Size(190, 21)
        Me.cboKenyaCountryCode.TabIndex = 52
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(8, 122)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(139, 13)
        Me.Label53.TabIndex = 51
        Me.Label53.Text = "Kenya Item Country Code:"
        '
        'cboKenyaItemClassification
        '
        Me.cboKenyaItemClassification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKenyaItemClassification.FormattingEnabled = True
        Me.cboKenyaItemClassification.Location = New System.Drawing.Point(177, 86)
        Me.cboKenyaItemClassification.Name = "cboKenyaItemClassification"
        Me.cboKenyaItemClassification.Size = New System.Drawing.Size(190, 21)
        Me.cboKenyaItemClassification.TabIndex = 50
        '
        'txtKenyaItemCode
        '
        Me.txtKenyaItemCode.Location = New System.Drawing.Point(177, 53)
        Me.txtKenyaItemCode.MaxLength = 20
        Me.txtKenyaItemCode.Name = "txtKenyaItemCode"
        Me.txtKenyaItemCode.Size = New System.Drawing.Size(190, 22)
        Me.txtKenyaItemCode.TabIndex = 48
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 55)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(95, 13)
        Me.Label50.TabIndex = 47
        Me.Label50.Text = "Kenya Item Code:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(7, 24)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(56, 13)
        Me.Label52.TabIndex = 45
        Me.Label52.Text = "Tax Code:"
        '
        'cboKenyaTaxCode
        '
        Me.cboKenyaTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKenyaTaxCode.FormattingEnabled = True
        Me.cboKenyaTaxCode.Location = New System.Drawing.Point(177, 20)
        Me.cboKenyaTaxCode.Name = "cboKenyaTaxCode"
        Me.cboKenyaTaxCode.Size = New System.Drawing.Size(190, 21)
        Me.cboKenyaTaxCode.TabIndex = 46
        '
        'grpUgandaEFRIS
        '
        Me.grpUgandaEFRIS.Controls.Add(Me.txtURACode)
        Me.grpUgandaEFRIS.Controls.Add(Me.Label49)
        Me.grpUgandaEFRIS.Location = New System.Drawing.Point(679, 110)
        Me.grpUgandaEFRIS.Name = "grpUgandaEFRIS"
        Me.grpUgandaEFRIS.Size = New System.Drawing.Size(319, 58)
        Me.grpUgandaEFRIS.TabIndex = 55
        Me.grpUgandaEFRIS.TabStop = False
        Me.grpUgandaEFRIS.Text = "Uganda EFRIS Code"
        '
        'txtURACode
        '
        Me.txtURACode.Location = New System.Drawing.Point(124, 22)
        Me.txtURACode.MaxLength = 20
        Me.txtURACode.Name = "txtURACode"
        Me.txtURACode.Size = New System.Drawing.Size(187, 22)
        Me.txtURACode.TabIndex = 31
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(7, 25)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(111, 13)
        Me.Label49.TabIndex = 29
        Me.Label49.Text = "URA Category Code:"
        '
        'grpKenyaHSCode
        '
        Me.grpKenyaHSCode.Controls.Add(Me.txtHSDesc)
        Me.grpKenyaHSCode.Controls.Add(Me.mskHSCode)
        Me.grpKenyaHSCode.Controls.Add(Me.Label47)
        Me.grpKenyaHSCode.Controls.Add(Me.Label48)
        Me.grpKenyaHSCode.Location = New System.Drawing.Point(678, 17)
        Me.grpKenyaHSCode.Name = "grpKenyaHSCode"
        Me.grpKenyaHSCode.Size = New System.Drawing.Size(320, 87)
        Me.grpKenyaHSCode.TabIndex = 55
        Me.grpKenyaHSCode.TabStop = False
        Me.grpKenyaHSCode.Text = "Kenya HS Code"
        '
        'txtHSDesc
        '
        Me.txtHSDesc.Location = New System.Drawing.Point(80, 46)
        Me.txtHSDesc.MaxLength = 20
        Me.txtHSDesc.Name = "txtHSDesc"
        Me.txtHSDesc.Size = New System.Drawing.Size(187, 22)
        Me.txtHSDesc.TabIndex = 31
        '
        'mskHSCode
        '
        Me.mskHSCode.AllowPromptAsInput = False
        Me.mskHSCode.BeepOnError = True
        Me.mskHSCode.Location = New System.Drawing.Point(80, 18)
        Me.mskHSCode.Mask = "0000.00.00"
        Me.mskHSCode.Name = "mskHSCode"
        Me.mskHSCode.ResetOnPrompt = False
        Me.mskHSCode.ResetOnSpace = False
        Me.mskHSCode.Size = New System.Drawing.Size(81, 22)
        Me.mskHSCode.TabIndex = 30
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(8, 21)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(54, 13)
        Me.Label47.TabIndex = 28
        Me.Label47.Text = "HS Code:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(8, 49)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(51, 13)
        Me.Label48.TabIndex = 29
        Me.Label48.Text = "HS Desc:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.lstExempt)
        Me.GroupBox9.Controls.Add(Me.cmdAddTax)
        Me.GroupBox9.Controls.Add(Me.cmdRemove)
        Me.GroupBox9.Location = New System.Drawing.Point(10, 135)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(330, 129)
        Me.GroupBox9.TabIndex = 54
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Exemptions Tax"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Exemptions:"
        '
        'lstExempt
        '
        Me.lstExempt.FormattingEnabled = True
        Me.lstExempt.Location = New System.Drawing.Point(88, 20)
        Me.lstExempt.Name = "lstExempt"
        Me.lstExempt.Size = New System.Drawing.Size(120, 95)
        Me.lstExempt.TabIndex = 2
        '
        'cmdAddTax
        '
        Me.cmdAddTax.Location = New System.Drawing.Point(214, 24)
        Me.cmdAddTax.Name = "cmdAddTax"
        Me.cmdAddTax.Size = New System.Drawing.Size(61, 23)
        Me.cmdAddTax.TabIndex = 0
        Me.cmdAddTax.Text = "Add"
        Me.cmdAddTax.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(214, 53)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(61, 23)
        Me.cmdRemove.TabIndex = 1
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.lblAffectedTaxCode1Req)
        Me.GroupBox8.Controls.Add(Me.Label65)
        Me.GroupBox8.Controls.Add(Me.cboAffectedTaxCodes)
        Me.GroupBox8.Controls.Add(Me.chkUseMinTaxValue)
        Me.GroupBox8.Controls.Add(Me.txtMinTaxAmount)
        Me.GroupBox8.Controls.Add(Me.lblRRP)
        Me.GroupBox8.Location = New System.Drawing.Point(346, 17)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(324, 247)
        Me.GroupBox8.TabIndex = 53
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Minimum Tax Value (Sales)"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(16, 21)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(105, 13)
        Me.Label54.TabIndex = 56
        Me.Label54.Text = "Use Min. Tax Value:"
        '
        'lblAffectedTaxCode1Req
        '
        Me.lblAffectedTaxCode1Req.AutoSize = True
        Me.lblAffectedTaxCode1Req.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAffectedTaxCode1Req.ForeColor = System.Drawing.Color.Red
        Me.lblAffectedTaxCode1Req.Location = New System.Drawing.Point(4, 74)
        Me.lblAffectedTaxCode1Req.Name = "lblAffectedTaxCode1Req"
        Me.lblAffectedTaxCode1Req.Size = New System.Drawing.Size(12, 13)
        Me.lblAffectedTaxCode1Req.TabIndex = 55
        Me.lblAffectedTaxCode1Req.Text = "*"
        Me.lblAffectedTaxCode1Req.Visible = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(16, 74)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(107, 13)
        Me.Label65.TabIndex = 53
        Me.Label65.Text = "Affected Tax Codes:"
        '
        'cboAffectedTaxCodes
        '
        Me.cboAffectedTaxCodes.Enabled = False
        Me.cboAffectedTaxCodes.Location = New System.Drawing.Point(136, 74)
        Me.cboAffectedTaxCodes.Name = "cboAffectedTaxCodes"
        Me.cboAffectedTaxCodes.Size = New System.Drawing.Size(161, 117)
        Me.cboAffectedTaxCodes.TabIndex = 54
        '
        'chkUseMinTaxValue
        '
        Me.chkUseMinTaxValue.AutoSize = True
        Me.chkUseMinTaxValue.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseMinTaxValue.Location = New System.Drawing.Point(136, 22)
        Me.chkUseMinTaxValue.Margin = New System.Windows.Forms.Padding(0)
        Me.chkUseMinTaxValue.Name = "chkUseMinTaxValue"
        Me.chkUseMinTaxValue.Size = New System.Drawing.Size(15, 14)
        Me.chkUseMinTaxValue.TabIndex = 52
        Me.chkUseMinTaxValue.UseVisualStyleBackColor = True
        '
        'txtMinTaxAmount
        '
        Me.txtMinTaxAmount.DecimalPlaces = 2
        Me.txtMinTaxAmount.Enabled = False
        Me.txtMinTaxAmount.Location = New System.Drawing.Point(136, 44)
        Me.txtMinTaxAmount.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.txtMinTaxAmount.Name = "txtMinTaxAmount"
        Me.txtMinTaxAmount.Size = New System.Drawing.Size(161, 22)
        Me.txtMinTaxAmount.TabIndex = 49
        Me.txtMinTaxAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRRP
        '
        Me.lblRRP.AutoSize = True
        Me.lblRRP.Location = New System.Drawing.Point(16, 47)
        Me.lblRRP.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblRRP.Name = "lblRRP"
        Me.lblRRP.Size = New System.Drawing.Size(96, 13)
        Me.lblRRP.TabIndex = 48
        Me.lblRRP.Text = "Min. Tax Amount:"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtRRP)
        Me.GroupBox11.Controls.Add(Me.Label55)
        Me.GroupBox11.Controls.Add(Me.chkOverridingTax)
        Me.GroupBox11.Controls.Add(Me.lblTaxCode)
        Me.GroupBox11.Controls.Add(Me.cboOverridingTaxCode)
        Me.GroupBox11.Location = New System.Drawing.Point(10, 17)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(330, 112)
        Me.GroupBox11.TabIndex = 52
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Overriding Tax"
        '
        'txtRRP
        '
        Me.txtRRP.DecimalPlaces = 2
        Me.txtRRP.Enabled = False
        Me.txtRRP.Location = New System.Drawing.Point(127, 74)
        Me.txtRRP.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.txtRRP.Name = "txtRRP"
        Me.txtRRP.ReadOnly = True
        Me.txtRRP.Size = New System.Drawing.Size(162, 22)
        Me.txtRRP.TabIndex = 53
        Me.txtRRP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(7, 77)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(30, 13)
        Me.Label55.TabIndex = 52
        Me.Label55.Text = "RRP:"
        '
        'chkOverridingTax
        '
        Me.chkOverridingTax.AutoSize = True
        Me.chkOverridingTax.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOverridingTax.Location = New System.Drawing.Point(7, 21)
        Me.chkOverridingTax.Name = "chkOverridingTax"
        Me.chkOverridingTax.Size = New System.Drawing.Size(133, 17)
        Me.chkOverridingTax.TabIndex = 51
        Me.chkOverridingTax.Text = "Overriding Tax:          "
        Me.chkOverridingTax.UseVisualStyleBackColor = True
        '
        'lblTaxCode
        '
        Me.lblTaxCode.AutoSize = True
        Me.lblTaxCode.Location = New System.Drawing.Point(7, 47)
        Me.lblTaxCode.Name = "lblTaxCode"
        Me.lblTaxCode.Size = New System.Drawing.Size(114, 13)
        Me.lblTaxCode.TabIndex = 45
        Me.lblTaxCode.Text = "Overriding Tax Code:"
        '
        'cboOverridingTaxCode
        '
        Me.cboOverridingTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOverridingTaxCode.Enabled = False
        Me.cboOverridingTaxCode.FormattingEnabled = True
        Me.cboOverridingTaxCode.Location = New System.Drawing.Point(127, 44)
        Me.cboOverridingTaxCode.Name = "cboOverridingTaxCode"
        Me.cboOverridingTaxCode.Size = New System.Drawing.Size(190, 21)
        Me.cboOverridingTaxCode.TabIndex = 46
        '
        'tpgHistory
        '
        Me.tpgHistory.Controls.Add(Me.lblHistoryNotAvail)
        Me.tpgHistory.Controls.Add(Me.flxInvHist)
        Me.tpgHistory.Location = New System.Drawing.Point(4, 40)
        Me.tpgHistory.Name = "tpgHistory"
        Me.tpgHistory.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgHistory.Size = New System.Drawing.Size(1229, 426)
        Me.tpgHistory.TabIndex = 13
        Me.tpgHistory.Text = "History"
        Me.tpgHistory.UseVisualStyleBackColor = True
        '
        'lblHistoryNotAvail
        '
        Me.lblHistoryNotAvail.AutoSize = True
        Me.lblHistoryNotAvail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistoryNotAvail.Location = New System.Drawing.Point(25, 385)
        Me.lblHistoryNotAvail.Name = "lblHistoryNotAvail"
        Me.lblHistoryNotAvail.Size = New System.Drawing.Size(206, 17)
        Me.lblHistoryNotAvail.TabIndex = 1
        Me.lblHistoryNotAvail.Text = "Not Available for this Item Type"
        '
        'flxInvHist
        '
        Me.flxInvHist.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxInvHist.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxInvHist.ColumnInfo = resources.GetString("flxInvHist.ColumnInfo")
        Me.flxInvHist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInvHist.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxInvHist.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxInvHist.Location = New System.Drawing.Point(10, 10)
        Me.flxInvHist.Name = "flxInvHist"
        Me.flxInvHist.Rows.Count = 1
        Me.flxInvHist.Rows.DefaultSize = 21
        Me.flxInvHist.Size = New System.Drawing.Size(1209, 406)
        Me.flxInvHist.StyleInfo = resources.GetString("flxInvHist.StyleInfo")
        Me.flxInvHist.TabIndex = 0
        Me.flxInvHist.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tpgBOM
        '
        Me.tpgBOM.AutoScroll = True
        Me.tpgBOM.Controls.Add(Me.gbxBOM)
        Me.tpgBOM.Location = New System.Drawing.Point(4, 40)
        Me.tpgBOM.Name = "tpgBOM"
        Me.tpgBOM.Size = New System.Drawing.Size(1229, 426)
        Me.tpgBOM.TabIndex = 6
        Me.tpgBOM.Text = "BOM"
        Me.tpgBOM.UseVisualStyleBackColor = True
        '
        'gbxBOM
        '
        Me.gbxBOM.Controls.Add(Me.chkAllowAdjustKit)
        Me.gbxBOM.Controls.Add(Me.GroupBox5)
        Me.gbxBOM.Controls.Add(Me.lblBOMReq)
        Me.gbxBOM.Controls.Add(Me.tcBOM)
        Me.gbxBOM.Controls.Add(Me.Label11)
        Me.gbxBOM.Controls.Add(Me.nudBOMQty)
        Me.gbxBOM.Controls.Add(Me.Label10)
        Me.gbxBOM.Location = New System.Drawing.Point(12, 12)
        Me.gbxBOM.Name = "gbxBOM"
        Me.gbxBOM.Size = New System.Drawing.Size(843, 397)
        Me.gbxBOM.TabIndex = 0
        Me.gbxBOM.TabStop = False
        Me.gbxBOM.Text = "Build with Bill of Materials"
        '
        'chkAllowAdjustKit
        '
        Me.chkAllowAdjustKit.AutoSize = True
        Me.chkAllowAdjustKit.Location = New System.Drawing.Point(392, 24)
        Me.chkAllowAdjustKit.Name = "chkAllowAdjustKit"
        Me.chkAllowAdjustKit.Size = New System.Drawing.Size(251, 17)
        Me.chkAllowAdjustKit.TabIndex = 38
        Me.chkAllowAdjustKit.Text = "Allow Adjust Kit Components On Document"
        Me.chkAllowAdjustKit.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkSumComp)
        Me.GroupBox5.Controls.Add(Me.chkPrintComp)
        Me.GroupBox5.Controls.Add(Me.chkAutoBuildSameLoc)
        Me.GroupBox5.Controls.Add(Me.chkAutoBuild)
        Me.GroupBox5.Location = New System.Drawing.Point(23, 341)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(795, 48)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Kit Item (Sales Transactions)"
        '
        'chkSumComp
        '
        Me.chkSumComp.AutoSize = True
        Me.chkSumComp.Enabled = False
        Me.chkSumComp.Location = New System.Drawing.Point(533, 21)
        Me.chkSumComp.Name = "chkSumComp"
        Me.chkSumComp.Size = New System.Drawing.Size(256, 17)
        Me.chkSumComp.TabIndex = 3
        Me.chkSumComp.Text = "Set Selling Price as Sum of Component Prices"
        Me.chkSumComp.UseVisualStyleBackColor = True
        '
        'chkPrintComp
        '
        Me.chkPrintComp.AutoSize = True
        Me.chkPrintComp.Enabled = False
        Me.chkPrintComp.Location = New System.Drawing.Point(301, 21)
        Me.chkPrintComp.Name = "chkPrintComp"
        Me.chkPrintComp.Size = New System.Drawing.Size(226, 17)
        Me.chkPrintComp.TabIndex = 2
        Me.chkPrintComp.Text = "Print Components on Sales Documents"
        Me.chkPrintComp.UseVisualStyleBackColor = True
        '
        'chkAutoBuildSameLoc
        '
        Me.chkAutoBuildSameLoc.AutoSize = True
        Me.chkAutoBuildSameLoc.Enabled = False
        Me.chkAutoBuildSameLoc.Location = New System.Drawing.Point(88, 21)
        Me.chkAutoBuildSameLoc.Name = "chkAutoBuildSameLoc"
        Me.chkAutoBuildSameLoc.Size = New System.Drawing.Size(207, 17)
        Me.chkAutoBuildSameLoc.TabIndex = 1
        Me.chkAutoBuildSameLoc.Text = "Use Same Location as Invoiced Item"
        Me.chkAutoBuildSameLoc.UseVisualStyleBackColor = True
        '
        'chkAutoBuild
        '
        Me.chkAutoBuild.AutoSize = True
        Me.chkAutoBuild.Location = New System.Drawing.Point(18, 21)
        Me.chkAutoBuild.Name = "chkAutoBuild"
        Me.chkAutoBuild.Size = New System.Drawing.Size(64, 17)
        Me.chkAutoBuild.TabIndex = 0
        Me.chkAutoBuild.Text = "Kit Item"
        Me.chkAutoBuild.UseVisualStyleBackColor = True
        '
        'lblBOMReq
        '
        Me.lblBOMReq.AutoSize = True
        Me.lblBOMReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBOMReq.ForeColor = System.Drawing.Color.Red
        Me.lblBOMReq.Location = New System.Drawing.Point(9, 78)
        Me.lblBOMReq.Name = "lblBOMReq"
        Me.lblBOMReq.Size = New System.Drawing.Size(12, 13)
        Me.lblBOMReq.TabIndex = 37
        Me.lblBOMReq.Text = "*"
        Me.lblBOMReq.Visible = False
        '
        'tcBOM
        '
        Me.tcBOM.Controls.Add(Me.tpBOMItems)
        Me.tcBOM.Controls.Add(Me.tpBOMNotes)
        Me.tcBOM.Location = New System.Drawing.Point(23, 50)
        Me.tcBOM.Name = "tcBOM"
        Me.tcBOM.Padding = New System.Drawing.Point(30, 3)
        Me.tcBOM.SelectedIndex = 0
        Me.tcBOM.Size = New System.Drawing.Size(799, 285)
        Me.tcBOM.TabIndex = 1
        '
        'tpBOMItems
        '
        Me.tpBOMItems.Controls.Add(Me.flxBOM)
        Me.tpBOMItems.Controls.Add(Me.Panel8)
        Me.tpBOMItems.Location = New System.Drawing.Point(4, 22)
        Me.tpBOMItems.Name = "tpBOMItems"
        Me.tpBOMItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBOMItems.Size = New System.Drawing.Size(791, 259)
        Me.tpBOMItems.TabIndex = 0
        Me.tpBOMItems.Text = "Items"
        Me.tpBOMItems.UseVisualStyleBackColor = True
        '
        'flxBOM
        '
        Me.flxBOM.AllowDelete = True
        Me.flxBOM.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxBOM.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxBOM.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxBOM.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxBOM.ColumnInfo = resources.GetString("flxBOM.ColumnInfo")
        Me.flxBOM.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxBOM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxBOM.ExtendLastCol = True
        Me.flxBOM.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxBOM.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxBOM.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxBOM.Location = New System.Drawing.Point(3, 34)
        Me.flxBOM.Name = "flxBOM"
        Me.flxBOM.Rows.Count = 1
        Me.flxBOM.Rows.DefaultSize = 21
        Me.flxBOM.Size = New System.Drawing.Size(785, 222)
        Me.flxBOM.StyleInfo = resources.GetString("flxBOM.StyleInfo")
        Me.flxBOM.TabIndex = 0
        Me.flxBOM.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'cmsInsertDelete
        '
        Me.cmsInsertDelete.ImageScalingSize = New System.Drawing.Size(20, 20)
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
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cboWorkCentreSelected)
        Me.Panel8.Controls.Add(Me.Label43)
        Me.Panel8.Controls.Add(Me.cboWorkCentre)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(785, 31)
        Me.Panel8.TabIndex = 1
        '
        'cboWorkCentreSelected
        '
        Me.cboWorkCentreSelected.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentreSelected.FormattingEnabled = True
        Me.cboWorkCentreSelected.Location = New System.Drawing.Point(382, 5)
        Me.cboWorkCentreSelected.Name = "cboWorkCentreSelected"
        Me.cboWorkCentreSelected.Size = New System.Drawing.Size(29, 21)
        Me.cboWorkCentreSelected.TabIndex = 1
        Me.cboWorkCentreSelected.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 7)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(75, 13)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "Work Centre:"
        '
        'cboWorkCentre
        '
        Me.cboWorkCentre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentre.FormattingEnabled = True
        Me.cboWorkCentre.Location = New System.Drawing.Point(92, 5)
        Me.cboWorkCentre.Name = "cboWorkCentre"
        Me.cboWorkCentre.Size = New System.Drawing.Size(284, 21)
        Me.cboWorkCentre.TabIndex = 0
        '
        'tpBOMNotes
        '
        Me.tpBOMNotes.Controls.Add(Me.txtBOMNotes)
        Me.tpBOMNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpBOMNotes.Name = "tpBOMNotes"
        Me.tpBOMNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBOMNotes.Size = New System.Drawing.Size(791, 259)
        Me.tpBOMNotes.TabIndex = 1
        Me.tpBOMNotes.Text = "Notes"
        Me.tpBOMNotes.UseVisualStyleBackColor = True
        '
        'txtBOMNotes
        '
        Me.txtBOMNotes.AcceptsReturn = True
        Me.txtBOMNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBOMNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtBOMNotes.MaxLength = 4000
        Me.txtBOMNotes.Multiline = True
        Me.txtBOMNotes.Name = "txtBOMNotes"
        Me.txtBOMNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBOMNotes.Size = New System.Drawing.Size(785, 253)
        Me.txtBOMNotes.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(141, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(235, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "of this item from the following components:"
        '
        'nudBOMQty
        '
        Me.nudBOMQty.Location = New System.Drawing.Point(58, 22)
        Me.nudBOMQty.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudBOMQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBOMQty.Name = "nudBOMQty"
        Me.nudBOMQty.Size = New System.Drawing.Size(77, 22)
        Me.nudBOMQty.TabIndex = 0
        Me.nudBOMQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudBOMQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Build"
        '
        'tpgFiles
        '
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.pnlFileEdit)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 40)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Size = New System.Drawing.Size(1229, 426)
        Me.tpgFiles.TabIndex = 18
        Me.tpgFiles.Text = "Files"
        Me.tpgFiles.UseVisualStyleBackColor = True
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colModified, Me.colType, Me.clhSize, Me.colUsername, Me.colAttachOn})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(0, 85)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(1229, 341)
        Me.lvwFiles.TabIndex = 1
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 225
        '
        'colModified
        '
        Me.colModified.Text = "Date Modified"
        Me.colModified.Width = 140
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 90
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 80
        '
        'colUsername
        '
        Me.colUsername.Text = "User"
        Me.colUsername.Width = 90
        '
        'colAttachOn
        '
        Me.colAttachOn.Text = "Attach On"
        Me.colAttachOn.Width = 150
        '
        'pnlFileEdit
        '
        Me.pnlFileEdit.Controls.Add(Me.gbxFileEdit)
        Me.pnlFileEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFileEdit.Location = New System.Drawing.Point(0, 27)
        Me.pnlFileEdit.Name = "pnlFileEdit"
        Me.pnlFileEdit.Padding = New System.Windows.Forms.Padding(7, 0, 7, 7)
        Me.pnlFileEdit.Size = New System.Drawing.Size(1229, 58)
        Me.pnlFileEdit.TabIndex = 4
        Me.pnlFileEdit.Visible = False
        '
        'gbxFileEdit
        '
        Me.gbxFileEdit.Controls.Add(Me.btnFSave)
        Me.gbxFileEdit.Controls.Add(Me.btnFCancel)
        Me.gbxFileEdit.Controls.Add(Me.Label64)
        Me.gbxFileEdit.Controls.Add(Me.cboDocumentTypes)
        Me.gbxFileEdit.Controls.Add(Me.Label32)
        Me.gbxFileEdit.Controls.Add(Me.txtFileName)
        Me.gbxFileEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxFileEdit.Location = New System.Drawing.Point(7, 0)
        Me.gbxFileEdit.Name = "gbxFileEdit"
        Me.gbxFileEdit.Size = New System.Drawing.Size(1215, 51)
        Me.gbxFileEdit.TabIndex = 0
        Me.gbxFileEdit.TabStop = False
        '
        'btnFSave
        '
        Me.btnFSave.Location = New System.Drawing.Point(709, 19)
        Me.btnFSave.Name = "btnFSave"
        Me.btnFSave.Size = New System.Drawing.Size(75, 23)
        Me.btnFSave.TabIndex = 13
        Me.btnFSave.Text = "Save"
        Me.btnFSave.UseVisualStyleBackColor = True
        '
        'btnFCancel
        '
        Me.btnFCancel.Location = New System.Drawing.Point(790, 19)
        Me.btnFCancel.Name = "btnFCancel"
        Me.btnFCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnFCancel.TabIndex = 12
        Me.btnFCancel.Text = "Cancel"
        Me.btnFCancel.UseVisualStyleBackColor = True
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(366, 24)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(116, 13)
        Me.Label64.TabIndex = 10
        Me.Label64.Text = "Attach To Email With:"
        '
        'cboDocumentTypes
        '
        Me.cboDocumentTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocumentTypes.FormattingEnabled = True
        Me.cboDocumentTypes.Items.AddRange(New Object() {"All Sales Documents", "Sales Invoices Only", "Sales Orders Only", "Sales Quotes Only"})
        Me.cboDocumentTypes.Location = New System.Drawing.Point(488, 21)
        Me.cboDocumentTypes.Name = "cboDocumentTypes"
        Me.cboDocumentTypes.Size = New System.Drawing.Size(164, 21)
        Me.cboDocumentTypes.TabIndex = 9
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(39, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "Name:"
        '
        'txtFileName
        '
        Me.txtFileName.Enabled = False
        Me.txtFileName.Location = New System.Drawing.Point(48, 21)
        Me.txtFileName.MaxLength = 500
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(294, 22)
        Me.txtFileName.TabIndex = 1
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator3, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator4, Me.btnFEdit, Me.btnFEmail, Me.btnFDelete, Me.ToolStripSeparator5, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword, Me.ToolStripSeparator6, Me.ToolStripLabel2, Me.cboDocTypes})
        Me.tbarFiles.Location = New System.Drawing.Point(0, 0)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(1229, 27)
        Me.tbarFiles.TabIndex = 0
        Me.tbarFiles.Text = "ToolStrip2"
        '
        'btnFAdd
        '
        Me.btnFAdd.Image = My.Resources.Resources.Add
        Me.btnFAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnFAdd.Text = "Add"
        Me.btnFAdd.ToolTipText = "Add Files"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnFExtract
        '
        Me.btnFExtract.Image = My.Resources.Resources.Arrow_Up
        Me.btnFExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFExtract.Name = "btnFExtract"
        Me.btnFExtract.Size = New System.Drawing.Size(67, 24)
        Me.btnFExtract.Text = "Extract"
        Me.btnFExtract.ToolTipText = "Extract Files"
        '
        'btnFEject
        '
        Me.btnFEject.Image = My.Resources.Resources.Export
        Me.btnFEject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEject.Name = "btnFEject"
        Me.btnFEject.Size = New System.Drawing.Size(56, 24)
        Me.btnFEject.Text = "Eject"
        Me.btnFEject.ToolTipText = "Extract & Delete"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnFEdit
        '
        Me.btnFEdit.Enabled = False
        Me.btnFEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnFEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEdit.Name = "btnFEdit"
        Me.btnFEdit.Size = New System.Drawing.Size(51, 24)
        Me.btnFEdit.Text = "Edit"
        '
        'btnFEmail
        '
        Me.btnFEmail.Image = My.Resources.Resources.Email
        Me.btnFEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEmail.Name = "btnFEmail"
        Me.btnFEmail.Size = New System.Drawing.Size(88, 24)
        Me.btnFEmail.Text = "Email Now"
        '
        'btnFDelete
        '
        Me.btnFDelete.Image = My.Resources.Resources.Delete
        Me.btnFDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFDelete.Name = "btnFDelete"
        Me.btnFDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnFDelete.Text = "Delete"
        Me.btnFDelete.ToolTipText = "Delete Files"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnFEncryption
        '
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(88, 24)
        Me.btnFEncryption.Text = "Encryption"
        Me.btnFEncryption.ToolTipText = "Use 256bit AES Encryption"
        '
        'lblFPassword
        '
        Me.lblFPassword.Name = "lblFPassword"
        Me.lblFPassword.Size = New System.Drawing.Size(60, 24)
        Me.lblFPassword.Text = "Password:"
        Me.lblFPassword.Visible = False
        '
        'txtFPassword
        '
        Me.txtFPassword.Name = "txtFPassword"
        Me.txtFPassword.Size = New System.Drawing.Size(100, 27)
        Me.txtFPassword.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(120, 24)
        Me.ToolStripLabel2.Text = "Attach To Email With:"
        '
        'cboDocTypes
        '
        Me.cboDocTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocTypes.Items.AddRange(New Object() {"All Sales Documents", "Sales Invoices Only", "Sales Orders Only", "Sales Quotes Only"})
        Me.cboDocTypes.Name = "cboDocTypes"
        Me.cboDocTypes.Size = New System.Drawing.Size(150, 27)
        '
        'tpgOptional
        '
        Me.tpgOptional.AutoScroll = True
        Me.tpgOptional.Controls.Add(Me.txtField6)
        Me.tpgOptional.Controls.Add(Me.txtField1)
        Me.tpgOptional.Controls.Add(Me.lblField6)
        Me.tpgOptional.Controls.Add(Me.lblField1)
        Me.tpgOptional.Controls.Add(Me.txtField5)
        Me.tpgOptional.Controls.Add(Me.lblField2)
        Me.tpgOptional.Controls.Add(Me.lblField5)
        Me.tpgOptional.Controls.Add(Me.txtField2)
        Me.tpgOptional.Controls.Add(Me.txtField4)
        Me.tpgOptional.Controls.Add(Me.lblField3)
        Me.tpgOptional.Controls.Add(Me.lblField4)
        Me.tpgOptional.Controls.Add(Me.txtField3)
        Me.tpgOptional.Location = New System.Drawing.Point(4, 40)
        Me.tpgOptional.Name = "tpgOptional"
        Me.tpgOptional.Size = New System.Drawing.Size(1229, 426)
        Me.tpgOptional.TabIndex = 10
        Me.tpgOptional.Text = "Optional Fields"
        Me.tpgOptional.UseVisualStyleBackColor = True
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(138, 146)
        Me.txtField6.MaxLength = 100
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(260, 22)
        Me.txtField6.TabIndex = 5
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(138, 16)
        Me.txtField1.MaxLength = 100
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(260, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(14, 149)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 11
        Me.lblField6.Text = "Field 6:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(14, 19)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 6
        Me.lblField1.Text = "Field 1:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(138, 120)
        Me.txtField5.MaxLength = 100
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(260, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(14, 45)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 7
        Me.lblField2.Text = "Field 2:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(14, 123)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 10
        Me.lblField5.Text = "Field 5:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(138, 42)
        Me.txtField2.MaxLength = 100
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(260, 22)
        Me.txtField2.TabIndex = 1
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(138, 94)
        Me.txtField4.MaxLength = 100
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(260, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(14, 71)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 8
        Me.lblField3.Text = "Field 3:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(14, 97)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 9
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(138, 68)
        Me.txtField3.MaxLength = 100
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(260, 22)
        Me.txtField3.TabIndex = 2
        '
        'tpgWebstore
        '
        Me.tpgWebstore.Controls.Add(Me.pnlWebstore)
        Me.tpgWebstore.Location = New System.Drawing.Point(4, 40)
        Me.tpgWebstore.Name = "tpgWebstore"
        Me.tpgWebstore.Size = New System.Drawing.Size(1229, 426)
        Me.tpgWebstore.TabIndex = 25
        Me.tpgWebstore.Text = "Webstore Attributes"
        Me.tpgWebstore.UseVisualStyleBackColor = True
        '
        'pnlWebstore
        '
        Me.pnlWebstore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWebstore.Location = New System.Drawing.Point(0, 0)
        Me.pnlWebstore.Name = "pnlWebstore"
        Me.pnlWebstore.Size = New System.Drawing.Size(1229, 426)
        Me.pnlWebstore.TabIndex = 1
        '
        'tpgAddInfo
        '
        Me.tpgAddInfo.Controls.Add(Me.txtNotes)
        Me.tpgAddInfo.Location = New System.Drawing.Point(4, 40)
        Me.tpgAddInfo.Name = "tpgAddInfo"
        Me.tpgAddInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgAddInfo.Size = New System.Drawing.Size(1229, 426)
        Me.tpgAddInfo.TabIndex = 7
        Me.tpgAddInfo.Text = "Notes"
        Me.tpgAddInfo.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(5, 5)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(1219, 416)
        Me.txtNotes.TabIndex = 2
        '
        'tpgStatistics
        '
        Me.tpgStatistics.AutoScroll = True
        Me.tpgStatistics.Controls.Add(Me.tlp2)
        Me.tpgStatistics.Controls.Add(Me.tlp1)
        Me.tpgStatistics.Location = New System.Drawing.Point(4, 40)
        Me.tpgStatistics.Name = "tpgStatistics"
        Me.tpgStatistics.Size = New System.Drawing.Size(1229, 426)
        Me.tpgStatistics.TabIndex = 8
        Me.tpgStatistics.Text = "Statistics"
        Me.tpgStatistics.UseVisualStyleBackColor = True
        '
        'tlp2
        '
        Me.tlp2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp2.ColumnCount = 3
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.79167!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.20833!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.79167!))
        Me.tlp2.Controls.Add(Me.Label28, 1, 0)
        Me.tlp2.Controls.Add(Me.lblQty, 1, 1)
        Me.tlp2.Controls.Add(Me.lblValue, 1, 2)
        Me.tlp2.Controls.Add(Me.lblTrans, 1, 4)
        Me.tlp2.Controls.Add(Me.lblCOGS, 1, 3)
        Me.tlp2.Controls.Add(Me.lblTransLY, 2, 4)
        Me.tlp2.Controls.Add(Me.lblCOGSLY, 2, 3)
        Me.tlp2.Controls.Add(Me.lblValueLY, 2, 2)
        Me.tlp2.Controls.Add(Me.Label17, 2, 0)
        Me.tlp2.Controls.Add(Me.lblQtyLY, 2, 1)
        Me.tlp2.Controls.Add(Me.Label15, 0, 4)
        Me.tlp2.Controls.Add(Me.Label14, 0, 3)
        Me.tlp2.Controls.Add(Me.Label12, 0, 2)
        Me.tlp2.Controls.Add(Me.Label9, 0, 1)
        Me.tlp2.Location = New System.Drawing.Point(16, 167)
        Me.tlp2.Name = "tlp2"
        Me.tlp2.RowCount = 5
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.Size = New System.Drawing.Size(481, 117)
        Me.tlp2.TabIndex = 9
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(195, 1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(138, 22)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Current Year"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQty.Location = New System.Drawing.Point(195, 24)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(138, 22)
        Me.lblQty.TabIndex = 11
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblValue.Location = New System.Drawing.Point(195, 47)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(138, 22)
        Me.lblValue.TabIndex = 11
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTrans
        '
        Me.lblTrans.AutoSize = True
        Me.lblTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTrans.Location = New System.Drawing.Point(195, 93)
        Me.lblTrans.Name = "lblTrans"
        Me.lblTrans.Size = New System.Drawing.Size(138, 23)
        Me.lblTrans.TabIndex = 12
        Me.lblTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCOGS
        '
        Me.lblCOGS.AutoSize = True
        Me.lblCOGS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCOGS.Location = New System.Drawing.Point(195, 70)
        Me.lblCOGS.Name = "lblCOGS"
        Me.lblCOGS.Size = New System.Drawing.Size(138, 22)
        Me.lblCOGS.TabIndex = 10
        Me.lblCOGS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTransLY
        '
        Me.lblTransLY.AutoSize = True
        Me.lblTransLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTransLY.Location = New System.Drawing.Point(340, 93)
        Me.lblTransLY.Name = "lblTransLY"
        Me.lblTransLY.Size = New System.Drawing.Size(137, 23)
        Me.lblTransLY.TabIndex = 12
        Me.lblTransLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCOGSLY
        '
        Me.lblCOGSLY.AutoSize = True
        Me.lblCOGSLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCOGSLY.Location = New System.Drawing.Point(340, 70)
        Me.lblCOGSLY.Name = "lblCOGSLY"
        Me.lblCOGSLY.Size = New System.Drawing.Size(137, 22)
        Me.lblCOGSLY.TabIndex = 12
        Me.lblCOGSLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValueLY
        '
        Me.lblValueLY.AutoSize = True
        Me.lblValueLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblValueLY.Location = New System.Drawing.Point(340, 47)
        Me.lblValueLY.Name = "lblValueLY"
        Me.lblValueLY.Size = New System.Drawing.Size(137, 22)
        Me.lblValueLY.TabIndex = 12
        Me.lblValueLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(340, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(137, 22)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Previous Year"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQtyLY
        '
        Me.lblQtyLY.AutoSize = True
        Me.lblQtyLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQtyLY.Location = New System.Drawing.Point(340, 24)
        Me.lblQtyLY.Name = "lblQtyLY"
        Me.lblQtyLY.Size = New System.Drawing.Size(137, 22)
        Me.lblQtyLY.TabIndex = 12
        Me.lblQtyLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(4, 93)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(184, 23)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Transactions:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(4, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(184, 22)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "COGS:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(4, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(184, 22)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Revenue:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(184, 22)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Quantity Sold:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp1
        '
        Me.tlp1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp1.ColumnCount = 2
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.tlp1.Controls.Add(Me.lblLastManufacturedPrice, 1, 4)
        Me.tlp1.Controls.Add(Me.Label16, 0, 4)
        Me.tlp1.Controls.Add(Me.Label4, 0, 0)
        Me.tlp1.Controls.Add(Me.lblLastPaidPrice, 1, 3)
        Me.tlp1.Controls.Add(Me.lblDateLastUpdated, 1, 2)
        Me.tlp1.Controls.Add(Me.Label6, 0, 1)
        Me.tlp1.Controls.Add(Me.Label13, 0, 2)
        Me.tlp1.Controls.Add(Me.lblDateLastPurchase, 1, 1)
        Me.tlp1.Controls.Add(Me.Label8, 0, 3)
        Me.tlp1.Controls.Add(Me.lblDateLastSale, 1, 0)
        Me.tlp1.Location = New System.Drawing.Point(16, 26)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.RowCount = 5
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
    End Sub

End Class
End Namespace
