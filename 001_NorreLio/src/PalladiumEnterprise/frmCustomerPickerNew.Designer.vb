Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCustomerPickerNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerPickerNew))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnAdvSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsInactiveSep = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInactive = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAll = New System.Windows.Forms.ToolStripButton()
        Me.btnOrders = New System.Windows.Forms.ToolStripButton()
        Me.btnBalances = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboSearchType = New System.Windows.Forms.ToolStripComboBox()
        Me.btnDocSearch = New System.Windows.Forms.ToolStripButton()
        Me.tssSelectAll = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.lblMultiSelect = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optSortName = New System.Windows.Forms.RadioButton()
        Me.optSortNumber = New System.Windows.Forms.RadioButton()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.tmrCapture = New System.Windows.Forms.Timer(Me.components)
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numPageNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblPage = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.tmrDocSearchCapture = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(596, 319)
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
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "User Home Female.png")
        Me.ImageList1.Images.SetKeyName(1, "User Home Female Restricted.png")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.btnAdvSearch, Me.tsInactiveSep, Me.btnInactive, Me.ToolStripSeparator2, Me.btnAll, Me.btnOrders, Me.btnBalances, Me.ToolStripSeparator3, Me.cboSearchType, Me.btnDocSearch, Me.tssSelectAll, Me.btnSelectAll})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(754, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "Search"
        '
        'btnAdvSearch
        '
        Me.btnAdvSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdvSearch.Image = My.Resources.Resources.User_Home_Female_Find
        Me.btnAdvSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdvSearch.Name = "btnAdvSearch"
        Me.btnAdvSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnAdvSearch.Text = "Advanced Search"
        '
        'tsInactiveSep
        '
        Me.tsInactiveSep.Name = "tsInactiveSep"
        Me.tsInactiveSep.Size = New System.Drawing.Size(6, 25)
        Me.tsInactiveSep.Visible = False
        '
        'btnInactive
        '
        Me.btnInactive.CheckOnClick = True
        Me.btnInactive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInactive.Image = CType(resources.GetObject("btnInactive.Image"), System.Drawing.Image)
        Me.btnInactive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(23, 22)
        Me.btnInactive.Text = "Show Inactive"
        Me.btnInactive.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnAll
        '
        Me.btnAll.CheckOnClick = True
        Me.btnAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAll.Image = CType(resources.GetObject("btnAll.Image"), System.Drawing.Image)
        Me.btnAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(25, 22)
        Me.btnAll.Text = "All"
        Me.btnAll.ToolTipText = "Find All"
        '
        'btnOrders
        '
        Me.btnOrders.CheckOnClick = True
        Me.btnOrders.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnOrders.Image = CType(resources.GetObject("btnOrders.Image"), System.Drawing.Image)
        Me.btnOrders.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOrders.Name = "btnOrders"
        Me.btnOrders.Size = New System.Drawing.Size(46, 22)
        Me.btnOrders.Text = "Orders"
        Me.btnOrders.ToolTipText = "Find Open Orders Only"
        '
        'btnBalances
        '
        Me.btnBalances.CheckOnClick = True
        Me.btnBalances.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnBalances.Image = CType(resources.GetObject("btnBalances.Image"), System.Drawing.Image)
        Me.btnBalances.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBalances.Name = "btnBalances"
        Me.btnBalances.Size = New System.Drawing.Size(57, 22)
        Me.btnBalances.Text = "Balances"
        Me.btnBalances.ToolTipText = "Find With Balances Only"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'cboSearchType
        '
        Me.cboSearchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchType.Name = "cboSearchType"
        Me.cboSearchType.Size = New System.Drawing.Size(130, 25)
        Me.cboSearchType.Visible = False
        '
        'btnDocSearch
        '
        Me.btnDocSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDocSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocSearch.Name = "btnDocSearch"
        Me.btnDocSearch.Size = New System.Drawing.Size(70, 22)
        Me.btnDocSearch.Text = "Doc Search"
        '
        'tssSelectAll
        '
        Me.tssSelectAll.Name = "tssSelectAll"
        Me.tssSelectAll.Size = New System.Drawing.Size(6, 25)
        Me.tssSelectAll.Visible = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Image = My.Resources.Resources.Sort_Descending
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 22)
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.Visible = False
        '
        'lblMultiSelect
        '
        Me.lblMultiSelect.AutoSize = True
        Me.lblMultiSelect.Location = New System.Drawing.Point(266, 347)
        Me.lblMultiSelect.Name = "lblMultiSelect"
        Me.lblMultiSelect.Size = New System.Drawing.Size(230, 13)
        Me.lblMultiSelect.TabIndex = 4
        Me.lblMultiSelect.Text = "Select Multiple #Cust#s by using Ctrl / Shift"
        Me.lblMultiSelect.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optSortName)
        Me.GroupBox1.Controls.Add(Me.optSortNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 313)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(154, 39)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sort By:"
        Me.GroupBox1.Visible = False
        '
        'optSortName
        '
        Me.optSortName.AutoSize = True
        Me.optSortName.Location = New System.Drawing.Point(85, 16)
        Me.optSortName.Name = "optSortName"
        Me.optSortName.Size = New System.Drawing.Size(54, 17)
        Me.optSortName.TabIndex = 1
        Me.optSortName.TabStop = True
        Me.optSortName.Text = "Name"
        Me.optSortName.UseVisualStyleBackColor = True
        '
        'optSortNumber
        '
        Me.optSortNumber.AutoSize = True
        Me.optSortNumber.Location = New System.Drawing.Point(17, 16)
        Me.optSortNumber.Name = "optSortNumber"
        Me.optSortNumber.Size = New System.Drawing.Size(66, 17)
        Me.optSortNumber.TabIndex = 0
        Me.optSortNumber.TabStop = True
        Me.optSortNumber.Text = "Number"
        Me.optSortNumber.UseVisualStyleBackColor = True
        '
        'pnlGrid
        '
        Me.pnlGrid.Location = New System.Drawing.Point(0, 31)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(754, 283)
        Me.pnlGrid.TabIndex = 5
        '
        'tmrCapture
        '
        Me.tmrCapture.Interval = 500
        '
        'btnFirst
        '
        Me.btnFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFirst.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnFirst.Enabled = False
        Me.btnFirst.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFirst.Location = New System.Drawing.Point(210, 322)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(35, 22)
        Me.btnFirst.TabIndex = 30
        Me.btnFirst.Text = "<<"
        Me.btnFirst.UseVisualStyleBackColor = False
        '
        'btnLast
        '
        Me.btnLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLast.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLast.Location = New System.Drawing.Point(511, 322)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(35, 22)
        Me.btnLast.TabIndex = 29
        Me.btnLast.Text = ">>"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(284, 320)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 22)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Page"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'numPageNumber
        '
        Me.numPageNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numPageNumber.InterceptArrowKeys = False
        Me.numPageNumber.Location = New System.Drawing.Point(324, 322)
        Me.numPageNumber.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numPageNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageNumber.Name = "numPageNumber"
        Me.numPageNumber.Size = New System.Drawing.Size(70, 22)
        Me.numPageNumber.TabIndex = 27
        Me.numPageNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPage
        '
        Me.lblPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPage.Location = New System.Drawing.Point(400, 322)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(67, 22)
        Me.lblPage.TabIndex = 26
        Me.lblPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnBack.Enabled = False
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Location = New System.Drawing.Point(247, 322)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(35, 22)
        Me.btnBack.TabIndex = 25
        Me.btnBack.Text = "<"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Location = New System.Drawing.Point(474, 322)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(35, 22)
        Me.btnNext.TabIndex = 24
        Me.btnNext.Text = ">"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'tmrDocSearchCapture
        '
        Me.tmrDocSearchCapture.Interval = 500
        '
        'frmCustomerPickerNew
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(754, 362)
        Me.Controls.Add(Me.btnFirst)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numPageNumber)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.pnlGrid)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMultiSelect)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerPickerNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please Select #Cust#..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOrders As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBalances As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdvSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboSearchType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblMultiSelect As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSortName As System.Windows.Forms.RadioButton
    Friend WithEvents optSortNumber As System.Windows.Forms.RadioButton
    Friend WithEvents btnInactive As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsInactiveSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents tmrCapture As System.Windows.Forms.Timer
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numPageNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents tmrDocSearchCapture As System.Windows.Forms.Timer
    Friend WithEvents btnDocSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssSelectAll As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
