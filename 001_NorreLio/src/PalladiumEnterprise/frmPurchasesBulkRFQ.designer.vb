Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchasesBulkRFQ))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgItems = New System.Windows.Forms.TabPage()
        Me.flxRequiredItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgVendors = New System.Windows.Forms.TabPage()
        Me.flxVendors = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.tpgApproved = New System.Windows.Forms.TabPage()
        Me.lblApprovalNotAvailable = New System.Windows.Forms.Label()
        Me.pnlApprovals = New System.Windows.Forms.Panel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpgOutstanding = New System.Windows.Forms.TabPage()
        Me.flxRequireApproval = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgApprovals = New System.Windows.Forms.TabPage()
        Me.flxApproved = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlConvert = New System.Windows.Forms.Panel()
        Me.btnConvertAP = New System.Windows.Forms.Button()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.cboConvertAP = New System.Windows.Forms.ComboBox()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtShipTo = New System.Windows.Forms.TextBox()
        Me.lblShipTo = New System.Windows.Forms.Label()
        Me.cboDelLocations = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpReqDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.lblDocType = New System.Windows.Forms.Label()
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAddInfo = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRecordSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileFormsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.tpgItems.SuspendLayout()
        CType(Me.flxRequiredItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.tpgVendors.SuspendLayout()
        CType(Me.flxVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgNotes.SuspendLayout()
        Me.tpgApproved.SuspendLayout()
        Me.pnlApprovals.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpgOutstanding.SuspendLayout()
        CType(Me.flxRequireApproval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgApprovals.SuspendLayout()
        CType(Me.flxApproved, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConvert.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgItems)
        Me.TabControl1.Controls.Add(Me.tpgVendors)
        Me.TabControl1.Controls.Add(Me.tpgNotes)
        Me.TabControl1.Controls.Add(Me.tpgApproved)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 218)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(50, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(884, 280)
        Me.TabControl1.TabIndex = 1
        '
        'tpgItems
        '
        Me.tpgItems.Controls.Add(Me.flxRequiredItems)
        Me.tpgItems.Location = New System.Drawing.Point(4, 22)
        Me.tpgItems.Name = "tpgItems"
        Me.tpgItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgItems.Size = New System.Drawing.Size(876, 254)
        Me.tpgItems.TabIndex = 0
        Me.tpgItems.Text = "Required Items"
        Me.tpgItems.UseVisualStyleBackColor = True
        '
        'flxRequiredItems
        '
        Me.flxRequiredItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxRequiredItems.AllowEditing = False
        Me.flxRequiredItems.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxRequiredItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxRequiredItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxRequiredItems.ColumnInfo = resources.GetString("flxRequiredItems.ColumnInfo")
        Me.flxRequiredItems.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxRequiredItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxRequiredItems.ExtendLastCol = True
        Me.flxRequiredItems.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxRequiredItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxRequiredItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxRequiredItems.Location = New System.Drawing.Point(3, 3)
        Me.flxRequiredItems.Name = "flxRequiredItems"
        Me.flxRequiredItems.Rows.Count = 15
        Me.flxRequiredItems.Rows.DefaultSize = 21
        Me.flxRequiredItems.Size = New System.Drawing.Size(870, 248)
        Me.flxRequiredItems.StyleInfo = resources.GetString("flxRequiredItems.StyleInfo")
        Me.flxRequiredItems.TabIndex = 0
        Me.flxRequiredItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsInsertDelete
        '
        Me.cmsInsertDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsInsertDelete.Name = "cmsInsertDelete"
        Me.cmsInsertDelete.Size = New System.Drawing.Size(167, 48)
        '
        'InsertRowAboveToolStripMenuItem
        '
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'tpgVendors
        '
        Me.tpgVendors.Controls.Add(Me.flxVendors)
        Me.tpgVendors.Location = New System.Drawing.Point(4, 22)
        Me.tpgVendors.Name = "tpgVendors"
        Me.tpgVendors.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgVendors.Size = New System.Drawing.Size(876, 254)
        Me.tpgVendors.TabIndex = 1
        Me.tpgVendors.Text = "#Vend#"
        Me.tpgVendors.UseVisualStyleBackColor = True
        '
        'flxVendors
        '
        Me.flxVendors.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxVendors.AllowEditing = False
        Me.flxVendors.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxVendors.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxVendors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxVendors.ColumnInfo = resources.GetString("flxVendors.ColumnInfo")
        Me.flxVendors.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxVendors.ExtendLastCol = True
        Me.flxVendors.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxVendors.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxVendors.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxVendors.Location = New System.Drawing.Point(3, 3)
        Me.flxVendors.Name = "flxVendors"
        Me.flxVendors.Rows.Count = 15
        Me.flxVendors.Rows.DefaultSize = 21
        Me.flxVendors.Size = New System.Drawing.Size(870, 248)
        Me.flxVendors.StyleInfo = resources.GetString("flxVendors.StyleInfo")
        Me.flxVendors.TabIndex = 1
        Me.flxVendors.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgNotes
        '
        Me.tpgNotes.Controls.Add(Me.txtNotes)
        Me.tpgNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpgNotes.Name = "tpgNotes"
        Me.tpgNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgNotes.Size = New System.Drawing.Size(876, 254)
        Me.tpgNotes.TabIndex = 2
        Me.tpgNotes.Text = "Notes"
        Me.tpgNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(870, 248)
        Me.txtNotes.TabIndex = 0
        '
        'tpgApproved
        '
        Me.tpgApproved.Controls.Add(Me.lblApprovalNotAvailable)
        Me.tpgApproved.Controls.Add(Me.pnlApprovals)
        Me.tpgApproved.Location = New System.Drawing.Point(4, 22)
        Me.tpgApproved.Name = "tpgApproved"
        Me.tpgApproved.Size = New System.Drawing.Size(876, 254)
        Me.tpgApproved.TabIndex = 4
        Me.tpgApproved.Text = "Approval"
        Me.tpgApproved.UseVisualStyleBackColor = True
        '
        'lblApprovalNotAvailable
        '
        Me.lblApprovalNotAvailable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblApprovalNotAvailable.AutoSize = True
        Me.lblApprovalNotAvailable.BackColor = System.Drawing.Color.Transparent
        Me.lblApprovalNotAvailable.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApprovalNotAvailable.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblApprovalNotAvailable.Location = New System.Drawing.Point(604, 14)
        Me.lblApprovalNotAvailable.Name = "lblApprovalNotAvailable"
        Me.lblApprovalNotAvailable.Size = New System.Drawing.Size(264, 13)
        Me.lblApprovalNotAvailable.TabIndex = 7
        Me.lblApprovalNotAvailable.Text = "Not Available until Document has been Recorded"
        Me.lblApprovalNotAvailable.Visible = False
        '
        'pnlApprovals
        '
        Me.pnlApprovals.Controls.Add(Me.TabControl2)
        Me.pnlApprovals.Controls.Add(Me.pnlConvert)
        Me.pnlApprovals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlApprovals.Enabled = False
        Me.pnlApprovals.Location = New System.Drawing.Point(0, 0)
        Me.pnlApprovals.Name = "pnlApprovals"
        Me.pnlApprovals.Size = New System.Drawing.Size(876, 254)
        Me.pnlApprovals.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpgOutstanding)
        Me.TabControl2.Controls.Add(Me.tpgApprovals)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 44)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(77, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(876, 210)
        Me.TabControl2.TabIndex = 5
        '
        'tpgOutstanding
        '
        Me.tpgOutstanding.Controls.Add(Me.flxRequireApproval)
        Me.tpgOutstanding.Location = New System.Drawing.Point(4, 22)
        Me.tpgOutstanding.Name = "tpgOutstanding"
        Me.tpgOutstanding.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOutstanding.Size = New System.Drawing.Size(868, 184)
        Me.tpgOutstanding.TabIndex = 0
        Me.tpgOutstanding.Text = "Outstanding"
        Me.tpgOutstanding.UseVisualStyleBackColor = True
        '
        'flxRequireApproval
        '
        Me.flxRequireApproval.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxRequireApproval.AllowEditing = False
        Me.flxRequireApproval.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxRequireApproval.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxRequireApproval.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxRequireApproval.ColumnInfo = resources.GetString("flxRequireApproval.ColumnInfo")
        Me.flxRequireApproval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxRequireApproval.ExtendLastCol = True
        Me.flxRequireApproval.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxRequireApproval.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxRequireApproval.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxRequireApproval.Location = New System.Drawing.Point(3, 3)
        Me.flxRequireApproval.Name = "flxRequireApproval"
        Me.flxRequireApproval.Rows.Count = 15
        Me.flxRequireApproval.Rows.DefaultSize = 21
        Me.flxRequireApproval.Size = New System.Drawing.Size(862, 178)
        Me.flxRequireApproval.StyleInfo = resources.GetString("flxRequireApproval.StyleInfo")
        Me.flxRequireApproval.TabIndex = 2
        Me.flxRequireApproval.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tpgApprovals
        '
        Me.tpgApprovals.Controls.Add(Me.flxApproved)
        Me.tpgApprovals.Location = New System.Drawing.Point(4, 22)
        Me.tpgApprovals.Name = "tpgApprovals"
        Me.tpgApprovals.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgApprovals.Size = New System.Drawing.Size(868, 184)
        Me.tpgApprovals.TabIndex = 1
        Me.tpgApprovals.Text = "Approved"
        Me.tpgApprovals.UseVisualStyleBackColor = True
        '
        'flxApproved
        '
        Me.flxApproved.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxApproved.AllowEditing = False
        Me.flxApproved.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxApproved.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxApproved.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxApproved.ColumnInfo = resources.GetString("flxApproved.ColumnInfo")
        Me.flxApproved.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxApproved.ExtendLastCol = True
        Me.flxApproved.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxApproved.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxApproved.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxApproved.Location = New System.Drawing.Point(3, 3)
        Me.flxApproved.Name = "flxApproved"
        Me.flxApproved.Rows.Count = 15
        Me.flxApproved.Rows.DefaultSize = 21
        Me.flxApproved.Size = New System.Drawing.Size(862, 178)
        Me.flxApproved.StyleInfo = resources.GetString("flxApproved.StyleInfo")
        Me.flxApproved.TabIndex = 3
        Me.flxApproved.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlConvert
        '
        Me.pnlConvert.Controls.Add(Me.btnConvertAP)
        Me.pnlConvert.Controls.Add(Me.Label216)
        Me.pnlConvert.Controls.Add(Me.cboConvertAP)
        Me.pnlConvert.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConvert.Location = New System.Drawing.Point(0, 0)
        Me.pnlConvert.Name = "pnlConvert"
        Me.pnlConvert.Size = New System.Drawing.Size(876, 44)
        Me.pnlConvert.TabIndex = 4
        '
        'btnConvertAP
        '
        Me.btnConvertAP.Image = My.Resources.Resources.Repeat
        Me.btnConvertAP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConvertAP.Location = New System.Drawing.Point(279, 10)
        Me.btnConvertAP.Name = "btnConvertAP"
        Me.btnConvertAP.Size = New System.Drawing.Size(75, 24)
        Me.btnConvertAP.TabIndex = 4
        Me.btnConvertAP.Text = "Approve"
        Me.btnConvertAP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConvertAP.UseVisualStyleBackColor = True
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(12, 14)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(65, 13)
        Me.Label216.TabIndex = 3
        Me.Label216.Text = "Convert To:"
        '
        'cboConvertAP
        '
        Me.cboConvertAP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvertAP.FormattingEnabled = True
        Me.cboConvertAP.Items.AddRange(New Object() {"Purchase Requisition", "Purchase Order"})
        Me.cboConvertAP.Location = New System.Drawing.Point(84, 11)
        Me.cboConvertAP.Name = "cboConvertAP"
        Me.cboConvertAP.Size = New System.Drawing.Size(175, 21)
        Me.cboConvertAP.TabIndex = 2
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(734, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 540)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(884, 22)
        Me.stsCompany.TabIndex = 3
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(135, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(resources.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(620, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(620, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(704, 37)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(164, 22)
        Me.txtDocNumber.TabIndex = 2
        Me.txtDocNumber.TabStop = False
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(704, 109)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(164, 22)
        Me.txtReference.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.Controls.Add(Me.txtShipTo)
        Me.Panel1.Controls.Add(Me.lblShipTo)
        Me.Panel1.Controls.Add(Me.cboDelLocations)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.dtpReqDate)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.lblRef)
        Me.Panel1.Controls.Add(Me.lblDocType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 169)
        Me.Panel1.TabIndex = 0
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(15, 64)
        Me.txtShipTo.MaxLength = 500
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(226, 97)
        Me.txtShipTo.TabIndex = 1
        '
        'lblShipTo
        '
        Me.lblShipTo.AutoSize = True
        Me.lblShipTo.Location = New System.Drawing.Point(12, 16)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(48, 13)
        Me.lblShipTo.TabIndex = 7
        Me.lblShipTo.Text = "Ship To:"
        '
        'cboDelLocations
        '
        Me.cboDelLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelLocations.FormattingEnabled = True
        Me.cboDelLocations.Location = New System.Drawing.Point(15, 37)
        Me.cboDelLocations.Name = "cboDelLocations"
        Me.cboDelLocations.Size = New System.Drawing.Size(226, 21)
        Me.cboDelLocations.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(620, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Required:"
        '
        'dtpReqDate
        '
        Me.dtpReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpReqDate.Location = New System.Drawing.Point(704, 85)
        Me.dtpReqDate.Name = "dtpReqDate"
        Me.dtpReqDate.Size = New System.Drawing.Size(164, 22)
        Me.dtpReqDate.TabIndex = 4
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(704, 61)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(164, 22)
        Me.dtpDocDate.TabIndex = 3
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(620, 112)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(71, 13)
        Me.lblRef.TabIndex = 11
        Me.lblRef.Text = "Reference #:"
        '
        'lblDocType
        '
        Me.lblDocType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocType.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocType.ForeColor = System.Drawing.Color.Purple
        Me.lblDocType.Location = New System.Drawing.Point(12, 6)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(860, 23)
        Me.lblDocType.TabIndex = 6
        Me.lblDocType.Text = "REQUEST FOR QUOTE"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.Controls.Add(Me.lblDepartment)
        Me.Panel2.Controls.Add(Me.cboDepartment)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtAddInfo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 498)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(884, 42)
        Me.Panel2.TabIndex = 2
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(13, 13)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(71, 13)
        Me.lblDepartment.TabIndex = 2
        Me.lblDepartment.Text = "Department:"
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(93, 10)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(166, 21)
        Me.cboDepartment.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(319, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Additional Info:"
        '
        'txtAddInfo
        '
        Me.txtAddInfo.Location = New System.Drawing.Point(413, 10)
        Me.txtAddInfo.MaxLength = 30
        Me.txtAddInfo.Name = "txtAddInfo"
        Me.txtAddInfo.Size = New System.Drawing.Size(252, 22)
        Me.txtAddInfo.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator4, Me.btnAdjust, Me.btnHome, Me.ToolStripSeparator8, Me.btnUserEntered, Me.ToolStripSeparator9, Me.txtNoCopies, Me.bmnuPrintMain, Me.btnRecordSeperator, Me.btnRecord, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(884, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        Me.btnNew.ToolTipText = "New Document"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(61, 22)
        Me.btnAdjust.Text = "Adjust"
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
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(23, 22)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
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
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(115, 22)
        Me.bmnuEmail.Text = "Email"
        '
        'btnRecordSeperator
        '
        Me.btnRecordSeperator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecordSeperator.Name = "btnRecordSeperator"
        Me.btnRecordSeperator.Size = New System.Drawing.Size(6, 25)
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
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(88, 22)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRemove, Me.ToolStripMenuItem2, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileRemove.Text = "Re&move Document..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(207, 22)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(207, 22)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuFileEmail
        '
        Me.mnuFileEmail.Image = My.Resources.Resources.Email
        Me.mnuFileEmail.Name = "mnuFileEmail"
        Me.mnuFileEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileEmail.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileEmail.Text = "&Email"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileFormsSetup
        '
        Me.mnuFileFormsSetup.Image = My.Resources.Resources.Menu
        Me.mnuFileFormsSetup.Name = "mnuFileFormsSetup"
        Me.mnuFileFormsSetup.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileFormsSetup.Text = "&Forms Setup..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(205, 22)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem8, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(249, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(252, 22)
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
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'frmPurchasesBulkRFQ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 440)
        Me.Name = "frmPurchasesBulkRFQ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bulk Request For Quotation"
        Me.TabControl1.ResumeLayout(False)
        Me.tpgItems.ResumeLayout(False)
        CType(Me.flxRequiredItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsInsertDelete.ResumeLayout(False)
        Me.tpgVendors.ResumeLayout(False)
        CType(Me.flxVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgNotes.ResumeLayout(False)
        Me.tpgNotes.PerformLayout()
        Me.tpgApproved.ResumeLayout(False)
        Me.tpgApproved.PerformLayout()
        Me.pnlApprovals.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tpgOutstanding.ResumeLayout(False)
        CType(Me.flxRequireApproval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgApprovals.ResumeLayout(False)
        CType(Me.flxApproved, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConvert.ResumeLayout(False)
        Me.pnlConvert.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
