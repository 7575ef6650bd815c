Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataClear
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataClear))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpClearOnBefore = New System.Windows.Forms.DateTimePicker()
        Me.chkBankRecon = New System.Windows.Forms.CheckBox()
        Me.chkPaidInvandReceipts = New System.Windows.Forms.CheckBox()
        Me.chkPaidInvandPayments = New System.Windows.Forms.CheckBox()
        Me.chkInventoryTracking = New System.Windows.Forms.CheckBox()
        Me.chkClearedQUSORO = New System.Windows.Forms.CheckBox()
        Me.chkClearedPO = New System.Windows.Forms.CheckBox()
        Me.chkVATDetail = New System.Windows.Forms.CheckBox()
        Me.chkCustWithoutSales = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkExchangeRate = New System.Windows.Forms.CheckBox()
        Me.chkDepositSlips = New System.Windows.Forms.CheckBox()
        Me.chkCoLog = New System.Windows.Forms.CheckBox()
        Me.chkPOSDrawers = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdCheckAll = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkJEDocuments = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkInvTrf = New System.Windows.Forms.CheckBox()
        Me.chkInvAdj = New System.Windows.Forms.CheckBox()
        Me.chkInvAsm = New System.Windows.Forms.CheckBox()
        Me.chkItemsWithoutSales = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lvwHistory = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(362, 405)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Clear Information Dated on or Before:"
        '
        'dtpClearOnBefore
        '
        Me.dtpClearOnBefore.Location = New System.Drawing.Point(220, 15)
        Me.dtpClearOnBefore.Name = "dtpClearOnBefore"
        Me.dtpClearOnBefore.Size = New System.Drawing.Size(139, 22)
        Me.dtpClearOnBefore.TabIndex = 0
        '
        'chkBankRecon
        '
        Me.chkBankRecon.AutoSize = True
        Me.chkBankRecon.Location = New System.Drawing.Point(19, 20)
        Me.chkBankRecon.Name = "chkBankRecon"
        Me.chkBankRecon.Size = New System.Drawing.Size(155, 17)
        Me.chkBankRecon.TabIndex = 0
        Me.chkBankRecon.Text = "Bank Reconciliation Data"
        Me.chkBankRecon.UseVisualStyleBackColor = True
        '
        'chkPaidInvandReceipts
        '
        Me.chkPaidInvandReceipts.AutoSize = True
        Me.chkPaidInvandReceipts.Location = New System.Drawing.Point(19, 43)
        Me.chkPaidInvandReceipts.Name = "chkPaidInvandReceipts"
        Me.chkPaidInvandReceipts.Size = New System.Drawing.Size(217, 17)
        Me.chkPaidInvandReceipts.TabIndex = 1
        Me.chkPaidInvandReceipts.Text = "Fully Paid Sales Invoices and Receipts"
        Me.chkPaidInvandReceipts.UseVisualStyleBackColor = True
        '
        'chkPaidInvandPayments
        '
        Me.chkPaidInvandPayments.AutoSize = True
        Me.chkPaidInvandPayments.Location = New System.Drawing.Point(19, 89)
        Me.chkPaidInvandPayments.Name = "chkPaidInvandPayments"
        Me.chkPaidInvandPayments.Size = New System.Drawing.Size(242, 17)
        Me.chkPaidInvandPayments.TabIndex = 3
        Me.chkPaidInvandPayments.Text = "Fully Paid Purchase Invoices and Payments"
        Me.chkPaidInvandPayments.UseVisualStyleBackColor = True
        '
        'chkInventoryTracking
        '
        Me.chkInventoryTracking.AutoSize = True
        Me.chkInventoryTracking.Location = New System.Drawing.Point(19, 66)
        Me.chkInventoryTracking.Name = "chkInventoryTracking"
        Me.chkInventoryTracking.Size = New System.Drawing.Size(147, 17)
        Me.chkInventoryTracking.TabIndex = 2
        Me.chkInventoryTracking.Text = "Inventory Tracking Data"
        Me.chkInventoryTracking.UseVisualStyleBackColor = True
        '
        'chkClearedQUSORO
        '
        Me.chkClearedQUSORO.AutoSize = True
        Me.chkClearedQUSORO.Location = New System.Drawing.Point(19, 66)
        Me.chkClearedQUSORO.Name = "chkClearedQUSORO"
        Me.chkClearedQUSORO.Size = New System.Drawing.Size(185, 17)
        Me.chkClearedQUSORO.TabIndex = 2
        Me.chkClearedQUSORO.Text = "Quotes / Sales Orders (Cleared)"
        Me.chkClearedQUSORO.UseVisualStyleBackColor = True
        '
        'chkClearedPO
        '
        Me.chkClearedPO.AutoSize = True
        Me.chkClearedPO.Location = New System.Drawing.Point(19, 112)
        Me.chkClearedPO.Name = "chkClearedPO"
        Me.chkClearedPO.Size = New System.Drawing.Size(232, 17)
        Me.chkClearedPO.TabIndex = 4
        Me.chkClearedPO.Text = "Requisitions / Purchase Orders (Cleared)"
        Me.chkClearedPO.UseVisualStyleBackColor = True
        '
        'chkVATDetail
        '
        Me.chkVATDetail.AutoSize = True
        Me.chkVATDetail.Location = New System.Drawing.Point(19, 89)
        Me.chkVATDetail.Name = "chkVATDetail"
        Me.chkVATDetail.Size = New System.Drawing.Size(144, 17)
        Me.chkVATDetail.TabIndex = 3
        Me.chkVATDetail.Text = "Sales Tax Tracking Data"
        Me.chkVATDetail.UseVisualStyleBackColor = True
        '
        'chkCustWithoutSales
        '
        Me.chkCustWithoutSales.AutoSize = True
        Me.chkCustWithoutSales.Location = New System.Drawing.Point(19, 20)
        Me.chkCustWithoutSales.Name = "chkCustWithoutSales"
        Me.chkCustWithoutSales.Size = New System.Drawing.Size(244, 17)
        Me.chkCustWithoutSales.TabIndex = 0
        Me.chkCustWithoutSales.Text = "#Cust#s Without Sales (No Date Required)"
        Me.chkCustWithoutSales.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExchangeRate)
        Me.GroupBox1.Controls.Add(Me.chkDepositSlips)
        Me.GroupBox1.Controls.Add(Me.chkCoLog)
        Me.GroupBox1.Controls.Add(Me.chkPOSDrawers)
        Me.GroupBox1.Controls.Add(Me.chkVATDetail)
        Me.GroupBox1.Controls.Add(Me.chkBankRecon)
        Me.GroupBox1.Controls.Add(Me.chkInventoryTracking)
        Me.GroupBox1.Location = New System.Drawing.Point(299, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(186, 197)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Base Financial Data"
        '
        'chkExchangeRate
        '
        Me.chkExchangeRate.AutoSize = True
        Me.chkExchangeRate.Location = New System.Drawing.Point(19, 158)
        Me.chkExchangeRate.Name = "chkExchangeRate"
        Me.chkExchangeRate.Size = New System.Drawing.Size(128, 17)
        Me.chkExchangeRate.TabIndex = 6
        Me.chkExchangeRate.Text = "Exchange Rate Data"
        Me.chkExchangeRate.UseVisualStyleBackColor = True
        '
        'chkDepositSlips
        '
        Me.chkDepositSlips.AutoSize = True
        Me.chkDepositSlips.Location = New System.Drawing.Point(19, 43)
        Me.chkDepositSlips.Name = "chkDepositSlips"
        Me.chkDepositSlips.Size = New System.Drawing.Size(93, 17)
        Me.chkDepositSlips.TabIndex = 1
        Me.chkDepositSlips.Text = "Deposit Slips"
        Me.chkDepositSlips.UseVisualStyleBackColor = True
        '
        'chkCoLog
        '
        Me.chkCoLog.AutoSize = True
        Me.chkCoLog.Location = New System.Drawing.Point(19, 135)
        Me.chkCoLog.Name = "chkCoLog"
        Me.chkCoLog.Size = New System.Drawing.Size(96, 17)
        Me.chkCoLog.TabIndex = 5
        Me.chkCoLog.Text = "Company Log"
        Me.chkCoLog.UseVisualStyleBackColor = True
        '
        'chkPOSDrawers
        '
        Me.chkPOSDrawers.AutoSize = True
        Me.chkPOSDrawers.Location = New System.Drawing.Point(19, 112)
        Me.chkPOSDrawers.Name = "chkPOSDrawers"
        Me.chkPOSDrawers.Size = New System.Drawing.Size(130, 17)
        Me.chkPOSDrawers.TabIndex = 4
        Me.chkPOSDrawers.Text = "Closed POS Drawers"
        Me.chkPOSDrawers.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkCustWithoutSales)
        Me.GroupBox2.Controls.Add(Me.chkPaidInvandReceipts)
        Me.GroupBox2.Controls.Add(Me.chkClearedPO)
        Me.GroupBox2.Controls.Add(Me.chkClearedQUSORO)
        Me.GroupBox2.Controls.Add(Me.chkPaidInvandPayments)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(274, 137)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Receivables / Payables"
        '
        'cmdCheckAll
        '
        Me.cmdCheckAll.Location = New System.Drawing.Point(402, 13)
        Me.cmdCheckAll.Name = "cmdCheckAll"
        Me.cmdCheckAll.Size = New System.Drawing.Size(70, 23)
        Me.cmdCheckAll.TabIndex = 1
        Me.cmdCheckAll.Text = "Check All"
        Me.cmdCheckAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(9, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(187, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Warning: This action is Irreversible"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 24)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Clear Company Data"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(39, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(496, 329)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.dtpClearOnBefore)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.cmdCheckAll)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(488, 303)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Primary Data"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkJEDocuments)
        Me.GroupBox4.Location = New System.Drawing.Point(299, 245)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(186, 52)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "General Ledger"
        '
        'chkJEDocuments
        '
        Me.chkJEDocuments.AutoSize = True
        Me.chkJEDocuments.Location = New System.Drawing.Point(18, 19)
        Me.chkJEDocuments.Name = "chkJEDocuments"
        Me.chkJEDocuments.Size = New System.Drawing.Size(154, 17)
        Me.chkJEDocuments.TabIndex = 0
        Me.chkJEDocuments.Text = "Journal Entry Documents"
        Me.chkJEDocuments.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkInvTrf)
        Me.GroupBox3.Controls.Add(Me.chkInvAdj)
        Me.GroupBox3.Controls.Add(Me.chkInvAsm)
        Me.GroupBox3.Controls.Add(Me.chkItemsWithoutSales)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 185)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(274, 112)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Inventory && Services"
        '
        'chkInvTrf
        '
        Me.chkInvTrf.AutoSize = True
        Me.chkInvTrf.Location = New System.Drawing.Point(19, 89)
        Me.chkInvTrf.Name = "chkInvTrf"
        Me.chkInvTrf.Size = New System.Drawing.Size(179, 17)
        Me.chkInvTrf.TabIndex = 3
        Me.chkInvTrf.Text = "Inventory Transfer Documents"
        Me.chkInvTrf.UseVisualStyleBackColor = True
        '
        'chkInvAdj
        '
        Me.chkInvAdj.AutoSize = True
        Me.chkInvAdj.Location = New System.Drawing.Point(19, 66)
        Me.chkInvAdj.Name = "chkInvAdj"
        Me.chkInvAdj.Size = New System.Drawing.Size(197, 17)
        Me.chkInvAdj.TabIndex = 2
        Me.chkInvAdj.Text = "Inventory Adjustment Documents"
        Me.chkInvAdj.UseVisualStyleBackColor = True
        '
        'chkInvAsm
        '
        Me.chkInvAsm.AutoSize = True
        Me.chkInvAsm.Location = New System.Drawing.Point(19, 43)
        Me.chkInvAsm.Name = "chkInvAsm"
        Me.chkInvAsm.Size = New System.Drawing.Size(185, 17)
        Me.chkInvAsm.TabIndex = 1
        Me.chkInvAsm.Text = "Inventory Assembly Documents"
        Me.chkInvAsm.UseVisualStyleBackColor = True
        '
        'chkItemsWithoutSales
        '
        Me.chkItemsWithoutSales.AutoSize = True
        Me.chkItemsWithoutSales.Location = New System.Drawing.Point(19, 20)
        Me.chkItemsWithoutSales.Name = "chkItemsWithoutSales"
        Me.chkItemsWithoutSales.Size = New System.Drawing.Size(229, 17)
        Me.chkItemsWithoutSales.TabIndex = 0
        Me.chkItemsWithoutSales.Text = "Items Without Sales (No Date Required)"
        Me.chkItemsWithoutSales.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.lvwHistory)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(488, 303)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Historical Data"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(287, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Please select the historical sets you would like to clear:"
        '
        'lvwHistory
        '
        Me.lvwHistory.CheckBoxes = True
        Me.lvwHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader2})
        Me.lvwHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvwHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwHistory.Location = New System.Drawing.Point(3, 42)
        Me.lvwHistory.MultiSelect = False
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.Size = New System.Drawing.Size(482, 258)
        Me.lvwHistory.TabIndex = 0
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fiscal Year"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Year Start"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Year End"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ID"
        Me.ColumnHeader2.Width = 0
        '
        'frmDataClear
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(520, 446)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataClear"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Clear Data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpClearOnBefore As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkBankRecon As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaidInvandReceipts As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaidInvandPayments As System.Windows.Forms.CheckBox
    Friend WithEvents chkInventoryTracking As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearedQUSORO As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearedPO As System.Windows.Forms.CheckBox
    Friend WithEvents chkVATDetail As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustWithoutSales As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCheckAll As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lvwHistory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkItemsWithoutSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSDrawers As System.Windows.Forms.CheckBox
    Friend WithEvents chkDepositSlips As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkJEDocuments As System.Windows.Forms.CheckBox
    Friend WithEvents chkExchangeRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvTrf As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvAdj As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvAsm As System.Windows.Forms.CheckBox

End Class
End Namespace
