Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptInvSegSalesSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptInvSegSalesSetup))
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.cmdAllSegment4 = New System.Windows.Forms.Button()
        Me.gbSegment3 = New System.Windows.Forms.GroupBox()
        Me.chkInactiveSeg3 = New System.Windows.Forms.CheckBox()
        Me.lvwSegment3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.cmdAllSegment3 = New System.Windows.Forms.Button()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.gbSegment4 = New System.Windows.Forms.GroupBox()
        Me.chkInactiveSeg4 = New System.Windows.Forms.CheckBox()
        Me.lvwSegment4 = New System.Windows.Forms.ListView()
        Me.gbSegment1 = New System.Windows.Forms.GroupBox()
        Me.chkInactiveSeg1 = New System.Windows.Forms.CheckBox()
        Me.lvwSegment1 = New System.Windows.Forms.ListView()
        Me.cmdAllSegment1 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.chkInactiveSeg2 = New System.Windows.Forms.CheckBox()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.lvwSegment2 = New System.Windows.Forms.ListView()
        Me.gbSegment2 = New System.Windows.Forms.GroupBox()
        Me.cmdAllSegment2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.optBuyoutItems = New System.Windows.Forms.RadioButton()
        Me.gbSegment3.SuspendLayout()
        Me.gbSegment4.SuspendLayout()
        Me.gbSegment1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbSegment2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Number"
        Me.ColumnHeader5.Width = 124
        '
        'cmdAllSegment4
        '
        Me.cmdAllSegment4.Location = New System.Drawing.Point(44, 165)
        Me.cmdAllSegment4.Name = "cmdAllSegment4"
        Me.cmdAllSegment4.Size = New System.Drawing.Size(75, 23)
        Me.cmdAllSegment4.TabIndex = 2
        Me.cmdAllSegment4.Text = "Select All"
        Me.cmdAllSegment4.UseVisualStyleBackColor = True
        '
        'gbSegment3
        '
        Me.gbSegment3.Controls.Add(Me.chkInactiveSeg3)
        Me.gbSegment3.Controls.Add(Me.lvwSegment3)
        Me.gbSegment3.Controls.Add(Me.cmdAllSegment3)
        Me.gbSegment3.Enabled = False
        Me.gbSegment3.Location = New System.Drawing.Point(352, 337)
        Me.gbSegment3.Name = "gbSegment3"
        Me.gbSegment3.Size = New System.Drawing.Size(162, 196)
        Me.gbSegment3.TabIndex = 6
        Me.gbSegment3.TabStop = False
        Me.gbSegment3.Text = "Segment 3"
        '
        'chkInactiveSeg3
        '
        Me.chkInactiveSeg3.AutoSize = True
        Me.chkInactiveSeg3.Location = New System.Drawing.Point(6, 144)
        Me.chkInactiveSeg3.Name = "chkInactiveSeg3"
        Me.chkInactiveSeg3.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveSeg3.TabIndex = 1
        Me.chkInactiveSeg3.Text = "Show Inactive"
        Me.chkInactiveSeg3.UseVisualStyleBackColor = True
        '
        'lvwSegment3
        '
        Me.lvwSegment3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7})
        Me.lvwSegment3.FullRowSelect = True
        Me.lvwSegment3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSegment3.HideSelection = False
        Me.lvwSegment3.Location = New System.Drawing.Point(6, 18)
        Me.lvwSegment3.Name = "lvwSegment3"
        Me.lvwSegment3.Size = New System.Drawing.Size(150, 124)
        Me.lvwSegment3.TabIndex = 0
        Me.lvwSegment3.UseCompatibleStateImageBehavior = False
        Me.lvwSegment3.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Number"
        Me.ColumnHeader7.Width = 124
        '
        'cmdAllSegment3
        '
        Me.cmdAllSegment3.Location = New System.Drawing.Point(44, 165)
        Me.cmdAllSegment3.Name = "cmdAllSegment3"
        Me.cmdAllSegment3.Size = New System.Drawing.Size(75, 23)
        Me.cmdAllSegment3.TabIndex = 2
        Me.cmdAllSegment3.Text = "Select All"
        Me.cmdAllSegment3.UseVisualStyleBackColor = True
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Number"
        Me.ColumnHeader8.Width = 124
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(522, 17)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 3
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'gbSegment4
        '
        Me.gbSegment4.Controls.Add(Me.chkInactiveSeg4)
        Me.gbSegment4.Controls.Add(Me.lvwSegment4)
        Me.gbSegment4.Controls.Add(Me.cmdAllSegment4)
        Me.gbSegment4.Enabled = False
        Me.gbSegment4.Location = New System.Drawing.Point(520, 337)
        Me.gbSegment4.Name = "gbSegment4"
        Me.gbSegment4.Size = New System.Drawing.Size(162, 196)
        Me.gbSegment4.TabIndex = 7
        Me.gbSegment4.TabStop = False
        Me.gbSegment4.Text = "Segment 4"
        '
        'chkInactiveSeg4
        '
        Me.chkInactiveSeg4.AutoSize = True
        Me.chkInactiveSeg4.Location = New System.Drawing.Point(6, 144)
        Me.chkInactiveSeg4.Name = "chkInactiveSeg4"
        Me.chkInactiveSeg4.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveSeg4.TabIndex = 1
        Me.chkInactiveSeg4.Text = "Show Inactive"
        Me.chkInactiveSeg4.UseVisualStyleBackColor = True
        '
        'lvwSegment4
        '
        Me.lvwSegment4.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8})
        Me.lvwSegment4.FullRowSelect = True
        Me.lvwSegment4.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSegment4.HideSelection = False
        Me.lvwSegment4.Location = New System.Drawing.Point(6, 18)
        Me.lvwSegment4.Name = "lvwSegment4"
        Me.lvwSegment4.Size = New System.Drawing.Size(150, 124)
        Me.lvwSegment4.TabIndex = 0
        Me.lvwSegment4.UseCompatibleStateImageBehavior = False
        Me.lvwSegment4.View = System.Windows.Forms.View.Details
        '
        'gbSegment1
        '
        Me.gbSegment1.Controls.Add(Me.chkInactiveSeg1)
        Me.gbSegment1.Controls.Add(Me.lvwSegment1)
        Me.gbSegment1.Controls.Add(Me.cmdAllSegment1)
        Me.gbSegment1.Enabled = False
        Me.gbSegment1.Location = New System.Drawing.Point(352, 135)
        Me.gbSegment1.Name = "gbSegment1"
        Me.gbSegment1.Size = New System.Drawing.Size(162, 196)
        Me.gbSegment1.TabIndex = 4
        Me.gbSegment1.TabStop = False
        Me.gbSegment1.Text = "Segment 1"
        '
        'chkInactiveSeg1
        '
        Me.chkInactiveSeg1.AutoSize = True
        Me.chkInactiveSeg1.Location = New System.Drawing.Point(6, 144)
        Me.chkInactiveSeg1.Name = "chkInactiveSeg1"
        Me.chkInactiveSeg1.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveSeg1.TabIndex = 1
        Me.chkInactiveSeg1.Text = "Show Inactive"
        Me.chkInactiveSeg1.UseVisualStyleBackColor = True
        '
        'lvwSegment1
        '
        Me.lvwSegment1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me.lvwSegment1.FullRowSelect = True
        Me.lvwSegment1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSegment1.HideSelection = False
        Me.lvwSegment1.Location = New System.Drawing.Point(6, 18)
        Me.lvwSegment1.Name = "lvwSegment1"
        Me.lvwSegment1.Size = New System.Drawing.Size(150, 124)
        Me.lvwSegment1.TabIndex = 0
        Me.lvwSegment1.UseCompatibleStateImageBehavior = False
        Me.lvwSegment1.View = System.Windows.Forms.View.Details
        '
        'cmdAllSegment1
        '
        Me.cmdAllSegment1.Location = New System.Drawing.Point(44, 165)
        Me.cmdAllSegment1.Name = "cmdAllSegment1"
        Me.cmdAllSegment1.Size = New System.Drawing.Size(75, 23)
        Me.cmdAllSegment1.TabIndex = 2
        Me.cmdAllSegment1.Text = "Select All"
        Me.cmdAllSegment1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.optAll)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.optSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(329, 72)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Cust#s"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(127, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(113, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected #Cust#s"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(83, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "All #Cust#s"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(180, 22)
        Me.txtSearch.TabIndex = 3
        '
        'optSearch
        '
        Me.optSearch.AutoSize = True
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(62, 17)
        Me.optSearch.TabIndex = 2
        Me.optSearch.TabStop = True
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'chkInactiveSeg2
        '
        Me.chkInactiveSeg2.AutoSize = True
        Me.chkInactiveSeg2.Location = New System.Drawing.Point(6, 144)
        Me.chkInactiveSeg2.Name = "chkInactiveSeg2"
        Me.chkInactiveSeg2.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveSeg2.TabIndex = 1
        Me.chkInactiveSeg2.Text = "Show Inactive"
        Me.chkInactiveSeg2.UseVisualStyleBackColor = True
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Number"
        Me.ColumnHeader6.Width = 124
        '
        'lvwSegment2
        '
        Me.lvwSegment2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6})
        Me.lvwSegment2.FullRowSelect = True
        Me.lvwSegment2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSegment2.HideSelection = False
        Me.lvwSegment2.Location = New System.Drawing.Point(6, 18)
        Me.lvwSegment2.Name = "lvwSegment2"
        Me.lvwSegment2.Size = New System.Drawing.Size(150, 124)
        Me.lvwSegment2.TabIndex = 0
        Me.lvwSegment2.UseCompatibleStateImageBehavior = False
        Me.lvwSegment2.View = System.Windows.Forms.View.Details
        '
        'gbSegment2
        '
        Me.gbSegment2.Controls.Add(Me.chkInactiveSeg2)
        Me.gbSegment2.Controls.Add(Me.lvwSegment2)
        Me.gbSegment2.Controls.Add(Me.cmdAllSegment2)
        Me.gbSegment2.Enabled = False
        Me.gbSegment2.Location = New System.Drawing.Point(520, 135)
        Me.gbSegment2.Name = "gbSegment2"
        Me.gbSegment2.Size = New System.Drawing.Size(162, 196)
        Me.gbSegment2.TabIndex = 5
        Me.gbSegment2.TabStop = False
        Me.gbSegment2.Text = "Segment 2"
        '
        'cmdAllSegment2
        '
        Me.cmdAllSegment2.Location = New System.Drawing.Point(44, 165)
        Me.cmdAllSegment2.Name = "cmdAllSegment2"
        Me.cmdAllSegment2.Size = New System.Drawing.Size(75, 23)
        Me.cmdAllSegment2.TabIndex = 2
        Me.cmdAllSegment2.Text = "Select All"
        Me.cmdAllSegment2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optBuyoutItems)
        Me.GroupBox2.Controls.Add(Me.optAllItems)
        Me.GroupBox2.Controls.Add(Me.optService)
        Me.GroupBox2.Controls.Add(Me.optItem)
        Me.GroupBox2.Location = New System.Drawing.Point(352, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 72)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Items"
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Location = New System.Drawing.Point(98, 19)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(38, 17)
        Me.optAllItems.TabIndex = 4
        Me.optAllItems.Text = "All"
        Me.optAllItems.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(16, 42)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(60, 17)
        Me.optService.TabIndex = 3
        Me.optService.Text = "Service"
        Me.optService.UseVisualStyleBackColor = True
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Location = New System.Drawing.Point(16, 19)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(47, 17)
        Me.optItem.TabIndex = 2
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(475, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Finish:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(300, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Start:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(340, 17)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 2
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDetail)
        Me.GroupBox1.Controls.Add(Me.optSummary)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(670, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'optDetail
        '
        Me.optDetail.AutoSize = True
        Me.optDetail.Location = New System.Drawing.Point(93, 19)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = True
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.Location = New System.Drawing.Point(16, 19)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(535, 543)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdSelectAll)
        Me.GroupBox4.Controls.Add(Me.chkInactive)
        Me.GroupBox4.Controls.Add(Me.lvwNames)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 135)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(329, 398)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(127, 367)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 2
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(6, 346)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 1
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(6, 18)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(317, 326)
        Me.lvwNames.TabIndex = 0
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 225
        '
        'optBuyoutItems
        '
        Me.optBuyoutItems.AutoSize = True
        Me.optBuyoutItems.Location = New System.Drawing.Point(98, 42)
        Me.optBuyoutItems.Name = "optBuyoutItems"
        Me.optBuyoutItems.Size = New System.Drawing.Size(62, 17)
        Me.optBuyoutItems.TabIndex = 5
        Me.optBuyoutItems.Text = "Buyout"
        Me.optBuyoutItems.UseVisualStyleBackColor = True
        '
        'frmRptInvSegSalesSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(693, 580)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.gbSegment3)
        Me.Controls.Add(Me.gbSegment4)
        Me.Controls.Add(Me.gbSegment1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.gbSegment2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptInvSegSalesSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Segmented Inventory Sales"
        Me.TopMost = True
        Me.gbSegment3.ResumeLayout(False)
        Me.gbSegment3.PerformLayout()
        Me.gbSegment4.ResumeLayout(False)
        Me.gbSegment4.PerformLayout()
        Me.gbSegment1.ResumeLayout(False)
        Me.gbSegment1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbSegment2.ResumeLayout(False)
        Me.gbSegment2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdAllSegment4 As System.Windows.Forms.Button
    Friend WithEvents gbSegment3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInactiveSeg3 As System.Windows.Forms.CheckBox
    Friend WithEvents lvwSegment3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdAllSegment3 As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbSegment4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInactiveSeg4 As System.Windows.Forms.CheckBox
    Friend WithEvents lvwSegment4 As System.Windows.Forms.ListView
    Friend WithEvents gbSegment1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInactiveSeg1 As System.Windows.Forms.CheckBox
    Friend WithEvents lvwSegment1 As System.Windows.Forms.ListView
    Friend WithEvents cmdAllSegment1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactiveSeg2 As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwSegment2 As System.Windows.Forms.ListView
    Friend WithEvents gbSegment2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAllSegment2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents optBuyoutItems As System.Windows.Forms.RadioButton
End Class
End Namespace
