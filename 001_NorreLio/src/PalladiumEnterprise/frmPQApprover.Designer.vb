Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPQApprover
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPQApprover))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlMiddle = New System.Windows.Forms.Panel()
        Me.flxApprovers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnDeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnUp = New System.Windows.Forms.ToolStripButton()
        Me.btnDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbllSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lvwAvailableApprovers = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAvailableApproversRequired = New System.Windows.Forms.Label()
        Me.optConsecutively = New System.Windows.Forms.RadioButton()
        Me.optSimultaneously = New System.Windows.Forms.RadioButton()
        Me.lblNotification = New System.Windows.Forms.Label()
        Me.lblGroupNameRequired = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.SeparatorControl1 = New DevExpress.XtraEditors.SeparatorControl()
        Me.grpDocumentLimit = New System.Windows.Forms.GroupBox()
        Me.lblLimitToRequired = New System.Windows.Forms.Label()
        Me.lblLimitFromRequired = New System.Windows.Forms.Label()
        Me.numDocLimitTo = New System.Windows.Forms.NumericUpDown()
        Me.numDocLimitFrom = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblErrorMsg = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlMiddle.SuspendLayout()
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDocumentLimit.SuspendLayout()
        CType(Me.numDocLimitTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDocLimitFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.pnlBottom)
        Me.Panel1.Controls.Add(Me.pnlTop)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(576, 636)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnlMiddle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 351)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(574, 238)
        Me.Panel2.TabIndex = 20
        '
        'pnlMiddle
        '
        Me.pnlMiddle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMiddle.Controls.Add(Me.flxApprovers)
        Me.pnlMiddle.Controls.Add(Me.Label6)
        Me.pnlMiddle.Controls.Add(Me.ToolStrip1)
        Me.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMiddle.Location = New System.Drawing.Point(0, 0)
        Me.pnlMiddle.Name = "pnlMiddle"
        Me.pnlMiddle.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlMiddle.Size = New System.Drawing.Size(574, 238)
        Me.pnlMiddle.TabIndex = 2
        '
        'flxApprovers
        '
        Me.flxApprovers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxApprovers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxApprovers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxApprovers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxApprovers.ColumnInfo = resources.GetString("flxApprovers.ColumnInfo")
        Me.flxApprovers.ContextMenuStrip = Me.ContextMenuStrip1
        Me.flxApprovers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxApprovers.ExtendLastCol = True
        Me.flxApprovers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxApprovers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxApprovers.Location = New System.Drawing.Point(5, 32)
        Me.flxApprovers.Name = "flxApprovers"
        Me.flxApprovers.Rows.Count = 1
        Me.flxApprovers.Rows.DefaultSize = 21
        Me.flxApprovers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flxApprovers.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.DelayedScroll
        Me.flxApprovers.Size = New System.Drawing.Size(562, 199)
        Me.flxApprovers.StyleInfo = resources.GetString("flxApprovers.StyleInfo")
        Me.flxApprovers.TabIndex = 6
        Me.flxApprovers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeleteRow})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 26)
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.Size = New System.Drawing.Size(133, 22)
        Me.btnDeleteRow.Text = "Delete Row"
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(147, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(295, 21)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "APPROVERS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnUp, Me.btnDown, Me.ToolStripSeparator1, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(5, 5)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(562, 27)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.Delete
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(74, 24)
        Me.ToolStripButton1.Text = "Remove"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.chkInactive)
        Me.pnlBottom.Controls.Add(Me.btnOk)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 589)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(574, 45)
        Me.pnlBottom.TabIndex = 19
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(11, 12)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 10
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Enabled = False
        Me.btnOk.Location = New System.Drawing.Point(408, 12)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(489, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.GroupBox1)
        Me.pnlTop.Controls.Add(Me.optConsecutively)
        Me.pnlTop.Controls.Add(Me.optSimultaneously)
        Me.pnlTop.Controls.Add(Me.lblNotification)
        Me.pnlTop.Controls.Add(Me.lblGroupNameRequired)
        Me.pnlTop.Controls.Add(Me.btnAdd)
        Me.pnlTop.Controls.Add(Me.SeparatorControl1)
        Me.pnlTop.Controls.Add(Me.grpDocumentLimit)
        Me.pnlTop.Controls.Add(Me.txtGroupName)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.lblErrorMsg)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlTop.Size = New System.Drawing.Size(574, 351)
        Me.pnlTop.TabIndex = 18
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbllSearch)
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lvwAvailableApprovers)
        Me.GroupBox1.Controls.Add(Me.lblAvailableApproversRequired)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(558, 148)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Approvers"
        '
        'lbllSearch
        '
        Me.lbllSearch.AutoSize = True
        Me.lbllSearch.Location = New System.Drawing.Point(12, 21)
        Me.lbllSearch.Name = "lbllSearch"
        Me.lbllSearch.Size = New System.Drawing.Size(99, 13)
        Me.lbllSearch.TabIndex = 30
        Me.lbllSearch.Tag = ""
        Me.lbllSearch.Text = "Search Approvers:"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(124, 18)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(178, 22)
        Me.txtSearch.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Available Approvers:"
        '
        'lvwAvailableApprovers
        '
        Me.lvwAvailableApprovers.CheckBoxes = True
        Me.lvwAvailableApprovers.Location = New System.Drawing.Point(124, 44)
        Me.lvwAvailableApprovers.Name = "lvwAvailableApprovers"
        Me.lvwAvailableApprovers.Size = New System.Drawing.Size(416, 97)
        Me.lvwAvailableApprovers.SmallImageList = Me.ImageList1
        Me.lvwAvailableApprovers.TabIndex = 22
        Me.lvwAvailableApprovers.UseCompatibleStateImageBehavior = False
        Me.lvwAvailableApprovers.View = System.Windows.Forms.View.List
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(5, 15)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblAvailableApproversRequired
        '
        Me.lblAvailableApproversRequired.AutoSize = True
        Me.lblAvailableApproversRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableApproversRequired.ForeColor = System.Drawing.Color.Red
        Me.lblAvailableApproversRequired.Location = New System.Drawing.Point(3, 62)
        Me.lblAvailableApproversRequired.Name = "lblAvailableApproversRequired"
        Me.lblAvailableApproversRequired.Size = New System.Drawing.Size(12, 13)
        Me.lblAvailableApproversRequired.TabIndex = 26
        Me.lblAvailableApproversRequired.Text = "*"
        Me.lblAvailableApproversRequired.Visible = False
        '
        'optConsecutively
        '
        Me.optConsecutively.AutoSize = True
        Me.optConsecutively.Location = New System.Drawing.Point(370, 283)
        Me.optConsecutively.Name = "optConsecutively"
        Me.optConsecutively.Size = New System.Drawing.Size(184, 17)
        Me.optConsecutively.TabIndex = 29
        Me.optConsecutively.TabStop = True
        Me.optConsecutively.Text = "Notify Approvers Consecutively"
        Me.optConsecutively.UseVisualStyleBackColor = True
        '
        'optSimultaneously
        '
        Me.optSimultaneously.AutoSize = True
        Me.optSimultaneously.Checked = True
        Me.optSimultaneously.Location = New System.Drawing.Point(147, 283)
        Me.optSimultaneously.Name = "optSimultaneously"
        Me.optSimultaneously.Size = New System.Drawing.Size(192, 17)
        Me.optSimultaneously.TabIndex = 28
        Me.optSimultaneously.TabStop = True
        Me.optSimultaneously.Text = "Notify Approvers Simultaneously"
        Me.optSimultaneously.UseVisualStyleBackColor = True
        '
        'lblNotification
        '
        Me.lblNotification.AutoSize = True
        Me.lblNotification.Location = New System.Drawing.Point(26, 285)
        Me.lblNotification.Name = "lblNotification"
        Me.lblNotification.Size = New System.Drawing.Size(71, 13)
        Me.lblNotification.TabIndex = 27
        Me.lblNotification.Text = "Notification:"
        '
        'lblGroupNameRequired
        '
        Me.lblGroupNameRequired.AutoSize = True
        Me.lblGroupNameRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupNameRequired.ForeColor = System.Drawing.Color.Red
        Me.lblGroupNameRequired.Location = New System.Drawing.Point(5, 19)
        Me.lblGroupNameRequired.Name = "lblGroupNameRequired"
        Me.lblGroupNameRequired.Size = New System.Drawing.Size(12, 13)
        Me.lblGroupNameRequired.TabIndex = 25
        Me.lblGroupNameRequired.Text = "*"
        Me.lblGroupNameRequired.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(488, 320)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'SeparatorControl1
        '
        Me.SeparatorControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SeparatorControl1.Location = New System.Drawing.Point(0, 300)
        Me.SeparatorControl1.Name = "SeparatorControl1"
        Me.SeparatorControl1.Size = New System.Drawing.Size(575, 23)
        Me.SeparatorControl1.TabIndex = 19
        '
        'grpDocumentLimit
        '
        Me.grpDocumentLimit.Controls.Add(Me.lblLimitToRequired)
        Me.grpDocumentLimit.Controls.Add(Me.lblLimitFromRequired)
        Me.grpDocumentLimit.Controls.Add(Me.numDocLimitTo)
        Me.grpDocumentLimit.Controls.Add(Me.numDocLimitFrom)
        Me.grpDocumentLimit.Controls.Add(Me.Label3)
        Me.grpDocumentLimit.Controls.Add(Me.Label2)
        Me.grpDocumentLimit.Location = New System.Drawing.Point(8, 43)
        Me.grpDocumentLimit.Name = "grpDocumentLimit"
        Me.grpDocumentLimit.Size = New System.Drawing.Size(560, 82)
        Me.grpDocumentLimit.TabIndex = 21
        Me.grpDocumentLimit.TabStop = False
        Me.grpDocumentLimit.Text = "Document Limit"
        '
        'lblLimitToRequired
        '
        Me.lblLimitToRequired.AutoSize = True
        Me.lblLimitToRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitToRequired.ForeColor = System.Drawing.Color.Red
        Me.lblLimitToRequired.Location = New System.Drawing.Point(5, 51)
        Me.lblLimitToRequired.Name = "lblLimitToRequired"
        Me.lblLimitToRequired.Size = New System.Drawing.Size(12, 13)
        Me.lblLimitToRequired.TabIndex = 13
        Me.lblLimitToRequired.Text = "*"
        Me.lblLimitToRequired.Visible = False
        '
        'lblLimitFromRequired
        '
        Me.lblLimitFromRequired.AutoSize = True
        Me.lblLimitFromRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitFromRequired.ForeColor = System.Drawing.Color.Red
        Me.lblLimitFromRequired.Location = New System.Drawing.Point(8, 19)
        Me.lblLimitFromRequired.Name = "lblLimitFromRequired"
        Me.lblLimitFromRequired.Size = New System.Drawing.Size(12, 13)
        Me.lblLimitFromRequired.TabIndex = 12
        Me.lblLimitFromRequired.Text = "*"
        Me.lblLimitFromRequired.Visible = False
        '
        'numDocLimitTo
        '
        Me.numDocLimitTo.DecimalPlaces = 2
        Me.numDocLimitTo.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numDocLimitTo.Location = New System.Drawing.Point(124, 51)
        Me.numDocLimitTo.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numDocLimitTo.Name = "numDocLimitTo"
        Me.numDocLimitTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.numDocLimitTo.Size = New System.Drawing.Size(181, 22)
        Me.numDocLimitTo.TabIndex = 3
        Me.numDocLimitTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDocLimitTo.ThousandsSeparator = True
        '
        'numDocLimitFrom
        '
        Me.numDocLimitFrom.DecimalPlaces = 2
        Me.numDocLimitFrom.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numDocLimitFrom.Location = New System.Drawing.Point(124, 23)
        Me.numDocLimitFrom.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numDocLimitFrom.Name = "numDocLimitFrom"
        Me.numDocLimitFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.numDocLimitFrom.Size = New System.Drawing.Size(181, 22)
        Me.numDocLimitFrom.TabIndex = 2
        Me.numDocLimitFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDocLimitFrom.ThousandsSeparator = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Value To:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Value From:"
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(132, 16)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(181, 22)
        Me.txtGroupName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Group Name:"
        '
        'lblErrorMsg
        '
        Me.lblErrorMsg.AutoSize = True
        Me.lblErrorMsg.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblErrorMsg.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorMsg.ForeColor = System.Drawing.Color.Red
        Me.lblErrorMsg.Location = New System.Drawing.Point(472, 5)
        Me.lblErrorMsg.Name = "lblErrorMsg"
        Me.lblErrorMsg.Size = New System.Drawing.Size(97, 13)
        Me.lblErrorMsg.TabIndex = 4
        Me.lblErrorMsg.Text = "* Select Approver"
        Me.lblErrorMsg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblErrorMsg.Visible = False
        '
        'frmPQApprover
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 636)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPQApprover"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Purchase Quote Approver"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlMiddle.ResumeLayout(False)
        Me.pnlMiddle.PerformLayout()
        CType(Me.flxApprovers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDocumentLimit.ResumeLayout(False)
        Me.grpDocumentLimit.PerformLayout()
        CType(Me.numDocLimitTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDocLimitFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblErrorMsg As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents optConsecutively As System.Windows.Forms.RadioButton
    Friend WithEvents optSimultaneously As System.Windows.Forms.RadioButton
    Friend WithEvents lblNotification As System.Windows.Forms.Label
    Friend WithEvents lblAvailableApproversRequired As System.Windows.Forms.Label
    Friend WithEvents lblGroupNameRequired As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents SeparatorControl1 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents lvwAvailableApprovers As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpDocumentLimit As System.Windows.Forms.GroupBox
    Friend WithEvents lblLimitToRequired As System.Windows.Forms.Label
    Friend WithEvents lblLimitFromRequired As System.Windows.Forms.Label
    Friend WithEvents numDocLimitTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents numDocLimitFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlMiddle As System.Windows.Forms.Panel
    Friend WithEvents flxApprovers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbllSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
End Class
End Namespace
