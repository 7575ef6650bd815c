Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvValueBasedPricing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvValueBasedPricing))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbApplySpecialPrice = New System.Windows.Forms.GroupBox()
        Me.gbApplyTax = New System.Windows.Forms.GroupBox()
        Me.optTaxExcl = New System.Windows.Forms.RadioButton()
        Me.optTaxIncl = New System.Windows.Forms.RadioButton()
        Me.optVolumeBased = New System.Windows.Forms.RadioButton()
        Me.optValueBased = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tsDetails = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.chkInactiveType = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.flxValueBased = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.btnInclude = New System.Windows.Forms.ToolStripButton()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboFilterExclude = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.tcValueBasedPricing = New System.Windows.Forms.TabControl()
        Me.tpMatrix = New System.Windows.Forms.TabPage()
        Me.flxValueBasedPricing = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertRowBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.flxValueBasedIncl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboFilterInclude = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExclude = New System.Windows.Forms.ToolStripButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.flxValueBasedExcl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.flxValueBaseIncl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        Me.gbApplySpecialPrice.SuspendLayout()
        Me.gbApplyTax.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.tsDetails.SuspendLayout()
        CType(Me.flxValueBased, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.tcValueBasedPricing.SuspendLayout()
        Me.tpMatrix.SuspendLayout()
        CType(Me.flxValueBasedPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.flxValueBasedIncl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.flxValueBasedExcl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.flxValueBaseIncl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbApplySpecialPrice)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txtDescription)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 71)
        Me.Panel1.TabIndex = 0
        '
        'gbApplySpecialPrice
        '
        Me.gbApplySpecialPrice.Controls.Add(Me.gbApplyTax)
        Me.gbApplySpecialPrice.Controls.Add(Me.optVolumeBased)
        Me.gbApplySpecialPrice.Controls.Add(Me.optValueBased)
        Me.gbApplySpecialPrice.Location = New System.Drawing.Point(424, 5)
        Me.gbApplySpecialPrice.Name = "gbApplySpecialPrice"
        Me.gbApplySpecialPrice.Size = New System.Drawing.Size(358, 56)
        Me.gbApplySpecialPrice.TabIndex = 2
        Me.gbApplySpecialPrice.TabStop = False
        Me.gbApplySpecialPrice.Text = "Apply Contract Pricing To"
        '
        'gbApplyTax
        '
        Me.gbApplyTax.Controls.Add(Me.optTaxExcl)
        Me.gbApplyTax.Controls.Add(Me.optTaxIncl)
        Me.gbApplyTax.Location = New System.Drawing.Point(141, 9)
        Me.gbApplyTax.Name = "gbApplyTax"
        Me.gbApplyTax.Size = New System.Drawing.Size(199, 39)
        Me.gbApplyTax.TabIndex = 2
        Me.gbApplyTax.TabStop = False
        '
        'optTaxExcl
        '
        Me.optTaxExcl.AutoSize = True
        Me.optTaxExcl.Location = New System.Drawing.Point(101, 14)
        Me.optTaxExcl.Name = "optTaxExcl"
        Me.optTaxExcl.Size = New System.Drawing.Size(89, 17)
        Me.optTaxExcl.TabIndex = 1
        Me.optTaxExcl.Text = "Tax Exclusive"
        Me.optTaxExcl.UseVisualStyleBackColor = True
        '
        'optTaxIncl
        '
        Me.optTaxIncl.AutoSize = True
        Me.optTaxIncl.Location = New System.Drawing.Point(6, 14)
        Me.optTaxIncl.Name = "optTaxIncl"
        Me.optTaxIncl.Size = New System.Drawing.Size(88, 17)
        Me.optTaxIncl.TabIndex = 0
        Me.optTaxIncl.Text = "Tax Inclusive"
        Me.optTaxIncl.UseVisualStyleBackColor = True
        '
        'optVolumeBased
        '
        Me.optVolumeBased.AutoSize = True
        Me.optVolumeBased.Location = New System.Drawing.Point(110, 23)
        Me.optVolumeBased.Name = "optVolumeBased"
        Me.optVolumeBased.Size = New System.Drawing.Size(98, 17)
        Me.optVolumeBased.TabIndex = 1
        Me.optVolumeBased.Text = "Volume Based"
        Me.optVolumeBased.UseVisualStyleBackColor = True
        Me.optVolumeBased.Visible = False
        '
        'optValueBased
        '
        Me.optValueBased.AutoSize = True
        Me.optValueBased.Location = New System.Drawing.Point(16, 23)
        Me.optValueBased.Name = "optValueBased"
        Me.optValueBased.Size = New System.Drawing.Size(88, 17)
        Me.optValueBased.TabIndex = 0
        Me.optValueBased.Text = "Value Based"
        Me.optValueBased.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(76, 41)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(69, 13)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(151, 38)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(256, 22)
        Me.txtDescription.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Location = New System.Drawing.Point(151, 12)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(179, 22)
        Me.txtName.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tsDetails)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(792, 26)
        Me.Panel3.TabIndex = 36
        '
        'tsDetails
        '
        Me.tsDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsDetails.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.ToolStripSeparator1, Me.btnDelete, Me.ToolStripSeparator5, Me.btnCopy, Me.btnSave, Me.btnCancel, Me.ToolStripSeparator2, Me.lblSearch, Me.txtSearch, Me.btnSearch})
        Me.tsDetails.Location = New System.Drawing.Point(0, 0)
        Me.tsDetails.Name = "tsDetails"
        Me.tsDetails.Size = New System.Drawing.Size(792, 25)
        Me.tsDetails.TabIndex = 0
        Me.tsDetails.Text = "ToolStrip3"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnCopy
        '
        Me.btnCopy.Image = My.Resources.Resources.Copy
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(55, 22)
        Me.btnCopy.Text = "Copy"
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(51, 22)
        Me.btnSave.Text = "Save"
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.Delete
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'lblSearch
        '
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(45, 22)
        Me.lblSearch.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "Search"
        '
        'chkInactiveType
        '
        Me.chkInactiveType.AutoSize = True
        Me.chkInactiveType.Location = New System.Drawing.Point(432, 10)
        Me.chkInactiveType.Name = "chkInactiveType"
        Me.chkInactiveType.Size = New System.Drawing.Size(65, 17)
        Me.chkInactiveType.TabIndex = 2
        Me.chkInactiveType.Text = "Inactive"
        Me.chkInactiveType.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(213, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Finish:"
        '
        'flxValueBased
        '
        Me.flxValueBased.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxValueBased.AllowEditing = False
        Me.flxValueBased.AutoClipboard = True
        Me.flxValueBased.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxValueBased.ColumnInfo = resources.GetString("flxValueBased.ColumnInfo")
        Me.flxValueBased.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxValueBased.ExtendLastCol = True
        Me.flxValueBased.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxValueBased.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxValueBased.Location = New System.Drawing.Point(0, 0)
        Me.flxValueBased.Name = "flxValueBased"
        Me.flxValueBased.Rows.Count = 1
        Me.flxValueBased.Rows.DefaultSize = 21
        Me.flxValueBased.Size = New System.Drawing.Size(792, 113)
        Me.flxValueBased.StyleInfo = resources.GetString("flxValueBased.StyleInfo")
        Me.flxValueBased.TabIndex = 0
        Me.flxValueBased.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Start:"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.flxValueBased)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 26)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(792, 113)
        Me.pnlMain.TabIndex = 34
        '
        'btnInclude
        '
        Me.btnInclude.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.btnInclude.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInclude.Name = "btnInclude"
        Me.btnInclude.Size = New System.Drawing.Size(66, 22)
        Me.btnInclude.Text = "Include"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(45, 8)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(146, 22)
        Me.dtpStart.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkInactiveType)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.dtpEnd)
        Me.Panel2.Controls.Add(Me.dtpStart)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(792, 38)
        Me.Panel2.TabIndex = 0
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(260, 8)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(146, 22)
        Me.dtpEnd.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.chkInactive)
        Me.pnlBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 530)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(794, 42)
        Me.pnlBottom.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 13)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 0
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(636, 6)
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'cboFilterExclude
        '
        Me.cboFilterExclude.Items.AddRange(New Object() {"Category", "Items"})
        Me.cboFilterExclude.Name = "cboFilterExclude"
        Me.cboFilterExclude.Size = New System.Drawing.Size(140, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel2.Text = "Filter:"
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.tcValueBasedPricing)
        Me.pnlDetails.Controls.Add(Me.Panel2)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(0, 139)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(792, 318)
        Me.pnlDetails.TabIndex = 35
        '
        'tcValueBasedPricing
        '
        Me.tcValueBasedPricing.Controls.Add(Me.tpMatrix)
        Me.tcValueBasedPricing.Controls.Add(Me.TabPage1)
        Me.tcValueBasedPricing.Controls.Add(Me.TabPage2)
        Me.tcValueBasedPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcValueBasedPricing.Location = New System.Drawing.Point(0, 38)
        Me.tcValueBasedPricing.Name = "tcValueBasedPricing"
        Me.tcValueBasedPricing.Padding = New System.Drawing.Point(107, 3)
        Me.tcValueBasedPricing.SelectedIndex = 0
        Me.tcValueBasedPricing.Size = New System.Drawing.Size(792, 280)
        Me.tcValueBasedPricing.TabIndex = 1
        '
        'tpMatrix
        '
        Me.tpMatrix.Controls.Add(Me.flxValueBasedPricing)
        Me.tpMatrix.Location = New System.Drawing.Point(4, 22)
        Me.tpMatrix.Name = "tpMatrix"
        Me.tpMatrix.Size = New System.Drawing.Size(784, 254)
        Me.tpMatrix.TabIndex = 2
        Me.tpMatrix.Text = "Matrix"
        Me.tpMatrix.UseVisualStyleBackColor = True
        '
        'flxValueBasedPricing
        '
        Me.flxValueBasedPricing.AllowDelete = True
        Me.flxValueBasedPricing.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxValueBasedPricing.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxValueBasedPricing.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxValueBasedPricing.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxValueBasedPricing.ColumnInfo = resources.GetString("flxValueBasedPricing.ColumnInfo")
        Me.flxValueBasedPricing.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxValueBasedPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxValueBasedPricing.ExtendLastCol = True
        Me.flxValueBasedPricing.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxValueBasedPricing.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxValueBasedPricing.Location = New System.Drawing.Point(0, 0)
        Me.flxValueBasedPricing.Name = "flxValueBasedPricing"
        Me.flxValueBasedPricing.Rows.Count = 1
        Me.flxValueBasedPricing.Rows.DefaultSize = 21
        Me.flxValueBasedPricing.Size = New System.Drawing.Size(784, 254)
        Me.flxValueBasedPricing.StyleInfo = resources.GetString("flxValueBasedPricing.StyleInfo")
        Me.flxValueBasedPricing.TabIndex = 0
        Me.flxValueBasedPricing.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsInsertDelete
        '
        Me.cmsInsertDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.InsertRowBelowToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsInsertDelete.Name = "cmsInsertDelete"
        Me.cmsInsertDelete.Size = New System.Drawing.Size(167, 70)
        '
        'InsertRowAboveToolStripMenuItem
        '
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        '
        'InsertRowBelowToolStripMenuItem
        '
        Me.InsertRowBelowToolStripMenuItem.Name = "InsertRowBelowToolStripMenuItem"
        Me.InsertRowBelowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertRowBelowToolStripMenuItem.Text = "Insert Row Below"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.flxValueBasedIncl)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(784, 254)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Inclusions"
        '
        'flxValueBasedIncl
        '
        Me.flxValueBasedIncl.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxValueBasedIncl.AutoClipboard = True
        Me.flxValueBasedIncl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxValueBasedIncl.ColumnInfo = resources.GetString("flxValueBasedIncl.ColumnInfo")
        Me.flxValueBasedIncl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxValueBasedIncl.ExtendLastCol = True
        Me.flxValueBasedIncl.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxValueBasedIncl.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxValueBasedIncl.Location = New System.Drawing.Point(3, 28)
        Me.flxValueBasedIncl.Name = "flxValueBasedIncl"
        Me.flxValueBasedIncl.Rows.Count = 1
        Me.flxValueBasedIncl.Rows.DefaultSize = 21
        Me.flxValueBasedIncl.Size = New System.Drawing.Size(778, 223)
        Me.flxValueBasedIncl.StyleInfo = resources.GetString("flxValueBasedIncl.StyleInfo")
        Me.flxValueBasedIncl.TabIndex = 1
        Me.flxValueBasedIncl.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cboFilterInclude, Me.ToolStripSeparator3, Me.btnExclude})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(778, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel1.Text = "Filter:"
        '
        'cboFilterInclude
        '
        Me.cboFilterInclude.Items.AddRange(New Object() {"Category", "Items"})
        Me.cboFilterInclude.Name = "cboFilterInclude"
        Me.cboFilterInclude.Size = New System.Drawing.Size(140, 25)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnExclude
        '
        Me.btnExclude.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.btnExclude.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExclude.Name = "btnExclude"
        Me.btnExclude.Size = New System.Drawing.Size(67, 22)
        Me.btnExclude.Text = "Exclude"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.flxValueBasedExcl)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(784, 254)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Exclusions"
        '
        'flxValueBasedExcl
        '
        Me.flxValueBasedExcl.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxValueBasedExcl.AutoClipboard = True
        Me.flxValueBasedExcl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxValueBasedExcl.ColumnInfo = resources.GetString("flxValueBasedExcl.ColumnInfo")
        Me.flxValueBasedExcl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxValueBasedExcl.ExtendLastCol = True
        Me.flxValueBasedExcl.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxValueBasedExcl.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxValueBasedExcl.Location = New System.Drawing.Point(3, 28)
        Me.flxValueBasedExcl.Name = "flxValueBasedExcl"
        Me.flxValueBasedExcl.Rows.Count = 1
        Me.flxValueBasedExcl.Rows.DefaultSize = 21
        Me.flxValueBasedExcl.Size = New System.Drawing.Size(778, 223)
        Me.flxValueBasedExcl.StyleInfo = resources.GetString("flxValueBasedExcl.StyleInfo")
        Me.flxValueBasedExcl.TabIndex = 1
        Me.flxValueBasedExcl.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.cboFilterExclude, Me.ToolStripSeparator4, Me.btnInclude})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(778, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.pnlDetails)
        Me.Panel6.Controls.Add(Me.pnlMain)
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 71)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(794, 459)
        Me.Panel6.TabIndex = 39
        '
        'flxValueBaseIncl
        '
        Me.flxValueBaseIncl.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxValueBaseIncl.AutoClipboard = True
        Me.flxValueBaseIncl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxValueBaseIncl.ColumnInfo = resources.GetString("flxValueBaseIncl.ColumnInfo")
        Me.flxValueBaseIncl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxValueBaseIncl.ExtendLastCol = True
        Me.flxValueBaseIncl.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxValueBaseIncl.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxValueBaseIncl.Location = New System.Drawing.Point(3, 28)
        Me.flxValueBaseIncl.Name = "flxValueBaseIncl"
        Me.flxValueBaseIncl.Rows.Count = 1
        Me.flxValueBaseIncl.Rows.DefaultSize = 21
        Me.flxValueBaseIncl.Size = New System.Drawing.Size(778, 195)
        Me.flxValueBaseIncl.StyleInfo = resources.GetString("flxValueBaseIncl.StyleInfo")
        Me.flxValueBaseIncl.TabIndex = 1
        Me.flxValueBaseIncl.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmInvValueBasedPricing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvValueBasedPricing"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contract Pricing"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbApplySpecialPrice.ResumeLayout(False)
        Me.gbApplySpecialPrice.PerformLayout()
        Me.gbApplyTax.ResumeLayout(False)
        Me.gbApplyTax.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tsDetails.ResumeLayout(False)
        Me.tsDetails.PerformLayout()
        CType(Me.flxValueBased, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.tcValueBasedPricing.ResumeLayout(False)
        Me.tpMatrix.ResumeLayout(False)
        CType(Me.flxValueBasedPricing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.flxValueBasedIncl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.flxValueBasedExcl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.flxValueBaseIncl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gbApplySpecialPrice As System.Windows.Forms.GroupBox
    Friend WithEvents optVolumeBased As System.Windows.Forms.RadioButton
    Friend WithEvents optValueBased As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tsDetails As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkInactiveType As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents flxValueBased As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnInclude As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboFilterExclude As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents tcValueBasedPricing As System.Windows.Forms.TabControl
    Friend WithEvents tpMatrix As System.Windows.Forms.TabPage
    Friend WithEvents flxValueBasedPricing As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertRowBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents flxValueBasedIncl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboFilterInclude As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExclude As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents flxValueBasedExcl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents gbApplyTax As System.Windows.Forms.GroupBox
    Friend WithEvents optTaxExcl As System.Windows.Forms.RadioButton
    Friend WithEvents optTaxIncl As System.Windows.Forms.RadioButton
    Friend WithEvents flxValueBaseIncl As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
