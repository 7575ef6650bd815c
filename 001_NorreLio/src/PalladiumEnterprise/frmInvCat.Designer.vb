Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvCat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvCat))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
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
        Me.tpgSubCategories = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.flxSubCategory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbxMinMarginSettings = New System.Windows.Forms.GroupBox()
        Me.optMinMarginBlock = New System.Windows.Forms.RadioButton()
        Me.optMinMarginWarn = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudMinMarginPerc = New System.Windows.Forms.NumericUpDown()
        Me.chkUseMargin = New System.Windows.Forms.CheckBox()
        Me.gbxAccountSets = New System.Windows.Forms.GroupBox()
        Me.cboASBuy = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboASServ = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboASInv = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSecurity.SuspendLayout()
        Me.tpgSubCategories.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.flxSubCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbxMinMarginSettings.SuspendLayout()
        CType(Me.nudMinMarginPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAccountSets.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(467, 496)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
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
        Me.lblItem.Location = New System.Drawing.Point(79, 15)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(56, 13)
        Me.lblItem.TabIndex = 8
        Me.lblItem.Text = "Category:"
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(79, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 9
        Me.lblDesc.Text = "Description:"
        '
        'txtItem
        '
        Me.txtItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItem.Location = New System.Drawing.Point(194, 12)
        Me.txtItem.MaxLength = 20
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(154, 22)
        Me.txtItem.TabIndex = 0
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(194, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 22)
        Me.txtDesc.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 490)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 5
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpgSecurity)
        Me.TabControl1.Controls.Add(Me.tpgSubCategories)
        Me.TabControl1.Location = New System.Drawing.Point(9, 193)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(50, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(601, 291)
        Me.TabControl1.TabIndex = 4
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(593, 265)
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
        Me.C1Chart1.Size = New System.Drawing.Size(587, 259)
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
        Me.tpgSecurity.Size = New System.Drawing.Size(593, 265)
        Me.tpgSecurity.TabIndex = 12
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
        'tpgSubCategories
        '
        Me.tpgSubCategories.Controls.Add(Me.ToolStrip1)
        Me.tpgSubCategories.Controls.Add(Me.flxSubCategory)
        Me.tpgSubCategories.Location = New System.Drawing.Point(4, 22)
        Me.tpgSubCategories.Name = "tpgSubCategories"
        Me.tpgSubCategories.Size = New System.Drawing.Size(593, 265)
        Me.tpgSubCategories.TabIndex = 13
        Me.tpgSubCategories.Text = "Sub Categories"
        Me.tpgSubCategories.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(593, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "Delete"
        Me.ToolStrip1.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical90
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'flxSubCategory
        '
        Me.flxSubCategory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSubCategory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSubCategory.AutoClipboard = True
        Me.flxSubCategory.AutoGenerateColumns = False
        Me.flxSubCategory.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSubCategory.ColumnInfo = resources.GetString("flxSubCategory.ColumnInfo")
        Me.flxSubCategory.ExtendLastCol = True
        Me.flxSubCategory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSubCategory.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxSubCategory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSubCategory.Location = New System.Drawing.Point(0, 28)
        Me.flxSubCategory.Name = "flxSubCategory"
        Me.flxSubCategory.Rows.Count = 2
        Me.flxSubCategory.Rows.DefaultSize = 21
        Me.flxSubCategory.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxSubCategory.Size = New System.Drawing.Size(593, 234)
        Me.flxSubCategory.StyleInfo = resources.GetString("flxSubCategory.StyleInfo")
        Me.flxSubCategory.TabIndex = 1
        Me.flxSubCategory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbxMinMarginSettings)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.nudMinMarginPerc)
        Me.GroupBox1.Controls.Add(Me.chkUseMargin)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(242, 104)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Margins"
        '
        'gbxMinMarginSettings
        '
        Me.gbxMinMarginSettings.Controls.Add(Me.optMinMarginBlock)
        Me.gbxMinMarginSettings.Controls.Add(Me.optMinMarginWarn)
        Me.gbxMinMarginSettings.Enabled = False
        Me.gbxMinMarginSettings.Location = New System.Drawing.Point(10, 49)
        Me.gbxMinMarginSettings.Name = "gbxMinMarginSettings"
        Me.gbxMinMarginSettings.Size = New System.Drawing.Size(216, 44)
        Me.gbxMinMarginSettings.TabIndex = 2
        Me.gbxMinMarginSettings.TabStop = False
        Me.gbxMinMarginSettings.Text = "Margin % Below Minimum"
        '
        'optMinMarginBlock
        '
        Me.optMinMarginBlock.AutoSize = True
        Me.optMinMarginBlock.Location = New System.Drawing.Point(116, 18)
        Me.optMinMarginBlock.Name = "optMinMarginBlock"
        Me.optMinMarginBlock.Size = New System.Drawing.Size(75, 17)
        Me.optMinMarginBlock.TabIndex = 1
        Me.optMinMarginBlock.TabStop = True
        Me.optMinMarginBlock.Text = "Authorize"
        Me.optMinMarginBlock.UseVisualStyleBackColor = True
        '
        'optMinMarginWarn
        '
        Me.optMinMarginWarn.AutoSize = True
        Me.optMinMarginWarn.Location = New System.Drawing.Point(15, 18)
        Me.optMinMarginWarn.Name = "optMinMarginWarn"
        Me.optMinMarginWarn.Size = New System.Drawing.Size(70, 17)
        Me.optMinMarginWarn.TabIndex = 0
        Me.optMinMarginWarn.TabStop = True
        Me.optMinMarginWarn.Text = "Warning"
        Me.optMinMarginWarn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Use Min Margin %:"
        '
        'nudMinMarginPerc
        '
        Me.nudMinMarginPerc.DecimalPlaces = 2
        Me.nudMinMarginPerc.Enabled = False
        Me.nudMinMarginPerc.Location = New System.Drawing.Point(158, 21)
        Me.nudMinMarginPerc.Name = "nudMinMarginPerc"
        Me.nudMinMarginPerc.Size = New System.Drawing.Size(68, 22)
        Me.nudMinMarginPerc.TabIndex = 1
        Me.nudMinMarginPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkUseMargin
        '
        Me.chkUseMargin.AutoSize = True
        Me.chkUseMargin.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseMargin.Location = New System.Drawing.Point(126, 23)
        Me.chkUseMargin.Name = "chkUseMargin"
        Me.chkUseMargin.Size = New System.Drawing.Size(15, 14)
        Me.chkUseMargin.TabIndex = 0
        Me.chkUseMargin.UseVisualStyleBackColor = True
        '
        'gbxAccountSets
        '
        Me.gbxAccountSets.Controls.Add(Me.cboASBuy)
        Me.gbxAccountSets.Controls.Add(Me.Label4)
        Me.gbxAccountSets.Controls.Add(Me.cboASServ)
        Me.gbxAccountSets.Controls.Add(Me.Label2)
        Me.gbxAccountSets.Controls.Add(Me.cboASInv)
        Me.gbxAccountSets.Controls.Add(Me.Label3)
        Me.gbxAccountSets.Location = New System.Drawing.Point(260, 68)
        Me.gbxAccountSets.Name = "gbxAccountSets"
        Me.gbxAccountSets.Size = New System.Drawing.Size(353, 104)
        Me.gbxAccountSets.TabIndex = 3
        Me.gbxAccountSets.TabStop = False
        Me.gbxAccountSets.Text = "Account Sets"
        '
        'cboASBuy
        '
        Me.cboASBuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboASBuy.FormattingEnabled = True
        Me.cboASBuy.Location = New System.Drawing.Point(83, 72)
        Me.cboASBuy.MaxDropDownItems = 20
        Me.cboASBuy.Name = "cboASBuy"
        Me.cboASBuy.Size = New System.Drawing.Size(239, 21)
        Me.cboASBuy.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Buyouts:"
        '
        'cboASServ
        '
        Me.cboASServ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboASServ.FormattingEnabled = True
        Me.cboASServ.Location = New System.Drawing.Point(83, 45)
        Me.cboASServ.MaxDropDownItems = 20
        Me.cboASServ.Name = "cboASServ"
        Me.cboASServ.Size = New System.Drawing.Size(239, 21)
        Me.cboASServ.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Services:"
        '
        'cboASInv
        '
        Me.cboASInv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboASInv.FormattingEnabled = True
        Me.cboASInv.Location = New System.Drawing.Point(83, 18)
        Me.cboASInv.MaxDropDownItems = 20
        Me.cboASInv.Name = "cboASInv"
        Me.cboASInv.Size = New System.Drawing.Size(239, 21)
        Me.cboASInv.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Inventory:"
        '
        'frmInvCat
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(625, 537)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbxAccountSets)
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
        Me.Name = "frmInvCat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory Category"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSecurity.ResumeLayout(False)
        Me.tpgSecurity.PerformLayout()
        Me.tpgSubCategories.ResumeLayout(False)
        Me.tpgSubCategories.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.flxSubCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxMinMarginSettings.ResumeLayout(False)
        Me.gbxMinMarginSettings.PerformLayout()
        CType(Me.nudMinMarginPerc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAccountSets.ResumeLayout(False)
        Me.gbxAccountSets.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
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
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents gbxMinMarginSettings As GroupBox
    Friend WithEvents optMinMarginBlock As RadioButton
    Friend WithEvents optMinMarginWarn As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents nudMinMarginPerc As NumericUpDown
    Friend WithEvents chkUseMargin As CheckBox
    Friend WithEvents gbxAccountSets As GroupBox
    Friend WithEvents cboASBuy As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cboASServ As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cboASInv As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tpgSubCategories As TabPage
    Friend WithEvents flxSubCategory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnDelete As ToolStripButton
End Class
End Namespace
