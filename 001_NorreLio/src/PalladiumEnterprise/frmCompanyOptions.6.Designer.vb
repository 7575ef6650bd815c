Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Me.lblPricelist.Text = "Pricelist:"
        Me.lblPricelist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPosPricelist
        '
        Me.cboPosPricelist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPosPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPosPricelist.Enabled = False
        Me.cboPosPricelist.FormattingEnabled = True
        Me.cboPosPricelist.Location = New System.Drawing.Point(86, 133)
        Me.cboPosPricelist.MaxDropDownItems = 12
        Me.cboPosPricelist.Name = "cboPosPricelist"
        Me.cboPosPricelist.Size = New System.Drawing.Size(163, 21)
        Me.cboPosPricelist.TabIndex = 4
        '
        'optPOSReqAdmin
        '
        Me.optPOSReqAdmin.AutoSize = True
        Me.optPOSReqAdmin.Location = New System.Drawing.Point(20, 65)
        Me.optPOSReqAdmin.Name = "optPOSReqAdmin"
        Me.optPOSReqAdmin.Size = New System.Drawing.Size(148, 17)
        Me.optPOSReqAdmin.TabIndex = 2
        Me.optPOSReqAdmin.Text = "Require Admin Override"
        Me.optPOSReqAdmin.UseVisualStyleBackColor = True
        '
        'optPOSReqMgr
        '
        Me.optPOSReqMgr.AutoSize = True
        Me.optPOSReqMgr.Location = New System.Drawing.Point(20, 42)
        Me.optPOSReqMgr.Name = "optPOSReqMgr"
        Me.optPOSReqMgr.Size = New System.Drawing.Size(185, 17)
        Me.optPOSReqMgr.TabIndex = 1
        Me.optPOSReqMgr.Text = "Require POS Manager Override"
        Me.optPOSReqMgr.UseVisualStyleBackColor = True
        '
        'optPOSNoPrcChange
        '
        Me.optPOSNoPrcChange.AutoSize = True
        Me.optPOSNoPrcChange.Location = New System.Drawing.Point(20, 19)
        Me.optPOSNoPrcChange.Name = "optPOSNoPrcChange"
        Me.optPOSNoPrcChange.Size = New System.Drawing.Size(133, 17)
        Me.optPOSNoPrcChange.TabIndex = 0
        Me.optPOSNoPrcChange.Text = "No Changes Allowed"
        Me.optPOSNoPrcChange.UseVisualStyleBackColor = True
        '
        'optPOSUseItemDef
        '
        Me.optPOSUseItemDef.AutoSize = True
        Me.optPOSUseItemDef.Checked = True
        Me.optPOSUseItemDef.Location = New System.Drawing.Point(20, 88)
        Me.optPOSUseItemDef.Name = "optPOSUseItemDef"
        Me.optPOSUseItemDef.Size = New System.Drawing.Size(124, 17)
        Me.optPOSUseItemDef.TabIndex = 3
        Me.optPOSUseItemDef.TabStop = True
        Me.optPOSUseItemDef.Text = "Use Item Definition"
        Me.optPOSUseItemDef.UseVisualStyleBackColor = True
        '
        'gbxPOS3
        '
        Me.gbxPOS3.Controls.Add(Me.optPOSMixedMode)
        Me.gbxPOS3.Controls.Add(Me.lblCustAcct)
        Me.gbxPOS3.Controls.Add(Me.txtCustName)
        Me.gbxPOS3.Controls.Add(Me.cmdCustLookup)
        Me.gbxPOS3.Controls.Add(Me.optPOSCustAcct)
        Me.gbxPOS3.Controls.Add(Me.optPOSCashSales)
        Me.gbxPOS3.Location = New System.Drawing.Point(200, 201)
        Me.gbxPOS3.Name = "gbxPOS3"
        Me.gbxPOS3.Size = New System.Drawing.Size(303, 120)
        Me.gbxPOS3.TabIndex = 4
        Me.gbxPOS3.TabStop = False
        Me.gbxPOS3.Text = "#Cust# Processing"
        '
        'optPOSMixedMode
        '
        Me.optPOSMixedMode.AutoSize = True
        Me.optPOSMixedMode.Location = New System.Drawing.Point(16, 66)
        Me.optPOSMixedMode.Name = "optPOSMixedMode"
        Me.optPOSMixedMode.Size = New System.Drawing.Size(89, 17)
        Me.optPOSMixedMode.TabIndex = 5
        Me.optPOSMixedMode.TabStop = True
        Me.optPOSMixedMode.Text = "Mixed Mode"
        Me.optPOSMixedMode.UseVisualStyleBackColor = True
        '
        'lblCustAcct
        '
        Me.lblCustAcct.AutoSize = True
        Me.lblCustAcct.Location = New System.Drawing.Point(26, 93)
        Me.lblCustAcct.Name = "lblCustAcct"
        Me.lblCustAcct.Size = New System.Drawing.Size(47, 13)
        Me.lblCustAcct.TabIndex = 3
        Me.lblCustAcct.Text = "#Cust#:"
        Me.lblCustAcct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(86, 90)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(163, 22)
        Me.txtCustName.TabIndex = 4
        Me.txtCustName.TabStop = False
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(255, 89)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(29, 21)
        Me.cmdCustLookup.TabIndex = 1
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'optPOSCustAcct
        '
        Me.optPOSCustAcct.AutoSize = True
        Me.optPOSCustAcct.Checked = True
        Me.optPOSCustAcct.Location = New System.Drawing.Point(16, 43)
        Me.optPOSCustAcct.Name = "optPOSCustAcct"
        Me.optPOSCustAcct.Size = New System.Drawing.Size(115, 17)
        Me.optPOSCustAcct.TabIndex = 2
        Me.optPOSCustAcct.TabStop = True
        Me.optPOSCustAcct.Text = "#Cust#'s Account"
        Me.optPOSCustAcct.UseVisualStyleBackColor = True
        '
        'optPOSCashSales
        '
        Me.optPOSCashSales.AutoSize = True
        Me.optPOSCashSales.Location = New System.Drawing.Point(16, 19)
        Me.optPOSCashSales.Name = "optPOSCashSales"
        Me.optPOSCashSales.Size = New System.Drawing.Size(79, 17)
        Me.optPOSCashSales.TabIndex = 0
        Me.optPOSCashSales.TabStop = True
        Me.optPOSCashSales.Text = "Cash Sales"
        Me.optPOSCashSales.UseVisualStyleBackColor = True
        '
        'gbxPOS1
        '
        Me.gbxPOS1.Controls.Add(Me.chkPOSAIBC)
        Me.gbxPOS1.Controls.Add(Me.chkAutoPrint)
        Me.gbxPOS1.Controls.Add(Me.chkPOSAllowVoids)
        Me.gbxPOS1.Controls.Add(Me.chkPOSAllowReturns)
        Me.gbxPOS1.Controls.Add(Me.chkPOSAllowDiscounts)
        Me.gbxPOS1.Location = New System.Drawing.Point(8, 32)
        Me.gbxPOS1.Name = "gbxPOS1"
        Me.gbxPOS1.Size = New System.Drawing.Size(186, 163)
        Me.gbxPOS1.TabIndex = 1
        Me.gbxPOS1.TabStop = False
        Me.gbxPOS1.Text = "POS Processing Options"
        '
        'chkPOSAIBC
        '
        Me.chkPOSAIBC.AutoSize = True
        Me.chkPOSAIBC.Location = New System.Drawing.Point(16, 111)
        Me.chkPOSAIBC.Name = "chkPOSAIBC"
        Me.chkPOSAIBC.Size = New System.Drawing.Size(154, 17)
        Me.chkPOSAIBC.TabIndex = 4
        Me.chkPOSAIBC.Text = "Auto Invoke Buyout Cost"
        Me.chkPOSAIBC.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(16, 88)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(122, 17)
        Me.chkAutoPrint.TabIndex = 3
        Me.chkAutoPrint.Text = "Automatically Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'chkPOSAllowVoids
        '
        Me.chkPOSAllowVoids.AutoSize = True
        Me.chkPOSAllowVoids.Location = New System.Drawing.Point(16, 65)
        Me.chkPOSAllowVoids.Name = "chkPOSAllowVoids"
        Me.chkPOSAllowVoids.Size = New System.Drawing.Size(136, 17)
        Me.chkPOSAllowVoids.TabIndex = 2
        Me.chkPOSAllowVoids.Text = "Allow Voids / Remove"
        Me.chkPOSAllowVoids.UseVisualStyleBackColor = True
        '
        'chkPOSAllowReturns
        '
        Me.chkPOSAllowReturns.AutoSize = True
        Me.chkPOSAllowReturns.Location = New System.Drawing.Point(16, 42)
        Me.chkPOSAllowReturns.Name = "chkPOSAllowReturns"
        Me.chkPOSAllowReturns.Size = New System.Drawing.Size(101, 17)
        Me.chkPOSAllowReturns.TabIndex = 1
        Me.chkPOSAllowReturns.Text = "Allow Refunds"
        Me.chkPOSAllowReturns.UseVisualStyleBackColor = True
        '
        'chkPOSAllowDiscounts
        '
        Me.chkPOSAllowDiscounts.AutoSize = True
        Me.chkPOSAllowDiscounts.Location = New System.Drawing.Point(16, 19)
        Me.chkPOSAllowDiscounts.Name = "chkPOSAllowDiscounts"
        Me.chkPOSAllowDiscounts.Size = New System.Drawing.Size(109, 17)
        Me.chkPOSAllowDiscounts.TabIndex = 0
        Me.chkPOSAllowDiscounts.Text = "Allow Discounts"
        Me.chkPOSAllowDiscounts.UseVisualStyleBackColor = True
        '
        'chkDisablePOS
        '
        Me.chkDisablePOS.AutoSize = True
        Me.chkDisablePOS.Location = New System.Drawing.Point(8, 8)
        Me.chkDisablePOS.Name = "chkDisablePOS"
        Me.chkDisablePOS.Size = New System.Drawing.Size(129, 17)
        Me.chkDisablePOS.TabIndex = 0
        Me.chkDisablePOS.Text = "Enable Point of Sale"
        Me.chkDisablePOS.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.gbxPOSEEmbedded)
        Me.TabPage12.Controls.Add(Me.chkPOSEEnabled)
        Me.TabPage12.Location = New System.Drawing.Point(4, 40)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage12.Size = New System.Drawing.Size(912, 590)
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "POS - Barcode"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'gbxPOSEEmbedded
        '
        Me.gbxPOSEEmbedded.Controls.Add(Me.lblPOSEFlagChars)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEPriceDecimals)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEQtyDecimals)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label98)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label97)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label96)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label93)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEPriceEnd)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label94)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEPriceStart)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label95)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label90)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEQtyEnd)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label91)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEQtyStart)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label92)
        Me.gbxPOSEEmbedded.Controls.Add(Me.optPOSEBoth)
        Me.gbxPOSEEmbedded.Controls.Add(Me.optPOSEPriceOnly)
        Me.gbxPOSEEmbedded.Controls.Add(Me.optPOSEQuantityOnly)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label89)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label88)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEBarEnd)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label87)
        Me.gbxPOSEEmbedded.Controls.Add(Me.nudPOSEBarStart)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label86)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label85)
        Me.gbxPOSEEmbedded.Controls.Add(Me.txtPOSEFlag)
        Me.gbxPOSEEmbedded.Controls.Add(Me.Label84)
        Me.gbxPOSEEmbedded.Enabled = False
        Me.gbxPOSEEmbedded.Location = New System.Drawing.Point(8, 31)
        Me.gbxPOSEEmbedded.Name = "gbxPOSEEmbedded"
        Me.gbxPOSEEmbedded.Size = New System.Drawing.Size(853, 297)
        Me.gbxPOSEEmbedded.TabIndex = 1
        Me.gbxPOSEEmbedded.TabStop = False
        Me.gbxPOSEEmbedded.Text = "Embedded Barcode Breakdown"
        '
        'lblPOSEFlagChars
        '
        Me.lblPOSEFlagChars.AutoSize = True
        Me.lblPOSEFlagChars.Location = New System.Drawing.Point(267, 28)
        Me.lblPOSEFlagChars.Name = "lblPOSEFlagChars"
        Me.lblPOSEFlagChars.Size = New System.Drawing.Size(76, 13)
        Me.lblPOSEFlagChars.TabIndex = 27
        Me.lblPOSEFlagChars.Text = "(0 Characters)"
        '
        'nudPOSEPriceDecimals
        '
        Me.nudPOSEPriceDecimals.Location = New System.Drawing.Point(649, 209)
        Me.nudPOSEPriceDecimals.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudPOSEPriceDecimals.Name = "nudPOSEPriceDecimals"
        Me.nudPOSEPriceDecimals.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEPriceDecimals.TabIndex = 11
        Me.nudPOSEPriceDecimals.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudPOSEQtyDecimals
        '
        Me.nudPOSEQtyDecimals.Location = New System.Drawing.Point(649, 160)
        Me.nudPOSEQtyDecimals.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudPOSEQtyDecimals.Name = "nudPOSEQtyDecimals"
        Me.nudPOSEQtyDecimals.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEQtyDecimals.TabIndex = 8
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(560, 211)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(84, 13)
        Me.Label98.TabIndex = 24
        Me.Label98.Text = "Decimal Places:"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(560, 162)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(84, 13)
        Me.Label97.TabIndex = 20
        Me.Label97.Text = "Decimal Places:"
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(21, 265)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(528, 29)
        Me.Label96.TabIndex = 26
        Me.Label96.Text = "IF EMBEDDED BARCODE IS ENABLED – ENSURE THAT NO BARCODES ARE USED WITH FLAG THAT A" & _
    "RE NOT EMBEDDED – OTHERWISE UNPREDICTABLE RESULTS MAY OCCUR."
        '
        'Label93
        '
        Me.Label93.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label93.Location = New System.Drawing.Point(31, 232)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(468, 33)
        Me.Label93.TabIndex = 25
        Me.Label93.Text = "Position inside scanned barcode where item price can be found. If not used, item p" & _
    "rice will be based on normal pricelist."
        '
        'nudPOSEPriceEnd
        '
        Me.nudPOSEPriceEnd.Location = New System.Drawing.Point(397, 209)
        Me.nudPOSEPriceEnd.Name = "nudPOSEPriceEnd"
        Me.nudPOSEPriceEnd.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEPriceEnd.TabIndex = 10
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(303, 211)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(92, 13)
        Me.Label94.TabIndex = 23
        Me.Label94.Text = "Ending Position:"
        '
        'nudPOSEPriceStart
        '
        Me.nudPOSEPriceStart.Location = New System.Drawing.Point(148, 209)
        Me.nudPOSEPriceStart.Name = "nudPOSEPriceStart"
        Me.nudPOSEPriceStart.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEPriceStart.TabIndex = 9
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(21, 211)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(106, 13)
        Me.Label95.TabIndex = 22
        Me.Label95.Text = "Price Start Position:"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label90.Location = New System.Drawing.Point(31, 183)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(514, 13)
        Me.Label90.TabIndex = 21
        Me.Label90.Text = "Position inside scanned barcode where item quantity can be found. If not used, 1 w" & _
    "ill be assumed."
        '
        'nudPOSEQtyEnd
        '
        Me.nudPOSEQtyEnd.Location = New System.Drawing.Point(397, 160)
        Me.nudPOSEQtyEnd.Name = "nudPOSEQtyEnd"
        Me.nudPOSEQtyEnd.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEQtyEnd.TabIndex = 7
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(303, 162)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(92, 13)
        Me.Label91.TabIndex = 19
        Me.Label91.Text = "Ending Position:"
        '
        'nudPOSEQtyStart
        '
        Me.nudPOSEQtyStart.Location = New System.Drawing.Point(148, 160)
        Me.nudPOSEQtyStart.Name = "nudPOSEQtyStart"
        Me.nudPOSEQtyStart.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEQtyStart.TabIndex = 6
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(21, 162)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(126, 13)
        Me.Label92.TabIndex = 18
        Me.Label92.Text = "Quantity Start Position:"
        '
        'optPOSEBoth
        '
        Me.optPOSEBoth.AutoSize = True
        Me.optPOSEBoth.Location = New System.Drawing.Point(410, 127)
        Me.optPOSEBoth.Name = "optPOSEBoth"
        Me.optPOSEBoth.Size = New System.Drawing.Size(50, 17)
        Me.optPOSEBoth.TabIndex = 5
        Me.optPOSEBoth.Text = "Both"
        Me.optPOSEBoth.UseVisualStyleBackColor = True
        '
        'optPOSEPriceOnly
        '
        Me.optPOSEPriceOnly.AutoSize = True
        Me.optPOSEPriceOnly.Location = New System.Drawing.Point(286, 127)
        Me.optPOSEPriceOnly.Name = "optPOSEPriceOnly"
        Me.optPOSEPriceOnly.Size = New System.Drawing.Size(49, 17)
        Me.optPOSEPriceOnly.TabIndex = 4
        Me.optPOSEPriceOnly.TabStop = True
        Me.optPOSEPriceOnly.Text = "Price"
        Me.optPOSEPriceOnly.UseVisualStyleBackColor = True
        '
        'optPOSEQuantityOnly
        '
        Me.optPOSEQuantityOnly.AutoSize = True
        Me.optPOSEQuantityOnly.Location = New System.Drawing.Point(142, 127)
        Me.optPOSEQuantityOnly.Name = "optPOSEQuantityOnly"
        Me.optPOSEQuantityOnly.Size = New System.Drawing.Size(69, 17)
        Me.optPOSEQuantityOnly.TabIndex = 3
        Me.optPOSEQuantityOnly.Text = "Quantity"
        Me.optPOSEQuantityOnly.UseVisualStyleBackColor = True
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(21, 129)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(108, 13)
        Me.Label89.TabIndex = 17
        Me.Label89.Text = "Type of Embedding:"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label88.Location = New System.Drawing.Point(31, 97)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(366, 13)
        Me.Label88.TabIndex = 16
        Me.Label88.Text = "Position inside scanned barcode where item barcode can be matched."
        '
        'nudPOSEBarEnd
        '
        Me.nudPOSEBarEnd.Location = New System.Drawing.Point(401, 74)
        Me.nudPOSEBarEnd.Name = "nudPOSEBarEnd"
        Me.nudPOSEBarEnd.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEBarEnd.TabIndex = 2
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(303, 76)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(92, 13)
        Me.Label87.TabIndex = 15
        Me.Label87.Text = "Ending Position:"
        '
        'nudPOSEBarStart
        '
        Me.nudPOSEBarStart.Location = New System.Drawing.Point(151, 74)
        Me.nudPOSEBarStart.Name = "nudPOSEBarStart"
        Me.nudPOSEBarStart.Size = New System.Drawing.Size(64, 22)
        Me.nudPOSEBarStart.TabIndex = 1
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(21, 76)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(124, 13)
        Me.Label86.TabIndex = 14
        Me.Label86.Text = "Barcode Start Position:"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label85.Location = New System.Drawing.Point(31, 48)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(438, 13)
        Me.Label85.TabIndex = 13
        Me.Label85.Text = "Any scanned barcode beginning with these characters will be treated as embedded."
        '
        'txtPOSEFlag
        '
        Me.txtPOSEFlag.Location = New System.Drawing.Point(151, 25)
        Me.txtPOSEFlag.MaxLength = 50
        Me.txtPOSEFlag.Name = "txtPOSEFlag"
        Me.txtPOSEFlag.Size = New System.Drawing.Size(110, 22)
        Me.txtPOSEFlag.TabIndex = 0
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(21, 28)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(122, 13)
        Me.Label84.TabIndex = 12
        Me.Label84.Text = "Start Characters (Flag):"
        '
        'chkPOSEEnabled
        '
        Me.chkPOSEEnabled.AutoSize = True
        Me.chkPOSEEnabled.Location = New System.Drawing.Point(8, 8)
        Me.chkPOSEEnabled.Name = "chkPOSEEnabled"
        Me.chkPOSEEnabled.Size = New System.Drawing.Size(218, 17)
        Me.chkPOSEEnabled.TabIndex = 0
        Me.chkPOSEEnabled.Text = "Enable Embedded Barcode Capability"
        Me.chkPOSEEnabled.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox102)
        Me.TabPage5.Controls.Add(Me.GroupBox87)
        Me.TabPage5.Controls.Add(Me.GroupBox54)
        Me.TabPage5.Controls.Add(Me.GroupBox25)
        Me.TabPage5.Controls.Add(Me.GroupBox16)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 40)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Size = New System.Drawing.Size(912, 590)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Form Numbers"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox102
        '
        Me.GroupBox102.Controls.Add(Me.nudBM)
        Me.GroupBox102.Controls.Add(Me.Label280)
        Me.GroupBox102.Controls.Add(Me.nudBMImport)
        Me.GroupBox102.Controls.Add(Me.Label281)
        Me.GroupBox102.Location = New System.Drawing.Point(297, 445)
        Me.GroupBox102.Name = "GroupBox102"
        Me.GroupBox102.Size = New System.Drawing.Size(283, 79)
        Me.GroupBox102.TabIndex = 7
        Me.GroupBox102.TabStop = False
        Me.GroupBox102.Text = "Bank Manager"
        '
        'nudBM
        '
        Me.nudBM.Location = New System.Drawing.Point(150, 19)
        Me.nudBM.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudBM.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBM.Name = "nudBM"
        Me.nudBM.Size = New System.Drawing.Size(120, 22)
        Me.nudBM.TabIndex = 0
        Me.nudBM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBM.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label280
        '
        Me.Label280.AutoSize = True
        Me.Label280.Location = New System.Drawing.Point(27, 21)
        Me.Label280.Name = "Label280"
        Me.Label280.Size = New System.Drawing.Size(85, 13)
        Me.Label280.TabIndex = 2
        Me.Label280.Text = "Bank Manager:"
        '
        'nudBMImport
        '
        Me.nudBMImport.Location = New System.Drawing.Point(150, 45)
        Me.nudBMImport.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudBMImport.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBMImport.Name = "nudBMImport"
        Me.nudBMImport.Size = New System.Drawing.Size(120, 22)
        Me.nudBMImport.TabIndex = 1
        Me.nudBMImport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBMImport.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label281
        '
        Me.Label281.AutoSize = True
        Me.Label281.Location = New System.Drawing.Point(27, 47)
        Me.Label281.Name = "Label281"
        Me.Label281.Size = New System.Drawing.Size(122, 13)
        Me.Label281.TabIndex = 3
        Me.Label281.Text = "Bank Manager Import:"
        '
        'GroupBox87
        '
        Me.GroupBox87.Controls.Add(Me.nudMFWIP)
        Me.GroupBox87.Controls.Add(Me.Label249)
        Me.GroupBox87.Controls.Add(Me.nudMFJob)
        Me.GroupBox87.Controls.Add(Me.Label250)
        Me.GroupBox87.Controls.Add(Me.nudMFWorkOrder)
        Me.GroupBox87.Controls.Add(Me.Label251)
        Me.GroupBox87.Location = New System.Drawing.Point(297, 249)
        Me.GroupBox87.Name = "GroupBox87"
        Me.GroupBox87.Size = New System.Drawing.Size(283, 105)
        Me.GroupBox87.TabIndex = 5
        Me.GroupBox87.TabStop = False
        Me.GroupBox87.Text = "Manufacturing"
        '
        'nudMFWIP
        '
        Me.nudMFWIP.Location = New System.Drawing.Point(150, 71)
        Me.nudMFWIP.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudMFWIP.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMFWIP.Name = "nudMFWIP"
        Me.nudMFWIP.Size = New System.Drawing.Size(120, 22)
        Me.nudMFWIP.TabIndex = 2
        Me.nudMFWIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMFWIP.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(27, 73)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(98, 13)
        Me.Label249.TabIndex = 5
        Me.Label249.Text = "Work In Progress:"
        '
        'nudMFJob
        '
        Me.nudMFJob.Location = New System.Drawing.Point(150, 45)
        Me.nudMFJob.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudMFJob.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMFJob.Name = "nudMFJob"
        Me.nudMFJob.Size = New System.Drawing.Size(120, 22)
        Me.nudMFJob.TabIndex = 1
        Me.nudMFJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMFJob.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(27, 47)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(33, 13)
        Me.Label250.TabIndex = 4
        Me.Label250.Text = "Jobs:"
        '
        'nudMFWorkOrder
        '
        Me.nudMFWorkOrder.Location = New System.Drawing.Point(150, 19)
        Me.nudMFWorkOrder.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudMFWorkOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMFWorkOrder.Name = "nudMFWorkOrder"
        Me.nudMFWorkOrder.Size = New System.Drawing.Size(120, 22)
        Me.nudMFWorkOrder.TabIndex = 0
        Me.nudMFWorkOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMFWorkOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(27, 21)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(76, 13)
        Me.Label251.TabIndex = 3
        Me.Label251.Text = "Works Order:"
        '
        'GroupBox54
        '
        Me.GroupBox54.Controls.Add(Me.nudInvWorkOrder)
        Me.GroupBox54.Controls.Add(Me.Label252)
        Me.GroupBox54.Controls.Add(Me.nudProductionSchedule)
        Me.GroupBox54.Controls.Add(Me.Label237)
        Me.GroupBox54.Location = New System.Drawing.Point(297, 360)
        Me.GroupBox54.Name = "GroupBox54"
        Me.GroupBox54.Size = New System.Drawing.Size(283, 79)
        Me.GroupBox54.TabIndex = 6
        Me.GroupBox54.TabStop = False
        Me.GroupBox54.Text = "Inventory"
        '
        'nudInvWorkOrder
        '
        Me.nudInvWorkOrder.Location = New System.Drawing.Point(150, 19)
        Me.nudInvWorkOrder.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudInvWorkOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInvWorkOrder.Name = "nudInvWorkOrder"
        Me.nudInvWorkOrder.Size = New System.Drawing.Size(120, 22)
        Me.nudInvWorkOrder.TabIndex = 0
        Me.nudInvWorkOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInvWorkOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label252
        '
        Me.Label252.AutoSize = True
        Me.Label252.Location = New System.Drawing.Point(27, 21)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(76, 13)
        Me.Label252.TabIndex = 2
        Me.Label252.Text = "Works Order:"
        '
        'nudProductionSchedule
        '
        Me.nudProductionSchedule.Location = New System.Drawing.Point(150, 45)
        Me.nudProductionSchedule.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudProductionSchedule.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudProductionSchedule.Name = "nudProductionSchedule"
        Me.nudProductionSchedule.Size = New System.Drawing.Size(120, 22)
        Me.nudProductionSchedule.TabIndex = 1
        Me.nudProductionSchedule.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudProductionSchedule.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(27, 47)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(117, 13)
        Me.Label237.TabIndex = 3
        Me.Label237.Text = "Production Schedule:"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.nudMS)
        Me.GroupBox25.Controls.Add(Me.Label165)
        Me.GroupBox25.Controls.Add(Me.nudSH)
        Me.GroupBox25.Controls.Add(Me.Label164)
        Me.GroupBox25.Controls.Add(Me.nudTK)
        Me.GroupBox25.Controls.Add(Me.Label163)
        Me.GroupBox25.Location = New System.Drawing.Point(297, 128)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(283, 115)
        Me.GroupBox25.TabIndex = 4
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Warehouse"
        '
        'nudMS
        '
        Me.nudMS.Location = New System.Drawing.Point(150, 71)
        Me.nudMS.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudMS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMS.Name = "nudMS"
        Me.nudMS.Size = New System.Drawing.Size(120, 22)
        Me.nudMS.TabIndex = 2
        Me.nudMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMS.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(27, 73)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(102, 13)
        Me.Label165.TabIndex = 5
        Me.Label165.Text = "Master Shipments:"
        '
        'nudSH
        '
        Me.nudSH.Location = New System.Drawing.Point(150, 45)
        Me.nudSH.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudSH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSH.Name = "nudSH"
        Me.nudSH.Size = New System.Drawing.Size(120, 22)
        Me.nudSH.TabIndex = 1
        Me.nudSH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(27, 47)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(64, 13)
        Me.Label164.TabIndex = 4
        Me.Label164.Text = "Shipments:"
        '
        'nudTK
        '
        Me.nudTK.Location = New System.Drawing.Point(150, 19)
        Me.nudTK.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudTK.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTK.Name = "nudTK"
        Me.nudTK.Size = New System.Drawing.Size(120, 22)
        Me.nudTK.TabIndex = 0
        Me.nudTK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTK.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(27, 21)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(67, 13)
        Me.Label163.TabIndex = 3
        Me.Label163.Text = "Pick Tickets:"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label69)
        Me.GroupBox16.Controls.Add(Me.nudJournalJE)
        Me.GroupBox16.Location = New System.Drawing.Point(297, 8)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(283, 54)
        Me.GroupBox16.TabIndex = 2
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "General Ledger"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(24, 21)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(96, 13)
        Me.Label69.TabIndex = 1
        Me.Label69.Text = "Journal Entry (JE):"
        '
        'nudJournalJE
        '
        Me.nudJournalJE.Location = New System.Drawing.Point(150, 19)
        Me.nudJournalJE.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudJournalJE.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJournalJE.Name = "nudJournalJE"
        Me.nudJournalJE.Size = New System.Drawing.Size(120, 22)
        Me.nudJournalJE.TabIndex = 0
        Me.nudJournalJE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJournalJE.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label67)
        Me.GroupBox7.Controls.Add(Me.nudDepositSlip)
        Me.GroupBox7.Location = New System.Drawing.Point(297, 68)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(283, 54)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Bank"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(24, 21)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(72, 13)
        Me.Label67.TabIndex = 1
        Me.Label67.Text = "Deposit Slip:"
        '
        'nudDepositSlip
        '
        Me.nudDepositSlip.Location = New System.Drawing.Point(150, 19)
        Me.nudDepositSlip.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudDepositSlip.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDepositSlip.Name = "nudDepositSlip"
        Me.nudDepositSlip.Size = New System.Drawing.Size(120, 22)
        Me.nudDepositSlip.TabIndex = 0
        Me.nudDepositSlip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDepositSlip.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(837, 593)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(166, 13)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Next Numbers to Use on Forms"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.nudPurchaseReorder)
        Me.GroupBox6.Controls.Add(Me.Label273)
        Me.GroupBox6.Controls.Add(Me.nudPayments)
        Me.GroupBox6.Controls.Add(Me.Label271)
        Me.GroupBox6.Controls.Add(Me.nudGRV)
        Me.GroupBox6.Controls.Add(Me.Label64)
        Me.GroupBox6.Controls.Add(Me.nudBulkRFQ)
        Me.GroupBox6.Controls.Add(Me.Label236)
        Me.GroupBox6.Controls.Add(Me.nudRequisition)
        Me.GroupBox6.Controls.Add(Me.Label74)
        Me.GroupBox6.Controls.Add(Me.nudDebitNotes)
        Me.GroupBox6.Controls.Add(Me.Label71)
        Me.GroupBox6.Controls.Add(Me.nudPurchaseInvoices)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.nudPurchaseOrders)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(283, 235)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Payables:"
        '
        'nudPurchaseReorder
        '
        Me.nudPurchaseReorder.Location = New System.Drawing.Point(149, 201)
        Me.nudPurchaseReorder.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchaseReorder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPurchaseReorder.Name = "nudPurchaseReorder"
        Me.nudPurchaseReorder.Size = New System.Drawing.Size(120, 22)
        Me.nudPurchaseReorder.TabIndex = 7
        Me.nudPurchaseReorder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseReorder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label273
        '
        Me.Label273.AutoSize = True
        Me.Label273.Location = New System.Drawing.Point(26, 203)
        Me.Label273.Name = "Label273"
        Me.Label273.Size = New System.Drawing.Size(100, 13)
        Me.Label273.TabIndex = 15
        Me.Label273.Text = "Purchase Reorder:"
        '
        'nudPayments
        '
        Me.nudPayments.Location = New System.Drawing.Point(149, 175)
        Me.nudPayments.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPayments.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPayments.Name = "nudPayments"
        Me.nudPayments.Size = New System.Drawing.Size(120, 22)
        Me.nudPayments.TabIndex = 6
        Me.nudPayments.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayments.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label271
        '
        Me.Label271.AutoSize = True
        Me.Label271.Location = New System.Drawing.Point(26, 177)
        Me.Label271.Name = "Label271"
        Me.Label271.Size = New System.Drawing.Size(58, 13)
        Me.Label271.TabIndex = 14
        Me.Label271.Text = "Payments:"
        '
        'nudGRV
        '
        Me.nudGRV.Location = New System.Drawing.Point(149, 97)
        Me.nudGRV.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudGRV.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGRV.Name = "nudGRV"
        Me.nudGRV.Size = New System.Drawing.Size(120, 22)
        Me.nudGRV.TabIndex = 3
        Me.nudGRV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGRV.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(26, 99)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(90, 13)
        Me.Label64.TabIndex = 11
        Me.Label64.Text = "Receiving (GRV):"
        '
        'nudBulkRFQ
        '
        Me.nudBulkRFQ.Location = New System.Drawing.Point(149, 19)
        Me.nudBulkRFQ.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudBulkRFQ.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBulkRFQ.Name = "nudBulkRFQ"
        Me.nudBulkRFQ.Size = New System.Drawing.Size(120, 22)
        Me.nudBulkRFQ.TabIndex = 0
        Me.nudBulkRFQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBulkRFQ.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(26, 21)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(65, 13)
        Me.Label236.TabIndex = 8
        Me.Label236.Text = "Bulk RFQ's:"
        '
        'nudRequisition
        '
        Me.nudRequisition.Location = New System.Drawing.Point(149, 45)
        Me.nudRequisition.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudRequisition.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRequisition.Name = "nudRequisition"
        Me.nudRequisition.Size = New System.Drawing.Size(120, 22)
        Me.nudRequisition.TabIndex = 1
        Me.nudRequisition.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRequisition.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(26, 47)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(69, 13)
        Me.Label74.TabIndex = 9
        Me.Label74.Text = "Requisition:"
        '
        'nudDebitNotes
        '
        Me.nudDebitNotes.Location = New System.Drawing.Point(149, 149)
        Me.nudDebitNotes.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudDebitNotes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDebitNotes.Name = "nudDebitNotes"
        Me.nudDebitNotes.Size = New System.Drawing.Size(120, 22)
        Me.nudDebitNotes.TabIndex = 5
        Me.nudDebitNotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDebitNotes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(26, 151)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(71, 13)
        Me.Label71.TabIndex = 13
        Me.Label71.Text = "Debit Notes:"
        '
        'nudPurchaseInvoices
        '
        Me.nudPurchaseInvoices.Location = New System.Drawing.Point(149, 123)
        Me.nudPurchaseInvoices.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchaseInvoices.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPurchaseInvoices.Name = "nudPurchaseInvoices"
        Me.nudPurchaseInvoices.Size = New System.Drawing.Size(120, 22)
        Me.nudPurchaseInvoices.TabIndex = 4
        Me.nudPurchaseInvoices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseInvoices.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(26, 73)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(94, 13)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Purchase Orders:"
        '
        'nudPurchaseOrders
        '
        Me.nudPurchaseOrders.Location = New System.Drawing.Point(149, 71)
        Me.nudPurchaseOrders.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchaseOrders.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPurchaseOrders.Name = "nudPurchaseOrders"
        Me.nudPurchaseOrders.Size = New System.Drawing.Size(120, 22)
        Me.nudPurchaseOrders.TabIndex = 2
        Me.nudPurchaseOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseOrders.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(26, 125)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 13)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Purchase Invoices:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.nudContractBilling)
        Me.GroupBox5.Controls.Add(Me.Label272)
        Me.GroupBox5.Controls.Add(Me.Label242)
        Me.GroupBox5.Controls.Add(Me.nudDeliveryAdvice)
        Me.GroupBox5.Controls.Add(Me.nudCreditRequest)
        Me.GroupBox5.Controls.Add(Me.Label188)
        Me.GroupBox5.Controls.Add(Me.Label115)
        Me.GroupBox5.Controls.Add(Me.nudQuoteSys)
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.nudCreditNotes)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.nudReceipts)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.nudInvoices)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.nudSalesOrders)
        Me.GroupBox5.Controls.Add(Me.nudQuotes)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 249)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(283, 275)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Receivables:"
        '
        'nudContractBilling
        '
        Me.nudContractBilling.Location = New System.Drawing.Point(150, 227)
        Me.nudContractBilling.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudContractBilling.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudContractBilling.Name = "nudContractBilling"
        Me.nudContractBilling.Size = New System.Drawing.Size(120, 22)
        Me.nudContractBilling.TabIndex = 8
        Me.nudContractBilling.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudContractBilling.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label272
        '
        Me.Label272.AutoSize = True
        Me.Label272.Location = New System.Drawing.Point(24, 229)
        Me.Label272.Name = "Label272"
        Me.Label272.Size = New System.Drawing.Size(90, 13)
        Me.Label272.TabIndex = 17
        Me.Label272.Text = "Contract Billing:"
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(24, 73)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(86, 13)
        Me.Label242.TabIndex = 11
        Me.Label242.Text = "Delivery Advice:"
        '
        'nudDeliveryAdvice
        '
        Me.nudDeliveryAdvice.Location = New System.Drawing.Point(150, 71)
        Me.nudDeliveryAdvice.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudDeliveryAdvice.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDeliveryAdvice.Name = "nudDeliveryAdvice"
        Me.nudDeliveryAdvice.Size = New System.Drawing.Size(120, 22)
        Me.nudDeliveryAdvice.TabIndex = 2
        Me.nudDeliveryAdvice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDeliveryAdvice.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudCreditRequest
        '
        Me.nudCreditRequest.Location = New System.Drawing.Point(150, 201)
        Me.nudCreditRequest.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudCreditRequest.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCreditRequest.Name = "nudCreditRequest"
        Me.nudCreditRequest.Size = New System.Drawing.Size(120, 22)
        Me.nudCreditRequest.TabIndex = 7
        Me.nudCreditRequest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditRequest.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(24, 203)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(86, 13)
        Me.Label188.TabIndex = 16
        Me.Label188.Text = "Credit Request:"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(24, 177)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(99, 13)
        Me.Label115.TabIndex = 15
        Me.Label115.Text = "Freehand Quotes:"
        '
        'nudQuoteSys
        '
        Me.nudQuoteSys.Location = New System.Drawing.Point(150, 175)
        Me.nudQuoteSys.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudQuoteSys.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudQuoteSys.Name = "nudQuoteSys"
        Me.nudQuoteSys.Size = New System.Drawing.Size(120, 22)
        Me.nudQuoteSys.TabIndex = 6
        Me.nudQuoteSys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudQuoteSys.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(24, 125)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(74, 13)
        Me.Label70.TabIndex = 13
        Me.Label70.Text = "Credit Notes:"
        '
        'nudCreditNotes
        '
        Me.nudCreditNotes.Location = New System.Drawing.Point(150, 123)
        Me.nudCreditNotes.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudCreditNotes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCreditNotes.Name = "nudCreditNotes"
        Me.nudCreditNotes.Size = New System.Drawing.Size(120, 22)
        Me.nudCreditNotes.TabIndex = 4
        Me.nudCreditNotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditNotes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(24, 151)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 13)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "Receipts:"
        '
        'nudReceipts
        '
        Me.nudReceipts.Location = New System.Drawing.Point(150, 149)
        Me.nudReceipts.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudReceipts.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudReceipts.Name = "nudReceipts"
        Me.nudReceipts.Size = New System.Drawing.Size(120, 22)
        Me.nudReceipts.TabIndex = 5
        Me.nudReceipts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudReceipts.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(24, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Invoices:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(24, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 13)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Sales Orders:"
        '
        'nudInvoices
        '
        Me.nudInvoices.Location = New System.Drawing.Point(150, 97)
        Me.nudInvoices.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudInvoices.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInvoices.Name = "nudInvoices"
        Me.nudInvoices.Size = New System.Drawing.Size(120, 22)
        Me.nudInvoices.TabIndex = 3
        Me.nudInvoices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInvoices.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(24, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(47, 13)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "Quotes:"
        '
        'nudSalesOrders
        '
        Me.nudSalesOrders.Location = New System.Drawing.Point(150, 45)
        Me.nudSalesOrders.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudSalesOrders.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSalesOrders.Name = "nudSalesOrders"
        Me.nudSalesOrders.Size = New System.Drawing.Size(120, 22)
        Me.nudSalesOrders.TabIndex = 1
        Me.nudSalesOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSalesOrders.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudQuotes
        '
        Me.nudQuotes.Location = New System.Drawing.Point(150, 19)
        Me.nudQuotes.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudQuotes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudQuotes.Name = "nudQuotes"
        Me.nudQuotes.Size = New System.Drawing.Size(120, 22)
        Me.nudQuotes.TabIndex = 0
        Me.nudQuotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudQuotes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.gbxDirect)
        Me.TabPage10.Controls.Add(Me.gbxOutlook)
        Me.TabPage10.Controls.Add(Me.optSendMailDirect)
        Me.TabPage10.Controls.Add(Me.GroupBox1)
        Me.TabPage10.Controls.Add(Me.optSendMailOutlook)
        Me.TabPage10.Location = New System.Drawing.Point(4, 40)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage10.Size = New System.Drawing.Size(912, 590)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Email"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'gbxDirect
        '
        Me.gbxDirect.Controls.Add(Me.Label133)
        Me.gbxDirect.Controls.Add(Me.nudEmailSMTPPort)
        Me.gbxDirect.Controls.Add(Me.chkEmailSMTPEnableSSL)
        Me.gbxDirect.Controls.Add(Me.cmdTest)
        Me.gbxDirect.Controls.Add(Me.txtEmailPwd)
        Me.gbxDirect.Controls.Add(Me.Label79)
        Me.gbxDirect.Controls.Add(Me.txtEmailUser)
        Me.gbxDirect.Controls.Add(Me.Label80)
        Me.gbxDirect.Controls.Add(Me.chkAuthenticate)
        Me.gbxDirect.Controls.Add(Me.txtEmailSMTPServer)
        Me.gbxDirect.Controls.Add(Me.Label81)
        Me.gbxDirect.Controls.Add(Me.Label82)
        Me.gbxDirect.Controls.Add(Me.txtEmailFrom)
        Me.gbxDirect.Controls.Add(Me.Label77)
        Me.gbxDirect.Controls.Add(Me.Label78)
        Me.gbxDirect.Enabled = False
        Me.gbxDirect.Location = New System.Drawing.Point(21, 133)
        Me.gbxDirect.Name = "gbxDirect"
        Me.gbxDirect.Size = New System.Drawing.Size(730, 220)
        Me.gbxDirect.TabIndex = 3
        Me.gbxDirect.TabStop = False
        Me.gbxDirect.Text = "Direct Settings"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(89, 193)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(75, 13)
        Me.Label133.TabIndex = 14
        Me.Label133.Text = "Port Number:"
        '
        'nudEmailSMTPPort
        '
        Me.nudEmailSMTPPort.Enabled = False
        Me.nudEmailSMTPPort.Location = New System.Drawing.Point(164, 191)
        Me.nudEmailSMTPPort.Maximum = New Decimal(New Integer() {20000000, 0, 0, 0})
        Me.nudEmailSMTPPort.Name = "nudEmailSMTPPort"
        Me.nudEmailSMTPPort.Size = New System.Drawing.Size(82, 22)
        Me.nudEmailSMTPPort.TabIndex = 13
        Me.nudEmailSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudEmailSMTPPort.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'chkEmailSMTPEnableSSL
        '
        Me.chkEmailSMTPEnableSSL.AutoSize = True
        Me.chkEmailSMTPEnableSSL.Location = New System.Drawing.Point(92, 168)
        Me.chkEmailSMTPEnableSSL.Name = "chkEmailSMTPEnableSSL"
        Me.chkEmailSMTPEnableSSL.Size = New System.Drawing.Size(81, 17)
        Me.chkEmailSMTPEnableSSL.TabIndex = 12
        Me.chkEmailSMTPEnableSSL.Text = "Enable SSL"
        Me.chkEmailSMTPEnableSSL.UseVisualStyleBackColor = True
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(410, 188)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(102, 23)
        Me.cmdTest.TabIndex = 11
        Me.cmdTest.Text = "Test Settings"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'txtEmailPwd
        '
        Me.txtEmailPwd.Enabled = False
        Me.txtEmailPwd.Location = New System.Drawing.Point(164, 129)
        Me.txtEmailPwd.Name = "txtEmailPwd"
        Me.txtEmailPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPwd.Size = New System.Drawing.Size(218, 22)
        Me.txtEmailPwd.TabIndex = 4
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(89, 132)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(59, 13)
        Me.Label79.TabIndex = 8
        Me.Label79.Text = "Password:"
        '
        'txtEmailUser
        '
        Me.txtEmailUser.Enabled = False
        Me.txtEmailUser.Location = New System.Drawing.Point(164, 103)
        Me.txtEmailUser.Name = "txtEmailUser"
        Me.txtEmailUser.Size = New System.Drawing.Size(218, 22)
        Me.txtEmailUser.TabIndex = 3
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(89, 106)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(33, 13)
        Me.Label80.TabIndex = 7
        Me.Label80.Text = "User:"
        '
        'chkAuthenticate
        '
        Me.chkAuthenticate.AutoSize = True
        Me.chkAuthenticate.Location = New System.Drawing.Point(92, 78)
        Me.chkAuthenticate.Name = "chkAuthenticate"
        Me.chkAuthenticate.Size = New System.Drawing.Size(233, 17)
        Me.chkAuthenticate.TabIndex = 2
        Me.chkAuthenticate.Text = "My SMTP Server Requires Authentication"
        Me.chkAuthenticate.UseVisualStyleBackColor = True
        '
        'txtEmailSMTPServer
        '
        Me.txtEmailSMTPServer.Location = New System.Drawing.Point(92, 50)
        Me.txtEmailSMTPServer.Name = "txtEmailSMTPServer"
        Me.txtEmailSMTPServer.Size = New System.Drawing.Size(290, 22)
        Me.txtEmailSMTPServer.TabIndex = 1
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(407, 53)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(116, 13)
        Me.Label81.TabIndex = 10
        Me.Label81.Text = "(smtp.yourhost.co.za)"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 53)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(71, 13)
        Me.Label82.TabIndex = 6
        Me.Label82.Text = "SMTP Server:"
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.Location = New System.Drawing.Point(92, 24)
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.Size = New System.Drawing.Size(290, 22)
        Me.txtEmailFrom.TabIndex = 0
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(407, 27)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(109, 13)
        Me.Label77.TabIndex = 9
        Me.Label77.Text = "(your email address)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(12, 27)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(66, 13)
        Me.Label78.TabIndex = 5
        Me.Label78.Text = "Email From:"
        '
        'gbxOutlook
        '
        Me.gbxOutlook.Controls.Add(Me.optPreviewFirst)
        Me.gbxOutlook.Controls.Add(Me.optNoPreview)
        Me.gbxOutlook.Location = New System.Drawing.Point(21, 31)
        Me.gbxOutlook.Name = "gbxOutlook"
        Me.gbxOutlook.Size = New System.Drawing.Size(382, 71)
        Me.gbxOutlook.TabIndex = 1
        Me.gbxOutlook.TabStop = False
        Me.gbxOutlook.Text = "Outlook Options"
        '
        'optPreviewFirst
        '
        Me.optPreviewFirst.AutoSize = True
        Me.optPreviewFirst.Checked = True
        Me.optPreviewFirst.Location = New System.Drawing.Point(15, 42)
        Me.optPreviewFirst.Name = "optPreviewFirst"
        Me.optPreviewFirst.Size = New System.Drawing.Size(89, 17)
        Me.optPreviewFirst.TabIndex = 1
        Me.optPreviewFirst.TabStop = True
        Me.optPreviewFirst.Text = "Preview First"
        Me.optPreviewFirst.UseVisualStyleBackColor = True
        '
        'optNoPreview
        '
        Me.optNoPreview.AutoSize = True
        Me.optNoPreview.Location = New System.Drawing.Point(15, 19)
        Me.optNoPreview.Name = "optNoPreview"
        Me.optNoPreview.Size = New System.Drawing.Size(173, 17)
        Me.optNoPreview.TabIndex = 0
        Me.optNoPreview.Text = "No Preview (Warning Dialog)"
        Me.optNoPreview.UseVisualStyleBackColor = True
        '
        'optSendMailDirect
        '
        Me.optSendMailDirect.AutoSize = True
        Me.optSendMailDirect.Location = New System.Drawing.Point(8, 110)
        Me.optSendMailDirect.Name = "optSendMailDirect"
        Me.optSendMailDirect.Size = New System.Drawing.Size(182, 17)
        Me.optSendMailDirect.TabIndex = 2
        Me.optSendMailDirect.Text = "Send Mail Direct to Mail Server"
        Me.optSendMailDirect.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAddSignature)
        Me.GroupBox1.Controls.Add(Me.chkEmailHighPriority)
        Me.GroupBox1.Controls.Add(Me.chkEmailReadReceipt)
        Me.GroupBox1.Location = New System.Drawing.Point(409, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(342, 71)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Email Handling Options"
        '
        'chkAddSignature
        '
        Me.chkAddSignature.AutoSize = True

    End Sub

End Class
End Namespace
