Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvRepacking))
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.flxOriginalIItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsDeleteOI = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItemOI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItemOI = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkUnitCost = New System.Windows.Forms.CheckBox()
        Me.lblWHInfoOI = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudOriginalCost = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudOriginalWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.flxRepackagedItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsDeleteRI = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItemRI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItemRI = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblWHInfoRI = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudWeightVariance = New System.Windows.Forms.NumericUpDown()
        Me.nudCostVariance = New System.Windows.Forms.NumericUpDown()
        Me.lblCostVariance = New System.Windows.Forms.Label()
        Me.lblWeightVariance = New System.Windows.Forms.Label()
        Me.lblTotalCost = New System.Windows.Forms.Label()
        Me.lblTotalWeight = New System.Windows.Forms.Label()
        Me.nudRepackagedWeight = New System.Windows.Forms.NumericUpDown()
        Me.nudRepackagedCost = New System.Windows.Forms.NumericUpDown()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.lblDocNumber = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnLoadBOM = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssembly = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssemblyLoadBOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.cboReasonCode = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flxOriginalIItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDeleteOI.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.nudOriginalCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOriginalWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxRepackagedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDeleteRI.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudWeightVariance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCostVariance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRepackagedWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRepackagedCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(75, 103)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(355, 26)
        Me.txtComment.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 171)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.flxOriginalIItems)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel1MinSize = 80
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.flxRepackagedItems)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(1019, 565)
        Me.SplitContainer1.SplitterDistance = 275
        Me.SplitContainer1.SplitterWidth = 7
        Me.SplitContainer1.TabIndex = 29
        '
        'flxOriginalIItems
        '
        Me.flxOriginalIItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxOriginalIItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxOriginalIItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxOriginalIItems.ColumnInfo = resources.GetString("flxOriginalIItems.ColumnInfo")
        Me.flxOriginalIItems.ContextMenuStrip = Me.cmsDeleteOI
        Me.flxOriginalIItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxOriginalIItems.ExtendLastCol = True
        Me.flxOriginalIItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxOriginalIItems.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxOriginalIItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxOriginalIItems.Location = New System.Drawing.Point(0, 0)
        Me.flxOriginalIItems.Name = "flxOriginalIItems"
        Me.flxOriginalIItems.Rows.Count = 2
        Me.flxOriginalIItems.Rows.DefaultSize = 25
        Me.flxOriginalIItems.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxOriginalIItems.Size = New System.Drawing.Size(1019, 188)
        Me.flxOriginalIItems.StyleInfo = resources.GetString("flxOriginalIItems.StyleInfo")
        Me.flxOriginalIItems.TabIndex = 0
        Me.flxOriginalIItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDeleteOI
        '
        Me.cmsDeleteOI.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDeleteOI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItemOI, Me.DeleteRowToolStripMenuItemOI})
        Me.cmsDeleteOI.Name = "cmsInsertDelete"
        Me.cmsDeleteOI.Size = New System.Drawing.Size(195, 52)
        '
        'InsertRowAboveToolStripMenuItemOI
        '
        Me.InsertRowAboveToolStripMenuItemOI.Name = "InsertRowAboveToolStripMenuItemOI"
        Me.InsertRowAboveToolStripMenuItemOI.Size = New System.Drawing.Size(194, 24)
        Me.InsertRowAboveToolStripMenuItemOI.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItemOI
        '
        Me.DeleteRowToolStripMenuItemOI.Name = "DeleteRowToolStripMenuItemOI"
        Me.DeleteRowToolStripMenuItemOI.Size = New System.Drawing.Size(194, 24)
        Me.DeleteRowToolStripMenuItemOI.Text = "Delete Row"
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel2.Controls.Add(Me.chkUnitCost)
        Me.Panel2.Controls.Add(Me.lblWHInfoOI)
        Me.Panel2.Controls.Add(Me.lblDepartment)
        Me.Panel2.Controls.Add(Me.cboDepartment)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 188)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1019, 87)
        Me.Panel2.TabIndex = 1
        '
        'chkUnitCost
        '
        Me.chkUnitCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUnitCost.AutoSize = True
        Me.chkUnitCost.Location = New System.Drawing.Point(716, 62)
        Me.chkUnitCost.Name = "chkUnitCost"
        Me.chkUnitCost.Size = New System.Drawing.Size(296, 23)
        Me.chkUnitCost.TabIndex = 2
        Me.chkUnitCost.Text = "Make Unit Cost same as Original Item Cost"
        Me.ToolTip1.SetToolTip(Me.chkUnitCost, "Will be Disabled when different Original Item Costs exist.")
        Me.chkUnitCost.UseVisualStyleBackColor = True
        '
        'lblWHInfoOI
        '
        Me.lblWHInfoOI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWHInfoOI.Location = New System.Drawing.Point(3, 3)
        Me.lblWHInfoOI.Name = "lblWHInfoOI"
        Me.lblWHInfoOI.Size = New System.Drawing.Size(1000, 13)
        Me.lblWHInfoOI.TabIndex = 4
        Me.lblWHInfoOI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(12, 24)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(86, 19)
        Me.lblDepartment.TabIndex = 5
        Me.lblDepartment.Text = "Department:"
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(90, 21)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(182, 27)
        Me.cboDepartment.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.nudOriginalCost, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.nudOriginalWeight, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(490, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(526, 29)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'nudOriginalCost
        '
        Me.nudOriginalCost.DecimalPlaces = 2
        Me.nudOriginalCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudOriginalCost.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudOriginalCost.Location = New System.Drawing.Point(397, 4)
        Me.nudOriginalCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudOriginalCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudOriginalCost.Name = "nudOriginalCost"
        Me.nudOriginalCost.ReadOnly = True
        Me.nudOriginalCost.Size = New System.Drawing.Size(125, 26)
        Me.nudOriginalCost.TabIndex = 1
        Me.nudOriginalCost.TabStop = False
        Me.nudOriginalCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOriginalCost.ThousandsSeparator = True
        Me.nudOriginalCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(266, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 27)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Total Cost:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudOriginalWeight
        '
        Me.nudOriginalWeight.DecimalPlaces = 2
        Me.nudOriginalWeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudOriginalWeight.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudOriginalWeight.Location = New System.Drawing.Point(135, 4)
        Me.nudOriginalWeight.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudOriginalWeight.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudOriginalWeight.Name = "nudOriginalWeight"
        Me.nudOriginalWeight.ReadOnly = True
        Me.nudOriginalWeight.Size = New System.Drawing.Size(124, 26)
        Me.nudOriginalWeight.TabIndex = 0
        Me.nudOriginalWeight.TabStop = False
        Me.nudOriginalWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOriginalWeight.ThousandsSeparator = True
        Me.nudOriginalWeight.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 27)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Total Weight:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(137, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Repackaged Items"
        '
        'flxRepackagedItems
        '
        Me.flxRepackagedItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxRepackagedItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxRepackagedItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxRepackagedItems.ColumnInfo = resources.GetString("flxRepackagedItems.ColumnInfo")
        Me.flxRepackagedItems.ContextMenuStrip = Me.cmsDeleteRI
        Me.flxRepackagedItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxRepackagedItems.ExtendLastCol = True
        Me.flxRepackagedItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxRepackagedItems.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxRepackagedItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxRepackagedItems.Location = New System.Drawing.Point(0, 0)
        Me.flxRepackagedItems.Name = "flxRepackagedItems"
        Me.flxRepackagedItems.Rows.Count = 2
        Me.flxRepackagedItems.Rows.DefaultSize = 25
        Me.flxRepackagedItems.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxRepackagedItems.Size = New System.Drawing.Size(1019, 197)
        Me.flxRepackagedItems.StyleInfo = resources.GetString("flxRepackagedItems.StyleInfo")
        Me.flxRepackagedItems.TabIndex = 1
        Me.flxRepackagedItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDeleteRI
        '
        Me.cmsDeleteRI.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDeleteRI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItemRI, Me.DeleteRowToolStripMenuItemRI})
        Me.cmsDeleteRI.Name = "cmsInsertDelete"
        Me.cmsDeleteRI.Size = New System.Drawing.Size(195, 52)
        '
        'InsertRowAboveToolStripMenuItemRI
        '
        Me.InsertRowAboveToolStripMenuItemRI.Name = "InsertRowAboveToolStripMenuItemRI"
        Me.InsertRowAboveToolStripMenuItemRI.Size = New System.Drawing.Size(194, 24)
        Me.InsertRowAboveToolStripMenuItemRI.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItemRI
        '
        Me.DeleteRowToolStripMenuItemRI.Name = "DeleteRowToolStripMenuItemRI"
        Me.DeleteRowToolStripMenuItemRI.Size = New System.Drawing.Size(194, 24)
        Me.DeleteRowToolStripMenuItemRI.Text = "Delete Row"
        '
        'Panel4
        '
        Me.Panel4.AllowDrop = True
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lblWHInfoRI)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 197)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1019, 86)
        Me.Panel4.TabIndex = 0
        '
        'lblWHInfoRI
        '
        Me.lblWHInfoRI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWHInfoRI.Location = New System.Drawing.Point(3, 3)
        Me.lblWHInfoRI.Name = "lblWHInfoRI"
        Me.lblWHInfoRI.Size = New System.Drawing.Size(1000, 13)
        Me.lblWHInfoRI.TabIndex = 0
        Me.lblWHInfoRI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudWeightVariance, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudCostVariance, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCostVariance, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWeightVariance, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalCost, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalWeight, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudRepackagedWeight, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudRepackagedCost, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(490, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(526, 58)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'nudWeightVariance
        '
        Me.nudWeightVariance.DecimalPlaces = 2
        Me.nudWeightVariance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudWeightVariance.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWeightVariance.Location = New System.Drawing.Point(135, 32)
        Me.nudWeightVariance.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWeightVariance.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWeightVariance.Name = "nudWeightVariance"
        Me.nudWeightVariance.ReadOnly = True
        Me.nudWeightVariance.Size = New System.Drawing.Size(124, 26)
        Me.nudWeightVariance.TabIndex = 7
        Me.nudWeightVariance.TabStop = False
        Me.nudWeightVariance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeightVariance.ThousandsSeparator = True
        Me.nudWeightVariance.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudCostVariance
        '
        Me.nudCostVariance.DecimalPlaces = 2
        Me.nudCostVariance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCostVariance.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCostVariance.Location = New System.Drawing.Point(397, 32)
        Me.nudCostVariance.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCostVariance.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudCostVariance.Name = "nudCostVariance"
        Me.nudCostVariance.ReadOnly = True
        Me.nudCostVariance.Size = New System.Drawing.Size(125, 26)
        Me.nudCostVariance.TabIndex = 6
        Me.nudCostVariance.TabStop = False
        Me.nudCostVariance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCostVariance.ThousandsSeparator = True
        Me.nudCostVariance.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblCostVariance
        '
        Me.lblCostVariance.AutoSize = True
        Me.lblCostVariance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCostVariance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCostVariance.Location = New System.Drawing.Point(266, 29)
        Me.lblCostVariance.Name = "lblCostVariance"
        Me.lblCostVariance.Size = New System.Drawing.Size(124, 28)
        Me.lblCostVariance.TabIndex = 5
        Me.lblCostVariance.Text = "Cost Variance:"
        Me.lblCostVariance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWeightVariance
        '
        Me.lblWeightVariance.AutoSize = True
        Me.lblWeightVariance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWeightVariance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightVariance.Location = New System.Drawing.Point(4, 29)
        Me.lblWeightVariance.Name = "lblWeightVariance"
        Me.lblWeightVariance.Size = New System.Drawing.Size(124, 28)
        Me.lblWeightVariance.TabIndex = 4
        Me.lblWeightVariance.Text = "Weight Variance:"
        Me.lblWeightVariance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalCost
        '
        Me.lblTotalCost.AutoSize = True
        Me.lblTotalCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalCost.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCost.Location = New System.Drawing.Point(266, 1)
        Me.lblTotalCost.Name = "lblTotalCost"
        Me.lblTotalCost.Size = New System.Drawing.Size(124, 27)
        Me.lblTotalCost.TabIndex = 3
        Me.lblTotalCost.Text = "Total Cost:"
        Me.lblTotalCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalWeight
        '
        Me.lblTotalWeight.AutoSize = True
        Me.lblTotalWeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalWeight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalWeight.Location = New System.Drawing.Point(4, 1)
        Me.lblTotalWeight.Name = "lblTotalWeight"
        Me.lblTotalWeight.Size = New System.Drawing.Size(124, 27)
        Me.lblTotalWeight.TabIndex = 2
        Me.lblTotalWeight.Text = "Total Weight:"
        Me.lblTotalWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudRepackagedWeight
        '
        Me.nudRepackagedWeight.DecimalPlaces = 2
        Me.nudRepackagedWeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudRepackagedWeight.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudRepackagedWeight.Location = New System.Drawing.Point(135, 4)
        Me.nudRepackagedWeight.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudRepackagedWeight.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudRepackagedWeight.Name = "nudRepackagedWeight"
        Me.nudRepackagedWeight.ReadOnly = True
        Me.nudRepackagedWeight.Size = New System.Drawing.Size(124, 26)
        Me.nudRepackagedWeight.TabIndex = 0
        Me.nudRepackagedWeight.TabStop = False
        Me.nudRepackagedWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRepackagedWeight.ThousandsSeparator = True
        Me.nudRepackagedWeight.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudRepackagedCost
        '
        Me.nudRepackagedCost.DecimalPlaces = 2
        Me.nudRepackagedCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudRepackagedCost.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudRepackagedCost.Location = New System.Drawing.Point(397, 4)
        Me.nudRepackagedCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudRepackagedCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudRepackagedCost.Name = "nudRepackagedCost"
        Me.nudRepackagedCost.ReadOnly = True
        Me.nudRepackagedCost.Size = New System.Drawing.Size(125, 26)
        Me.nudRepackagedCost.TabIndex = 1
        Me.nudRepackagedCost.TabStop = False
        Me.nudRepackagedCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRepackagedCost.ThousandsSeparator = True
        Me.nudRepackagedCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(173, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(831, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 736)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1019, 25)
        Me.stsCompany.TabIndex = 1
        Me.stsCompany.Text = "StatusStrip1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 153)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 20)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Original Items"
        '
        'Panel3
        '
        Me.Panel3.AllowDrop = True
        Me.Panel3.Controls.Add(Me.ToolStrip2)
        Me.Panel3.Controls.Add(Me.ToolStrip1)
        Me.Panel3.Controls.Add(Me.MenuStrip1)
        Me.Panel3.Controls.Add(Me.cboReasonCode)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.lblRequired)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtComment)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.dtpDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1019, 171)
        Me.Panel3.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.lblDocNumber, Me.ToolStripSeparator4})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 55)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1019, 25)
        Me.ToolStrip2.TabIndex = 5
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripLabel2.Text = "Document:"
        '
        'lblDocNumber
        '
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(90, 22)
        Me.lblDocNumber.Text = "DocNumber"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.ToolStripSeparator5, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator2, Me.btnProject, Me.btnLoadBOM, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1019, 27)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 24)
        Me.btnNew.Text = "New"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(24, 24)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(24, 24)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(24, 24)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(78, 24)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(135, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(135, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(75, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(69, 24)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(24, 24)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(24, 24)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnProject
        '
        Me.btnProject.Enabled = False
        Me.btnProject.Image = My.Resources.Resources.Hardhat
        Me.btnProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(79, 24)
        Me.btnProject.Text = "Project"
        Me.btnProject.ToolTipText = "Projects (Allocate / View)"
        '
        'btnLoadBOM
        '
        Me.btnLoadBOM.Image = CType(resources.GetObject("btnLoadBOM.Image"), System.Drawing.Image)
        Me.btnLoadBOM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoadBOM.Name = "btnLoadBOM"
        Me.btnLoadBOM.Size = New System.Drawing.Size(103, 24)
        Me.btnLoadBOM.Text = "Load BOM"
        Me.btnLoadBOM.ToolTipText = "Load Bill of Materials"
        '
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(109, 24)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuAssembly, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1019, 28)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(250, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(250, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem2, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(304, 26)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(304, 26)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(301, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(304, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuAssembly
        '
        Me.mnuAssembly.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAssemblyLoadBOM})
        Me.mnuAssembly.Name = "mnuAssembly"
        Me.mnuAssembly.Size = New System.Drawing.Size(84, 24)
        Me.mnuAssembly.Text = "&Assembly"
        '
        'mnuAssemblyLoadBOM
        '
        Me.mnuAssemblyLoadBOM.Image = CType(resources.GetObject("mnuAssemblyLoadBOM.Image"), System.Drawing.Image)
        Me.mnuAssemblyLoadBOM.Name = "mnuAssemblyLoadBOM"
        Me.mnuAssemblyLoadBOM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuAssemblyLoadBOM.Size = New System.Drawing.Size(212, 26)
        Me.mnuAssemblyLoadBOM.Text = "&Load BOM..."
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportJournalEntry, Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(66, 24)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportJournalEntry
        '
        Me.mnuReportJournalEntry.Image = My.Resources.Resources.General_Ledger
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(273, 26)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(273, 26)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'cboReasonCode
        '
        Me.cboReasonCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReasonCode.FormattingEnabled = True
        Me.cboReasonCode.Location = New System.Drawing.Point(75, 129)
        Me.cboReasonCode.Name = "cboReasonCode"
        Me.cboReasonCode.Size = New System.Drawing.Size(355, 27)
        Me.cboReasonCode.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(10, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 19)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Reason:"
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(765, 83)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(247, 13)
        Me.lblRequired.TabIndex = 10
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRequired.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(10, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Comment:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(10, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(75, 77)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(221, 26)
        Me.dtpDate.TabIndex = 0
        '
        'frmInvRepacking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1019, 761)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(608, 450)
        Me.Name = "frmInvRepacking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventory Repacking"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flxOriginalIItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDeleteOI.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.nudOriginalCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOriginalWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxRepackagedItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDeleteRI.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudWeightVariance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCostVariance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRepackagedWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRepackagedCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
