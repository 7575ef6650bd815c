Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentPlan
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtFirstInstalmentDate = New System.Windows.Forms.TextBox()
        Me.lblInstalment = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudInstalment = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudInstalmentAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudInstalmentPeriod = New System.Windows.Forms.NumericUpDown()
        Me.nudLastInstalmentAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tlpTotals = New System.Windows.Forms.TableLayoutPanel()
        Me.nudFinanceCharge = New System.Windows.Forms.NumericUpDown()
        Me.nudFinChargePerc = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudDeposit = New System.Windows.Forms.NumericUpDown()
        Me.nudDepositPerc = New System.Windows.Forms.NumericUpDown()
        Me.nudInsurancePerc = New System.Windows.Forms.NumericUpDown()
        Me.nudContractPriceTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudInsurance = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudInvoiceTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudFinancing = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgvInvoiceItems = New System.Windows.Forms.DataGridView()
        Me.ttInstallmentSales = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudInstalment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInstalmentAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInstalmentPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLastInstalmentAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.tlpTotals.SuspendLayout()
        CType(Me.nudFinanceCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFinChargePerc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDepositPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInsurancePerc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudContractPriceTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInvoiceTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFinancing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInvoiceItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtNoCopies, Me.bmnuPrintMain, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(684, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtNoCopies
        '
        Me.txtNoCopies.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtNoCopies.MaxLength = 1
        Me.txtNoCopies.Name = "txtNoCopies"
        Me.txtNoCopies.Size = New System.Drawing.Size(25, 25)
        Me.txtNoCopies.Text = "1"
        Me.txtNoCopies.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNoCopies.ToolTipText = "Number of Copies"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(126, 22)
        Me.bmnuPrintMain.Text = "Print Agreement"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(115, 22)
        Me.bmnuEmail.Text = "Email"
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(60, 22)
        Me.btnRecord.Text = "#Rec#"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 421)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(684, 22)
        Me.stsCompany.TabIndex = 3
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(532, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Location = New System.Drawing.Point(12, 241)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(657, 171)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(311, 171)
        Me.Panel2.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtFirstInstalmentDate, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInstalment, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudInstalment, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudInstalmentAmount, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudInstalmentPeriod, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudLastInstalmentAmount, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(311, 171)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtFirstInstalmentDate
        '
        Me.txtFirstInstalmentDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txtFirstInstalmentDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFirstInstalmentDate.Enabled = False
        Me.txtFirstInstalmentDate.Location = New System.Drawing.Point(189, 60)
        Me.txtFirstInstalmentDate.Name = "txtFirstInstalmentDate"
        Me.txtFirstInstalmentDate.ReadOnly = True
        Me.txtFirstInstalmentDate.Size = New System.Drawing.Size(118, 22)
        Me.txtFirstInstalmentDate.TabIndex = 2
        Me.txtFirstInstalmentDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInstalment
        '
        Me.lblInstalment.AutoSize = True
        Me.lblInstalment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstalment.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstalment.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblInstalment.Location = New System.Drawing.Point(4, 141)
        Me.lblInstalment.Name = "lblInstalment"
        Me.lblInstalment.Size = New System.Drawing.Size(178, 29)
        Me.lblInstalment.TabIndex = 9
        Me.lblInstalment.Text = "Instalment:"
        Me.lblInstalment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(4, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(178, 27)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "First Instalment Date:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudInstalment
        '
        Me.nudInstalment.DecimalPlaces = 2
        Me.nudInstalment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudInstalment.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudInstalment.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.nudInstalment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudInstalment.Location = New System.Drawing.Point(189, 144)
        Me.nudInstalment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudInstalment.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudInstalment.Name = "nudInstalment"
        Me.nudInstalment.Size = New System.Drawing.Size(118, 25)
        Me.nudInstalment.TabIndex = 4
        Me.nudInstalment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInstalment.ThousandsSeparator = True
        Me.nudInstalment.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(178, 27)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Last Instalment Amount:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudInstalmentAmount
        '
        Me.nudInstalmentAmount.DecimalPlaces = 2
        Me.nudInstalmentAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudInstalmentAmount.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudInstalmentAmount.Location = New System.Drawing.Point(189, 32)
        Me.nudInstalmentAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudInstalmentAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudInstalmentAmount.Name = "nudInstalmentAmount"
        Me.nudInstalmentAmount.ReadOnly = True
        Me.nudInstalmentAmount.Size = New System.Drawing.Size(118, 22)
        Me.nudInstalmentAmount.TabIndex = 1
        Me.nudInstalmentAmount.TabStop = False
        Me.nudInstalmentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInstalmentAmount.ThousandsSeparator = True
        Me.nudInstalmentAmount.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(178, 27)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Instalment Amount:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudInstalmentPeriod
        '
        Me.nudInstalmentPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudInstalmentPeriod.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudInstalmentPeriod.Location = New System.Drawing.Point(189, 4)
        Me.nudInstalmentPeriod.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudInstalmentPeriod.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudInstalmentPeriod.Name = "nudInstalmentPeriod"
        Me.nudInstalmentPeriod.ReadOnly = True
        Me.nudInstalmentPeriod.Size = New System.Drawing.Size(118, 22)
        Me.nudInstalmentPeriod.TabIndex = 0
        Me.nudInstalmentPeriod.TabStop = False
        Me.nudInstalmentPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInstalmentPeriod.ThousandsSeparator = True
        Me.nudInstalmentPeriod.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudLastInstalmentAmount
        '
        Me.nudLastInstalmentAmount.DecimalPlaces = 2
        Me.nudLastInstalmentAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudLastInstalmentAmount.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudLastInstalmentAmount.Location = New System.Drawing.Point(189, 88)
        Me.nudLastInstalmentAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudLastInstalmentAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudLastInstalmentAmount.Name = "nudLastInstalmentAmount"
        Me.nudLastInstalmentAmount.ReadOnly = True
        Me.nudLastInstalmentAmount.Size = New System.Drawing.Size(118, 22)
        Me.nudLastInstalmentAmount.TabIndex = 3
        Me.nudLastInstalmentAmount.TabStop = False
        Me.nudLastInstalmentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLastInstalmentAmount.ThousandsSeparator = True
        Me.nudLastInstalmentAmount.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(178, 27)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Instalment Period (Months):"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.tlpTotals)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(346, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(311, 171)
        Me.Panel4.TabIndex = 0
        '
        'tlpTotals
        '
        Me.tlpTotals.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tlpTotals.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpTotals.ColumnCount = 3
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpTotals.Controls.Add(Me.nudFinanceCharge, 2, 4)
        Me.tlpTotals.Controls.Add(Me.nudFinChargePerc, 1, 4)
        Me.tlpTotals.Controls.Add(Me.Label1, 0, 4)
        Me.tlpTotals.Controls.Add(Me.lblTotalAmt, 0, 5)
        Me.tlpTotals.Controls.Add(Me.Label9, 0, 2)
        Me.tlpTotals.Controls.Add(Me.nudDeposit, 2, 2)
        Me.tlpTotals.Controls.Add(Me.nudDepositPerc, 1, 2)
        Me.tlpTotals.Controls.Add(Me.nudInsurancePerc, 1, 1)
        Me.tlpTotals.Controls.Add(Me.nudContractPriceTotal, 2, 5)
        Me.tlpTotals.Controls.Add(Me.Label7, 0, 3)
        Me.tlpTotals.Controls.Add(Me.nudInsurance, 2, 1)
        Me.tlpTotals.Controls.Add(Me.Label4, 0, 1)
        Me.tlpTotals.Controls.Add(Me.nudInvoiceTotal, 2, 0)
        Me.tlpTotals.Controls.Add(Me.nudFinancing, 2, 3)
        Me.tlpTotals.Controls.Add(Me.Label6, 0, 0)
        Me.tlpTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTotals.Location = New System.Drawing.Point(0, 0)
        Me.tlpTotals.Name = "tlpTotals"
        Me.tlpTotals.RowCount = 6
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpTotals.Size = New System.Drawing.Size(311, 171)
        Me.tlpTotals.TabIndex = 0
        '
        'nudFinanceCharge
        '
        Me.nudFinanceCharge.DecimalPlaces = 2
        Me.nudFinanceCharge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudFinanceCharge.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudFinanceCharge.Location = New System.Drawing.Point(189, 116)
        Me.nudFinanceCharge.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudFinanceCharge.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudFinanceCharge.Name = "nudFinanceCharge"
        Me.nudFinanceCharge.ReadOnly = True
        Me.nudFinanceCharge.Size = New System.Drawing.Size(118, 22)
        Me.nudFinanceCharge.TabIndex = 2
        Me.nudFinanceCharge.TabStop = False
        Me.nudFinanceCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFinanceCharge.ThousandsSeparator = True
        Me.nudFinanceCharge.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudFinChargePerc
        '
        Me.nudFinChargePerc.DecimalPlaces = 2
        Me.nudFinChargePerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudFinChargePerc.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudFinChargePerc.Location = New System.Drawing.Point(127, 116)
        Me.nudFinChargePerc.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudFinChargePerc.Name = "nudFinChargePerc"
        Me.nudFinChargePerc.ReadOnly = True
        Me.nudFinChargePerc.Size = New System.Drawing.Size(55, 22)
        Me.nudFinChargePerc.TabIndex = 8
        Me.nudFinChargePerc.TabStop = False
        Me.nudFinChargePerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFinChargePerc.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 27)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Finance Charge %:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(4, 141)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(116, 29)
        Me.lblTotalAmt.TabIndex = 14
        Me.lblTotalAmt.Text = "Total Contract Price:"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 27)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Less Deposit %:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDeposit
        '
        Me.nudDeposit.DecimalPlaces = 2
        Me.nudDeposit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDeposit.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDeposit.Location = New System.Drawing.Point(189, 60)
        Me.nudDeposit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDeposit.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDeposit.Name = "nudDeposit"
        Me.nudDeposit.Size = New System.Drawing.Size(118, 22)
        Me.nudDeposit.TabIndex = 0
        Me.nudDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDeposit.ThousandsSeparator = True
        Me.nudDeposit.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudDepositPerc
        '
        Me.nudDepositPerc.DecimalPlaces = 2
        Me.nudDepositPerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDepositPerc.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDepositPerc.Location = New System.Drawing.Point(127, 60)
        Me.nudDepositPerc.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudDepositPerc.Name = "nudDepositPerc"
        Me.nudDepositPerc.ReadOnly = True
        Me.nudDepositPerc.Size = New System.Drawing.Size(55, 22)
        Me.nudDepositPerc.TabIndex = 7
        Me.nudDepositPerc.TabStop = False
        Me.nudDepositPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDepositPerc.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudInsurancePerc
        '
        Me.nudInsurancePerc.DecimalPlaces = 2
        Me.nudInsurancePerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudInsurancePerc.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudInsurancePerc.Location = New System.Drawing.Point(127, 32)
        Me.nudInsurancePerc.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudInsurancePerc.Name = "nudInsurancePerc"
        Me.nudInsurancePerc.ReadOnly = True
        Me.nudInsurancePerc.Size = New System.Drawing.Size(55, 22)
        Me.nudInsurancePerc.TabIndex = 6
        Me.nudInsurancePerc.TabStop = False
        Me.nudInsurancePerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInsurancePerc.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudContractPriceTotal
        '
        Me.nudContractPriceTotal.DecimalPlaces = 2
        Me.nudContractPriceTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudContractPriceTotal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudContractPriceTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudContractPriceTotal.Location = New System.Drawing.Point(189, 144)
        Me.nudContractPriceTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudContractPriceTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudContractPriceTotal.Name = "nudContractPriceTotal"
        Me.nudContractPriceTotal.ReadOnly = True
        Me.nudContractPriceTotal.Size = New System.Drawing.Size(118, 22)
        Me.nudContractPriceTotal.TabIndex = 3
        Me.nudContractPriceTotal.TabStop = False
        Me.nudContractPriceTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudContractPriceTotal.ThousandsSeparator = True
        Me.nudContractPriceTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 27)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Financing Value:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudInsurance
        '
        Me.nudInsurance.DecimalPlaces = 2
        Me.nudInsurance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudInsurance.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudInsurance.Location = New System.Drawing.Point(189, 32)
        Me.nudInsurance.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudInsurance.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudInsurance.Name = "nudInsurance"
        Me.nudInsurance.ReadOnly = True
        Me.nudInsurance.Size = New System.Drawing.Size(118, 22)
        Me.nudInsurance.TabIndex = 5
        Me.nudInsurance.TabStop = False
        Me.nudInsurance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInsurance.ThousandsSeparator = True
        Me.nudInsurance.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 27)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Insurance %:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudInvoiceTotal
        '
        Me.nudInvoiceTotal.DecimalPlaces = 2
        Me.nudInvoiceTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudInvoiceTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudInvoiceTotal.Location = New System.Drawing.Point(189, 4)
        Me.nudInvoiceTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudInvoiceTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudInvoiceTotal.Name = "nudInvoiceTotal"
        Me.nudInvoiceTotal.ReadOnly = True
        Me.nudInvoiceTotal.Size = New System.Drawing.Size(118, 22)
        Me.nudInvoiceTotal.TabIndex = 4
        Me.nudInvoiceTotal.TabStop = False
        Me.nudInvoiceTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInvoiceTotal.ThousandsSeparator = True
        Me.nudInvoiceTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudFinancing
        '
        Me.nudFinancing.DecimalPlaces = 2
        Me.nudFinancing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudFinancing.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudFinancing.Location = New System.Drawing.Point(189, 88)
        Me.nudFinancing.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudFinancing.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudFinancing.Name = "nudFinancing"
        Me.nudFinancing.ReadOnly = True
        Me.nudFinancing.Size = New System.Drawing.Size(118, 22)
        Me.nudFinancing.TabIndex = 1
        Me.nudFinancing.TabStop = False
        Me.nudFinancing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFinancing.ThousandsSeparator = True
        Me.nudFinancing.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 27)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Invoice Total:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvInvoiceItems
        '
        Me.dgvInvoiceItems.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dgvInvoiceItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoiceItems.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvInvoiceItems.Enabled = False
        Me.dgvInvoiceItems.Location = New System.Drawing.Point(12, 31)
        Me.dgvInvoiceItems.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvInvoiceItems.Name = "dgvInvoiceItems"
        Me.dgvInvoiceItems.RowHeadersVisible = False
        Me.dgvInvoiceItems.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvInvoiceItems.Size = New System.Drawing.Size(657, 205)
        Me.dgvInvoiceItems.TabIndex = 2
        '
        'frmPaymentPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(684, 443)
        Me.Controls.Add(Me.dgvInvoiceItems)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPaymentPlan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Instalment Sale"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudInstalment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInstalmentAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInstalmentPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLastInstalmentAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.tlpTotals.ResumeLayout(False)
        Me.tlpTotals.PerformLayout()
        CType(Me.nudFinanceCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFinChargePerc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDepositPerc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInsurancePerc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudContractPriceTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInvoiceTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFinancing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInvoiceItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents strDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IntBOMQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtNoCopies As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvInvoiceItems As System.Windows.Forms.DataGridView
    Friend WithEvents ttInstallmentSales As System.Windows.Forms.ToolTip
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tlpTotals As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nudDeposit As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDepositPerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInsurancePerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudContractPriceTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudInsurance As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudInvoiceTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFinancing As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudFinanceCharge As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFinChargePerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFirstInstalmentDate As System.Windows.Forms.TextBox
    Friend WithEvents lblInstalment As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudInstalment As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudInstalmentPeriod As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLastInstalmentAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudInstalmentAmount As System.Windows.Forms.NumericUpDown
End Class
End Namespace
