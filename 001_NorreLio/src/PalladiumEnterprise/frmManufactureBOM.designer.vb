Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufactureBOM))
        Me.scBottom = New System.Windows.Forms.SplitContainer()
        Me.flxWorkCentres = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tsOperation = New System.Windows.Forms.ToolStrip()
        Me.btnWorkCentreAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWorkCentreDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUp = New System.Windows.Forms.ToolStripButton()
        Me.btnDown = New System.Windows.Forms.ToolStripButton()
        Me.tcComponent = New System.Windows.Forms.TabControl()
        Me.tpgInventory = New System.Windows.Forms.TabPage()
        Me.flxInventory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgLabour = New System.Windows.Forms.TabPage()
        Me.flxLabour = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgMachinery = New System.Windows.Forms.TabPage()
        Me.flxMachinery = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgOverheads = New System.Windows.Forms.TabPage()
        Me.flxOverheads = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblComponents = New System.Windows.Forms.Label()
        Me.tsComponent = New System.Windows.Forms.ToolStrip()
        Me.btnCompAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCompDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnCompViewImages = New System.Windows.Forms.ToolStripButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.gbPrint = New System.Windows.Forms.GroupBox()
        Me.chkPrintDN = New System.Windows.Forms.CheckBox()
        Me.chkPrintSO = New System.Windows.Forms.CheckBox()
        Me.chkPrintInv = New System.Windows.Forms.CheckBox()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBOMID = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.dtpRevDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudQty = New System.Windows.Forms.NumericUpDown()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtPartNumber = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdFindItem = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuProformaPickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnGalderexImport = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scBottom.Panel1.SuspendLayout()
        Me.scBottom.Panel2.SuspendLayout()
        Me.scBottom.SuspendLayout()
        CType(Me.flxWorkCentres, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.tsOperation.SuspendLayout()
        Me.tcComponent.SuspendLayout()
        Me.tpgInventory.SuspendLayout()
        CType(Me.flxInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgLabour.SuspendLayout()
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMachinery.SuspendLayout()
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgOverheads.SuspendLayout()
        CType(Me.flxOverheads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.tsComponent.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.gbPrint.SuspendLayout()
        CType(Me.nudQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'scBottom
        '
        Me.scBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scBottom.Location = New System.Drawing.Point(0, 160)
        Me.scBottom.Name = "scBottom"
        Me.scBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scBottom.Panel1
        '
        Me.scBottom.Panel1.Controls.Add(Me.flxWorkCentres)
        Me.scBottom.Panel1.Controls.Add(Me.Panel4)
        Me.scBottom.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'scBottom.Panel2
        '
        Me.scBottom.Panel2.Controls.Add(Me.tcComponent)
        Me.scBottom.Panel2.Controls.Add(Me.Panel5)
        Me.scBottom.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scBottom.Size = New System.Drawing.Size(881, 386)
        Me.scBottom.SplitterDistance = 166
        Me.scBottom.TabIndex = 4
        '
        'flxWorkCentres
        '
        Me.flxWorkCentres.AllowDelete = True
        Me.flxWorkCentres.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxWorkCentres.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxWorkCentres.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxWorkCentres.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxWorkCentres.ColumnInfo = resources.GetString("flxWorkCentres.ColumnInfo")
        Me.flxWorkCentres.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxWorkCentres.ExtendLastCol = True
        Me.flxWorkCentres.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxWorkCentres.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxWorkCentres.Location = New System.Drawing.Point(0, 25)
        Me.flxWorkCentres.Name = "flxWorkCentres"
        Me.flxWorkCentres.Rows.Count = 1
        Me.flxWorkCentres.Rows.DefaultSize = 21
        Me.flxWorkCentres.Size = New System.Drawing.Size(879, 139)
        Me.flxWorkCentres.StyleInfo = resources.GetString("flxWorkCentres.StyleInfo")
        Me.flxWorkCentres.TabIndex = 1
        Me.flxWorkCentres.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.tsOperation)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(879, 25)
        Me.Panel4.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(208, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(461, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "OPERATIONS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tsOperation
        '
        Me.tsOperation.BackColor = System.Drawing.Color.Transparent
        Me.tsOperation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsOperation.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsOperation.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsOperation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnWorkCentreAdd, Me.ToolStripSeparator9, Me.btnWorkCentreDelete, Me.ToolStripSeparator11, Me.btnUp, Me.btnDown})
        Me.tsOperation.Location = New System.Drawing.Point(0, 0)
        Me.tsOperation.Name = "tsOperation"
        Me.tsOperation.Size = New System.Drawing.Size(879, 27)
        Me.tsOperation.TabIndex = 1
        Me.tsOperation.Text = "ToolStrip5"
        '
        'btnWorkCentreAdd
        '
        Me.btnWorkCentreAdd.Image = My.Resources.Resources.Add
        Me.btnWorkCentreAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWorkCentreAdd.Name = "btnWorkCentreAdd"
        Me.btnWorkCentreAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnWorkCentreAdd.Text = "Add"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'btnWorkCentreDelete
        '
        Me.btnWorkCentreDelete.Image = My.Resources.Resources.Delete
        Me.btnWorkCentreDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWorkCentreDelete.Name = "btnWorkCentreDelete"
        Me.btnWorkCentreDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnWorkCentreDelete.Text = "Delete"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 27)
        '
        'btnUp
        '
        Me.btnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUp.Image = My.Resources.Resources.Collapse_Up
        Me.btnUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        '
        'btnDown
        '
        Me.btnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDown.Image = My.Resources.Resources.Collapse_Down
        Me.btnDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        '
        'tcComponent
        '
        Me.tcComponent.Controls.Add(Me.tpgInventory)
        Me.tcComponent.Controls.Add(Me.tpgLabour)
        Me.tcComponent.Controls.Add(Me.tpgMachinery)
        Me.tcComponent.Controls.Add(Me.tpgOverheads)
        Me.tcComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcComponent.Location = New System.Drawing.Point(0, 25)
        Me.tcComponent.Name = "tcComponent"
        Me.tcComponent.Padding = New System.Drawing.Point(82, 3)
        Me.tcComponent.SelectedIndex = 0
        Me.tcComponent.Size = New System.Drawing.Size(879, 189)
        Me.tcComponent.TabIndex = 0
        '
        'tpgInventory
        '
        Me.tpgInventory.Controls.Add(Me.flxInventory)
        Me.tpgInventory.Location = New System.Drawing.Point(4, 22)
        Me.tpgInventory.Name = "tpgInventory"
        Me.tpgInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInventory.Size = New System.Drawing.Size(871, 163)
        Me.tpgInventory.TabIndex = 15
        Me.tpgInventory.Text = "Inventory"
        Me.tpgInventory.UseVisualStyleBackColor = True
        '
        'flxInventory
        '
        Me.flxInventory.AllowDelete = True
        Me.flxInventory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxInventory.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxInventory.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxInventory.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxInventory.ColumnInfo = resources.GetString("flxInventory.ColumnInfo")
        Me.flxInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInventory.ExtendLastCol = True
        Me.flxInventory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxInventory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxInventory.Location = New System.Drawing.Point(3, 3)
        Me.flxInventory.Name = "flxInventory"
        Me.flxInventory.Rows.Count = 1
        Me.flxInventory.Rows.DefaultSize = 21
        Me.flxInventory.Size = New System.Drawing.Size(865, 157)
        Me.flxInventory.StyleInfo = resources.GetString("flxInventory.StyleInfo")
        Me.flxInventory.TabIndex = 1
        Me.flxInventory.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgLabour
        '
        Me.tpgLabour.Controls.Add(Me.flxLabour)
        Me.tpgLabour.Location = New System.Drawing.Point(4, 22)
        Me.tpgLabour.Name = "tpgLabour"
        Me.tpgLabour.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLabour.Size = New System.Drawing.Size(871, 163)
        Me.tpgLabour.TabIndex = 11
        Me.tpgLabour.Text = "Labour"
        Me.tpgLabour.UseVisualStyleBackColor = True
        '
        'flxLabour
        '
        Me.flxLabour.AllowDelete = True
        Me.flxLabour.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLabour.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLabour.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLabour.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxLabour.ColumnInfo = resources.GetString("flxLabour.ColumnInfo")
        Me.flxLabour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxLabour.ExtendLastCol = True
        Me.flxLabour.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLabour.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxLabour.Location = New System.Drawing.Point(3, 3)
        Me.flxLabour.Name = "flxLabour"
        Me.flxLabour.Rows.Count = 1
        Me.flxLabour.Rows.DefaultSize = 21
        Me.flxLabour.Size = New System.Drawing.Size(865, 157)
        Me.flxLabour.StyleInfo = resources.GetString("flxLabour.StyleInfo")
        Me.flxLabour.TabIndex = 3
        Me.flxLabour.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgMachinery
        '
        Me.tpgMachinery.Controls.Add(Me.flxMachinery)
        Me.tpgMachinery.Location = New System.Drawing.Point(4, 22)
        Me.tpgMachinery.Name = "tpgMachinery"
        Me.tpgMachinery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMachinery.Size = New System.Drawing.Size(871, 163)
        Me.tpgMachinery.TabIndex = 17
        Me.tpgMachinery.Text = "Machinery"
        Me.tpgMachinery.UseVisualStyleBackColor = True
        '
        'flxMachinery
        '
        Me.flxMachinery.AllowDelete = True
        Me.flxMachinery.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMachinery.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxMachinery.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxMachinery.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxMachinery.ColumnInfo = resources.GetString("flxMachinery.ColumnInfo")
        Me.flxMachinery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMachinery.ExtendLastCol = True
        Me.flxMachinery.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMachinery.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMachinery.Location = New System.Drawing.Point(3, 3)
        Me.flxMachinery.Name = "flxMachinery"
        Me.flxMachinery.Rows.Count = 1
        Me.flxMachinery.Rows.DefaultSize = 21
        Me.flxMachinery.Size = New System.Drawing.Size(865, 157)
        Me.flxMachinery.StyleInfo = resources.GetString("flxMachinery.StyleInfo")
        Me.flxMachinery.TabIndex = 5
        Me.flxMachinery.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgOverheads
        '
        Me.tpgOverheads.Controls.Add(Me.flxOverheads)
        Me.tpgOverheads.Location = New System.Drawing.Point(4, 22)
        Me.tpgOverheads.Name = "tpgOverheads"
        Me.tpgOverheads.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOverheads.Size = New System.Drawing.Size(871, 163)
        Me.tpgOverheads.TabIndex = 18
        Me.tpgOverheads.Text = "Recovery Costs"
        Me.tpgOverheads.UseVisualStyleBackColor = True
        '
        'flxOverheads
        '
        Me.flxOverheads.AllowDelete = True
        Me.flxOverheads.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxOverheads.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxOverheads.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxOverheads.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxOverheads.ColumnInfo = resources.GetString("flxOverheads.ColumnInfo")
        Me.flxOverheads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxOverheads.ExtendLastCol = True
        Me.flxOverheads.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxOverheads.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxOverheads.Location = New System.Drawing.Point(3, 3)
        Me.flxOverheads.Name = "flxOverheads"
        Me.flxOverheads.Rows.Count = 1
        Me.flxOverheads.Rows.DefaultSize = 21
        Me.flxOverheads.Size = New System.Drawing.Size(865, 157)
        Me.flxOverheads.StyleInfo = resources.GetString("flxOverheads.StyleInfo")
        Me.flxOverheads.TabIndex = 6
        Me.flxOverheads.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblComponents)
        Me.Panel5.Controls.Add(Me.tsComponent)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(879, 25)
        Me.Panel5.TabIndex = 1
        '
        'lblComponents
        '
        Me.lblComponents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComponents.BackColor = System.Drawing.Color.Transparent
        Me.lblComponents.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComponents.Location = New System.Drawing.Point(208, 1)
        Me.lblComponents.Name = "lblComponents"
        Me.lblComponents.Size = New System.Drawing.Size(461, 21)
        Me.lblComponents.TabIndex = 0
        Me.lblComponents.Tag = "COMPONENTS"
        Me.lblComponents.Text = "COMPONENTS - #WorkCentre#"
        Me.lblComponents.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tsComponent
        '
        Me.tsComponent.BackColor = System.Drawing.Color.Transparent
        Me.tsComponent.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsComponent.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsComponent.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsComponent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCompAdd, Me.ToolStripSeparator6, Me.btnCompDelete, Me.btnCompViewImages})
        Me.tsComponent.Location = New System.Drawing.Point(0, 0)
        Me.tsComponent.Name = "tsComponent"
        Me.tsComponent.Size = New System.Drawing.Size(879, 27)
        Me.tsComponent.TabIndex = 0
        Me.tsComponent.Text = "ToolStrip2"
        '
        'btnCompAdd
        '
        Me.btnCompAdd.Image = My.Resources.Resources.Add
        Me.btnCompAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompAdd.Name = "btnCompAdd"
        Me.btnCompAdd.Size = New System.Drawing.Size(53, 24)
        Me.btnCompAdd.Text = "Add"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnCompDelete
        '
        Me.btnCompDelete.Image = My.Resources.Resources.Delete
        Me.btnCompDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompDelete.Name = "btnCompDelete"
        Me.btnCompDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnCompDelete.Text = "Delete"
        '
        'btnCompViewImages
        '
        Me.btnCompViewImages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCompViewImages.Image = My.Resources.Resources.Art
        Me.btnCompViewImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCompViewImages.Name = "btnCompViewImages"
        Me.btnCompViewImages.Size = New System.Drawing.Size(97, 24)
        Me.btnCompViewImages.Text = "View Images"
        '
        'pnlMain
        '
        Me.pnlMain.AllowDrop = True
        Me.pnlMain.Controls.Add(Me.gbPrint)
        Me.pnlMain.Controls.Add(Me.txtUnit)
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Controls.Add(Me.lblBOMID)
        Me.pnlMain.Controls.Add(Me.chkInactive)
        Me.pnlMain.Controls.Add(Me.dtpRevDate)
        Me.pnlMain.Controls.Add(Me.Label7)
        Me.pnlMain.Controls.Add(Me.cboLocation)
        Me.pnlMain.Controls.Add(Me.Label10)
        Me.pnlMain.Controls.Add(Me.nudQty)
        Me.pnlMain.Controls.Add(Me.txtDesc)
        Me.pnlMain.Controls.Add(Me.txtPartNumber)
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.Label5)
        Me.pnlMain.Controls.Add(Me.Label6)
        Me.pnlMain.Controls.Add(Me.cmdFindItem)
        Me.pnlMain.Controls.Add(Me.PictureBox1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 51)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(881, 109)
        Me.pnlMain.TabIndex = 2
        '
        'gbPrint
        '
        Me.gbPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbPrint.Controls.Add(Me.chkPrintDN)
        Me.gbPrint.Controls.Add(Me.chkPrintSO)
        Me.gbPrint.Controls.Add(Me.chkPrintInv)
        Me.gbPrint.Location = New System.Drawing.Point(590, 57)
        Me.gbPrint.Name = "gbPrint"
        Me.gbPrint.Size = New System.Drawing.Size(266, 43)
        Me.gbPrint.TabIndex = 8
        Me.gbPrint.TabStop = False
        Me.gbPrint.Text = "Print Inventory Items"
        '
        'chkPrintDN
        '
        Me.chkPrintDN.AutoSize = True
        Me.chkPrintDN.Location = New System.Drawing.Point(169, 19)
        Me.chkPrintDN.Name = "chkPrintDN"
        Me.chkPrintDN.Size = New System.Drawing.Size(94, 17)
        Me.chkPrintDN.TabIndex = 2
        Me.chkPrintDN.Text = "Delivery Note"
        Me.chkPrintDN.UseVisualStyleBackColor = True
        '
        'chkPrintSO
        '
        Me.chkPrintSO.AutoSize = True
        Me.chkPrintSO.Location = New System.Drawing.Point(78, 19)
        Me.chkPrintSO.Name = "chkPrintSO"
        Me.chkPrintSO.Size = New System.Drawing.Size(85, 17)
        Me.chkPrintSO.TabIndex = 1
        Me.chkPrintSO.Text = "Sales Order"
        Me.chkPrintSO.UseVisualStyleBackColor = True
        '
        'chkPrintInv
        '
        Me.chkPrintInv.AutoSize = True
        Me.chkPrintInv.Location = New System.Drawing.Point(10, 19)
        Me.chkPrintInv.Name = "chkPrintInv"
        Me.chkPrintInv.Size = New System.Drawing.Size(62, 17)
        Me.chkPrintInv.TabIndex = 0
        Me.chkPrintInv.Text = "Invoice"
        Me.chkPrintInv.UseVisualStyleBackColor = True
        '
        'txtUnit
        '
        Me.txtUnit.Location = New System.Drawing.Point(346, 60)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.ReadOnly = True
        Me.txtUnit.Size = New System.Drawing.Size(60, 22)
        Me.txtUnit.TabIndex = 4
        Me.txtUnit.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(308, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Unit:"
        '
        'lblBOMID
        '
        Me.lblBOMID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBOMID.AutoSize = True
        Me.lblBOMID.Location = New System.Drawing.Point(856, 64)
        Me.lblBOMID.Name = "lblBOMID"
        Me.lblBOMID.Size = New System.Drawing.Size(0, 13)
        Me.lblBOMID.TabIndex = 14
        Me.lblBOMID.Visible = False
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(162, 86)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 5
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'dtpRevDate
        '
        Me.dtpRevDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpRevDate.Location = New System.Drawing.Point(673, 8)
        Me.dtpRevDate.Name = "dtpRevDate"
        Me.dtpRevDate.Size = New System.Drawing.Size(183, 22)
        Me.dtpRevDate.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(587, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Revision Date:"
        '
        'cboLocation
        '
        Me.cboLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(673, 34)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(183, 21)
        Me.cboLocation.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(587, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Location:"
        '
        'nudQty
        '
        Me.nudQty.DecimalPlaces = 4
        Me.nudQty.Location = New System.Drawing.Point(162, 60)
        Me.nudQty.Maximum = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.nudQty.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.nudQty.Name = "nudQty"
        Me.nudQty.Size = New System.Drawing.Size(133, 22)
        Me.nudQty.TabIndex = 3
        Me.nudQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudQty.ThousandsSeparator = True
        Me.nudQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(162, 34)
        Me.txtDesc.MaxLength = 500
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(244, 22)
        Me.txtDesc.TabIndex = 2
        Me.txtDesc.TabStop = False
        '
        'txtPartNumber
        '
        Me.txtPartNumber.Location = New System.Drawing.Point(162, 8)
        Me.txtPartNumber.Name = "txtPartNumber"
        Me.txtPartNumber.ReadOnly = True
        Me.txtPartNumber.Size = New System.Drawing.Size(244, 22)
        Me.txtPartNumber.TabIndex = 0
        Me.txtPartNumber.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(87, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Quantity:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(87, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Description:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(87, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Number:"
        '
        'cmdFindItem
        '
        Me.cmdFindItem.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFindItem.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindItem.Location = New System.Drawing.Point(412, 7)
        Me.cmdFindItem.Name = "cmdFindItem"
        Me.cmdFindItem.Size = New System.Drawing.Size(38, 20)
        Me.cmdFindItem.TabIndex = 1
        Me.cmdFindItem.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator2, Me.btnAdjust, Me.ToolStripSeparator4, Me.btnFiles, Me.btnHome, Me.ToolStripSeparator3, Me.btnUserEntered, Me.bmnuPrintMain, Me.ToolStripSeparator5, Me.btnRecord, Me.ToolStripSeparator7, Me.btnRemove, Me.ToolStripSeparator10, Me.btnGalderexImport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(881, 27)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 24)
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(60, 24)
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
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(65, 24)
        Me.btnAdjust.Text = "Adjust"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(92, 24)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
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
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuProformaPickList})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(68, 24)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(174, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(174, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuProformaPickList
        '
        Me.bmnuProformaPickList.Image = My.Resources.Resources.Conveyor_Belt
        Me.bmnuProformaPickList.Name = "bmnuProformaPickList"
        Me.bmnuProformaPickList.Size = New System.Drawing.Size(174, 26)
        Me.bmnuProformaPickList.Text = "Proforma Pick List"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(64, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'btnRemove
        '
        Me.btnRemove.Image = My.Resources.Resources.Delete
        Me.btnRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(74, 24)
        Me.btnRemove.Text = "Re&move"
        Me.btnRemove.ToolTipText = "Remove Document"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'btnGalderexImport
        '
        Me.btnGalderexImport.BackColor = System.Drawing.Color.Transparent
        Me.btnGalderexImport.Image = My.Resources.Resources.Import
        Me.btnGalderexImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGalderexImport.Name = "btnGalderexImport"
        Me.btnGalderexImport.Size = New System.Drawing.Size(93, 24)
        Me.btnGalderexImport.Text = "Galderex Import"
        Me.btnGalderexImport.ToolTipText = "View/Attach Files"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(881, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRemove, Me.ToolStripSeparator8, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileRemove.Text = "Re&move Document..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(211, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdjust})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuAdjust
        '
        Me.mnuAdjust.Image = My.Resources.Resources.Rename
        Me.mnuAdjust.Name = "mnuAdjust"
        Me.mnuAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAdjust.Size = New System.Drawing.Size(209, 26)
        Me.mnuAdjust.Text = "&Adjust Document"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewImages})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewImages
        '
        Me.mnuViewImages.Image = My.Resources.Resources.Art
        Me.mnuViewImages.Name = "mnuViewImages"
        Me.mnuViewImages.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuViewImages.Size = New System.Drawing.Size(181, 26)
        Me.mnuViewImages.Text = "View &Images"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem2, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(253, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(256, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(227, 26)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 546)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(881, 25)
        Me.stsCompany.TabIndex = 5
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(727, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(139, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'frmManufactureBOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(881, 571)
        Me.Controls.Add(Me.scBottom)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimumSize = New System.Drawing.Size(887, 600)
        Me.Name = "frmManufactureBOM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill Of Materials"
        Me.scBottom.Panel1.ResumeLayout(False)
        Me.scBottom.Panel2.ResumeLayout(False)
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scBottom.ResumeLayout(False)
        CType(Me.flxWorkCentres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tsOperation.ResumeLayout(False)
        Me.tsOperation.PerformLayout()
        Me.tcComponent.ResumeLayout(False)
        Me.tpgInventory.ResumeLayout(False)
        CType(Me.flxInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgLabour.ResumeLayout(False)
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMachinery.ResumeLayout(False)
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgOverheads.ResumeLayout(False)
        CType(Me.flxOverheads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tsComponent.ResumeLayout(False)
        Me.tsComponent.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.gbPrint.ResumeLayout(False)
        Me.gbPrint.PerformLayout()
        CType(Me.nudQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
