Namespace NorreLio.PalladiumEnterprise
Partial Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSerialNumbers))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tlpTotals = New System.Windows.Forms.TableLayoutPanel()
        Me.nudGenerate = New System.Windows.Forms.NumericUpDown()
        Me.nudUnassigned = New System.Windows.Forms.NumericUpDown()
        Me.lblUnassignedQty = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.mskSerialNumber = New System.Windows.Forms.MaskedTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtBuild = New System.Windows.Forms.ToolStripTextBox()
        Me.lblRowCount = New System.Windows.Forms.ToolStripLabel()
        Me.txtRowCount = New System.Windows.Forms.ToolStripTextBox()
        Me.lblAutoIncrement = New System.Windows.Forms.ToolStripLabel()
        Me.cboAutoIncrement = New System.Windows.Forms.ToolStripComboBox()
        Me.lblAlphaStart = New System.Windows.Forms.ToolStripLabel()
        Me.txtAlphaStart = New System.Windows.Forms.ToolStripTextBox()
        Me.btnBuild = New System.Windows.Forms.ToolStripButton()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.txtMinChar = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.txtMaxChar = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.txtFormat = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAutoAssign = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.flxSerialNumbers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.flxImport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lvwSerialNumbers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2.SuspendLayout()
        Me.tlpTotals.SuspendLayout()
        CType(Me.nudGenerate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUnassigned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsDelete.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.flxSerialNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tlpTotals)
        Me.Panel2.Controls.Add(Me.mskSerialNumber)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 535)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(794, 36)
        Me.Panel2.TabIndex = 2
        '
        'tlpTotals
        '
        Me.tlpTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tlpTotals.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tlpTotals.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpTotals.ColumnCount = 4
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.0!))
        Me.tlpTotals.Controls.Add(Me.nudGenerate, 3, 0)
        Me.tlpTotals.Controls.Add(Me.nudUnassigned, 1, 0)
        Me.tlpTotals.Controls.Add(Me.lblUnassignedQty, 0, 0)
        Me.tlpTotals.Controls.Add(Me.Label6, 2, 0)
        Me.tlpTotals.Location = New System.Drawing.Point(4, 4)
        Me.tlpTotals.Name = "tlpTotals"
        Me.tlpTotals.RowCount = 1
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTotals.Size = New System.Drawing.Size(494, 29)
        Me.tlpTotals.TabIndex = 2
        '
        'nudGenerate
        '
        Me.nudGenerate.DecimalPlaces = 4
        Me.nudGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudGenerate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudGenerate.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudGenerate.Location = New System.Drawing.Point(357, 4)
        Me.nudGenerate.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudGenerate.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudGenerate.Name = "nudGenerate"
        Me.nudGenerate.ReadOnly = True
        Me.nudGenerate.Size = New System.Drawing.Size(133, 27)
        Me.nudGenerate.TabIndex = 3
        Me.nudGenerate.TabStop = False
        Me.nudGenerate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGenerate.ThousandsSeparator = True
        Me.nudGenerate.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudUnassigned
        '
        Me.nudUnassigned.DecimalPlaces = 4
        Me.nudUnassigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudUnassigned.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudUnassigned.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudUnassigned.Location = New System.Drawing.Point(112, 4)
        Me.nudUnassigned.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudUnassigned.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudUnassigned.Name = "nudUnassigned"
        Me.nudUnassigned.ReadOnly = True
        Me.nudUnassigned.Size = New System.Drawing.Size(130, 27)
        Me.nudUnassigned.TabIndex = 0
        Me.nudUnassigned.TabStop = False
        Me.nudUnassigned.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudUnassigned.ThousandsSeparator = True
        Me.nudUnassigned.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblUnassignedQty
        '
        Me.lblUnassignedQty.AutoSize = True
        Me.lblUnassignedQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnassignedQty.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnassignedQty.Location = New System.Drawing.Point(4, 1)
        Me.lblUnassignedQty.Name = "lblUnassignedQty"
        Me.lblUnassignedQty.Size = New System.Drawing.Size(101, 27)
        Me.lblUnassignedQty.TabIndex = 7
        Me.lblUnassignedQty.Text = "Unassigned Qty:"
        Me.lblUnassignedQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(249, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 27)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Generate Qty:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mskSerialNumber
        '
        Me.mskSerialNumber.AllowPromptAsInput = False
        Me.mskSerialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.mskSerialNumber.Location = New System.Drawing.Point(547, 7)
        Me.mskSerialNumber.Name = "mskSerialNumber"
        Me.mskSerialNumber.ResetOnPrompt = False
        Me.mskSerialNumber.ResetOnSpace = False
        Me.mskSerialNumber.Size = New System.Drawing.Size(32, 26)
        Me.mskSerialNumber.TabIndex = 1
        Me.mskSerialNumber.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(639, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator4, Me.ToolStripLabel1, Me.txtBuild, Me.lblRowCount, Me.txtRowCount, Me.lblAutoIncrement, Me.cboAutoIncrement, Me.lblAlphaStart, Me.txtAlphaStart, Me.btnBuild})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(794, 29)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(56, 26)
        Me.ToolStripLabel2.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Enabled = False
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(90, 29)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Enabled = False
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 26)
        Me.btnSearch.Text = "Search"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(119, 26)
        Me.ToolStripLabel1.Text = "Serial / Lot Start:"
        '
        'txtBuild
        '
        Me.txtBuild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuild.Name = "txtBuild"
        Me.txtBuild.Size = New System.Drawing.Size(90, 29)
        '
        'lblRowCount
        '
        Me.lblRowCount.Name = "lblRowCount"
        Me.lblRowCount.Size = New System.Drawing.Size(63, 26)
        Me.lblRowCount.Text = "Batches:"
        '
        'txtRowCount
        '
        Me.txtRowCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRowCount.Name = "txtRowCount"
        Me.txtRowCount.Size = New System.Drawing.Size(46, 29)
        '
        'lblAutoIncrement
        '
        Me.lblAutoIncrement.Name = "lblAutoIncrement"
        Me.lblAutoIncrement.Size = New System.Drawing.Size(114, 26)
        Me.lblAutoIncrement.Text = "Auto Increment:"
        '
        'cboAutoIncrement
        '
        Me.cboAutoIncrement.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboAutoIncrement.Items.AddRange(New Object() {"Alpha", "Numeric"})
        Me.cboAutoIncrement.Name = "cboAutoIncrement"
        Me.cboAutoIncrement.Size = New System.Drawing.Size(80, 29)
        '
        'lblAlphaStart
        '
        Me.lblAlphaStart.Name = "lblAlphaStart"
        Me.lblAlphaStart.Size = New System.Drawing.Size(86, 20)
        Me.lblAlphaStart.Text = "Alpha Start:"
        '
        'txtAlphaStart
        '
        Me.txtAlphaStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlphaStart.MaxLength = 1
        Me.txtAlphaStart.Name = "txtAlphaStart"
        Me.txtAlphaStart.Size = New System.Drawing.Size(25, 27)
        Me.txtAlphaStart.Text = "A"
        Me.txtAlphaStart.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnBuild
        '
        Me.btnBuild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBuild.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnBuild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Size = New System.Drawing.Size(24, 24)
        Me.btnBuild.Text = "Search"
        '
        'cmsDelete
        '
        Me.cmsDelete.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsInsertDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(195, 52)
        '
        'InsertRowAboveToolStripMenuItem
        '
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'ofdExcel
        '
        Me.ofdExcel.DefaultExt = "xls"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.txtMinChar, Me.ToolStripLabel5, Me.txtMaxChar, Me.ToolStripSeparator3, Me.ToolStripLabel6, Me.txtFormat, Me.ToolStripSeparator1, Me.btnImport, Me.ToolStripSeparator2, Me.btnAutoAssign})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 29)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(794, 27)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(148, 24)
        Me.ToolStripLabel4.Text = "Minimum Characters:"
        '
        'txtMinChar
        '
        Me.txtMinChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinChar.Enabled = False
        Me.txtMinChar.Name = "txtMinChar"
        Me.txtMinChar.Size = New System.Drawing.Size(60, 27)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(151, 24)
        Me.ToolStripLabel5.Text = "Maximum Characters:"
        '
        'txtMaxChar
        '
        Me.txtMaxChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxChar.Enabled = False
        Me.txtMaxChar.Name = "txtMaxChar"
        Me.txtMaxChar.Size = New System.Drawing.Size(60, 27)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(59, 24)
        Me.ToolStripLabel6.Text = "Format:"
        '
        'txtFormat
        '
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormat.Enabled = False
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(100, 27)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(78, 24)
        Me.btnImport.Text = "Import"
        Me.btnImport.ToolTipText = "Help / Import Examples"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnAutoAssign
        '
        Me.btnAutoAssign.Image = My.Resources.Resources.Collapse_Left
        Me.btnAutoAssign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoAssign.Name = "btnAutoAssign"
        Me.btnAutoAssign.Size = New System.Drawing.Size(112, 24)
        Me.btnAutoAssign.Text = "Auto Assign"
        Me.btnAutoAssign.ToolTipText = "Auto Assigns From Oldest To Newest"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.flxSerialNumbers)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.flxImport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 274)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 261)
        Me.Panel1.TabIndex = 0
        '
        'flxSerialNumbers
        '
        Me.flxSerialNumbers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSerialNumbers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSerialNumbers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSerialNumbers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.flxSerialNumbers.ColumnInfo = resources.GetString("flxSerialNumbers.ColumnInfo")
        Me.flxSerialNumbers.ContextMenuStrip = Me.cmsDelete
        Me.flxSerialNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSerialNumbers.ExtendLastCol = True
        Me.flxSerialNumbers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxSerialNumbers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSerialNumbers.Location = New System.Drawing.Point(0, 8)
        Me.flxSerialNumbers.Name = "flxSerialNumbers"
        Me.flxSerialNumbers.Rows.Count = 1
        Me.flxSerialNumbers.Rows.DefaultSize = 25
        Me.flxSerialNumbers.Size = New System.Drawing.Size(794, 253)
        Me.flxSerialNumbers.StyleInfo = resources.GetString("flxSerialNumbers.StyleInfo")
        Me.flxSerialNumbers.TabIndex = 1
        Me.flxSerialNumbers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(794, 8)
        Me.Panel3.TabIndex = 0
        '
        'flxImport
        '
        Me.flxImport.AllowDelete = True
        Me.flxImport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImport.AutoClipboard = True
        Me.flxImport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.flxImport.ColumnInfo = "1,1,0,0,0,125,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;""" & _
            ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImport.Location = New System.Drawing.Point(0, 0)
        Me.flxImport.Name = "flxImport"
        Me.flxImport.Rows.Count = 1
        Me.flxImport.Rows.DefaultSize = 25
        Me.flxImport.Size = New System.Drawing.Size(794, 261)
        Me.flxImport.StyleInfo = resources.GetString("flxImport.StyleInfo")
        Me.flxImport.TabIndex = 1
        Me.flxImport.Visible = False
        Me.flxImport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'lvwSerialNumbers
        '
        Me.lvwSerialNumbers.BackColor = System.Drawing.SystemColors.Window
        Me.lvwSerialNumbers.CheckBoxes = True
        Me.lvwSerialNumbers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader2, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwSerialNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSerialNumbers.FullRowSelect = True
        Me.lvwSerialNumbers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSerialNumbers.HideSelection = False
        Me.lvwSerialNumbers.Location = New System.Drawing.Point(0, 56)
        Me.lvwSerialNumbers.MultiSelect = False
        Me.lvwSerialNumbers.Name = "lvwSerialNumbers"
        Me.lvwSerialNumbers.Size = New System.Drawing.Size(794, 218)
        Me.lvwSerialNumbers.TabIndex = 3
        Me.lvwSerialNumbers.UseCompatibleStateImageBehavior = False
        Me.lvwSerialNumbers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Select Available Serial / Lot"
        Me.ColumnHeader1.Width = 262
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Quantity"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Expiration Date"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Dimensions"
        Me.ColumnHeader4.Width = 173
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Bin"
        Me.ColumnHeader5.Width = 99
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "BinId"
        Me.ColumnHeader6.Width = 0
        '
        'frmSerialNumbers
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(794, 571)
        Me.Controls.Add(Me.lvwSerialNumbers)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSerialNumbers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Assign Serial / Lot"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tlpTotals.ResumeLayout(False)
        Me.tlpTotals.PerformLayout()
        CType(Me.nudGenerate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUnassigned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsDelete.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.flxSerialNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
