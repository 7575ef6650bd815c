Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerCat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerCat))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpgSecurity = New System.Windows.Forms.TabPage()
        Me.cmdSecRemoveAll = New System.Windows.Forms.Button()
        Me.cmdSecRemove = New System.Windows.Forms.Button()
        Me.cmdSecAddAll = New System.Windows.Forms.Button()
        Me.cmdSecAdd = New System.Windows.Forms.Button()
        Me.lblAllowed = New System.Windows.Forms.Label()
        Me.lstAllowed = New System.Windows.Forms.ListBox()
        Me.lblNoAccess = New System.Windows.Forms.Label()
        Me.lstNoAccess = New System.Windows.Forms.ListBox()
        Me.chkEnableSecurity = New System.Windows.Forms.CheckBox()
        Me.tpgIS = New System.Windows.Forms.TabPage()
        Me.gbARCustVAT = New System.Windows.Forms.GroupBox()
        Me.lblPenaltyChargePerc = New System.Windows.Forms.Label()
        Me.lbInsPerc = New System.Windows.Forms.Label()
        Me.nudArrearsPenalty = New System.Windows.Forms.NumericUpDown()
        Me.lblArrearsPenalty = New System.Windows.Forms.Label()
        Me.cboInstallTaxCodeHidden = New System.Windows.Forms.ComboBox()
        Me.Label251 = New System.Windows.Forms.Label()
        Me.cboInstallTaxCode = New System.Windows.Forms.ComboBox()
        Me.Label249 = New System.Windows.Forms.Label()
        Me.cmdInstallFCItem = New System.Windows.Forms.Button()
        Me.txtInstallFCItem = New System.Windows.Forms.TextBox()
        Me.lblPercDefFinChrge = New System.Windows.Forms.Label()
        Me.nudDefFinChrge = New System.Windows.Forms.NumericUpDown()
        Me.lblDefFinCharge = New System.Windows.Forms.Label()
        Me.nudDefIns = New System.Windows.Forms.NumericUpDown()
        Me.lblDefInsurance = New System.Windows.Forms.Label()
        Me.lblPercDefDep = New System.Windows.Forms.Label()
        Me.nudDefDep = New System.Windows.Forms.NumericUpDown()
        Me.lblDefDepst = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.chkHPCat = New System.Windows.Forms.CheckBox()
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSecurity.SuspendLayout()
        Me.tpgIS.SuspendLayout()
        Me.gbARCustVAT.SuspendLayout()
        CType(Me.nudArrearsPenalty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDefFinChrge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDefIns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDefDep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpgSecurity)
        Me.TabControl1.Location = New System.Drawing.Point(12, 80)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(21, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(601, 313)
        Me.TabControl1.TabIndex = 2
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(593, 287)
        Me.tpgTrends.TabIndex = 0
        Me.tpgTrends.Text = "Trends"
        Me.tpgTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(587, 281)
        Me.C1Chart1.TabIndex = 0
        '
        'tpgSecurity
        '
        Me.tpgSecurity.Controls.Add(Me.cmdSecRemoveAll)
        Me.tpgSecurity.Controls.Add(Me.cmdSecRemove)
        Me.tpgSecurity.Controls.Add(Me.cmdSecAddAll)
        Me.tpgSecurity.Controls.Add(Me.cmdSecAdd)
        Me.tpgSecurity.Controls.Add(Me.lblAllowed)
        Me.tpgSecurity.Controls.Add(Me.lstAllowed)
        Me.tpgSecurity.Controls.Add(Me.lblNoAccess)
        Me.tpgSecurity.Controls.Add(Me.lstNoAccess)
        Me.tpgSecurity.Controls.Add(Me.chkEnableSecurity)
        Me.tpgSecurity.Location = New System.Drawing.Point(4, 22)
        Me.tpgSecurity.Name = "tpgSecurity"
        Me.tpgSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSecurity.Size = New System.Drawing.Size(593, 287)
        Me.tpgSecurity.TabIndex = 13
        Me.tpgSecurity.Text = "Security"
        Me.tpgSecurity.UseVisualStyleBackColor = True
        '
        'cmdSecRemoveAll
        '
        Me.cmdSecRemoveAll.Enabled = False
        Me.cmdSecRemoveAll.Location = New System.Drawing.Point(202, 175)
        Me.cmdSecRemoveAll.Name = "cmdSecRemoveAll"
        Me.cmdSecRemoveAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecRemoveAll.TabIndex = 14
        Me.cmdSecRemoveAll.Text = "<<--Remove All"
        Me.cmdSecRemoveAll.UseVisualStyleBackColor = True
        '
        'cmdSecRemove
        '
        Me.cmdSecRemove.Enabled = False
        Me.cmdSecRemove.Location = New System.Drawing.Point(202, 146)
        Me.cmdSecRemove.Name = "cmdSecRemove"
        Me.cmdSecRemove.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecRemove.TabIndex = 13
        Me.cmdSecRemove.Text = "<-- Remove"
        Me.cmdSecRemove.UseVisualStyleBackColor = True
        '
        'cmdSecAddAll
        '
        Me.cmdSecAddAll.Enabled = False
        Me.cmdSecAddAll.Location = New System.Drawing.Point(202, 108)
        Me.cmdSecAddAll.Name = "cmdSecAddAll"
        Me.cmdSecAddAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecAddAll.TabIndex = 12
        Me.cmdSecAddAll.Text = "Add All-->>"
        Me.cmdSecAddAll.UseVisualStyleBackColor = True
        '
        'cmdSecAdd
        '
        Me.cmdSecAdd.Enabled = False
        Me.cmdSecAdd.Location = New System.Drawing.Point(202, 80)
        Me.cmdSecAdd.Name = "cmdSecAdd"
        Me.cmdSecAdd.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecAdd.TabIndex = 11
        Me.cmdSecAdd.Text = "Add -->"
        Me.cmdSecAdd.UseVisualStyleBackColor = True
        '
        'lblAllowed
        '
        Me.lblAllowed.AutoSize = True
        Me.lblAllowed.Enabled = False
        Me.lblAllowed.Location = New System.Drawing.Point(311, 46)
        Me.lblAllowed.Name = "lblAllowed"
        Me.lblAllowed.Size = New System.Drawing.Size(134, 13)
        Me.lblAllowed.TabIndex = 17
        Me.lblAllowed.Text = "Allowed to Use Category"
        '
        'lstAllowed
        '
        Me.lstAllowed.BackColor = System.Drawing.Color.White
        Me.lstAllowed.Enabled = False
        Me.lstAllowed.FormattingEnabled = True
        Me.lstAllowed.Location = New System.Drawing.Point(314, 62)
        Me.lstAllowed.Name = "lstAllowed"
        Me.lstAllowed.Size = New System.Drawing.Size(177, 160)
        Me.lstAllowed.Sorted = True
        Me.lstAllowed.TabIndex = 15
        '
        'lblNoAccess
        '
        Me.lblNoAccess.AutoSize = True
        Me.lblNoAccess.Enabled = False
        Me.lblNoAccess.Location = New System.Drawing.Point(11, 46)
        Me.lblNoAccess.Name = "lblNoAccess"
        Me.lblNoAccess.Size = New System.Drawing.Size(58, 13)
        Me.lblNoAccess.TabIndex = 16
        Me.lblNoAccess.Text = "No Access"
        '
        'lstNoAccess
        '
        Me.lstNoAccess.BackColor = System.Drawing.Color.White
        Me.lstNoAccess.Enabled = False
        Me.lstNoAccess.FormattingEnabled = True
        Me.lstNoAccess.Location = New System.Drawing.Point(14, 62)
        Me.lstNoAccess.Name = "lstNoAccess"
        Me.lstNoAccess.Size = New System.Drawing.Size(177, 160)
        Me.lstNoAccess.Sorted = True
        Me.lstNoAccess.TabIndex = 10
        '
        'chkEnableSecurity
        '
        Me.chkEnableSecurity.AutoSize = True
        Me.chkEnableSecurity.Location = New System.Drawing.Point(14, 20)
        Me.chkEnableSecurity.Name = "chkEnableSecurity"
        Me.chkEnableSecurity.Size = New System.Drawing.Size(153, 17)
        Me.chkEnableSecurity.TabIndex = 9
        Me.chkEnableSecurity.Text = "Enable Category Security"
        Me.chkEnableSecurity.UseVisualStyleBackColor = True
        '
        'tpgIS
        '
        Me.tpgIS.Controls.Add(Me.gbARCustVAT)
        Me.tpgIS.Location = New System.Drawing.Point(4, 22)
        Me.tpgIS.Name = "tpgIS"
        Me.tpgIS.Size = New System.Drawing.Size(593, 287)
        Me.tpgIS.TabIndex = 14
        Me.tpgIS.Text = "HP"
        Me.tpgIS.UseVisualStyleBackColor = True
        '
        'gbARCustVAT
        '
        Me.gbARCustVAT.Controls.Add(Me.lblPenaltyChargePerc)
        Me.gbARCustVAT.Controls.Add(Me.lbInsPerc)
        Me.gbARCustVAT.Controls.Add(Me.nudArrearsPenalty)
        Me.gbARCustVAT.Controls.Add(Me.lblArrearsPenalty)
        Me.gbARCustVAT.Controls.Add(Me.cboInstallTaxCodeHidden)
        Me.gbARCustVAT.Controls.Add(Me.Label251)
        Me.gbARCustVAT.Controls.Add(Me.cboInstallTaxCode)
        Me.gbARCustVAT.Controls.Add(Me.Label249)
        Me.gbARCustVAT.Controls.Add(Me.cmdInstallFCItem)
        Me.gbARCustVAT.Controls.Add(Me.txtInstallFCItem)
        Me.gbARCustVAT.Controls.Add(Me.lblPercDefFinChrge)
        Me.gbARCustVAT.Controls.Add(Me.nudDefFinChrge)
        Me.gbARCustVAT.Controls.Add(Me.lblDefFinCharge)
        Me.gbARCustVAT.Controls.Add(Me.nudDefIns)
        Me.gbARCustVAT.Controls.Add(Me.lblDefInsurance)
        Me.gbARCustVAT.Controls.Add(Me.lblPercDefDep)
        Me.gbARCustVAT.Controls.Add(Me.nudDefDep)
        Me.gbARCustVAT.Controls.Add(Me.lblDefDepst)
        Me.gbARCustVAT.Location = New System.Drawing.Point(19, 22)
        Me.gbARCustVAT.Name = "gbARCustVAT"
        Me.gbARCustVAT.Size = New System.Drawing.Size(457, 238)
        Me.gbARCustVAT.TabIndex = 5
        Me.gbARCustVAT.TabStop = False
        Me.gbARCustVAT.Text = "Category Instalment Sale defaults"
        '
        'lblPenaltyChargePerc
        '
        Me.lblPenaltyChargePerc.AutoSize = True
        Me.lblPenaltyChargePerc.Location = New System.Drawing.Point(270, 91)
        Me.lblPenaltyChargePerc.Name = "lblPenaltyChargePerc"
        Me.lblPenaltyChargePerc.Size = New System.Drawing.Size(15, 13)
        Me.lblPenaltyChargePerc.TabIndex = 30
        Me.lblPenaltyChargePerc.Text = "%"
        '
        'lbInsPerc
        '
        Me.lbInsPerc.AutoSize = True
        Me.lbInsPerc.Location = New System.Drawing.Point(270, 119)
        Me.lbInsPerc.Name = "lbInsPerc"
        Me.lbInsPerc.Size = New System.Drawing.Size(15, 13)
        Me.lbInsPerc.TabIndex = 29
        Me.lbInsPerc.Text = "%"
        '
        'nudArrearsPenalty
        '
        Me.nudArrearsPenalty.DecimalPlaces = 2
        Me.nudArrearsPenalty.Location = New System.Drawing.Point(180, 86)
        Me.nudArrearsPenalty.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudArrearsPenalty.Name = "nudArrearsPenalty"
        Me.nudArrearsPenalty.Size = New System.Drawing.Size(88, 20)
        Me.nudArrearsPenalty.TabIndex = 5
        Me.nudArrearsPenalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblArrearsPenalty
        '
        Me.lblArrearsPenalty.AutoSize = True
        Me.lblArrearsPenalty.Location = New System.Drawing.Point(9, 88)
        Me.lblArrearsPenalty.Name = "lblArrearsPenalty"
        Me.lblArrearsPenalty.Size = New System.Drawing.Size(113, 13)
        Me.lblArrearsPenalty.TabIndex = 27
        Me.lblArrearsPenalty.Text = "Arrear Penalty Charge:"
        '
        'cboInstallTaxCodeHidden
        '
        Me.cboInstallTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstallTaxCodeHidden.FormattingEnabled = True
        Me.cboInstallTaxCodeHidden.Location = New System.Drawing.Point(350, 190)
        Me.cboInstallTaxCodeHidden.Name = "cboInstallTaxCodeHidden"
        Me.cboInstallTaxCodeHidden.Size = New System.Drawing.Size(90, 21)
        Me.cboInstallTaxCodeHidden.TabIndex = 10
        Me.cboInstallTaxCodeHidden.Visible = False
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(9, 194)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(134, 13)
        Me.Label251.TabIndex = 24
        Me.Label251.Text = "Finance Charge Tax Code:"
        '
        'cboInstallTaxCode
        '
        Me.cboInstallTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstallTaxCode.FormattingEnabled = True
        Me.cboInstallTaxCode.Location = New System.Drawing.Point(180, 191)
        Me.cboInstallTaxCode.Name = "cboInstallTaxCode"
        Me.cboInstallTaxCode.Size = New System.Drawing.Size(164, 21)
        Me.cboInstallTaxCode.TabIndex = 9
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(9, 167)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(85, 13)
        Me.Label249.TabIndex = 22
        Me.Label249.Text = "Finance Charge:"
        '
        'cmdInstallFCItem
        '
        Me.cmdInstallFCItem.Location = New System.Drawing.Point(350, 163)
        Me.cmdInstallFCItem.Name = "cmdInstallFCItem"
        Me.cmdInstallFCItem.Size = New System.Drawing.Size(28, 21)
        Me.cmdInstallFCItem.TabIndex = 8
        Me.cmdInstallFCItem.Text = "..."
        Me.cmdInstallFCItem.UseVisualStyleBackColor = True
        '
        'txtInstallFCItem
        '
        Me.txtInstallFCItem.Location = New System.Drawing.Point(180, 163)
        Me.txtInstallFCItem.Name = "txtInstallFCItem"
        Me.txtInstallFCItem.ReadOnly = True
        Me.txtInstallFCItem.Size = New System.Drawing.Size(164, 20)
        Me.txtInstallFCItem.TabIndex = 7
        '
        'lblPercDefFinChrge
        '
        Me.lblPercDefFinChrge.AutoSize = True
        Me.lblPercDefFinChrge.Location = New System.Drawing.Point(270, 63)
        Me.lblPercDefFinChrge.Name = "lblPercDefFinChrge"
        Me.lblPercDefFinChrge.Size = New System.Drawing.Size(15, 13)
        Me.lblPercDefFinChrge.TabIndex = 13
        Me.lblPercDefFinChrge.Text = "%"
        '
        'nudDefFinChrge
        '
        Me.nudDefFinChrge.DecimalPlaces = 2
        Me.nudDefFinChrge.Location = New System.Drawing.Point(180, 58)
        Me.nudDefFinChrge.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudDefFinChrge.Name = "nudDefFinChrge"
        Me.nudDefFinChrge.Size = New System.Drawing.Size(88, 20)
        Me.nudDefFinChrge.TabIndex = 4
        Me.nudDefFinChrge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDefFinCharge
        '
        Me.lblDefFinCharge.AutoSize = True
        Me.lblDefFinCharge.Location = New System.Drawing.Point(9, 60)
        Me.lblDefFinCharge.Name = "lblDefFinCharge"
        Me.lblDefFinCharge.Size = New System.Drawing.Size(122, 13)
        Me.lblDefFinCharge.TabIndex = 11
        Me.lblDefFinCharge.Text = "Default Finance Charge:"
        '
        'nudDefIns
        '
        Me.nudDefIns.DecimalPlaces = 2
        Me.nudDefIns.Enabled = False
        Me.nudDefIns.Location = New System.Drawing.Point(180, 114)
        Me.nudDefIns.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudDefIns.Name = "nudDefIns"
        Me.nudDefIns.Size = New System.Drawing.Size(88, 20)
        Me.nudDefIns.TabIndex = 6
        Me.nudDefIns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDefInsurance
        '
        Me.lblDefInsurance.AutoSize = True
        Me.lblDefInsurance.Location = New System.Drawing.Point(9, 117)
        Me.lblDefInsurance.Name = "lblDefInsurance"
        Me.lblDefInsurance.Size = New System.Drawing.Size(94, 13)
        Me.lblDefInsurance.TabIndex = 8
        Me.lblDefInsurance.Text = "Default Insurance:"
        '
        'lblPercDefDep
        '
        Me.lblPercDefDep.AutoSize = True
        Me.lblPercDefDep.Location = New System.Drawing.Point(270, 35)
        Me.lblPercDefDep.Name = "lblPercDefDep"
        Me.lblPercDefDep.Size = New System.Drawing.Size(15, 13)
        Me.lblPercDefDep.TabIndex = 7
        Me.lblPercDefDep.Text = "%"
        '
        'nudDefDep
        '
        Me.nudDefDep.DecimalPlaces = 2
        Me.nudDefDep.Location = New System.Drawing.Point(180, 30)
        Me.nudDefDep.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudDefDep.Name = "nudDefDep"
        Me.nudDefDep.Size = New System.Drawing.Size(88, 20)
        Me.nudDefDep.TabIndex = 3
        Me.nudDefDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDefDepst
        '
        Me.lblDefDepst.AutoSize = True
        Me.lblDefDepst.Location = New System.Drawing.Point(9, 32)
        Me.lblDefDepst.Name = "lblDefDepst"
        Me.lblDefDepst.Size = New System.Drawing.Size(83, 13)
        Me.lblDefDepst.TabIndex = 1
        Me.lblDefDepst.Text = "Default Deposit:"
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 416)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(155, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 22)
        Me.txtDesc.TabIndex = 1
        '
        'txtItem
        '
        Me.txtItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItem.Location = New System.Drawing.Point(155, 13)
        Me.txtItem.MaxLength = 20
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(154, 22)
        Me.txtItem.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(79, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 6
        Me.lblDesc.Text = "Description:"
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
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(79, 16)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(56, 13)
        Me.lblItem.TabIndex = 5
        Me.lblItem.Text = "Category:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(467, 422)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'chkHPCat
        '
        Me.chkHPCat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkHPCat.AutoSize = True
        Me.chkHPCat.Location = New System.Drawing.Point(83, 416)
        Me.chkHPCat.Name = "chkHPCat"
        Me.chkHPCat.Size = New System.Drawing.Size(145, 17)
        Me.chkHPCat.TabIndex = 4
        Me.chkHPCat.Text = "Hire Purchase Category"
        Me.chkHPCat.UseVisualStyleBackColor = True
        '
        'frmCustomerCat
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(625, 463)
        Me.Controls.Add(Me.chkHPCat)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerCat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Cust# Category"
        Me.TabControl1.ResumeLayout(False)
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSecurity.ResumeLayout(False)
        Me.tpgSecurity.PerformLayout()
        Me.tpgIS.ResumeLayout(False)
        Me.gbARCustVAT.ResumeLayout(False)
        Me.gbARCustVAT.PerformLayout()
        CType(Me.nudArrearsPenalty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDefFinChrge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDefIns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDefDep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tpgSecurity As System.Windows.Forms.TabPage
    Friend WithEvents cmdSecRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdSecRemove As System.Windows.Forms.Button
    Friend WithEvents cmdSecAddAll As System.Windows.Forms.Button
    Friend WithEvents cmdSecAdd As System.Windows.Forms.Button
    Friend WithEvents lblAllowed As System.Windows.Forms.Label
    Friend WithEvents lstAllowed As System.Windows.Forms.ListBox
    Friend WithEvents lblNoAccess As System.Windows.Forms.Label
    Friend WithEvents lstNoAccess As System.Windows.Forms.ListBox
    Friend WithEvents chkEnableSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents tpgIS As System.Windows.Forms.TabPage
    Friend WithEvents gbARCustVAT As System.Windows.Forms.GroupBox
    Friend WithEvents nudDefDep As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDefDepst As System.Windows.Forms.Label
    Friend WithEvents lblPercDefDep As System.Windows.Forms.Label
    Friend WithEvents lblPercDefFinChrge As System.Windows.Forms.Label
    Friend WithEvents nudDefFinChrge As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDefFinCharge As System.Windows.Forms.Label
    Friend WithEvents nudDefIns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDefInsurance As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cboInstallTaxCodeHidden As System.Windows.Forms.ComboBox
    Friend WithEvents Label251 As System.Windows.Forms.Label
    Friend WithEvents cboInstallTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label249 As System.Windows.Forms.Label
    Friend WithEvents cmdInstallFCItem As System.Windows.Forms.Button
    Friend WithEvents txtInstallFCItem As System.Windows.Forms.TextBox
    Friend WithEvents chkHPCat As System.Windows.Forms.CheckBox
    Friend WithEvents lblPenaltyChargePerc As System.Windows.Forms.Label
    Friend WithEvents lbInsPerc As System.Windows.Forms.Label
    Friend WithEvents nudArrearsPenalty As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblArrearsPenalty As System.Windows.Forms.Label
    Friend WithEvents toolTip As System.Windows.Forms.ToolTip
End Class
End Namespace
