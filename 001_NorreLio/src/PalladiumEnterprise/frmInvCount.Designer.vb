Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvCount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvCount))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.cboBin = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbxItemsNotImport = New System.Windows.Forms.GroupBox()
        Me.optSetQtyZero = New System.Windows.Forms.RadioButton()
        Me.optLeaveOnHandQty = New System.Windows.Forms.RadioButton()
        Me.chkQtyGreaterZero = New System.Windows.Forms.CheckBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optActual = New System.Windows.Forms.RadioButton()
        Me.optVariance = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpBuildDate = New System.Windows.Forms.DateTimePicker()
        Me.flxAdjustment = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsExport = New System.Windows.Forms.ToolStripButton()
        Me.btnPromtekImport = New System.Windows.Forms.ToolStripButton()
        Me.btnMobileStockCount = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.nudTotalValue = New System.Windows.Forms.NumericUpDown()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.flxImportAdj = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxImportSN = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.ofdPromtekFile = New System.Windows.Forms.OpenFileDialog()
        Me.pnlTop.SuspendLayout()
        Me.gbxItemsNotImport.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudTotalValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        CType(Me.flxImportAdj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImportSN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.cboBin)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.gbxItemsNotImport)
        Me.pnlTop.Controls.Add(Me.chkQtyGreaterZero)
        Me.pnlTop.Controls.Add(Me.cboCategory)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.chkInactive)
        Me.pnlTop.Controls.Add(Me.GroupBox1)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.cmdFind1)
        Me.pnlTop.Controls.Add(Me.txtDesc1)
        Me.pnlTop.Controls.Add(Me.txtAcct1)
        Me.pnlTop.Controls.Add(Me.cboLocation)
        Me.pnlTop.Controls.Add(Me.Label10)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.txtComment)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Controls.Add(Me.dtpBuildDate)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 25)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1224, 147)
        Me.pnlTop.TabIndex = 1
        '
        'cboBin
        '
        Me.cboBin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBin.FormattingEnabled = True
        Me.cboBin.Location = New System.Drawing.Point(81, 117)
        Me.cboBin.Name = "cboBin"
        Me.cboBin.Size = New System.Drawing.Size(201, 21)
        Me.cboBin.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Bin:"
        '
        'gbxItemsNotImport
        '
        Me.gbxItemsNotImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxItemsNotImport.Controls.Add(Me.optSetQtyZero)
        Me.gbxItemsNotImport.Controls.Add(Me.optLeaveOnHandQty)
        Me.gbxItemsNotImport.Location = New System.Drawing.Point(735, 39)
        Me.gbxItemsNotImport.Name = "gbxItemsNotImport"
        Me.gbxItemsNotImport.Size = New System.Drawing.Size(233, 72)
        Me.gbxItemsNotImport.TabIndex = 7
        Me.gbxItemsNotImport.TabStop = False
        Me.gbxItemsNotImport.Text = "Items Not Imported"
        '
        'optSetQtyZero
        '
        Me.optSetQtyZero.AutoSize = True
        Me.optSetQtyZero.Checked = True
        Me.optSetQtyZero.Location = New System.Drawing.Point(19, 20)
        Me.optSetQtyZero.Name = "optSetQtyZero"
        Me.optSetQtyZero.Size = New System.Drawing.Size(137, 17)
        Me.optSetQtyZero.TabIndex = 0
        Me.optSetQtyZero.TabStop = True
        Me.optSetQtyZero.Text = "Set Quantities to Zero"
        Me.optSetQtyZero.UseVisualStyleBackColor = True
        '
        'optLeaveOnHandQty
        '
        Me.optLeaveOnHandQty.AutoSize = True
        Me.optLeaveOnHandQty.Location = New System.Drawing.Point(19, 43)
        Me.optLeaveOnHandQty.Name = "optLeaveOnHandQty"
        Me.optLeaveOnHandQty.Size = New System.Drawing.Size(202, 17)
        Me.optLeaveOnHandQty.TabIndex = 1
        Me.optLeaveOnHandQty.Text = "Leave Existing On Hand Quantities"
        Me.optLeaveOnHandQty.UseVisualStyleBackColor = True
        '
        'chkQtyGreaterZero
        '
        Me.chkQtyGreaterZero.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkQtyGreaterZero.AutoSize = True
        Me.chkQtyGreaterZero.Location = New System.Drawing.Point(974, 82)
        Me.chkQtyGreaterZero.Name = "chkQtyGreaterZero"
        Me.chkQtyGreaterZero.Size = New System.Drawing.Size(238, 17)
        Me.chkQtyGreaterZero.TabIndex = 9
        Me.chkQtyGreaterZero.Text = "Display Positive On Hand Quantities Only"
        Me.chkQtyGreaterZero.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(81, 90)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(201, 21)
        Me.cboCategory.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Category:"
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(974, 59)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 8
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optActual)
        Me.GroupBox1.Controls.Add(Me.optVariance)
        Me.GroupBox1.Location = New System.Drawing.Point(620, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(109, 72)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Entry Method"
        '
        'optActual
        '
        Me.optActual.AutoSize = True
        Me.optActual.Location = New System.Drawing.Point(19, 20)
        Me.optActual.Name = "optActual"
        Me.optActual.Size = New System.Drawing.Size(57, 17)
        Me.optActual.TabIndex = 0
        Me.optActual.Text = "Actual"
        Me.optActual.UseVisualStyleBackColor = True
        '
        'optVariance
        '
        Me.optVariance.AutoSize = True
        Me.optVariance.Checked = True
        Me.optVariance.Location = New System.Drawing.Point(19, 43)
        Me.optVariance.Name = "optVariance"
        Me.optVariance.Size = New System.Drawing.Size(68, 17)
        Me.optVariance.TabIndex = 1
        Me.optVariance.TabStop = True
        Me.optVariance.Text = "Variance"
        Me.optVariance.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(562, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Expense:"
        '
        'cmdFind1
        '
        Me.cmdFind1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFind1.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(929, 9)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 5
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'txtDesc1
        '
        Me.txtDesc1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc1.Location = New System.Drawing.Point(693, 9)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(230, 22)
        Me.txtDesc1.TabIndex = 15
        Me.txtDesc1.TabStop = False
        '
        'txtAcct1
        '
        Me.txtAcct1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAcct1.Location = New System.Drawing.Point(620, 9)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(67, 22)
        Me.txtAcct1.TabIndex = 14
        Me.txtAcct1.TabStop = False
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(81, 63)
        Me.cboLocation.MaxDropDownItems = 20
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(201, 21)
        Me.cboLocation.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Location:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(81, 35)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(201, 22)
        Me.txtComment.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Date:"
        '
        'dtpBuildDate
        '
        Me.dtpBuildDate.Location = New System.Drawing.Point(81, 9)
        Me.dtpBuildDate.Name = "dtpBuildDate"
        Me.dtpBuildDate.Size = New System.Drawing.Size(201, 22)
        Me.dtpBuildDate.TabIndex = 0
        Me.dtpBuildDate.Value = New Date(2008, 2, 3, 0, 0, 0, 0)
        '
        'flxAdjustment
        '
        Me.flxAdjustment.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAdjustment.AutoClipboard = True
        Me.flxAdjustment.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxAdjustment.ColumnInfo = resources.GetString("flxAdjustment.ColumnInfo")
        Me.flxAdjustment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAdjustment.ExtendLastCol = True
        Me.flxAdjustment.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxAdjustment.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxAdjustment.Location = New System.Drawing.Point(0, 172)
        Me.flxAdjustment.Name = "flxAdjustment"
        Me.flxAdjustment.Rows.Count = 2
        Me.flxAdjustment.Rows.DefaultSize = 21
        Me.flxAdjustment.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxAdjustment.Size = New System.Drawing.Size(1224, 337)
        Me.flxAdjustment.StyleInfo = resources.GetString("flxAdjustment.StyleInfo")
        Me.flxAdjustment.TabIndex = 2
        Me.flxAdjustment.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnHome, Me.ToolStripSeparator1, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord, Me.btnSearch, Me.ToolStripSeparator2, Me.btnExport, Me.btnImport, Me.ToolStripSeparator4, Me.tsExport, Me.btnPromtekImport, Me.btnMobileStockCount})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1224, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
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
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(64, 22)
        Me.bmnuPrintMain.Text = "Print"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnExport
        '
        Me.btnExport.Image = My.Resources.Resources.Export
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(60, 22)
        Me.btnExport.Text = "Export"
        '
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(63, 22)
        Me.btnImport.Text = "Import"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsExport
        '
        Me.tsExport.Image = My.Resources.Resources.Excel_icon
        Me.tsExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExport.Name = "tsExport"
        Me.tsExport.Size = New System.Drawing.Size(104, 22)
        Me.tsExport.Text = "Count Preview"
        Me.tsExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsExport.ToolTipText = "Exports a spreadsheet for the purpose of reviewing the transaction before saving" & _
    " it."
        '
        'btnPromtekImport
        '
        Me.btnPromtekImport.Image = My.Resources.Resources.Import
        Me.btnPromtekImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPromtekImport.Name = "btnPromtekImport"
        Me.btnPromtekImport.Size = New System.Drawing.Size(111, 22)
        Me.btnPromtekImport.Text = "Promtek Import"
        '
        'btnMobileStockCount
        '
        Me.btnMobileStockCount.Image = My.Resources.Resources.download
        Me.btnMobileStockCount.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMobileStockCount.Name = "btnMobileStockCount"
        Me.btnMobileStockCount.Size = New System.Drawing.Size(189, 22)
        Me.btnMobileStockCount.Text = "Download Mobile Stock Count"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.lblDepartment)
        Me.Panel1.Controls.Add(Me.cboDepartment)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 509)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1224, 40)
        Me.Panel1.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalValue, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotalValue, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(950, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(271, 30)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lblTotalValue
        '
        Me.lblTotalValue.AutoSize = True
        Me.lblTotalValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalValue.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValue.Location = New System.Drawing.Point(4, 1)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(114, 28)
        Me.lblTotalValue.TabIndex = 1
        Me.lblTotalValue.Text = "Total Variance Value:"
        Me.lblTotalValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudTotalValue
        '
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
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(9, 13)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(71, 13)
        Me.lblDepartment.TabIndex = 2
        Me.lblDepartment.Text = "Department:"
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(87, 10)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(182, 21)
        Me.cboDepartment.TabIndex = 0
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 549)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1224, 22)
        Me.stsCompany.TabIndex = 4
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1073, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'flxImportAdj
        '
        Me.flxImportAdj.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportAdj.AutoClipboard = True
        Me.flxImportAdj.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportAdj.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.flxImportAdj.ExtendLastCol = True
        Me.flxImportAdj.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImportAdj.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportAdj.Location = New System.Drawing.Point(563, 149)
        Me.flxImportAdj.Name = "flxImportAdj"
        Me.flxImportAdj.Rows.Count = 1
        Me.flxImportAdj.Rows.DefaultSize = 21
        Me.flxImportAdj.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImportAdj.Size = New System.Drawing.Size(252, 141)
        Me.flxImportAdj.StyleInfo = resources.GetString("flxImportAdj.StyleInfo")
        Me.flxImportAdj.TabIndex = 5
        Me.flxImportAdj.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxImportSN
        '
        Me.flxImportSN.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportSN.AutoClipboard = True
        Me.flxImportSN.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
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
        '
        'ofdExcel
        '
        Me.ofdExcel.DefaultExt = "xls"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        '
        'ofdPromtekFile
        '
        Me.ofdPromtekFile.DefaultExt = "xml"
        Me.ofdPromtekFile.Filter = "XML Files | *.xml"
        Me.ofdPromtekFile.RestoreDirectory = True
        Me.ofdPromtekFile.Title = "Select XML File..."
        '
        'frmInvCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1224, 571)
        Me.Controls.Add(Me.flxAdjustment)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.flxImportSN)
        Me.Controls.Add(Me.flxImportAdj)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(970, 250)
        Me.Name = "frmInvCount"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Count"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.gbxItemsNotImport.ResumeLayout(False)
        Me.gbxItemsNotImport.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
