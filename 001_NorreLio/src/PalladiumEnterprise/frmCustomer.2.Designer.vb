Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomer))
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(21, 13)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(56, 13)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Tax Code:"
        Me.chkWithHoldTax.AutoSize = True
        Me.chkWithHoldTax.Location = New System.Drawing.Point(153, 5)
        Me.chkWithHoldTax.Name = "chkWithHoldTax"
        Me.chkWithHoldTax.Size = New System.Drawing.Size(15, 14)
        Me.chkWithHoldTax.TabIndex = 36
        Me.chkWithHoldTax.UseVisualStyleBackColor = True
        Me.lblTaxReq.AutoSize = True
        Me.lblTaxReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxReq.ForeColor = System.Drawing.Color.Red
        Me.lblTaxReq.Location = New System.Drawing.Point(4, 20)
        Me.lblTaxReq.Name = "lblTaxReq"
        Me.lblTaxReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTaxReq.TabIndex = 0
        Me.lblTaxReq.Text = "*"
        Me.lblTaxReq.Visible = False
        Me.cmdRemove.Location = New System.Drawing.Point(239, 77)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(61, 23)
        Me.cmdRemove.TabIndex = 7
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        Me.cmdAdd.Location = New System.Drawing.Point(239, 48)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(61, 23)
        Me.cmdAdd.TabIndex = 6
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(14, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Exemptions:"
        Me.lstExempt.FormattingEnabled = True
        Me.lstExempt.Location = New System.Drawing.Point(113, 44)
        Me.lstExempt.Name = "lstExempt"
        Me.lstExempt.Size = New System.Drawing.Size(120, 95)
        Me.lstExempt.TabIndex = 5
        Me.cboTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeHidden.FormattingEnabled = True
        Me.cboTaxCodeHidden.Location = New System.Drawing.Point(359, 17)
        Me.cboTaxCodeHidden.Name = "cboTaxCodeHidden"
        Me.cboTaxCodeHidden.Size = New System.Drawing.Size(149, 21)
        Me.cboTaxCodeHidden.TabIndex = 3
        Me.cboTaxCodeHidden.Visible = False
        Me.cboTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCode.FormattingEnabled = True
        Me.cboTaxCode.Location = New System.Drawing.Point(113, 17)
        Me.cboTaxCode.Name = "cboTaxCode"
        Me.cboTaxCode.Size = New System.Drawing.Size(240, 21)
        Me.cboTaxCode.TabIndex = 2
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Default Tax Code:"
        Me.tpgHistory.Controls.Add(Me.lblForeign)
        Me.tpgHistory.Controls.Add(Me.nudHistoryAmountF)
        Me.tpgHistory.Controls.Add(Me.lblTotalF)
        Me.tpgHistory.Controls.Add(Me.cmdDeleteHistory)
        Me.tpgHistory.Controls.Add(Me.cmdAddHistory)
        Me.tpgHistory.Controls.Add(Me.Label24)
        Me.tpgHistory.Controls.Add(Me.nudHistoryAmount)
        Me.tpgHistory.Controls.Add(Me.Label25)
        Me.tpgHistory.Controls.Add(Me.dtpDate)
        Me.tpgHistory.Controls.Add(Me.txtInvNumber)
        Me.tpgHistory.Controls.Add(Me.Label26)
        Me.tpgHistory.Controls.Add(Me.lblTotal)
        Me.tpgHistory.Controls.Add(Me.Label23)
        Me.tpgHistory.Controls.Add(Me.lvwSalesHistory)
        Me.tpgHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpgHistory.Name = "tpgHistory"
        Me.tpgHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHistory.Size = New System.Drawing.Size(1232, 475)
        Me.tpgHistory.TabIndex = 5
        Me.tpgHistory.Text = "History"
        Me.tpgHistory.UseVisualStyleBackColor = True
        Me.lblForeign.AutoSize = True
        Me.lblForeign.Location = New System.Drawing.Point(13, 97)
        Me.lblForeign.Name = "lblForeign"
        Me.lblForeign.Size = New System.Drawing.Size(50, 13)
        Me.lblForeign.TabIndex = 6
        Me.lblForeign.Text = "Foreign:"
        Me.nudHistoryAmountF.DecimalPlaces = 2
        Me.nudHistoryAmountF.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudHistoryAmountF.Location = New System.Drawing.Point(74, 95)
        Me.nudHistoryAmountF.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudHistoryAmountF.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudHistoryAmountF.Name = "nudHistoryAmountF"
        Me.nudHistoryAmountF.Size = New System.Drawing.Size(153, 22)
        Me.nudHistoryAmountF.TabIndex = 7
        Me.nudHistoryAmountF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHistoryAmountF.ThousandsSeparator = True
        Me.lblTotalF.Location = New System.Drawing.Point(492, 317)
        Me.lblTotalF.Name = "lblTotalF"
        Me.lblTotalF.Size = New System.Drawing.Size(116, 13)
        Me.lblTotalF.TabIndex = 9
        Me.lblTotalF.Text = "0.00"
        Me.lblTotalF.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.cmdDeleteHistory.Location = New System.Drawing.Point(170, 121)
        Me.cmdDeleteHistory.Name = "cmdDeleteHistory"
        Me.cmdDeleteHistory.Size = New System.Drawing.Size(57, 23)
        Me.cmdDeleteHistory.TabIndex = 9
        Me.cmdDeleteHistory.Text = "Delete"
        Me.cmdDeleteHistory.UseVisualStyleBackColor = True
        Me.cmdAddHistory.Location = New System.Drawing.Point(107, 121)
        Me.cmdAddHistory.Name = "cmdAddHistory"
        Me.cmdAddHistory.Size = New System.Drawing.Size(57, 23)
        Me.cmdAddHistory.TabIndex = 8
        Me.cmdAddHistory.Text = "Add"
        Me.cmdAddHistory.UseVisualStyleBackColor = True
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 71)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Amount:"
        Me.nudHistoryAmount.DecimalPlaces = 2
        Me.nudHistoryAmount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudHistoryAmount.Location = New System.Drawing.Point(74, 69)
        Me.nudHistoryAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudHistoryAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudHistoryAmount.Name = "nudHistoryAmount"
        Me.nudHistoryAmount.Size = New System.Drawing.Size(153, 22)
        Me.nudHistoryAmount.TabIndex = 5
        Me.nudHistoryAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHistoryAmount.ThousandsSeparator = True
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 47)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(34, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Date:"
        Me.dtpDate.Location = New System.Drawing.Point(74, 43)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(153, 22)
        Me.dtpDate.TabIndex = 3
        Me.txtInvNumber.Location = New System.Drawing.Point(74, 17)
        Me.txtInvNumber.MaxLength = 50
        Me.txtInvNumber.Name = "txtInvNumber"
        Me.txtInvNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtInvNumber.TabIndex = 1
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Invoice #:"
        Me.lblTotal.Location = New System.Drawing.Point(350, 317)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(136, 13)
        Me.lblTotal.TabIndex = 8
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(304, 317)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(35, 13)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "Total:"
        Me.lvwSalesHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader14})
        Me.lvwSalesHistory.FullRowSelect = True
        Me.lvwSalesHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSalesHistory.HideSelection = False
        Me.lvwSalesHistory.Location = New System.Drawing.Point(233, 17)
        Me.lvwSalesHistory.MultiSelect = False
        Me.lvwSalesHistory.Name = "lvwSalesHistory"
        Me.lvwSalesHistory.ShowGroups = False
        Me.lvwSalesHistory.Size = New System.Drawing.Size(424, 297)
        Me.lvwSalesHistory.TabIndex = 10
        Me.lvwSalesHistory.UseCompatibleStateImageBehavior = False
        Me.lvwSalesHistory.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "Invoice"
        Me.ColumnHeader1.Width = 100
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 90
        Me.ColumnHeader3.Text = "Amount"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        Me.ColumnHeader14.Text = "Foreign Amt"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 100
        Me.TabPage4.Controls.Add(Me.chkField16)
        Me.TabPage4.Controls.Add(Me.chkField15)
        Me.TabPage4.Controls.Add(Me.chkField14)
        Me.TabPage4.Controls.Add(Me.chkField13)
        Me.TabPage4.Controls.Add(Me.chkField18)
        Me.TabPage4.Controls.Add(Me.chkField17)
        Me.TabPage4.Controls.Add(Me.lblField18)
        Me.TabPage4.Controls.Add(Me.lblField17)
        Me.TabPage4.Controls.Add(Me.lblField16)
        Me.TabPage4.Controls.Add(Me.lblField15)
        Me.TabPage4.Controls.Add(Me.lblField13)
        Me.TabPage4.Controls.Add(Me.lblField14)
        Me.TabPage4.Controls.Add(Me.txtField12)
        Me.TabPage4.Controls.Add(Me.txtField7)
        Me.TabPage4.Controls.Add(Me.lblField12)
        Me.TabPage4.Controls.Add(Me.lblField7)
        Me.TabPage4.Controls.Add(Me.txtField11)
        Me.TabPage4.Controls.Add(Me.lblField8)
        Me.TabPage4.Controls.Add(Me.lblField11)
        Me.TabPage4.Controls.Add(Me.txtField8)
        Me.TabPage4.Controls.Add(Me.txtField10)
        Me.TabPage4.Controls.Add(Me.lblField9)
        Me.TabPage4.Controls.Add(Me.lblField10)
        Me.TabPage4.Controls.Add(Me.txtField9)
        Me.TabPage4.Controls.Add(Me.txtField6)
        Me.TabPage4.Controls.Add(Me.txtField1)
        Me.TabPage4.Controls.Add(Me.lblField6)
        Me.TabPage4.Controls.Add(Me.lblField1)
        Me.TabPage4.Controls.Add(Me.txtField5)
        Me.TabPage4.Controls.Add(Me.lblField2)
        Me.TabPage4.Controls.Add(Me.lblField5)
        Me.TabPage4.Controls.Add(Me.txtField2)
        Me.TabPage4.Controls.Add(Me.txtField4)
        Me.TabPage4.Controls.Add(Me.lblField3)
        Me.TabPage4.Controls.Add(Me.lblField4)
        Me.TabPage4.Controls.Add(Me.txtField3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1232, 475)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Optional Fields"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.chkField16.AutoSize = True
        Me.chkField16.Location = New System.Drawing.Point(480, 176)
        Me.chkField16.Name = "chkField16"
        Me.chkField16.Size = New System.Drawing.Size(15, 14)
        Me.chkField16.TabIndex = 15
        Me.chkField16.UseVisualStyleBackColor = True
        Me.chkField15.AutoSize = True
        Me.chkField15.Location = New System.Drawing.Point(480, 150)
        Me.chkField15.Name = "chkField15"
        Me.chkField15.Size = New System.Drawing.Size(15, 14)
        Me.chkField15.TabIndex = 14
        Me.chkField15.UseVisualStyleBackColor = True
        Me.chkField14.AutoSize = True
        Me.chkField14.Location = New System.Drawing.Point(480, 124)
        Me.chkField14.Name = "chkField14"
        Me.chkField14.Size = New System.Drawing.Size(15, 14)
        Me.chkField14.TabIndex = 13
        Me.chkField14.UseVisualStyleBackColor = True
        Me.chkField13.AutoSize = True
        Me.chkField13.Location = New System.Drawing.Point(480, 98)
        Me.chkField13.Name = "chkField13"
        Me.chkField13.Size = New System.Drawing.Size(15, 14)
        Me.chkField13.TabIndex = 12
        Me.chkField13.UseVisualStyleBackColor = True
        Me.chkField18.AutoSize = True
        Me.chkField18.Location = New System.Drawing.Point(480, 228)
        Me.chkField18.Name = "chkField18"
        Me.chkField18.Size = New System.Drawing.Size(15, 14)
        Me.chkField18.TabIndex = 17
        Me.chkField18.UseVisualStyleBackColor = True
        Me.chkField17.AutoSize = True
        Me.chkField17.Location = New System.Drawing.Point(480, 202)
        Me.chkField17.Name = "chkField17"
        Me.chkField17.Size = New System.Drawing.Size(15, 14)
        Me.chkField17.TabIndex = 16
        Me.chkField17.UseVisualStyleBackColor = True
        Me.lblField18.AutoSize = True
        Me.lblField18.Location = New System.Drawing.Point(356, 227)
        Me.lblField18.Name = "lblField18"
        Me.lblField18.Size = New System.Drawing.Size(50, 13)
        Me.lblField18.TabIndex = 35
        Me.lblField18.Text = "Field 18:"
        Me.lblField17.AutoSize = True
        Me.lblField17.Location = New System.Drawing.Point(356, 201)
        Me.lblField17.Name = "lblField17"
        Me.lblField17.Size = New System.Drawing.Size(50, 13)
        Me.lblField17.TabIndex = 34
        Me.lblField17.Text = "Field 17:"
        Me.lblField16.AutoSize = True
        Me.lblField16.Location = New System.Drawing.Point(356, 175)
        Me.lblField16.Name = "lblField16"
        Me.lblField16.Size = New System.Drawing.Size(50, 13)
        Me.lblField16.TabIndex = 33
        Me.lblField16.Text = "Field 16:"
        Me.lblField15.AutoSize = True
        Me.lblField15.Location = New System.Drawing.Point(356, 149)
        Me.lblField15.Name = "lblField15"
        Me.lblField15.Size = New System.Drawing.Size(50, 13)
        Me.lblField15.TabIndex = 32
        Me.lblField15.Text = "Field 15:"
        Me.lblField13.AutoSize = True
        Me.lblField13.Location = New System.Drawing.Point(356, 97)
        Me.lblField13.Name = "lblField13"
        Me.lblField13.Size = New System.Drawing.Size(50, 13)
        Me.lblField13.TabIndex = 30
        Me.lblField13.Text = "Field 13:"
        Me.lblField14.AutoSize = True
        Me.lblField14.Location = New System.Drawing.Point(356, 123)
        Me.lblField14.Name = "lblField14"
        Me.lblField14.Size = New System.Drawing.Size(50, 13)
        Me.lblField14.TabIndex = 31
        Me.lblField14.Text = "Field 14:"
        Me.txtField12.Location = New System.Drawing.Point(480, 68)
        Me.txtField12.MaxLength = 100
        Me.txtField12.Name = "txtField12"
        Me.txtField12.Size = New System.Drawing.Size(180, 22)
        Me.txtField12.TabIndex = 11
        Me.txtField7.Location = New System.Drawing.Point(134, 172)
        Me.txtField7.MaxLength = 100
        Me.txtField7.Name = "txtField7"
        Me.txtField7.Size = New System.Drawing.Size(180, 22)
        Me.txtField7.TabIndex = 6
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(356, 71)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 29
        Me.lblField12.Text = "Field 12:"
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(10, 175)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 24
        Me.lblField7.Text = "Field 7:"
        Me.txtField11.Location = New System.Drawing.Point(480, 42)
        Me.txtField11.MaxLength = 100
        Me.txtField11.Name = "txtField11"
        Me.txtField11.Size = New System.Drawing.Size(180, 22)
        Me.txtField11.TabIndex = 10
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(10, 201)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 25
        Me.lblField8.Text = "Field 8:"
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(356, 45)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 28
        Me.lblField11.Text = "Field 11:"
        Me.txtField8.Location = New System.Drawing.Point(134, 198)
        Me.txtField8.MaxLength = 100
        Me.txtField8.Name = "txtField8"
        Me.txtField8.Size = New System.Drawing.Size(180, 22)
        Me.txtField8.TabIndex = 7
        Me.txtField10.Location = New System.Drawing.Point(480, 16)
        Me.txtField10.MaxLength = 100
        Me.txtField10.Name = "txtField10"
        Me.txtField10.Size = New System.Drawing.Size(180, 22)
        Me.txtField10.TabIndex = 9
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(10, 227)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 26
        Me.lblField9.Text = "Field 9:"
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(356, 19)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 27
        Me.lblField10.Text = "Field 10:"
        Me.txtField9.Location = New System.Drawing.Point(134, 224)
        Me.txtField9.MaxLength = 100
        Me.txtField9.Name = "txtField9"
        Me.txtField9.Size = New System.Drawing.Size(180, 22)
        Me.txtField9.TabIndex = 8
        Me.txtField6.Location = New System.Drawing.Point(134, 146)
        Me.txtField6.MaxLength = 100
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(180, 22)
        Me.txtField6.TabIndex = 5
        Me.txtField1.Location = New System.Drawing.Point(134, 16)
        Me.txtField1.MaxLength = 100
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(180, 22)
        Me.txtField1.TabIndex = 0
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(10, 149)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 23
        Me.lblField6.Text = "Field 6:"
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(10, 19)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 18
        Me.lblField1.Text = "Field 1:"
        Me.txtField5.Location = New System.Drawing.Point(134, 120)
        Me.txtField5.MaxLength = 100
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(180, 22)
        Me.txtField5.TabIndex = 4
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(10, 45)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 19
        Me.lblField2.Text = "Field 2:"
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(10, 123)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 22
        Me.lblField5.Text = "Field 5:"
        Me.txtField2.Location = New System.Drawing.Point(134, 42)
        Me.txtField2.MaxLength = 100
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(180, 22)
        Me.txtField2.TabIndex = 1
        Me.txtField4.Location = New System.Drawing.Point(134, 94)
        Me.txtField4.MaxLength = 100
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(180, 22)
        Me.txtField4.TabIndex = 3
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(10, 71)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 20
        Me.lblField3.Text = "Field 3:"
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(10, 97)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 21
        Me.lblField4.Text = "Field 4:"
        Me.txtField3.Location = New System.Drawing.Point(134, 68)
        Me.txtField3.MaxLength = 100
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(180, 22)
        Me.txtField3.TabIndex = 2
        Me.tpgTargets.Controls.Add(Me.chkTargets)
        Me.tpgTargets.Controls.Add(Me.pnlBudgetInner)
        Me.tpgTargets.Location = New System.Drawing.Point(4, 22)
        Me.tpgTargets.Name = "tpgTargets"
        Me.tpgTargets.Size = New System.Drawing.Size(1232, 475)
        Me.tpgTargets.TabIndex = 9
        Me.tpgTargets.Text = "Targets"
        Me.tpgTargets.UseVisualStyleBackColor = True
        Me.chkTargets.AutoSize = True
        Me.chkTargets.Location = New System.Drawing.Point(13, 23)
        Me.chkTargets.Name = "chkTargets"
        Me.chkTargets.Size = New System.Drawing.Size(191, 17)
        Me.chkTargets.TabIndex = 0
        Me.chkTargets.Text = "Set Sales Targets for this #Cust#"
        Me.chkTargets.UseVisualStyleBackColor = True
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget5)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget12)
        Me.pnlBudgetInner.Controls.Add(Me.Label15)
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
        Me.pnlBudgetInner.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBudgetInner.Enabled = False
        Me.pnlBudgetInner.Location = New System.Drawing.Point(0, 106)
        Me.pnlBudgetInner.Name = "pnlBudgetInner"
        Me.pnlBudgetInner.Size = New System.Drawing.Size(1232, 369)
        Me.pnlBudgetInner.TabIndex = 1
        Me.nudBudget5.DecimalPlaces = 2
        Me.nudBudget5.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget5.Location = New System.Drawing.Point(81, 159)
        Me.nudBudget5.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget5.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget5.Name = "nudBudget5"
        Me.nudBudget5.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget5.TabIndex = 12
        Me.nudBudget5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget5.ThousandsSeparator = True
        Me.lblBudget12.AutoSize = True
        Me.lblBudget12.Location = New System.Drawing.Point(251, 187)
        Me.lblBudget12.Name = "lblBudget12"
        Me.lblBudget12.Size = New System.Drawing.Size(61, 13)
        Me.lblBudget12.TabIndex = 25
        Me.lblBudget12.Text = "December:"
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(127, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Total Targeted Amount:"
        Me.lblBudget11.AutoSize = True
        Me.lblBudget11.Location = New System.Drawing.Point(251, 161)
        Me.lblBudget11.Name = "lblBudget11"
        Me.lblBudget11.Size = New System.Drawing.Size(62, 13)
        Me.lblBudget11.TabIndex = 23
        Me.lblBudget11.Text = "November:"
        Me.nudTotalBudget.DecimalPlaces = 2
        Me.nudTotalBudget.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudget.Location = New System.Drawing.Point(151, 10)
        Me.nudTotalBudget.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudget.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalBudget.Name = "nudTotalBudget"
        Me.nudTotalBudget.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudget.TabIndex = 1
        Me.nudTotalBudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudget.ThousandsSeparator = True
        Me.lblBudget10.AutoSize = True
        Me.lblBudget10.Location = New System.Drawing.Point(251, 135)
        Me.lblBudget10.Name = "lblBudget10"
        Me.lblBudget10.Size = New System.Drawing.Size(49, 13)
        Me.lblBudget10.TabIndex = 21
        Me.lblBudget10.Text = "October"
        Me.lblBudget1.AutoSize = True
        Me.lblBudget1.Location = New System.Drawing.Point(10, 57)
        Me.lblBudget1.Name = "lblBudget1"
        Me.lblBudget1.Size = New System.Drawing.Size(49, 13)
        Me.lblBudget1.TabIndex = 3
        Me.lblBudget1.Text = "January:"
        Me.lblBudget9.AutoSize = True
        Me.lblBudget9.Location = New System.Drawing.Point(251, 109)
        Me.lblBudget9.Name = "lblBudget9"
        Me.lblBudget9.Size = New System.Drawing.Size(65, 13)
        Me.lblBudget9.TabIndex = 19
        Me.lblBudget9.Text = "September:"
        Me.cmdAllocate.Location = New System.Drawing.Point(304, 9)
        Me.cmdAllocate.Name = "cmdAllocate"
        Me.cmdAllocate.Size = New System.Drawing.Size(159, 23)
        Me.cmdAllocate.TabIndex = 2
        Me.cmdAllocate.Text = "Allocate to Periods"
        Me.cmdAllocate.UseVisualStyleBackColor = True
        Me.lblBudget8.AutoSize = True
        Me.lblBudget8.Location = New System.Drawing.Point(251, 83)
        Me.lblBudget8.Name = "lblBudget8"
        Me.lblBudget8.Size = New System.Drawing.Size(47, 13)
        Me.lblBudget8.TabIndex = 17
        Me.lblBudget8.Text = "August:"
        Me.nudBudget1.DecimalPlaces = 2
        Me.nudBudget1.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget1.Location = New System.Drawing.Point(81, 55)
        Me.nudBudget1.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget1.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget1.Name = "nudBudget1"
        Me.nudBudget1.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget1.TabIndex = 4
        Me.nudBudget1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget1.ThousandsSeparator = True
        Me.lblBudget7.AutoSize = True
        Me.lblBudget7.Location = New System.Drawing.Point(251, 57)
        Me.lblBudget7.Name = "lblBudget7"
        Me.lblBudget7.Size = New System.Drawing.Size(29, 13)
        Me.lblBudget7.TabIndex = 15
        Me.lblBudget7.Text = "July:"
        Me.nudBudget2.DecimalPlaces = 2
        Me.nudBudget2.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget2.Location = New System.Drawing.Point(81, 81)
        Me.nudBudget2.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget2.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget2.Name = "nudBudget2"
        Me.nudBudget2.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget2.TabIndex = 6
        Me.nudBudget2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget2.ThousandsSeparator = True
        Me.lblBudget6.AutoSize = True
        Me.lblBudget6.Location = New System.Drawing.Point(10, 187)
        Me.lblBudget6.Name = "lblBudget6"
        Me.lblBudget6.Size = New System.Drawing.Size(34, 13)
        Me.lblBudget6.TabIndex = 13
        Me.lblBudget6.Text = "June:"
        Me.nudBudget3.DecimalPlaces = 2
        Me.nudBudget3.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget3.Location = New System.Drawing.Point(81, 107)
        Me.nudBudget3.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget3.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget3.Name = "nudBudget3"
        Me.nudBudget3.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget3.TabIndex = 8
        Me.nudBudget3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget3.ThousandsSeparator = True
        Me.lblBudget5.AutoSize = True
        Me.lblBudget5.Location = New System.Drawing.Point(10, 161)
        Me.lblBudget5.Name = "lblBudget5"
        Me.lblBudget5.Size = New System.Drawing.Size(31, 13)
        Me.lblBudget5.TabIndex = 11
        Me.lblBudget5.Text = "May:"
        Me.nudBudget4.DecimalPlaces = 2
        Me.nudBudget4.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget4.Location = New System.Drawing.Point(81, 133)
        Me.nudBudget4.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget4.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget4.Name = "nudBudget4"
        Me.nudBudget4.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget4.TabIndex = 10
        Me.nudBudget4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget4.ThousandsSeparator = True
        Me.lblBudget4.AutoSize = True
        Me.lblBudget4.Location = New System.Drawing.Point(10, 135)
        Me.lblBudget4.Name = "lblBudget4"
        Me.lblBudget4.Size = New System.Drawing.Size(34, 13)
        Me.lblBudget4.TabIndex = 9
        Me.lblBudget4.Text = "April:"
        Me.nudBudget9.DecimalPlaces = 2
        Me.nudBudget9.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget9.Location = New System.Drawing.Point(322, 107)
        Me.nudBudget9.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget9.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget9.Name = "nudBudget9"
        Me.nudBudget9.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget9.TabIndex = 20
        Me.nudBudget9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget9.ThousandsSeparator = True
        Me.lblBudget3.AutoSize = True
        Me.lblBudget3.Location = New System.Drawing.Point(10, 109)
        Me.lblBudget3.Name = "lblBudget3"
        Me.lblBudget3.Size = New System.Drawing.Size(42, 13)
        Me.lblBudget3.TabIndex = 7
        Me.lblBudget3.Text = "March:"
        Me.nudBudget10.DecimalPlaces = 2
        Me.nudBudget10.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget10.Location = New System.Drawing.Point(322, 133)
        Me.nudBudget10.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget10.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget10.Name = "nudBudget10"
        Me.nudBudget10.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget10.TabIndex = 22
        Me.nudBudget10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget10.ThousandsSeparator = True
        Me.lblBudget2.AutoSize = True
        Me.lblBudget2.Location = New System.Drawing.Point(10, 83)
        Me.lblBudget2.Name = "lblBudget2"
        Me.lblBudget2.Size = New System.Drawing.Size(55, 13)
        Me.lblBudget2.TabIndex = 5
        Me.lblBudget2.Text = "February:"
        Me.nudBudget11.DecimalPlaces = 2
        Me.nudBudget11.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget11.Location = New System.Drawing.Point(322, 159)
        Me.nudBudget11.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget11.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget11.Name = "nudBudget11"
        Me.nudBudget11.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget11.TabIndex = 24
        Me.nudBudget11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget11.ThousandsSeparator = True
        Me.nudBudget6.DecimalPlaces = 2
        Me.nudBudget6.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget6.Location = New System.Drawing.Point(81, 185)
        Me.nudBudget6.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget6.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget6.Name = "nudBudget6"
        Me.nudBudget6.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget6.TabIndex = 14
        Me.nudBudget6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget6.ThousandsSeparator = True
        Me.nudBudget12.DecimalPlaces = 2
        Me.nudBudget12.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget12.Location = New System.Drawing.Point(322, 185)
        Me.nudBudget12.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget12.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget12.Name = "nudBudget12"
        Me.nudBudget12.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget12.TabIndex = 26
        Me.nudBudget12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget12.ThousandsSeparator = True
        Me.nudBudget7.DecimalPlaces = 2
        Me.nudBudget7.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget7.Location = New System.Drawing.Point(322, 55)
        Me.nudBudget7.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget7.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget7.Name = "nudBudget7"
        Me.nudBudget7.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget7.TabIndex = 16
        Me.nudBudget7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget7.ThousandsSeparator = True
        Me.nudBudget8.DecimalPlaces = 2
        Me.nudBudget8.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget8.Location = New System.Drawing.Point(322, 81)
        Me.nudBudget8.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget8.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget8.Name = "nudBudget8"
        Me.nudBudget8.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget8.TabIndex = 18
        Me.nudBudget8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget8.ThousandsSeparator = True
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(1232, 475)
        Me.tpgTrends.TabIndex = 7
        Me.tpgTrends.Text = "Trends"
        Me.tpgTrends.UseVisualStyleBackColor = True
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(1226, 469)
        Me.C1Chart1.TabIndex = 2
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 22)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFiles.Size = New System.Drawing.Size(1232, 475)
        Me.tpgFiles.TabIndex = 8
        Me.tpgFiles.Text = "Files"
        Me.tpgFiles.UseVisualStyleBackColor = True
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(3, 28)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(1226, 444)
        Me.lvwFiles.SmallImageList = Me.imgFiles
        Me.lvwFiles.TabIndex = 1
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 175
        Me.ColumnHeader11.Text = "Date Modified"
        Me.ColumnHeader11.Width = 140
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 90
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 80
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 90
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(3, 3)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(1226, 25)
        Me.tbarFiles.TabIndex = 0
        Me.tbarFiles.Text = "ToolStrip2"
        Me.btnFAdd.Image = My.Resources.Resources.Add
        Me.btnFAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnFAdd.Text = "Add"
        Me.btnFAdd.ToolTipText = "Add Files"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        Me.btnFExtract.Image = My.Resources.Resources.Arrow_Up
        Me.btnFExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFExtract.Name = "btnFExtract"
        Me.btnFExtract.Size = New System.Drawing.Size(63, 22)
        Me.btnFExtract.Text = "Extract"
        Me.btnFExtract.ToolTipText = "Extract Files"
        Me.btnFEject.Image = My.Resources.Resources.Export
        Me.btnFEject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEject.Name = "btnFEject"
        Me.btnFEject.Size = New System.Drawing.Size(52, 22)
        Me.btnFEject.Text = "Eject"
        Me.btnFEject.ToolTipText = "Extract & Delete"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        Me.btnFDelete.Image = My.Resources.Resources.Delete
        Me.btnFDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFDelete.Name = "btnFDelete"
        Me.btnFDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnFDelete.Text = "Delete"
        Me.btnFDelete.ToolTipText = "Delete Files"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(84, 22)
        Me.btnFEncryption.Text = "Encryption"
        Me.btnFEncryption.ToolTipText = "Use 256bit AES Encryption"
        Me.lblFPassword.Name = "lblFPassword"
        Me.lblFPassword.Size = New System.Drawing.Size(60, 22)
        Me.lblFPassword.Text = "Password:"
        Me.lblFPassword.Visible = False
        Me.txtFPassword.Name = "txtFPassword"
        Me.txtFPassword.Size = New System.Drawing.Size(100, 25)
        Me.txtFPassword.Visible = False
        Me.TabPage5.Controls.Add(Me.txtNotes)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1232, 475)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Notes"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(1226, 469)
        Me.txtNotes.TabIndex = 0
        Me.tpgLinked.Controls.Add(Me.lvwChildren)
        Me.tpgLinked.Controls.Add(Me.tsChildren)
        Me.tpgLinked.Controls.Add(Me.pnlNationalAccounts)
        Me.tpgLinked.Location = New System.Drawing.Point(4, 22)
        Me.tpgLinked.Name = "tpgLinked"
        Me.tpgLinked.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLinked.Size = New System.Drawing.Size(1232, 475)
        Me.tpgLinked.TabIndex = 11
        Me.tpgLinked.Text = "Linked #Cust#"
        Me.tpgLinked.UseVisualStyleBackColor = True
        Me.lvwChildren.AllowDrop = True
        Me.lvwChildren.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26})
        Me.lvwChildren.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwChildren.FullRowSelect = True
        Me.lvwChildren.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwChildren.HideSelection = False
        Me.lvwChildren.Location = New System.Drawing.Point(3, 68)
        Me.lvwChildren.Name = "lvwChildren"
        Me.lvwChildren.Size = New System.Drawing.Size(1226, 404)
        Me.lvwChildren.TabIndex = 2
        Me.lvwChildren.UseCompatibleStateImageBehavior = False
        Me.lvwChildren.View = System.Windows.Forms.View.Details
        Me.ColumnHeader25.Text = "Name"
        Me.ColumnHeader25.Width = 175
        Me.ColumnHeader26.Text = "Description"
        Me.ColumnHeader26.Width = 630
        Me.tsChildren.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsChildren.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsChildren.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAddChild, Me.btnRemoveChild})
        Me.tsChildren.Location = New System.Drawing.Point(3, 43)
        Me.tsChildren.Name = "tsChildren"
        Me.tsChildren.Size = New System.Drawing.Size(1226, 25)
        Me.tsChildren.TabIndex = 1
        Me.tsChildren.Text = "ToolStrip2"
        Me.btnAddChild.Image = My.Resources.Resources.Add
        Me.btnAddChild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddChild.Name = "btnAddChild"
        Me.btnAddChild.Size = New System.Drawing.Size(49, 22)
        Me.btnAddChild.Text = "Add"
        Me.btnRemoveChild.Image = My.Resources.Resources.Delete
        Me.btnRemoveChild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemoveChild.Name = "btnRemoveChild"
        Me.btnRemoveChild.Size = New System.Drawing.Size(60, 22)
        Me.btnRemoveChild.Text = "Delete"
        Me.pnlNationalAccounts.BackColor = System.Drawing.Color.Transparent
        Me.pnlNationalAccounts.Controls.Add(Me.Label36)
        Me.pnlNationalAccounts.Controls.Add(Me.Label35)
        Me.pnlNationalAccounts.Controls.Add(Me.cboNAPrintMethod)
        Me.pnlNationalAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNationalAccounts.Location = New System.Drawing.Point(3, 3)
        Me.pnlNationalAccounts.Name = "pnlNationalAccounts"
        Me.pnlNationalAccounts.Size = New System.Drawing.Size(1226, 40)
        Me.pnlNationalAccounts.TabIndex = 0
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label36.Location = New System.Drawing.Point(881, 7)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(333, 28)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Select Consolidated Accounts in order to process Consolidated Statements and proc" & _
            "ess Group Receipts"
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 12)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(225, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "National Account Statement Print Method:"
        Me.cboNAPrintMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNAPrintMethod.DropDownWidth = 280
        Me.cboNAPrintMethod.FormattingEnabled = True
        Me.cboNAPrintMethod.Items.AddRange(New Object() {"Individual Account", "Consolidated Head Office"})
        Me.cboNAPrintMethod.Location = New System.Drawing.Point(238, 9)
        Me.cboNAPrintMethod.MaxDropDownItems = 20
        Me.cboNAPrintMethod.Name = "cboNAPrintMethod"
        Me.cboNAPrintMethod.Size = New System.Drawing.Size(183, 21)
        Me.cboNAPrintMethod.TabIndex = 0
        Me.tpgEnquiry.Controls.Add(Me.Label47)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToSat)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToFri)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToThu)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToWed)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToTue)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToMon)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelToSun)
        Me.tpgEnquiry.Controls.Add(Me.Label48)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromSat)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromFri)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromThu)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromWed)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromTue)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromMon)
        Me.tpgEnquiry.Controls.Add(Me.chkDelSat)
        Me.tpgEnquiry.Controls.Add(Me.chkDelFri)
        Me.tpgEnquiry.Controls.Add(Me.chkDelThu)
        Me.tpgEnquiry.Controls.Add(Me.chkDelWed)
        Me.tpgEnquiry.Controls.Add(Me.chkDelTue)
        Me.tpgEnquiry.Controls.Add(Me.chkDelMon)
        Me.tpgEnquiry.Controls.Add(Me.chkDelSun)
        Me.tpgEnquiry.Controls.Add(Me.dtpDelFromSun)
        Me.tpgEnquiry.Controls.Add(Me.Label49)
        Me.tpgEnquiry.Controls.Add(Me.Label46)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToSat)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToFri)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToThu)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToWed)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToTue)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToMon)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradToSun)
        Me.tpgEnquiry.Controls.Add(Me.Label45)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromSat)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromFri)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromThu)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromWed)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromTue)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromMon)
        Me.tpgEnquiry.Controls.Add(Me.chkTradSat)
        Me.tpgEnquiry.Controls.Add(Me.chkTradFri)
        Me.tpgEnquiry.Controls.Add(Me.chkTradThu)
        Me.tpgEnquiry.Controls.Add(Me.chkTradWed)
        Me.tpgEnquiry.Controls.Add(Me.chkTradTue)
        Me.tpgEnquiry.Controls.Add(Me.chkTradMon)
        Me.tpgEnquiry.Controls.Add(Me.chkTradSun)
        Me.tpgEnquiry.Controls.Add(Me.dtpTradFromSun)
        Me.tpgEnquiry.Controls.Add(Me.Label44)
        Me.tpgEnquiry.Controls.Add(Me.Label43)
        Me.tpgEnquiry.Controls.Add(Me.Label42)
        Me.tpgEnquiry.Controls.Add(Me.Label41)
        Me.tpgEnquiry.Controls.Add(Me.Label40)
        Me.tpgEnquiry.Controls.Add(Me.Label39)
        Me.tpgEnquiry.Controls.Add(Me.Label38)
        Me.tpgEnquiry.Controls.Add(Me.Label52)
        Me.tpgEnquiry.Location = New System.Drawing.Point(4, 22)
        Me.tpgEnquiry.Name = "tpgEnquiry"
        Me.tpgEnquiry.Size = New System.Drawing.Size(1232, 475)
        Me.tpgEnquiry.TabIndex = 13
        Me.tpgEnquiry.Text = "Trading Times"
        Me.tpgEnquiry.UseVisualStyleBackColor = True
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(475, 37)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(19, 13)
        Me.Label47.TabIndex = 54
        Me.Label47.Text = "To"
        Me.dtpDelToSat.CustomFormat = "HH:mm"
        Me.dtpDelToSat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToSat.Location = New System.Drawing.Point(454, 237)
        Me.dtpDelToSat.Name = "dtpDelToSat"
        Me.dtpDelToSat.ShowUpDown = True
        Me.dtpDelToSat.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToSat.TabIndex = 41
        Me.dtpDelToSat.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.dtpDelToFri.CustomFormat = "HH:mm"
        Me.dtpDelToFri.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToFri.Location = New System.Drawing.Point(454, 207)
        Me.dtpDelToFri.Name = "dtpDelToFri"
        Me.dtpDelToFri.ShowUpDown = True
        Me.dtpDelToFri.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToFri.TabIndex = 38
        Me.dtpDelToFri.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.dtpDelToThu.CustomFormat = "HH:mm"
        Me.dtpDelToThu.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToThu.Location = New System.Drawing.Point(454, 177)
        Me.dtpDelToThu.Name = "dtpDelToThu"
        Me.dtpDelToThu.ShowUpDown = True
        Me.dtpDelToThu.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToThu.TabIndex = 35
        Me.dtpDelToThu.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.dtpDelToWed.CustomFormat = "HH:mm"
        Me.dtpDelToWed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToWed.Location = New System.Drawing.Point(454, 147)
        Me.dtpDelToWed.Name = "dtpDelToWed"
        Me.dtpDelToWed.ShowUpDown = True
        Me.dtpDelToWed.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToWed.TabIndex = 32
        Me.dtpDelToWed.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.dtpDelToTue.CustomFormat = "HH:mm"
        Me.dtpDelToTue.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToTue.Location = New System.Drawing.Point(454, 117)
        Me.dtpDelToTue.Name = "dtpDelToTue"
        Me.dtpDelToTue.ShowUpDown = True
        Me.dtpDelToTue.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToTue.TabIndex = 29
        Me.dtpDelToTue.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.dtpDelToMon.CustomFormat = "HH:mm"
        Me.dtpDelToMon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToMon.Location = New System.Drawing.Point(454, 87)
        Me.dtpDelToMon.Name = "dtpDelToMon"
        Me.dtpDelToMon.ShowUpDown = True
        Me.dtpDelToMon.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToMon.TabIndex = 26
        Me.dtpDelToMon.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.dtpDelToSun.CustomFormat = "HH:mm"
        Me.dtpDelToSun.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelToSun.Location = New System.Drawing.Point(454, 57)
        Me.dtpDelToSun.Name = "dtpDelToSun"
        Me.dtpDelToSun.ShowUpDown = True
        Me.dtpDelToSun.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelToSun.TabIndex = 23
        Me.dtpDelToSun.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(385, 36)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(33, 13)
        Me.Label48.TabIndex = 53
        Me.Label48.Text = "From"
        Me.dtpDelFromSat.CustomFormat = "HH:mm"
        Me.dtpDelFromSat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromSat.Location = New System.Drawing.Point(370, 237)
        Me.dtpDelFromSat.Name = "dtpDelFromSat"
        Me.dtpDelFromSat.ShowUpDown = True
        Me.dtpDelFromSat.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromSat.TabIndex = 40
        Me.dtpDelFromSat.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        Me.dtpDelFromFri.CustomFormat = "HH:mm"
        Me.dtpDelFromFri.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromFri.Location = New System.Drawing.Point(370, 207)
        Me.dtpDelFromFri.Name = "dtpDelFromFri"
        Me.dtpDelFromFri.ShowUpDown = True
        Me.dtpDelFromFri.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromFri.TabIndex = 37
        Me.dtpDelFromFri.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        Me.dtpDelFromThu.CustomFormat = "HH:mm"
        Me.dtpDelFromThu.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromThu.Location = New System.Drawing.Point(370, 177)
        Me.dtpDelFromThu.Name = "dtpDelFromThu"
        Me.dtpDelFromThu.ShowUpDown = True
        Me.dtpDelFromThu.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromThu.TabIndex = 34
        Me.dtpDelFromThu.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        Me.dtpDelFromWed.CustomFormat = "HH:mm"
        Me.dtpDelFromWed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromWed.Location = New System.Drawing.Point(370, 147)
        Me.dtpDelFromWed.Name = "dtpDelFromWed"
        Me.dtpDelFromWed.ShowUpDown = True
        Me.dtpDelFromWed.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromWed.TabIndex = 31
        Me.dtpDelFromWed.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        Me.dtpDelFromTue.CustomFormat = "HH:mm"
        Me.dtpDelFromTue.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromTue.Location = New System.Drawing.Point(370, 117)
    End Sub

End Class
End Namespace
