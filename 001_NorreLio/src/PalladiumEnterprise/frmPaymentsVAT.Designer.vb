Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentsVAT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentsVAT))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.txtAcctFrom = New System.Windows.Forms.TextBox()
        Me.cmdFindFrom = New System.Windows.Forms.Button()
        Me.txtDescFrom = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpPayDate = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTotalDue = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblPurchBal = New System.Windows.Forms.Label()
        Me.lblSalesBal = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblPurchDesc = New System.Windows.Forms.Label()
        Me.lblPurchAcct = New System.Windows.Forms.Label()
        Me.lblSalesDesc = New System.Windows.Forms.Label()
        Me.lblSalesAcct = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudPurchasesVAT = New System.Windows.Forms.NumericUpDown()
        Me.nudSalesVAT = New System.Windows.Forms.NumericUpDown()
        Me.cboDefinition = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpBalancesAsAt = New System.Windows.Forms.DateTimePicker()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdViewTrans = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudPurchasesVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSalesVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.ToolStripSeparator1, Me.btnJournal, Me.ToolStripSeparator3, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(408, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = Global.My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = Global.My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = Global.My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = Global.My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(60, 22)
        Me.btnRecord.Text = "#Rec#"
        '
        'nudAmount
        '
        Me.nudAmount.DecimalPlaces = 2
        Me.nudAmount.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudAmount.Location = New System.Drawing.Point(122, 80)
        Me.nudAmount.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudAmount.Minimum = New Decimal(New Integer() {1215752192, 23, 0, -2147483648})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.ReadOnly = True
        Me.nudAmount.Size = New System.Drawing.Size(120, 22)
        Me.nudAmount.TabIndex = 2
        Me.nudAmount.TabStop = False
        Me.nudAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAmount.ThousandsSeparator = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Payment Amount:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDepartment)
        Me.GroupBox1.Controls.Add(Me.cboDepartment)
        Me.GroupBox1.Controls.Add(Me.txtAcctFrom)
        Me.GroupBox1.Controls.Add(Me.cmdFindFrom)
        Me.GroupBox1.Controls.Add(Me.txtDescFrom)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 252)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(379, 73)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bank Account"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(12, 48)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(71, 13)
        Me.lblDepartment.TabIndex = 3
        Me.lblDepartment.Text = "Department:"
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(90, 45)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(216, 21)
        Me.cboDepartment.TabIndex = 1
        '
        'txtAcctFrom
        '
        Me.txtAcctFrom.Location = New System.Drawing.Point(17, 19)
        Me.txtAcctFrom.Name = "txtAcctFrom"
        Me.txtAcctFrom.ReadOnly = True
        Me.txtAcctFrom.Size = New System.Drawing.Size(67, 22)
        Me.txtAcctFrom.TabIndex = 2
        Me.txtAcctFrom.TabStop = False
        '
        'cmdFindFrom
        '
        Me.cmdFindFrom.Image = Global.My.Resources.Resources.Symbol_Find
        Me.cmdFindFrom.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindFrom.Location = New System.Drawing.Point(312, 19)
        Me.cmdFindFrom.Name = "cmdFindFrom"
        Me.cmdFindFrom.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindFrom.TabIndex = 0
        Me.cmdFindFrom.UseVisualStyleBackColor = True
        '
        'txtDescFrom
        '
        Me.txtDescFrom.Location = New System.Drawing.Point(90, 19)
        Me.txtDescFrom.Name = "txtDescFrom"
        Me.txtDescFrom.ReadOnly = True
        Me.txtDescFrom.Size = New System.Drawing.Size(216, 22)
        Me.txtDescFrom.TabIndex = 4
        Me.txtDescFrom.TabStop = False
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(94, 93)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(227, 22)
        Me.txtComment.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Comment:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Payment Date:"
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Location = New System.Drawing.Point(94, 67)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(143, 22)
        Me.dtpPayDate.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalDue, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPurchBal, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesBal, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPurchDesc, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPurchAcct, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesDesc, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesAcct, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 379)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(379, 90)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'lblTotalDue
        '
        Me.lblTotalDue.AutoSize = True
        Me.lblTotalDue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalDue.Location = New System.Drawing.Point(268, 67)
        Me.lblTotalDue.Name = "lblTotalDue"
        Me.lblTotalDue.Size = New System.Drawing.Size(107, 22)
        Me.lblTotalDue.TabIndex = 18
        Me.lblTotalDue.Text = "0.00"
        Me.lblTotalDue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(80, 67)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(181, 22)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Total Due"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPurchBal
        '
        Me.lblPurchBal.AutoSize = True
        Me.lblPurchBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPurchBal.Location = New System.Drawing.Point(268, 45)
        Me.lblPurchBal.Name = "lblPurchBal"
        Me.lblPurchBal.Size = New System.Drawing.Size(107, 21)
        Me.lblPurchBal.TabIndex = 18
        Me.lblPurchBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalesBal
        '
        Me.lblSalesBal.AutoSize = True
        Me.lblSalesBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSalesBal.Location = New System.Drawing.Point(268, 23)
        Me.lblSalesBal.Name = "lblSalesBal"
        Me.lblSalesBal.Size = New System.Drawing.Size(107, 21)
        Me.lblSalesBal.TabIndex = 18
        Me.lblSalesBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(268, 1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 21)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Balance"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPurchDesc
        '
        Me.lblPurchDesc.AutoSize = True
        Me.lblPurchDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPurchDesc.Location = New System.Drawing.Point(80, 45)
        Me.lblPurchDesc.Name = "lblPurchDesc"
        Me.lblPurchDesc.Size = New System.Drawing.Size(181, 21)
        Me.lblPurchDesc.TabIndex = 18
        Me.lblPurchDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPurchAcct
        '
        Me.lblPurchAcct.AutoSize = True
        Me.lblPurchAcct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPurchAcct.Location = New System.Drawing.Point(4, 45)
        Me.lblPurchAcct.Name = "lblPurchAcct"
        Me.lblPurchAcct.Size = New System.Drawing.Size(69, 21)
        Me.lblPurchAcct.TabIndex = 18
        Me.lblPurchAcct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.AutoSize = True
        Me.lblSalesDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSalesDesc.Location = New System.Drawing.Point(80, 23)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(181, 21)
        Me.lblSalesDesc.TabIndex = 18
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSalesAcct
        '
        Me.lblSalesAcct.AutoSize = True
        Me.lblSalesAcct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSalesAcct.Location = New System.Drawing.Point(4, 23)
        Me.lblSalesAcct.Name = "lblSalesAcct"
        Me.lblSalesAcct.Size = New System.Drawing.Size(69, 21)
        Me.lblSalesAcct.TabIndex = 17
        Me.lblSalesAcct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(80, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(181, 21)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Description"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 21)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Account"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 337)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Control Account Balances:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.nudPurchasesVAT)
        Me.GroupBox2.Controls.Add(Me.nudSalesVAT)
        Me.GroupBox2.Controls.Add(Me.nudAmount)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 117)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Refundable Tax Worksheet"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Purchases Tax:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Sales Tax:"
        '
        'nudPurchasesVAT
        '
        Me.nudPurchasesVAT.DecimalPlaces = 2
        Me.nudPurchasesVAT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudPurchasesVAT.Location = New System.Drawing.Point(122, 45)
        Me.nudPurchasesVAT.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchasesVAT.Minimum = New Decimal(New Integer() {1215752192, 23, 0, -2147483648})
        Me.nudPurchasesVAT.Name = "nudPurchasesVAT"
        Me.nudPurchasesVAT.Size = New System.Drawing.Size(120, 22)
        Me.nudPurchasesVAT.TabIndex = 1
        Me.nudPurchasesVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchasesVAT.ThousandsSeparator = True
        '
        'nudSalesVAT
        '
        Me.nudSalesVAT.DecimalPlaces = 2
        Me.nudSalesVAT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudSalesVAT.Location = New System.Drawing.Point(122, 19)
        Me.nudSalesVAT.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudSalesVAT.Minimum = New Decimal(New Integer() {1215752192, 23, 0, -2147483648})
        Me.nudSalesVAT.Name = "nudSalesVAT"
        Me.nudSalesVAT.Size = New System.Drawing.Size(120, 22)
        Me.nudSalesVAT.TabIndex = 0
        Me.nudSalesVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSalesVAT.ThousandsSeparator = True
        '
        'cboDefinition
        '
        Me.cboDefinition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefinition.FormattingEnabled = True
        Me.cboDefinition.Location = New System.Drawing.Point(94, 40)
        Me.cboDefinition.Name = "cboDefinition"
        Me.cboDefinition.Size = New System.Drawing.Size(143, 21)
        Me.cboDefinition.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Authorities:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 356)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Show Balances as at:"
        '
        'dtpBalancesAsAt
        '
        Me.dtpBalancesAsAt.Location = New System.Drawing.Point(136, 353)
        Me.dtpBalancesAsAt.Name = "dtpBalancesAsAt"
        Me.dtpBalancesAsAt.Size = New System.Drawing.Size(143, 22)
        Me.dtpBalancesAsAt.TabIndex = 11
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = Global.My.Resources.Resources.Refresh
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(285, 353)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(71, 23)
        Me.cmdRefresh.TabIndex = 12
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 479)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(408, 22)
        Me.stsCompany.SizingGrip = False
        Me.stsCompany.TabIndex = 42
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(256, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = Global.My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'cmdViewTrans
        '
        Me.cmdViewTrans.Image = Global.My.Resources.Resources.Refresh
        Me.cmdViewTrans.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdViewTrans.Location = New System.Drawing.Point(283, 223)
        Me.cmdViewTrans.Name = "cmdViewTrans"
        Me.cmdViewTrans.Size = New System.Drawing.Size(110, 23)
        Me.cmdViewTrans.TabIndex = 43
        Me.cmdViewTrans.Text = "VAT Allocations"
        Me.cmdViewTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdViewTrans.UseVisualStyleBackColor = True
        '
        'frmPaymentsVAT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(408, 501)
        Me.Controls.Add(Me.cmdViewTrans)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.dtpBalancesAsAt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboDefinition)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpPayDate)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPaymentsVAT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tax Payments"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudPurchasesVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSalesVAT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAcctFrom As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindFrom As System.Windows.Forms.Button
    Friend WithEvents txtDescFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSalesAcct As System.Windows.Forms.Label
    Friend WithEvents lblTotalDue As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblPurchBal As System.Windows.Forms.Label
    Friend WithEvents lblSalesBal As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblPurchDesc As System.Windows.Forms.Label
    Friend WithEvents lblPurchAcct As System.Windows.Forms.Label
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudPurchasesVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSalesVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboDefinition As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpBalancesAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdViewTrans As System.Windows.Forms.Button
End Class
End Namespace
