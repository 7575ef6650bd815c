Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvCountNew))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.panelGrid = New System.Windows.Forms.Panel
        Me.flxAdjustment = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkShowAllActive = New System.Windows.Forms.CheckBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.dtpBuildDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.cboBin = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.gbxItemsNotImport = New System.Windows.Forms.GroupBox
        Me.optSetQtyZero = New System.Windows.Forms.RadioButton
        Me.optLeaveOnHandQty = New System.Windows.Forms.RadioButton
        Me.chkQtyGreaterZero = New System.Windows.Forms.CheckBox
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optActual = New System.Windows.Forms.RadioButton
        Me.optVariance = New System.Windows.Forms.RadioButton
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.lblDocNumber = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtAcct1 = New System.Windows.Forms.ToolStripLabel
        Me.txtDesc1 = New System.Windows.Forms.ToolStripLabel
        Me.cmdFind1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrev = New System.Windows.Forms.ToolStripButton
        Me.btnNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAdjCenters = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFiles = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton
        Me.btnJournal = New System.Windows.Forms.ToolStripButton
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRecord = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExport = New System.Windows.Forms.ToolStripButton
        Me.btnImport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsExport = New System.Windows.Forms.ToolStripButton
        Me.btnPromtekImport = New System.Windows.Forms.ToolStripButton
        Me.btnMobileStockCount = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblTotalValue = New System.Windows.Forms.Label
        Me.nudTotalValue = New System.Windows.Forms.NumericUpDown
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.cboDepartment = New System.Windows.Forms.ComboBox
        Me.stsCompany = New System.Windows.Forms.StatusStrip
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.flxImportAdj = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flxImportSN = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog
        Me.ofdPromtekFile = New System.Windows.Forms.OpenFileDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.RecDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NavigateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviousDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NextDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.HomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdjustmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CenterAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayJournalEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlTop.SuspendLayout()
        Me.panelGrid.SuspendLayout()
        CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmdDelete.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbxItemsNotImport.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudTotalValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        CType(Me.flxImportAdj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImportSN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        'pnlTop
        Me.pnlTop.Controls.Add(Me.panelGrid)
        Me.pnlTop.Controls.Add(Me.Panel2)
        Me.pnlTop.Controls.Add(Me.ToolStrip2)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 49)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1252, 460)
        Me.pnlTop.TabIndex = 1
        'panelGrid
        Me.panelGrid.Controls.Add(Me.flxAdjustment)
        Me.panelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelGrid.Location = New System.Drawing.Point(0, 174)
        Me.panelGrid.Name = "panelGrid"
        Me.panelGrid.Size = New System.Drawing.Size(1252, 286)
        Me.panelGrid.TabIndex = 19
        'flxAdjustment
        Me.flxAdjustment.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAdjustment.AutoClipboard = True
        Me.flxAdjustment.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flxAdjustment.ColumnInfo = resources.GetString("flxAdjustment.ColumnInfo")
        Me.flxAdjustment.ContextMenuStrip = Me.cmdDelete
        Me.flxAdjustment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAdjustment.ExtendLastCol = True
        Me.flxAdjustment.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxAdjustment.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxAdjustment.Location = New System.Drawing.Point(0, 0)
        Me.flxAdjustment.Name = "flxAdjustment"
        Me.flxAdjustment.Rows.Count = 2
        Me.flxAdjustment.Rows.DefaultSize = 21
        Me.flxAdjustment.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxAdjustment.Size = New System.Drawing.Size(1252, 286)
        Me.flxAdjustment.StyleInfo = resources.GetString("flxAdjustment.StyleInfo")
        Me.flxAdjustment.TabIndex = 2
        Me.flxAdjustment.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        'cmdDelete
        Me.cmdDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(167, 48)
        'InsertRowAboveToolStripMenuItem
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        'DeleteRowToolStripMenuItem
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        'Panel2
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.chkShowAllActive)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.cboLocation)
        Me.Panel2.Controls.Add(Me.dtpBuildDate)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtComment)
        Me.Panel2.Controls.Add(Me.cboBin)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.gbxItemsNotImport)
        Me.Panel2.Controls.Add(Me.chkQtyGreaterZero)
        Me.Panel2.Controls.Add(Me.cboCategory)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.chkInactive)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1252, 149)
        Me.Panel2.TabIndex = 18
        'chkShowAllActive
        Me.chkShowAllActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowAllActive.AutoSize = True
        Me.chkShowAllActive.Location = New System.Drawing.Point(681, 63)
        Me.chkShowAllActive.Name = "chkShowAllActive"
        Me.chkShowAllActive.Size = New System.Drawing.Size(142, 17)
        Me.chkShowAllActive.TabIndex = 18
        Me.chkShowAllActive.Text = "Display All Active Items"
        Me.chkShowAllActive.UseVisualStyleBackColor = True
        'txtSearch
        Me.txtSearch.Location = New System.Drawing.Point(374, 90)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(301, 22)
        Me.txtSearch.TabIndex = 17
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(324, 94)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Search:"
        'cboLocation
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(73, 63)
        Me.cboLocation.MaxDropDownItems = 20
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(201, 21)
        Me.cboLocation.TabIndex = 2
        'dtpBuildDate
        Me.dtpBuildDate.Location = New System.Drawing.Point(73, 9)
        Me.dtpBuildDate.Name = "dtpBuildDate"
        Me.dtpBuildDate.Size = New System.Drawing.Size(201, 22)
        Me.dtpBuildDate.TabIndex = 0
        Me.dtpBuildDate.Value = New Date(2008, 2, 3, 0, 0, 0, 0)
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Date:"
        'txtComment
        Me.txtComment.Location = New System.Drawing.Point(73, 35)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(201, 22)
        Me.txtComment.TabIndex = 1
        'cboBin
        Me.cboBin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBin.FormattingEnabled = True
        Me.cboBin.Location = New System.Drawing.Point(73, 117)
        Me.cboBin.Name = "cboBin"
        Me.cboBin.Size = New System.Drawing.Size(201, 21)
        Me.cboBin.TabIndex = 4
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Comment:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Bin:"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Location:"
        'gbxItemsNotImport
        Me.gbxItemsNotImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxItemsNotImport.Controls.Add(Me.optSetQtyZero)
        Me.gbxItemsNotImport.Controls.Add(Me.optLeaveOnHandQty)
        Me.gbxItemsNotImport.Location = New System.Drawing.Point(442, 9)
        Me.gbxItemsNotImport.Name = "gbxItemsNotImport"
        Me.gbxItemsNotImport.Size = New System.Drawing.Size(233, 72)
        Me.gbxItemsNotImport.TabIndex = 7
        Me.gbxItemsNotImport.TabStop = False
        Me.gbxItemsNotImport.Text = "Items Not Imported"
        'optSetQtyZero
        Me.optSetQtyZero.AutoSize = True
        Me.optSetQtyZero.Checked = True
        Me.optSetQtyZero.Location = New System.Drawing.Point(19, 20)
        Me.optSetQtyZero.Name = "optSetQtyZero"
        Me.optSetQtyZero.Size = New System.Drawing.Size(137, 17)
        Me.optSetQtyZero.TabIndex = 0
        Me.optSetQtyZero.TabStop = True
        Me.optSetQtyZero.Text = "Set Quantities to Zero"
        Me.optSetQtyZero.UseVisualStyleBackColor = True
        'optLeaveOnHandQty
        Me.optLeaveOnHandQty.AutoSize = True
        Me.optLeaveOnHandQty.Location = New System.Drawing.Point(19, 43)
        Me.optLeaveOnHandQty.Name = "optLeaveOnHandQty"
        Me.optLeaveOnHandQty.Size = New System.Drawing.Size(202, 17)
        Me.optLeaveOnHandQty.TabIndex = 1
        Me.optLeaveOnHandQty.Text = "Leave Existing On Hand Quantities"
        Me.optLeaveOnHandQty.UseVisualStyleBackColor = True
        'chkQtyGreaterZero
        Me.chkQtyGreaterZero.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkQtyGreaterZero.AutoSize = True
        Me.chkQtyGreaterZero.Location = New System.Drawing.Point(681, 40)
        Me.chkQtyGreaterZero.Name = "chkQtyGreaterZero"
        Me.chkQtyGreaterZero.Size = New System.Drawing.Size(238, 17)
        Me.chkQtyGreaterZero.TabIndex = 9
        Me.chkQtyGreaterZero.Text = "Display Positive On Hand Quantities Only"
        Me.chkQtyGreaterZero.UseVisualStyleBackColor = True
        'cboCategory
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(73, 90)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(201, 21)
        Me.cboCategory.TabIndex = 3
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Category:"
        'chkInactive
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(681, 17)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 8
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        'GroupBox1
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optActual)
        Me.GroupBox1.Controls.Add(Me.optVariance)
        Me.GroupBox1.Location = New System.Drawing.Point(327, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(109, 72)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Entry Method"
        'optActual
        Me.optActual.AutoSize = True
        Me.optActual.Location = New System.Drawing.Point(19, 20)
        Me.optActual.Name = "optActual"
        Me.optActual.Size = New System.Drawing.Size(57, 17)
        Me.optActual.TabIndex = 0
        Me.optActual.Text = "Actual"
        Me.optActual.UseVisualStyleBackColor = True
        'optVariance
        Me.optVariance.AutoSize = True
        Me.optVariance.Checked = True
        Me.optVariance.Location = New System.Drawing.Point(19, 43)
        Me.optVariance.Name = "optVariance"
        Me.optVariance.Size = New System.Drawing.Size(68, 17)
        Me.optVariance.TabIndex = 1
        Me.optVariance.TabStop = True
        Me.optVariance.Text = "Variance"
        Me.optVariance.UseVisualStyleBackColor = True
        'ToolStrip2
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.lblDocNumber, Me.ToolStripSeparator12, Me.ToolStripLabel1, Me.txtAcct1, Me.txtDesc1, Me.cmdFind1})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1252, 25)
        Me.ToolStrip2.TabIndex = 17
        Me.ToolStrip2.Text = "ToolStrip2"
        'ToolStripLabel2
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripLabel2.Text = "Document:"
        'lblDocNumber
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(82, 22)
        Me.lblDocNumber.Text = "IAJ-000000001"
        'ToolStripSeparator12
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        'ToolStripLabel1
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripLabel1.Text = "Expense:"
        'txtAcct1
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.Size = New System.Drawing.Size(55, 22)
        Me.txtAcct1.Text = "00000000"
        'txtDesc1
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.Size = New System.Drawing.Size(52, 22)
        Me.txtDesc1.Text = "Account"
        'cmdFind1
        Me.cmdFind1.Image = My.Resources.Resources.Accounts
        Me.cmdFind1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(68, 22)
        Me.cmdFind1.Text = "Change"
        'ToolStrip1
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator5, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator6, Me.mnuAdjCenters, Me.ToolStripSeparator7, Me.btnFiles, Me.btnHome, Me.ToolStripSeparator1, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.ToolStripSeparator2, Me.btnExport, Me.btnImport, Me.ToolStripSeparator4, Me.tsExport, Me.btnPromtekImport, Me.btnMobileStockCount})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1252, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        'btnNew
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        'btnOpen
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        'ToolStripSeparator5
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        'btnPrev
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "Previous Document"
        'btnNext
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Next Document"
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        'mnuAdjCenters
        Me.mnuAdjCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.mnuAdjCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuAdjCenters.Name = "mnuAdjCenters"
        Me.mnuAdjCenters.Size = New System.Drawing.Size(67, 22)
        Me.mnuAdjCenters.Text = "Centers"
        Me.mnuAdjCenters.ToolTipText = "Centers (Allocate / View)"
        'ToolStripSeparator7
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        'btnFiles
        Me.btnFiles.Image = My.Resources.Resources.PaperclipSmall
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(88, 22)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        'btnHome
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        'btnUserEntered
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(23, 22)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        'btnJournal
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        'bmnuPrintMain
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(64, 22)
        Me.bmnuPrintMain.Text = "Print"
        'bmnuPrint
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        'bmnuPreview
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        'btnRecord
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(60, 22)
        Me.btnRecord.Text = "#Rec#"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        'btnExport
        Me.btnExport.Image = My.Resources.Resources.Export
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(61, 22)
        Me.btnExport.Text = "Export"
        'btnImport
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(63, 22)
        Me.btnImport.Text = "Import"
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        'tsExport
        Me.tsExport.Image = My.Resources.Resources.Excel_icon
        Me.tsExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExport.Name = "tsExport"
        Me.tsExport.Size = New System.Drawing.Size(104, 22)
        Me.tsExport.Text = "Count Preview"
        Me.tsExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsExport.ToolTipText = "Exports a spreadsheet for the purpose of reviewing the transaction before saving " & _
            "it."
        'btnPromtekImport
        Me.btnPromtekImport.Image = My.Resources.Resources.Import
        Me.btnPromtekImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPromtekImport.Name = "btnPromtekImport"
        Me.btnPromtekImport.Size = New System.Drawing.Size(111, 22)
        Me.btnPromtekImport.Text = "Promtek Import"
        'btnMobileStockCount
        Me.btnMobileStockCount.Image = My.Resources.Resources.download
        Me.btnMobileStockCount.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMobileStockCount.Name = "btnMobileStockCount"
        Me.btnMobileStockCount.Size = New System.Drawing.Size(189, 22)
        Me.btnMobileStockCount.Text = "Download Mobile Stock Count"
        'Panel1
        Me.Panel1.AllowDrop = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.lblDepartment)
        Me.Panel1.Controls.Add(Me.cboDepartment)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 509)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1252, 40)
        Me.Panel1.TabIndex = 3
        'TableLayoutPanel1
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalValue, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotalValue, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(978, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(271, 30)
        Me.TableLayoutPanel1.TabIndex = 1
        'lblTotalValue
        Me.lblTotalValue.AutoSize = True
        Me.lblTotalValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalValue.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValue.Location = New System.Drawing.Point(4, 1)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(114, 28)
        Me.lblTotalValue.TabIndex = 1
        Me.lblTotalValue.Text = "Total Variance Value:"
        Me.lblTotalValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'nudTotalValue
        Me.nudTotalValue.AutoSize = True
        Me.nudTotalValue.DecimalPlaces = 2
        Me.nudTotalValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotalValue.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotalValue.Location = New System.Drawing.Point(125, 4)
        Me.nudTotalValue.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalValue.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalValue.Name = "nudTotalValue"
        Me.nudTotalValue.ReadOnly = True
        Me.nudTotalValue.Size = New System.Drawing.Size(142, 22)
        Me.nudTotalValue.TabIndex = 0
        Me.nudTotalValue.TabStop = False
        Me.nudTotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalValue.ThousandsSeparator = True
        Me.nudTotalValue.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        'lblDepartment
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(9, 13)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(71, 13)
        Me.lblDepartment.TabIndex = 2
        Me.lblDepartment.Text = "Department:"
        'cboDepartment
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(87, 10)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(182, 21)
        Me.cboDepartment.TabIndex = 0
        'stsCompany
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 549)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1252, 22)
        Me.stsCompany.TabIndex = 4
        Me.stsCompany.Text = "StatusStrip1"
        'tslStatus
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1102, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tslCoName
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(135, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        'flxImportAdj
        Me.flxImportAdj.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportAdj.AutoClipboard = True
        Me.flxImportAdj.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flxImportAdj.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.flxImportAdj.ExtendLastCol = True
        Me.flxImportAdj.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImportAdj.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportAdj.Location = New System.Drawing.Point(921, 91)
        Me.flxImportAdj.Name = "flxImportAdj"
        Me.flxImportAdj.Rows.Count = 1
        Me.flxImportAdj.Rows.DefaultSize = 21
        Me.flxImportAdj.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImportAdj.Size = New System.Drawing.Size(252, 141)
        Me.flxImportAdj.StyleInfo = resources.GetString("flxImportAdj.StyleInfo")
        Me.flxImportAdj.TabIndex = 5
        Me.flxImportAdj.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        'flxImportSN
        Me.flxImportSN.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportSN.AutoClipboard = True
        Me.flxImportSN.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flxImportSN.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.flxImportSN.ExtendLastCol = True
        Me.flxImportSN.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImportSN.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportSN.Location = New System.Drawing.Point(563, 296)
        Me.flxImportSN.Name = "flxImportSN"
        Me.flxImportSN.Rows.Count = 1
        Me.flxImportSN.Rows.DefaultSize = 21
        Me.flxImportSN.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImportSN.Size = New System.Drawing.Size(252, 141)
        Me.flxImportSN.StyleInfo = resources.GetString("flxImportSN.StyleInfo")
        Me.flxImportSN.TabIndex = 6
        Me.flxImportSN.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        'ofdExcel
        Me.ofdExcel.DefaultExt = "xls"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        'ofdPromtekFile
        Me.ofdPromtekFile.DefaultExt = "xml"
        Me.ofdPromtekFile.Filter = "XML Files | *.xml"
        Me.ofdPromtekFile.RestoreDirectory = True
        Me.ofdPromtekFile.Title = "Select XML File..."
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.NavigateToolStripMenuItem, Me.AdjustmentsToolStripMenuItem, Me.ReportToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1252, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        'FileToolStripMenuItem
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.OpenToolStripMenuItem, Me.ToolStripSeparator8, Me.RecDocumentToolStripMenuItem, Me.ToolStripSeparator9, Me.PrintToolStripMenuItem, Me.PreviewToolStripMenuItem, Me.ToolStripSeparator10, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        'mnuFileNew
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileNew.Text = "&New Document"
        'OpenToolStripMenuItem
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.Find
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.OpenToolStripMenuItem.Text = "&Open Document"
        'ToolStripSeparator8
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(204, 6)
        'RecDocumentToolStripMenuItem
        Me.RecDocumentToolStripMenuItem.Image = My.Resources.Resources.Restart
        Me.RecDocumentToolStripMenuItem.Name = "RecDocumentToolStripMenuItem"
        Me.RecDocumentToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RecDocumentToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.RecDocumentToolStripMenuItem.Text = "#Rec# Document"
        'ToolStripSeparator9
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(204, 6)
        'PrintToolStripMenuItem
        Me.PrintToolStripMenuItem.Image = My.Resources.Resources.Printer_Laser
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        'PreviewToolStripMenuItem
        Me.PreviewToolStripMenuItem.Image = My.Resources.Resources.Printer_Laser_Search
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.PreviewToolStripMenuItem.Text = "Pre&view"
        'ToolStripSeparator10
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(204, 6)
        'CloseToolStripMenuItem
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.CloseToolStripMenuItem.Text = "C&lose"
        'NavigateToolStripMenuItem
        Me.NavigateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviousDocumentToolStripMenuItem, Me.NextDocumentToolStripMenuItem, Me.ToolStripSeparator11, Me.HomeToolStripMenuItem})
        Me.NavigateToolStripMenuItem.Name = "NavigateToolStripMenuItem"
        Me.NavigateToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.NavigateToolStripMenuItem.Text = "&Navigate"
        'PreviousDocumentToolStripMenuItem
        Me.PreviousDocumentToolStripMenuItem.Image = My.Resources.Resources.Collapse_Left
        Me.PreviousDocumentToolStripMenuItem.Name = "PreviousDocumentToolStripMenuItem"
        Me.PreviousDocumentToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.PreviousDocumentToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.PreviousDocumentToolStripMenuItem.Text = "&Previous Document (Number)"
        'NextDocumentToolStripMenuItem
        Me.NextDocumentToolStripMenuItem.Image = My.Resources.Resources.Collapse_Right
        Me.NextDocumentToolStripMenuItem.Name = "NextDocumentToolStripMenuItem"
        Me.NextDocumentToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.NextDocumentToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.NextDocumentToolStripMenuItem.Text = "&Next Document (Number)"
        'ToolStripSeparator11
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(249, 6)
        'HomeToolStripMenuItem
        Me.HomeToolStripMenuItem.Image = My.Resources.Resources.Home
        Me.HomeToolStripMenuItem.Name = "HomeToolStripMenuItem"
        Me.HomeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.HomeToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.HomeToolStripMenuItem.Text = "&Home"
        'AdjustmentsToolStripMenuItem
        Me.AdjustmentsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CenterAllocationToolStripMenuItem})
        Me.AdjustmentsToolStripMenuItem.Name = "AdjustmentsToolStripMenuItem"
        Me.AdjustmentsToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.AdjustmentsToolStripMenuItem.Text = "Adjustments"
        'CenterAllocationToolStripMenuItem
        Me.CenterAllocationToolStripMenuItem.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.CenterAllocationToolStripMenuItem.Name = "CenterAllocationToolStripMenuItem"
        Me.CenterAllocationToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.CenterAllocationToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.CenterAllocationToolStripMenuItem.Text = "Centers (Allocate / View)"
        'ReportToolStripMenuItem
        Me.ReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayJournalEntryToolStripMenuItem, Me.mnuReportUserEntered})
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ReportToolStripMenuItem.Text = "&Report"
        'DisplayJournalEntryToolStripMenuItem
        Me.DisplayJournalEntryToolStripMenuItem.Image = My.Resources.Resources.General_Ledger
        Me.DisplayJournalEntryToolStripMenuItem.Name = "DisplayJournalEntryToolStripMenuItem"
        Me.DisplayJournalEntryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.DisplayJournalEntryToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.DisplayJournalEntryToolStripMenuItem.Text = "Display &Journal Entry"
        'mnuReportUserEntered
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        'frmInvCountNew
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1252, 571)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.flxImportSN)
        Me.Controls.Add(Me.flxImportAdj)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(970, 250)
        Me.Name = "frmInvCountNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Count"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.panelGrid.ResumeLayout(False)
        CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmdDelete.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.gbxItemsNotImport.ResumeLayout(False)
        Me.gbxItemsNotImport.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudTotalValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.flxImportAdj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImportSN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
