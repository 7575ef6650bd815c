Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTradeDiscountMatrix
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTradeDiscountMatrix))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbApplyDiscount = New System.Windows.Forms.GroupBox()
        Me.optInclItemsOnly = New System.Windows.Forms.RadioButton()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.flxMatrix = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertRowBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.flxMatrixIncluded = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboFilterInclude = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExclude = New System.Windows.Forms.ToolStripButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.flxMatrixExcluded = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cboFilterExclude = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInclude = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkInactiveType = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.flxMatrixType = New C1.Win.C1FlexGrid.C1FlexGrid()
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
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.gbApplyDiscount.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.flxMatrix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.flxMatrixIncluded, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.flxMatrixExcluded, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.flxMatrixType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.tsDetails.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbApplyDiscount)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txtDescription)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 72)
        Me.Panel1.TabIndex = 0
        '
        'gbApplyDiscount
        '
        Me.gbApplyDiscount.Controls.Add(Me.optInclItemsOnly)
        Me.gbApplyDiscount.Controls.Add(Me.optAllItems)
        Me.gbApplyDiscount.Location = New System.Drawing.Point(524, 12)
        Me.gbApplyDiscount.Name = "gbApplyDiscount"
        Me.gbApplyDiscount.Size = New System.Drawing.Size(245, 48)
        Me.gbApplyDiscount.TabIndex = 2
        Me.gbApplyDiscount.TabStop = False
        Me.gbApplyDiscount.Text = "Apply Discount To"
        '
        'optInclItemsOnly
        '
        Me.optInclItemsOnly.AutoSize = True
        Me.optInclItemsOnly.Location = New System.Drawing.Point(106, 20)
        Me.optInclItemsOnly.Name = "optInclItemsOnly"
        Me.optInclItemsOnly.Size = New System.Drawing.Size(153, 23)
        Me.optInclItemsOnly.TabIndex = 1
        Me.optInclItemsOnly.Text = "Included Items Only"
        Me.optInclItemsOnly.UseVisualStyleBackColor = True
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Checked = True
        Me.optAllItems.Location = New System.Drawing.Point(17, 20)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(83, 23)
        Me.optAllItems.TabIndex = 0
        Me.optAllItems.TabStop = True
        Me.optAllItems.Text = "All Items"
        Me.optAllItems.UseVisualStyleBackColor = True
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
        Me.Label28.Size = New System.Drawing.Size(81, 19)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(151, 38)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(322, 26)
        Me.txtDescription.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Location = New System.Drawing.Point(151, 12)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(179, 26)
        Me.txtName.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.pnlDetails)
        Me.Panel6.Controls.Add(Me.pnlMain)
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 72)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(794, 458)
        Me.Panel6.TabIndex = 36
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.TabControl1)
        Me.pnlDetails.Controls.Add(Me.Panel2)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(0, 139)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(792, 317)
        Me.pnlDetails.TabIndex = 35
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(107, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(792, 279)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.flxMatrix)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(784, 247)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Matrix"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'flxMatrix
        '
        Me.flxMatrix.AllowDelete = True
        Me.flxMatrix.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMatrix.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxMatrix.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxMatrix.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxMatrix.ColumnInfo = resources.GetString("flxMatrix.ColumnInfo")
        Me.flxMatrix.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxMatrix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMatrix.ExtendLastCol = True
        Me.flxMatrix.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMatrix.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMatrix.Location = New System.Drawing.Point(0, 0)
        Me.flxMatrix.Name = "flxMatrix"
        Me.flxMatrix.Rows.Count = 1
        Me.flxMatrix.Rows.DefaultSize = 25
        Me.flxMatrix.Size = New System.Drawing.Size(784, 247)
        Me.flxMatrix.StyleInfo = resources.GetString("flxMatrix.StyleInfo")
        Me.flxMatrix.TabIndex = 0
        Me.flxMatrix.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsInsertDelete
        '
        Me.cmsInsertDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.InsertRowBelowToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsInsertDelete.Name = "cmsInsertDelete"
        Me.cmsInsertDelete.Size = New System.Drawing.Size(195, 76)
        '
        'InsertRowAboveToolStripMenuItem
        '
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        '
        'InsertRowBelowToolStripMenuItem
        '
        Me.InsertRowBelowToolStripMenuItem.Name = "InsertRowBelowToolStripMenuItem"
        Me.InsertRowBelowToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.InsertRowBelowToolStripMenuItem.Text = "Insert Row Below"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.flxMatrixIncluded)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(784, 247)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Inclusions"
        '
        'flxMatrixIncluded
        '
        Me.flxMatrixIncluded.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMatrixIncluded.AutoClipboard = True
        Me.flxMatrixIncluded.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxMatrixIncluded.ColumnInfo = resources.GetString("flxMatrixIncluded.ColumnInfo")
        Me.flxMatrixIncluded.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMatrixIncluded.ExtendLastCol = True
        Me.flxMatrixIncluded.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMatrixIncluded.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMatrixIncluded.Location = New System.Drawing.Point(3, 31)
        Me.flxMatrixIncluded.Name = "flxMatrixIncluded"
        Me.flxMatrixIncluded.Rows.Count = 1
        Me.flxMatrixIncluded.Rows.DefaultSize = 25
        Me.flxMatrixIncluded.Size = New System.Drawing.Size(778, 213)
        Me.flxMatrixIncluded.StyleInfo = resources.GetString("flxMatrixIncluded.StyleInfo")
        Me.flxMatrixIncluded.TabIndex = 0
        Me.flxMatrixIncluded.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cboFilterInclude, Me.ToolStripSeparator3, Me.btnExclude})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(778, 28)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 25)
        Me.ToolStripLabel1.Text = "Filter:"
        '
        'cboFilterInclude
        '
        Me.cboFilterInclude.Items.AddRange(New Object() {"Category", "Items"})
        Me.cboFilterInclude.Name = "cboFilterInclude"
        Me.cboFilterInclude.Size = New System.Drawing.Size(140, 28)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'btnExclude
        '
        Me.btnExclude.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.btnExclude.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExclude.Name = "btnExclude"
        Me.btnExclude.Size = New System.Drawing.Size(80, 25)
        Me.btnExclude.Text = "Exclude"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.flxMatrixExcluded)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(784, 247)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Exclusions"
        '
        'flxMatrixExcluded
        '
        Me.flxMatrixExcluded.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMatrixExcluded.AutoClipboard = True
        Me.flxMatrixExcluded.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxMatrixExcluded.ColumnInfo = resources.GetString("flxMatrixExcluded.ColumnInfo")
        Me.flxMatrixExcluded.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMatrixExcluded.ExtendLastCol = True
        Me.flxMatrixExcluded.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMatrixExcluded.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMatrixExcluded.Location = New System.Drawing.Point(3, 31)
        Me.flxMatrixExcluded.Name = "flxMatrixExcluded"
        Me.flxMatrixExcluded.Rows.Count = 1
        Me.flxMatrixExcluded.Rows.DefaultSize = 25
        Me.flxMatrixExcluded.Size = New System.Drawing.Size(778, 213)
        Me.flxMatrixExcluded.StyleInfo = resources.GetString("flxMatrixExcluded.StyleInfo")
        Me.flxMatrixExcluded.TabIndex = 0
        Me.flxMatrixExcluded.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.cboFilterExclude, Me.ToolStripSeparator4, Me.btnInclude})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(778, 28)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(45, 25)
        Me.ToolStripLabel2.Text = "Filter:"
        '
        'cboFilterExclude
        '
        Me.cboFilterExclude.Items.AddRange(New Object() {"Category", "Items"})
        Me.cboFilterExclude.Name = "cboFilterExclude"
        Me.cboFilterExclude.Size = New System.Drawing.Size(140, 28)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 28)
        '
        'btnInclude
        '
        Me.btnInclude.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.btnInclude.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInclude.Name = "btnInclude"
        Me.btnInclude.Size = New System.Drawing.Size(77, 25)
        Me.btnInclude.Text = "Include"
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
        'chkInactiveType
        '
        Me.chkInactiveType.AutoSize = True
        Me.chkInactiveType.Location = New System.Drawing.Point(432, 10)
        Me.chkInactiveType.Name = "chkInactiveType"
        Me.chkInactiveType.Size = New System.Drawing.Size(78, 23)
        Me.chkInactiveType.TabIndex = 2
        Me.chkInactiveType.Text = "Inactive"
        Me.chkInactiveType.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(213, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Finish:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Start:"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(260, 8)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(146, 26)
        Me.dtpEnd.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(45, 8)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(146, 26)
        Me.dtpStart.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.flxMatrixType)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 26)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(792, 113)
        Me.pnlMain.TabIndex = 34
        '
        'flxMatrixType
        '
        Me.flxMatrixType.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMatrixType.AllowEditing = False
        Me.flxMatrixType.AutoClipboard = True
        Me.flxMatrixType.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxMatrixType.ColumnInfo = resources.GetString("flxMatrixType.ColumnInfo")
        Me.flxMatrixType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMatrixType.ExtendLastCol = True
        Me.flxMatrixType.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMatrixType.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMatrixType.Location = New System.Drawing.Point(0, 0)
        Me.flxMatrixType.Name = "flxMatrixType"
        Me.flxMatrixType.Rows.Count = 1
        Me.flxMatrixType.Rows.DefaultSize = 25
        Me.flxMatrixType.Size = New System.Drawing.Size(792, 113)
        Me.flxMatrixType.StyleInfo = resources.GetString("flxMatrixType.StyleInfo")
        Me.flxMatrixType.TabIndex = 0
        Me.flxMatrixType.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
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
        Me.tsDetails.Size = New System.Drawing.Size(792, 27)
        Me.tsDetails.TabIndex = 2
        Me.tsDetails.Text = "ToolStrip3"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(59, 24)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(55, 24)
        Me.btnEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(73, 24)
        Me.btnDelete.Text = "Delete"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnCopy
        '
        Me.btnCopy.Image = My.Resources.Resources.Copy
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(63, 24)
        Me.btnCopy.Text = "Copy"
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 24)
        Me.btnSave.Text = "Save"
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.Delete
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 24)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'lblSearch
        '
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(56, 24)
        Me.lblSearch.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 27)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 24)
        Me.btnSearch.Text = "Search"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.chkInactive)
        Me.pnlBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 530)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(794, 42)
        Me.pnlBottom.TabIndex = 2
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 13)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(78, 23)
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
        'frmTradeDiscountMatrix
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTradeDiscountMatrix"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trade Discount Matrix Types"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbApplyDiscount.ResumeLayout(False)
        Me.gbApplyDiscount.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.flxMatrix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.flxMatrixIncluded, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.flxMatrixExcluded, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.flxMatrixType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tsDetails.ResumeLayout(False)
        Me.tsDetails.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents flxMatrix As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents flxMatrixIncluded As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboFilterInclude As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents flxMatrixExcluded As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboFilterExclude As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkInactiveType As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents flxMatrixType As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tsDetails As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExclude As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInclude As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertRowBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbApplyDiscount As System.Windows.Forms.GroupBox
    Friend WithEvents optInclItemsOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
End Class
End Namespace
