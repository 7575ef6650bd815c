Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInterest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInterest))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDueDate = New System.Windows.Forms.RadioButton()
        Me.optInvDate = New System.Windows.Forms.RadioButton()
        Me.imgStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTaxCode = New System.Windows.Forms.TextBox()
        Me.cmdTax = New System.Windows.Forms.Button()
        Me.cmdItem = New System.Windows.Forms.Button()
        Me.txtServiceItem = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkSkipCredits = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.gbInterestType = New System.Windows.Forms.GroupBox()
        Me.chkIsHP = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreCreditLimit = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.dtpRunDate = New System.Windows.Forms.DateTimePicker()
        Me.lblRunDate = New System.Windows.Forms.Label()
        Me.cmdInvNotes = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboDelMethod = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lvwCustomers = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.lvwRunTrans = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.gbInterestType.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDueDate)
        Me.GroupBox1.Controls.Add(Me.optInvDate)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calculate Interest (New Invoices):"
        '
        'optDueDate
        '
        Me.optDueDate.AutoSize = True
        Me.optDueDate.Location = New System.Drawing.Point(138, 19)
        Me.optDueDate.Name = "optDueDate"
        Me.optDueDate.Size = New System.Drawing.Size(141, 17)
        Me.optDueDate.TabIndex = 1
        Me.optDueDate.TabStop = True
        Me.optDueDate.Text = "From Invoice Due Date"
        Me.optDueDate.UseVisualStyleBackColor = True
        '
        'optInvDate
        '
        Me.optInvDate.AutoSize = True
        Me.optInvDate.Location = New System.Drawing.Point(15, 19)
        Me.optInvDate.Name = "optInvDate"
        Me.optInvDate.Size = New System.Drawing.Size(117, 17)
        Me.optInvDate.TabIndex = 0
        Me.optInvDate.TabStop = True
        Me.optInvDate.Text = "From Invoice Date"
        Me.optInvDate.UseVisualStyleBackColor = True
        '
        'imgStatus
        '
        Me.imgStatus.ImageStream = CType(resources.GetObject("imgStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgStatus.Images.SetKeyName(0, "Status Flag Blue.png")
        Me.imgStatus.Images.SetKeyName(1, "Symbol Check 2.png")
        Me.imgStatus.Images.SetKeyName(2, "Symbol Error 2.png")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(357, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Tax Code:"
        '
        'txtTaxCode
        '
        Me.txtTaxCode.Location = New System.Drawing.Point(432, 110)
        Me.txtTaxCode.Name = "txtTaxCode"
        Me.txtTaxCode.ReadOnly = True
        Me.txtTaxCode.Size = New System.Drawing.Size(52, 22)
        Me.txtTaxCode.TabIndex = 4
        '
        'cmdTax
        '
        Me.cmdTax.Location = New System.Drawing.Point(490, 109)
        Me.cmdTax.Name = "cmdTax"
        Me.cmdTax.Size = New System.Drawing.Size(28, 21)
        Me.cmdTax.TabIndex = 5
        Me.cmdTax.Text = "..."
        Me.cmdTax.UseVisualStyleBackColor = True
        '
        'cmdItem
        '
        Me.cmdItem.Location = New System.Drawing.Point(584, 136)
        Me.cmdItem.Name = "cmdItem"
        Me.cmdItem.Size = New System.Drawing.Size(28, 21)
        Me.cmdItem.TabIndex = 7
        Me.cmdItem.Text = "..."
        Me.cmdItem.UseVisualStyleBackColor = True
        '
        'txtServiceItem
        '
        Me.txtServiceItem.Location = New System.Drawing.Point(432, 136)
        Me.txtServiceItem.Name = "txtServiceItem"
        Me.txtServiceItem.ReadOnly = True
        Me.txtServiceItem.Size = New System.Drawing.Size(146, 22)
        Me.txtServiceItem.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(357, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Service Item:"
        '
        'chkSkipCredits
        '
        Me.chkSkipCredits.AutoSize = True
        Me.chkSkipCredits.Checked = True
        Me.chkSkipCredits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSkipCredits.Location = New System.Drawing.Point(22, 44)
        Me.chkSkipCredits.Name = "chkSkipCredits"
        Me.chkSkipCredits.Size = New System.Drawing.Size(190, 17)
        Me.chkSkipCredits.TabIndex = 2
        Me.chkSkipCredits.Text = "Ignore Interest if Credit Amount"
        Me.chkSkipCredits.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.lblHelp)
        Me.Panel1.Controls.Add(Me.cmdRun)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 516)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(746, 45)
        Me.Panel1.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(659, 10)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblHelp
        '
        Me.lblHelp.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblHelp.Location = New System.Drawing.Point(4, 6)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(446, 32)
        Me.lblHelp.TabIndex = 3
        Me.lblHelp.Text = "Please make sure you have cleared out the batch print, and batch email, as approp" & _
    "riate to aid you in distribution of the invoice documents after creation."
        '
        'cmdRun
        '
        Me.cmdRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRun.Location = New System.Drawing.Point(578, 10)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(75, 23)
        Me.cmdRun.TabIndex = 1
        Me.cmdRun.Text = "Run"
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.gbInterestType)
        Me.pnlTop.Controls.Add(Me.GroupBox2)
        Me.pnlTop.Controls.Add(Me.cmdInvNotes)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.cboDelMethod)
        Me.pnlTop.Controls.Add(Me.GroupBox1)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.cmdItem)
        Me.pnlTop.Controls.Add(Me.txtTaxCode)
        Me.pnlTop.Controls.Add(Me.txtServiceItem)
        Me.pnlTop.Controls.Add(Me.cmdTax)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(746, 207)
        Me.pnlTop.TabIndex = 0
        '
        'gbInterestType
        '
        Me.gbInterestType.Controls.Add(Me.chkIsHP)
        Me.gbInterestType.Controls.Add(Me.chkSkipCredits)
        Me.gbInterestType.Controls.Add(Me.chkIgnoreCreditLimit)
        Me.gbInterestType.Location = New System.Drawing.Point(353, 12)
        Me.gbInterestType.Name = "gbInterestType"
        Me.gbInterestType.Size = New System.Drawing.Size(361, 94)
        Me.gbInterestType.TabIndex = 14
        Me.gbInterestType.TabStop = False
        Me.gbInterestType.Text = "Interest Customisation"
        '
        'chkIsHP
        '
        Me.chkIsHP.AutoSize = True
        Me.chkIsHP.Location = New System.Drawing.Point(22, 21)
        Me.chkIsHP.Name = "chkIsHP"
        Me.chkIsHP.Size = New System.Drawing.Size(118, 17)
        Me.chkIsHP.TabIndex = 13
        Me.chkIsHP.Text = "HP Interest Billing"
        Me.chkIsHP.UseVisualStyleBackColor = True
        '
        'chkIgnoreCreditLimit
        '
        Me.chkIgnoreCreditLimit.AutoSize = True
        Me.chkIgnoreCreditLimit.Checked = True
        Me.chkIgnoreCreditLimit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreCreditLimit.Location = New System.Drawing.Point(22, 67)
        Me.chkIgnoreCreditLimit.Name = "chkIgnoreCreditLimit"
        Me.chkIgnoreCreditLimit.Size = New System.Drawing.Size(248, 17)
        Me.chkIgnoreCreditLimit.TabIndex = 3
        Me.chkIgnoreCreditLimit.Text = "Ignore Credit Limit / Hold When Processing"
        Me.chkIgnoreCreditLimit.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpFromDate)
        Me.GroupBox2.Controls.Add(Me.lblFromDate)
        Me.GroupBox2.Controls.Add(Me.cboType)
        Me.GroupBox2.Controls.Add(Me.dtpRunDate)
        Me.GroupBox2.Controls.Add(Me.lblRunDate)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 97)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Location = New System.Drawing.Point(89, 40)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(215, 22)
        Me.dtpFromDate.TabIndex = 1
        Me.dtpFromDate.Value = New Date(2008, 11, 26, 0, 0, 0, 0)
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(13, 18)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(63, 13)
        Me.lblFromDate.TabIndex = 3
        Me.lblFromDate.Text = "From Date:"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Items.AddRange(New Object() {"Last Run Date", "Custom Date"})
        Me.cboType.Location = New System.Drawing.Point(89, 15)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(215, 21)
        Me.cboType.TabIndex = 0
        '
        'dtpRunDate
        '
        Me.dtpRunDate.Location = New System.Drawing.Point(89, 66)
        Me.dtpRunDate.Name = "dtpRunDate"
        Me.dtpRunDate.Size = New System.Drawing.Size(215, 22)
        Me.dtpRunDate.TabIndex = 2
        Me.dtpRunDate.Value = New Date(2008, 11, 26, 0, 0, 0, 0)
        '
        'lblRunDate
        '
        Me.lblRunDate.AutoSize = True
        Me.lblRunDate.Location = New System.Drawing.Point(13, 69)
        Me.lblRunDate.Name = "lblRunDate"
        Me.lblRunDate.Size = New System.Drawing.Size(70, 13)
        Me.lblRunDate.TabIndex = 4
        Me.lblRunDate.Text = "Billing Date:"
        '
        'cmdInvNotes
        '
        Me.cmdInvNotes.Location = New System.Drawing.Point(353, 165)
        Me.cmdInvNotes.Name = "cmdInvNotes"
        Me.cmdInvNotes.Size = New System.Drawing.Size(97, 23)
        Me.cmdInvNotes.TabIndex = 9
        Me.cmdInvNotes.Text = "Invoice Notes"
        Me.cmdInvNotes.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Output To:"
        '
        'cboDelMethod
        '
        Me.cboDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethod.FormattingEnabled = True
        Me.cboDelMethod.Items.AddRange(New Object() {"#Cust# Delivery Method", "Print Batches", "Email Batches", "Both Print & Email Batches", "No Distribution"})
        Me.cboDelMethod.Location = New System.Drawing.Point(101, 167)
        Me.cboDelMethod.Name = "cboDelMethod"
        Me.cboDelMethod.Size = New System.Drawing.Size(215, 21)
        Me.cboDelMethod.TabIndex = 8
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 207)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvwCustomers)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwRunTrans)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(746, 309)
        Me.SplitContainer1.SplitterDistance = 116
        Me.SplitContainer1.TabIndex = 1
        '
        'lvwCustomers
        '
        Me.lvwCustomers.CheckBoxes = True
        Me.lvwCustomers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader6})
        Me.lvwCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCustomers.FullRowSelect = True
        Me.lvwCustomers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwCustomers.Location = New System.Drawing.Point(0, 0)
        Me.lvwCustomers.MultiSelect = False
        Me.lvwCustomers.Name = "lvwCustomers"
        Me.lvwCustomers.Size = New System.Drawing.Size(744, 91)
        Me.lvwCustomers.SmallImageList = Me.imgStatus
        Me.lvwCustomers.TabIndex = 0
        Me.lvwCustomers.UseCompatibleStateImageBehavior = False
        Me.lvwCustomers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Number"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "#Cust#"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Balance Due"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 125
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Invoice Amount"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 125
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Status"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Last Run Date"
        Me.ColumnHeader6.Width = 100
        '
        'lvwRunTrans
        '
        Me.lvwRunTrans.CheckBoxes = True
        Me.lvwRunTrans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.lvwRunTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwRunTrans.FullRowSelect = True
        Me.lvwRunTrans.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwRunTrans.Location = New System.Drawing.Point(0, 17)
        Me.lvwRunTrans.MultiSelect = False
        Me.lvwRunTrans.Name = "lvwRunTrans"
        Me.lvwRunTrans.Size = New System.Drawing.Size(744, 170)
        Me.lvwRunTrans.SmallImageList = Me.imgStatus
        Me.lvwRunTrans.TabIndex = 1
        Me.lvwRunTrans.UseCompatibleStateImageBehavior = False
        Me.lvwRunTrans.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "ID"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 0
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Run Date"
        Me.ColumnHeader7.Width = 110
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "User Name"
        Me.ColumnHeader8.Width = 210
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Subtotal"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 130
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Tax"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 130
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Total"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 130
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(744, 17)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(11, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(722, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Double Click to View Calculation"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmdSelectAll)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 91)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(744, 23)
        Me.Panel3.TabIndex = 1
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(3, 0)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 1
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'frmSalesInterest
        '
        Me.AcceptButton = Me.cmdRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(746, 561)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(760, 300)
        Me.Name = "frmSalesInterest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interest Billing"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.gbInterestType.ResumeLayout(False)
        Me.gbInterestType.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDueDate As System.Windows.Forms.RadioButton
    Friend WithEvents optInvDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTaxCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdTax As System.Windows.Forms.Button
    Friend WithEvents cmdItem As System.Windows.Forms.Button
    Friend WithEvents txtServiceItem As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkSkipCredits As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cmdInvNotes As System.Windows.Forms.Button
    Friend WithEvents chkIgnoreCreditLimit As System.Windows.Forms.CheckBox
    Friend WithEvents imgStatus As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents dtpRunDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblRunDate As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwCustomers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwRunTrans As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbInterestType As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsHP As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
End Class
End Namespace
