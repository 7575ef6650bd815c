Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvPickerNew))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox
        Me.btnSearch = New System.Windows.Forms.ToolStripButton
        Me.btnAdvSearch = New System.Windows.Forms.ToolStripButton
        Me.tsInactiveSep = New System.Windows.Forms.ToolStripSeparator
        Me.btnInactive = New System.Windows.Forms.ToolStripButton
        Me.tssMultipleSelect = New System.Windows.Forms.ToolStripSeparator
        Me.cboMultipleSelect = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnStockCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCategory = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.cboLocation = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAvailableImages = New System.Windows.Forms.ToolStripButton
        Me.cboFilterCustVend = New System.Windows.Forms.ToolStripComboBox
        Me.tssFilterCustVend = New System.Windows.Forms.ToolStripSeparator
        Me.cboFilterEmployee = New System.Windows.Forms.ToolStripComboBox
        Me.tssFilterEmployee = New System.Windows.Forms.ToolStripSeparator
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrCapture = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlTab = New System.Windows.Forms.Panel
        Me.pnlInventory = New System.Windows.Forms.Panel
        Me.cboBarcode = New System.Windows.Forms.ComboBox
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.lblSortText = New System.Windows.Forms.Label
        Me.cboFilterCustVendNum = New System.Windows.Forms.ComboBox
        Me.splItems = New System.Windows.Forms.Splitter
        Me.pnlAddList = New System.Windows.Forms.Panel
        Me.pnlSelectGrid = New System.Windows.Forms.Panel
        Me.grdSelected = New System.Windows.Forms.DataGridView
        Me.Type = New System.Windows.Forms.DataGridViewImageColumn
        Me.Number = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Available = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.isBOMItem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsSelected = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.cbTypes = New System.Windows.Forms.ComboBox
        Me.pnlLabel = New System.Windows.Forms.Panel
        Me.lblSelectedHeading = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.lblPage = New System.Windows.Forms.Label
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnFirst = New System.Windows.Forms.Button
        Me.numPageNumber = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbDisplayDecimal = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbMultiTypes = New DevExpress.XtraEditors.CheckedComboBoxEdit
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlTab.SuspendLayout()
        Me.pnlInventory.SuspendLayout()
        Me.pnlAddList.SuspendLayout()
        Me.pnlSelectGrid.SuspendLayout()
        CType(Me.grdSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSelected.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        CType(Me.numPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMultiTypes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(849, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnAdd, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.btnAdvSearch, Me.tsInactiveSep, Me.btnInactive, Me.tssMultipleSelect, Me.cboMultipleSelect, Me.ToolStripSeparator2, Me.btnStockCheck, Me.ToolStripSeparator3, Me.btnCategory, Me.ToolStripSeparator4, Me.ToolStripLabel2, Me.cboLocation, Me.ToolStripSeparator7, Me.btnAvailableImages, Me.cboFilterCustVend, Me.tssFilterCustVend, Me.cboFilterEmployee, Me.tssFilterEmployee})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1004, 28)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 25)
        Me.btnNew.Text = "New"
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(61, 29)
        Me.btnAdd.Text = "Add"
        Me.btnAdd.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(56, 25)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(90, 28)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 25)
        Me.btnSearch.Text = "Search"
        '
        'btnAdvSearch
        '
        Me.btnAdvSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdvSearch.Image = CType(resources.GetObject("btnAdvSearch.Image"), System.Drawing.Image)
        Me.btnAdvSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdvSearch.Name = "btnAdvSearch"
        Me.btnAdvSearch.Size = New System.Drawing.Size(24, 29)
        Me.btnAdvSearch.Text = "Advanced Search"
        Me.btnAdvSearch.Visible = False
        '
        'tsInactiveSep
        '
        Me.tsInactiveSep.Name = "tsInactiveSep"
        Me.tsInactiveSep.Size = New System.Drawing.Size(6, 32)
        Me.tsInactiveSep.Visible = False
        '
        'btnInactive
        '
        Me.btnInactive.CheckOnClick = True
        Me.btnInactive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInactive.Image = CType(resources.GetObject("btnInactive.Image"), System.Drawing.Image)
        Me.btnInactive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(24, 29)
        Me.btnInactive.Text = "Show Inactive"
        Me.btnInactive.Visible = False
        '
        'tssMultipleSelect
        '
        Me.tssMultipleSelect.Name = "tssMultipleSelect"
        Me.tssMultipleSelect.Size = New System.Drawing.Size(6, 28)
        '
        'cboMultipleSelect
        '
        Me.cboMultipleSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMultipleSelect.Items.AddRange(New Object() {"Single Select", "Multiple Select"})
        Me.cboMultipleSelect.Name = "cboMultipleSelect"
        Me.cboMultipleSelect.Size = New System.Drawing.Size(121, 28)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'btnStockCheck
        '
        Me.btnStockCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStockCheck.Enabled = False
        Me.btnStockCheck.Image = CType(resources.GetObject("btnStockCheck.Image"), System.Drawing.Image)
        Me.btnStockCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStockCheck.Name = "btnStockCheck"
        Me.btnStockCheck.Size = New System.Drawing.Size(24, 25)
        Me.btnStockCheck.Text = "Stock Check"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'btnCategory
        '
        Me.btnCategory.Image = CType(resources.GetObject("btnCategory.Image"), System.Drawing.Image)
        Me.btnCategory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCategory.Name = "btnCategory"
        Me.btnCategory.Size = New System.Drawing.Size(93, 25)
        Me.btnCategory.Text = "Category"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(66, 25)
        Me.ToolStripLabel2.Text = "Location"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownWidth = 180
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(121, 28)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 28)
        '
        'btnAvailableImages
        '
        Me.btnAvailableImages.Image = CType(resources.GetObject("btnAvailableImages.Image"), System.Drawing.Image)
        Me.btnAvailableImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAvailableImages.Name = "btnAvailableImages"
        Me.btnAvailableImages.Size = New System.Drawing.Size(117, 25)
        Me.btnAvailableImages.Text = "View Images"
        '
        'cboFilterCustVend
        '
        Me.cboFilterCustVend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterCustVend.DropDownWidth = 250
        Me.cboFilterCustVend.MaxDropDownItems = 20
        Me.cboFilterCustVend.Name = "cboFilterCustVend"
        Me.cboFilterCustVend.Size = New System.Drawing.Size(150, 32)
        Me.cboFilterCustVend.Visible = False
        '
        'tssFilterCustVend
        '
        Me.tssFilterCustVend.Name = "tssFilterCustVend"
        Me.tssFilterCustVend.Size = New System.Drawing.Size(6, 28)
        Me.tssFilterCustVend.Visible = False
        '
        'cboFilterEmployee
        '
        Me.cboFilterEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterEmployee.DropDownWidth = 250
        Me.cboFilterEmployee.MaxDropDownItems = 20
        Me.cboFilterEmployee.Name = "cboFilterEmployee"
        Me.cboFilterEmployee.Size = New System.Drawing.Size(150, 28)
        Me.cboFilterEmployee.Visible = False
        '
        'tssFilterEmployee
        '
        Me.tssFilterEmployee.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tssFilterEmployee.Name = "tssFilterEmployee"
        Me.tssFilterEmployee.Size = New System.Drawing.Size(6, 28)
        Me.tssFilterEmployee.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Package Closed.png")
        Me.ImageList1.Images.SetKeyName(1, "Loan.png")
        Me.ImageList1.Images.SetKeyName(2, "Financial Forecast.png")
        Me.ImageList1.Images.SetKeyName(3, "Cell_Phone.png")
        Me.ImageList1.Images.SetKeyName(4, "Money USD Singles Progress.png")
        '
        'tmrCapture
        '
        Me.tmrCapture.Interval = 500
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlTab)
        Me.pnlMain.Controls.Add(Me.splItems)
        Me.pnlMain.Controls.Add(Me.pnlAddList)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1004, 531)
        Me.pnlMain.TabIndex = 9
        '
        'pnlTab
        '
        Me.pnlTab.AutoSize = True
        Me.pnlTab.Controls.Add(Me.pnlInventory)
        Me.pnlTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTab.Location = New System.Drawing.Point(0, 0)
        Me.pnlTab.Name = "pnlTab"
        Me.pnlTab.Size = New System.Drawing.Size(1004, 355)
        Me.pnlTab.TabIndex = 11
        '
        'pnlInventory
        '
        Me.pnlInventory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInventory.Controls.Add(Me.cboBarcode)
        Me.pnlInventory.Controls.Add(Me.lblBarcode)
        Me.pnlInventory.Controls.Add(Me.lblSortText)
        Me.pnlInventory.Controls.Add(Me.cboFilterCustVendNum)
        Me.pnlInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInventory.Location = New System.Drawing.Point(0, 0)
        Me.pnlInventory.Name = "pnlInventory"
        Me.pnlInventory.Size = New System.Drawing.Size(1004, 355)
        Me.pnlInventory.TabIndex = 13
        '
        'cboBarcode
        '
        Me.cboBarcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBarcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBarcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBarcode.FormattingEnabled = True
        Me.cboBarcode.Items.AddRange(New Object() {"Barcode 1", "Barcode 2"})
        Me.cboBarcode.Location = New System.Drawing.Point(635, 222)
        Me.cboBarcode.Name = "cboBarcode"
        Me.cboBarcode.Size = New System.Drawing.Size(111, 27)
        Me.cboBarcode.TabIndex = 6
        Me.cboBarcode.Visible = False
        '
        'lblBarcode
        '
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.Location = New System.Drawing.Point(577, 225)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(61, 19)
        Me.lblBarcode.TabIndex = 5
        Me.lblBarcode.Text = "Barcode:"
        Me.lblBarcode.Visible = False
        '
        'lblSortText
        '
        Me.lblSortText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSortText.AutoSize = True
        Me.lblSortText.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortText.Location = New System.Drawing.Point(18, 332)
        Me.lblSortText.Name = "lblSortText"
        Me.lblSortText.Size = New System.Drawing.Size(33, 19)
        Me.lblSortText.TabIndex = 3
        Me.lblSortText.Text = "xxx"
        Me.lblSortText.Visible = False
        '
        'cboFilterCustVendNum
        '
        Me.cboFilterCustVendNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterCustVendNum.FormattingEnabled = True
        Me.cboFilterCustVendNum.Location = New System.Drawing.Point(341, 222)
        Me.cboFilterCustVendNum.Name = "cboFilterCustVendNum"
        Me.cboFilterCustVendNum.Size = New System.Drawing.Size(34, 27)
        Me.cboFilterCustVendNum.TabIndex = 4
        Me.cboFilterCustVendNum.Visible = False
        '
        'splItems
        '
        Me.splItems.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splItems.Location = New System.Drawing.Point(0, 355)
        Me.splItems.Name = "splItems"
        Me.splItems.Size = New System.Drawing.Size(1004, 3)
        Me.splItems.TabIndex = 10
        Me.splItems.TabStop = False
        '
        'pnlAddList
        '
        Me.pnlAddList.Controls.Add(Me.pnlSelectGrid)
        Me.pnlAddList.Controls.Add(Me.pnlLabel)
        Me.pnlAddList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAddList.Location = New System.Drawing.Point(0, 358)
        Me.pnlAddList.Name = "pnlAddList"
        Me.pnlAddList.Size = New System.Drawing.Size(1004, 173)
        Me.pnlAddList.TabIndex = 9
        Me.pnlAddList.Visible = False
        '
        'pnlSelectGrid
        '
        Me.pnlSelectGrid.Controls.Add(Me.grdSelected)
        Me.pnlSelectGrid.Controls.Add(Me.cbTypes)
        Me.pnlSelectGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSelectGrid.Location = New System.Drawing.Point(0, 20)
        Me.pnlSelectGrid.Name = "pnlSelectGrid"
        Me.pnlSelectGrid.Size = New System.Drawing.Size(1004, 153)
        Me.pnlSelectGrid.TabIndex = 11
        '
        'grdSelected
        '
        Me.grdSelected.AllowUserToAddRows = False
        Me.grdSelected.AllowUserToDeleteRows = False
        Me.grdSelected.AllowUserToResizeRows = False
        Me.grdSelected.BackgroundColor = System.Drawing.Color.White
        Me.grdSelected.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdSelected.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.grdSelected.ColumnHeadersHeight = 25
        Me.grdSelected.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdSelected.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Type, Me.Number, Me.Description, Me.Quantity, Me.Available, Me.isBOMItem})
        Me.grdSelected.ContextMenuStrip = Me.cmsSelected
        Me.grdSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSelected.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdSelected.GridColor = System.Drawing.Color.White
        Me.grdSelected.Location = New System.Drawing.Point(0, 0)
        Me.grdSelected.MultiSelect = False
        Me.grdSelected.Name = "grdSelected"
        Me.grdSelected.RowHeadersVisible = False
        Me.grdSelected.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSelected.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSelected.Size = New System.Drawing.Size(1004, 153)
        Me.grdSelected.TabIndex = 9
        '
        'Type
        '
        Me.Type.HeaderText = "Type"
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Width = 60
        '
        'Number
        '
        Me.Number.HeaderText = "Number"
        Me.Number.Name = "Number"
        Me.Number.ReadOnly = True
        Me.Number.Width = 193
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Width = 320
        '
        'Quantity
        '
        Me.Quantity.HeaderText = "Quantity"
        Me.Quantity.Name = "Quantity"
        Me.Quantity.ReadOnly = True
        Me.Quantity.Width = 193
        '
        'Available
        '
        Me.Available.HeaderText = "Available"
        Me.Available.Name = "Available"
        Me.Available.ReadOnly = True
        Me.Available.Width = 193
        '
        'isBOMItem
        '
        Me.isBOMItem.HeaderText = "BOMItem"
        Me.isBOMItem.Name = "isBOMItem"
        Me.isBOMItem.Visible = False
        '
        'cmsSelected
        '
        Me.cmsSelected.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelete})
        Me.cmsSelected.Name = "cmsSelected"
        Me.cmsSelected.Size = New System.Drawing.Size(123, 28)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(122, 24)
        Me.mnuDelete.Text = "&Delete"
        '
        'cbTypes
        '
        Me.cbTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbTypes.FormattingEnabled = True
        Me.cbTypes.Location = New System.Drawing.Point(0, 132)
        Me.cbTypes.Name = "cbTypes"
        Me.cbTypes.Size = New System.Drawing.Size(93, 27)
        Me.cbTypes.TabIndex = 10
        Me.cbTypes.Visible = False
        '
        'pnlLabel
        '
        Me.pnlLabel.Controls.Add(Me.lblSelectedHeading)
        Me.pnlLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLabel.Location = New System.Drawing.Point(0, 0)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(1004, 20)
        Me.pnlLabel.TabIndex = 10
        '
        'lblSelectedHeading
        '
        Me.lblSelectedHeading.AutoSize = True
        Me.lblSelectedHeading.Location = New System.Drawing.Point(3, 3)
        Me.lblSelectedHeading.Name = "lblSelectedHeading"
        Me.lblSelectedHeading.Size = New System.Drawing.Size(100, 19)
        Me.lblSelectedHeading.TabIndex = 10
        Me.lblSelectedHeading.Text = "Selected Items:"
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Location = New System.Drawing.Point(575, 10)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(35, 22)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = ">"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnBack.Enabled = False
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Location = New System.Drawing.Point(401, 10)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(35, 22)
        Me.btnBack.TabIndex = 12
        Me.btnBack.Text = "<"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'lblPage
        '
        Me.lblPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPage.Location = New System.Drawing.Point(524, 12)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(48, 22)
        Me.lblPage.TabIndex = 14
        Me.lblPage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnLast
        '
        Me.btnLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLast.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLast.Location = New System.Drawing.Point(613, 10)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(35, 22)
        Me.btnLast.TabIndex = 30
        Me.btnLast.Text = ">>"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFirst.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnFirst.Enabled = False
        Me.btnFirst.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFirst.Location = New System.Drawing.Point(363, 10)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(35, 22)
        Me.btnFirst.TabIndex = 31
        Me.btnFirst.Text = "<<"
        Me.btnFirst.UseVisualStyleBackColor = False
        '
        'numPageNumber
        '
        Me.numPageNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numPageNumber.InterceptArrowKeys = False
        Me.numPageNumber.Location = New System.Drawing.Point(480, 10)
        Me.numPageNumber.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numPageNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageNumber.Name = "numPageNumber"
        Me.numPageNumber.Size = New System.Drawing.Size(43, 26)
        Me.numPageNumber.TabIndex = 32
        Me.numPageNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(437, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 22)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Page"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbDisplayDecimal
        '
        Me.cmbDisplayDecimal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbDisplayDecimal.FormattingEnabled = True
        Me.cmbDisplayDecimal.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cmbDisplayDecimal.Location = New System.Drawing.Point(237, 10)
        Me.cmbDisplayDecimal.Name = "cmbDisplayDecimal"
        Me.cmbDisplayDecimal.Size = New System.Drawing.Size(120, 27)
        Me.cmbDisplayDecimal.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(110, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 19)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Sales Decimal Quantity"
        '
        'cmbMultiTypes
        '
        Me.cmbMultiTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbMultiTypes.Location = New System.Drawing.Point(7, 9)
        Me.cmbMultiTypes.Name = "cmbMultiTypes"
        Me.cmbMultiTypes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMultiTypes.Properties.ShowButtons = False
        Me.cmbMultiTypes.Properties.ShowPopupCloseButton = False
        Me.cmbMultiTypes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbMultiTypes.Size = New System.Drawing.Size(100, 22)
        Me.cmbMultiTypes.TabIndex = 38
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.numPageNumber)
        Me.Panel1.Controls.Add(Me.cmbMultiTypes)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.cmbDisplayDecimal)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnBack)
        Me.Panel1.Controls.Add(Me.lblPage)
        Me.Panel1.Controls.Add(Me.btnFirst)
        Me.Panel1.Controls.Add(Me.btnLast)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 559)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1004, 41)
        Me.Panel1.TabIndex = 39
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnlMain)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1004, 531)
        Me.Panel2.TabIndex = 40
        '
        'frmInvPickerNew
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1004, 600)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmInvPickerNew"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Item..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlTab.ResumeLayout(False)
        Me.pnlInventory.ResumeLayout(False)
        Me.pnlInventory.PerformLayout()
        Me.pnlAddList.ResumeLayout(False)
        Me.pnlSelectGrid.ResumeLayout(False)
        CType(Me.grdSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSelected.ResumeLayout(False)
        Me.pnlLabel.ResumeLayout(False)
        Me.pnlLabel.PerformLayout()
        CType(Me.numPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMultiTypes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
