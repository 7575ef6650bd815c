Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentsVATTrans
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentsVATTrans))
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dtpBalancesAsAt = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudPurchasesVAT = New System.Windows.Forms.NumericUpDown()
        Me.nudSalesVAT = New System.Windows.Forms.NumericUpDown()
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDefinition = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboShowTrans = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudAllocSales = New System.Windows.Forms.NumericUpDown()
        Me.nudAllocPurchases = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.flxTrans = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.stsCompany.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudPurchasesVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSalesVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudAllocSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAllocPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 473)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1072, 25)
        Me.stsCompany.SizingGrip = False
        Me.stsCompany.TabIndex = 44
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(887, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(170, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'dtpBalancesAsAt
        '
        Me.dtpBalancesAsAt.Location = New System.Drawing.Point(128, 49)
        Me.dtpBalancesAsAt.Name = "dtpBalancesAsAt"
        Me.dtpBalancesAsAt.Size = New System.Drawing.Size(159, 26)
        Me.dtpBalancesAsAt.TabIndex = 46
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 19)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Transactions as at:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdRefresh)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cboDefinition)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.dtpBalancesAsAt)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.cboShowTrans)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1072, 119)
        Me.Panel1.TabIndex = 47
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = My.Resources.Resources.Refresh
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(293, 76)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(71, 23)
        Me.cmdRefresh.TabIndex = 51
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.nudPurchasesVAT)
        Me.GroupBox2.Controls.Add(Me.nudSalesVAT)
        Me.GroupBox2.Controls.Add(Me.nudAmount)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(804, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 106)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Refundable Tax Worksheet"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(97, 19)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Purchases Tax:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 19)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Sales Tax:"
        '
        'nudPurchasesVAT
        '
        Me.nudPurchasesVAT.DecimalPlaces = 2
        Me.nudPurchasesVAT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudPurchasesVAT.Location = New System.Drawing.Point(122, 49)
        Me.nudPurchasesVAT.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchasesVAT.Minimum = New Decimal(New Integer() {1215752192, 23, 0, -2147483648})
        Me.nudPurchasesVAT.Name = "nudPurchasesVAT"
        Me.nudPurchasesVAT.ReadOnly = True
        Me.nudPurchasesVAT.Size = New System.Drawing.Size(120, 26)
        Me.nudPurchasesVAT.TabIndex = 1
        Me.nudPurchasesVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchasesVAT.ThousandsSeparator = True
        '
        'nudSalesVAT
        '
        Me.nudSalesVAT.DecimalPlaces = 2
        Me.nudSalesVAT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudSalesVAT.Location = New System.Drawing.Point(122, 21)
        Me.nudSalesVAT.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudSalesVAT.Minimum = New Decimal(New Integer() {1215752192, 23, 0, -2147483648})
        Me.nudSalesVAT.Name = "nudSalesVAT"
        Me.nudSalesVAT.ReadOnly = True
        Me.nudSalesVAT.Size = New System.Drawing.Size(120, 26)
        Me.nudSalesVAT.TabIndex = 0
        Me.nudSalesVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSalesVAT.ThousandsSeparator = True
        '
        'nudAmount
        '
        Me.nudAmount.DecimalPlaces = 2
        Me.nudAmount.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudAmount.Location = New System.Drawing.Point(122, 77)
        Me.nudAmount.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudAmount.Minimum = New Decimal(New Integer() {1215752192, 23, 0, -2147483648})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.ReadOnly = True
        Me.nudAmount.Size = New System.Drawing.Size(120, 26)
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
        Me.Label6.Size = New System.Drawing.Size(120, 19)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Payment Amount:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 19)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Definition:"
        '
        'cboDefinition
        '
        Me.cboDefinition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefinition.FormattingEnabled = True
        Me.cboDefinition.Location = New System.Drawing.Point(128, 22)
        Me.cboDefinition.Name = "cboDefinition"
        Me.cboDefinition.Size = New System.Drawing.Size(159, 27)
        Me.cboDefinition.TabIndex = 48
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(21, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 19)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Show:"
        '
        'cboShowTrans
        '
        Me.cboShowTrans.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowTrans.FormattingEnabled = True
        Me.cboShowTrans.Items.AddRange(New Object() {"ALL Transactions", "Allocated Only", "Unallocated Only"})
        Me.cboShowTrans.Location = New System.Drawing.Point(128, 78)
        Me.cboShowTrans.Name = "cboShowTrans"
        Me.cboShowTrans.Size = New System.Drawing.Size(159, 27)
        Me.cboShowTrans.TabIndex = 22
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 426)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1072, 47)
        Me.Panel2.TabIndex = 49
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudAllocSales, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudAllocPurchases, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(540, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(263, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(174, 27)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Allocated Purchase NET Total:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudAllocSales
        '
        Me.nudAllocSales.DecimalPlaces = 2
        Me.nudAllocSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAllocSales.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudAllocSales.Location = New System.Drawing.Point(4, 4)
        Me.nudAllocSales.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudAllocSales.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudAllocSales.Name = "nudAllocSales"
        Me.nudAllocSales.ReadOnly = True
        Me.nudAllocSales.Size = New System.Drawing.Size(174, 26)
        Me.nudAllocSales.TabIndex = 8
        Me.nudAllocSales.TabStop = False
        Me.nudAllocSales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAllocSales.ThousandsSeparator = True
        Me.nudAllocSales.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudAllocPurchases
        '
        Me.nudAllocPurchases.DecimalPlaces = 2
        Me.nudAllocPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAllocPurchases.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudAllocPurchases.Location = New System.Drawing.Point(444, 4)
        Me.nudAllocPurchases.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudAllocPurchases.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudAllocPurchases.Name = "nudAllocPurchases"
        Me.nudAllocPurchases.ReadOnly = True
        Me.nudAllocPurchases.Size = New System.Drawing.Size(72, 26)
        Me.nudAllocPurchases.TabIndex = 6
        Me.nudAllocPurchases.TabStop = False
        Me.nudAllocPurchases.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAllocPurchases.ThousandsSeparator = True
        Me.nudAllocPurchases.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(185, 1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 27)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Allocated Sales NET Total:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flxTrans
        '
        Me.flxTrans.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxTrans.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxTrans.ColumnInfo = resources.GetString("flxTrans.ColumnInfo")
        Me.flxTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxTrans.ExtendLastCol = True
        Me.flxTrans.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxTrans.Location = New System.Drawing.Point(0, 146)
        Me.flxTrans.Name = "flxTrans"
        Me.flxTrans.Rows.Count = 1
        Me.flxTrans.Rows.DefaultSize = 25
        Me.flxTrans.Size = New System.Drawing.Size(1072, 280)
        Me.flxTrans.StyleInfo = resources.GetString("flxTrans.StyleInfo")
        Me.flxTrans.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.flxTrans.TabIndex = 50
        Me.flxTrans.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.ToolStripSeparator1, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1072, 27)
        Me.ToolStrip1.TabIndex = 51
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(59, 24)
        Me.btnNew.Text = "New"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 24)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(71, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'frmPaymentsVATTrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1072, 498)
        Me.Controls.Add(Me.flxTrans)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPaymentsVATTrans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tax Transactions"
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudPurchasesVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSalesVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudAllocSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAllocPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dtpBalancesAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboShowTrans As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudAllocPurchases As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents flxTrans As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudAllocSales As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDefinition As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudPurchasesVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSalesVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
End Class
End Namespace
