Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptManWIPSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptManWIPSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelectedCust = New System.Windows.Forms.RadioButton()
        Me.optAllCust = New System.Windows.Forms.RadioButton()
        Me.txtSearchCust = New System.Windows.Forms.TextBox()
        Me.optSearchCust = New System.Windows.Forms.RadioButton()
        Me.chkInactiveCust = New System.Windows.Forms.CheckBox()
        Me.lvwCust = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllCust = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSearchItems = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optAcctSets = New System.Windows.Forms.RadioButton()
        Me.optCategory = New System.Windows.Forms.RadioButton()
        Me.optAssets = New System.Windows.Forms.RadioButton()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.chkInactiveItems = New System.Windows.Forms.CheckBox()
        Me.lvwItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optSelectedJobs = New System.Windows.Forms.RadioButton()
        Me.optAllJobs = New System.Windows.Forms.RadioButton()
        Me.txtSearchJobs = New System.Windows.Forms.TextBox()
        Me.optSearchJobs = New System.Windows.Forms.RadioButton()
        Me.lvwJobs = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllJobs = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optSelectedWC = New System.Windows.Forms.RadioButton()
        Me.optAllWC = New System.Windows.Forms.RadioButton()
        Me.txtSearchWC = New System.Windows.Forms.TextBox()
        Me.optSearchWC = New System.Windows.Forms.RadioButton()
        Me.chkInactiveWC = New System.Windows.Forms.CheckBox()
        Me.lvwWC = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllWC = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(527, 604)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 17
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
        Me.GroupBox1.Size = New System.Drawing.Size(661, 43)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'optDetail
        '
        Me.optDetail.AutoSize = True
        Me.optDetail.Location = New System.Drawing.Point(107, 16)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = True
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.Location = New System.Drawing.Point(16, 16)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(285, 14)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(149, 22)
        Me.dtpStart.TabIndex = 2
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(245, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Start:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(448, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Finish:"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(495, 14)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(149, 22)
        Me.dtpFinish.TabIndex = 3
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelectedCust)
        Me.GroupBox3.Controls.Add(Me.optAllCust)
        Me.GroupBox3.Controls.Add(Me.txtSearchCust)
        Me.GroupBox3.Controls.Add(Me.optSearchCust)
        Me.GroupBox3.Location = New System.Drawing.Point(351, 52)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(322, 67)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Cust#s"
        '
        'optSelectedCust
        '
        Me.optSelectedCust.AutoSize = True
        Me.optSelectedCust.Location = New System.Drawing.Point(137, 16)
        Me.optSelectedCust.Name = "optSelectedCust"
        Me.optSelectedCust.Size = New System.Drawing.Size(113, 17)
        Me.optSelectedCust.TabIndex = 1
        Me.optSelectedCust.TabStop = True
        Me.optSelectedCust.Text = "Selected #Cust#s"
        Me.optSelectedCust.UseVisualStyleBackColor = True
        '
        'optAllCust
        '
        Me.optAllCust.AutoSize = True
        Me.optAllCust.Location = New System.Drawing.Point(16, 16)
        Me.optAllCust.Name = "optAllCust"
        Me.optAllCust.Size = New System.Drawing.Size(83, 17)
        Me.optAllCust.TabIndex = 0
        Me.optAllCust.TabStop = True
        Me.optAllCust.Text = "All #Cust#s"
        Me.optAllCust.UseVisualStyleBackColor = True
        '
        'txtSearchCust
        '
        Me.txtSearchCust.Enabled = False
        Me.txtSearchCust.Location = New System.Drawing.Point(84, 38)
        Me.txtSearchCust.Name = "txtSearchCust"
        Me.txtSearchCust.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchCust.TabIndex = 3
        '
        'optSearchCust
        '
        Me.optSearchCust.AutoSize = True
        Me.optSearchCust.Location = New System.Drawing.Point(16, 39)
        Me.optSearchCust.Name = "optSearchCust"
        Me.optSearchCust.Size = New System.Drawing.Size(62, 17)
        Me.optSearchCust.TabIndex = 2
        Me.optSearchCust.TabStop = True
        Me.optSearchCust.Text = "Search:"
        Me.optSearchCust.UseVisualStyleBackColor = True
        '
        'chkInactiveCust
        '
        Me.chkInactiveCust.AutoSize = True
        Me.chkInactiveCust.Location = New System.Drawing.Point(367, 302)
        Me.chkInactiveCust.Name = "chkInactiveCust"
        Me.chkInactiveCust.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveCust.TabIndex = 11
        Me.chkInactiveCust.Text = "Show Inactive"
        Me.chkInactiveCust.UseVisualStyleBackColor = True
        '
        'lvwCust
        '
        Me.lvwCust.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwCust.FullRowSelect = True
        Me.lvwCust.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwCust.HideSelection = False
        Me.lvwCust.Location = New System.Drawing.Point(351, 123)
        Me.lvwCust.Name = "lvwCust"
        Me.lvwCust.Size = New System.Drawing.Size(322, 172)
        Me.lvwCust.TabIndex = 10
        Me.lvwCust.UseCompatibleStateImageBehavior = False
        Me.lvwCust.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 220
        '
        'cmdSelectAllCust
        '
        Me.cmdSelectAllCust.Location = New System.Drawing.Point(487, 298)
        Me.cmdSelectAllCust.Name = "cmdSelectAllCust"
        Me.cmdSelectAllCust.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllCust.TabIndex = 12
        Me.cmdSelectAllCust.Text = "Select All"
        Me.cmdSelectAllCust.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSearchItems)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.optAcctSets)
        Me.GroupBox2.Controls.Add(Me.optCategory)
        Me.GroupBox2.Controls.Add(Me.optAssets)
        Me.GroupBox2.Controls.Add(Me.optItem)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 52)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(322, 67)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Items"
        '
        'txtSearchItems
        '
        Me.txtSearchItems.Location = New System.Drawing.Point(64, 38)
        Me.txtSearchItems.Name = "txtSearchItems"
        Me.txtSearchItems.Size = New System.Drawing.Size(248, 22)
        Me.txtSearchItems.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Search:"
        '
        'optAcctSets
        '
        Me.optAcctSets.AutoSize = True
        Me.optAcctSets.Location = New System.Drawing.Point(164, 16)
        Me.optAcctSets.Name = "optAcctSets"
        Me.optAcctSets.Size = New System.Drawing.Size(91, 17)
        Me.optAcctSets.TabIndex = 2
        Me.optAcctSets.Text = "Account Sets"
        Me.optAcctSets.UseVisualStyleBackColor = True
        '
        'optCategory
        '
        Me.optCategory.AutoSize = True
        Me.optCategory.Location = New System.Drawing.Point(83, 16)
        Me.optCategory.Name = "optCategory"
        Me.optCategory.Size = New System.Drawing.Size(71, 17)
        Me.optCategory.TabIndex = 1
        Me.optCategory.Text = "Category"
        Me.optCategory.UseVisualStyleBackColor = True
        '
        'optAssets
        '
        Me.optAssets.AutoSize = True
        Me.optAssets.Location = New System.Drawing.Point(16, 16)
        Me.optAssets.Name = "optAssets"
        Me.optAssets.Size = New System.Drawing.Size(57, 17)
        Me.optAssets.TabIndex = 0
        Me.optAssets.Text = "Assets"
        Me.optAssets.UseVisualStyleBackColor = True
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Location = New System.Drawing.Point(265, 16)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(52, 17)
        Me.optItem.TabIndex = 3
        Me.optItem.Text = "Items"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'cmdSelectAllItems
        '
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(143, 298)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllItems.TabIndex = 4
        Me.cmdSelectAllItems.Text = "Select All"
        Me.cmdSelectAllItems.UseVisualStyleBackColor = True
        '
        'chkInactiveItems
        '
        Me.chkInactiveItems.AutoSize = True
        Me.chkInactiveItems.Location = New System.Drawing.Point(28, 302)
        Me.chkInactiveItems.Name = "chkInactiveItems"
        Me.chkInactiveItems.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveItems.TabIndex = 3
        Me.chkInactiveItems.Text = "Show Inactive"
        Me.chkInactiveItems.UseVisualStyleBackColor = True
        '
        'lvwItems
        '
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwItems.HideSelection = False
        Me.lvwItems.Location = New System.Drawing.Point(12, 123)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(322, 172)
        Me.lvwItems.TabIndex = 2
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Part"
        Me.ColumnHeader2.Width = 133
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 160
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optSelectedJobs)
        Me.GroupBox4.Controls.Add(Me.optAllJobs)
        Me.GroupBox4.Controls.Add(Me.txtSearchJobs)
        Me.GroupBox4.Controls.Add(Me.optSearchJobs)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 325)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(322, 67)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter Jobs"
        '
        'optSelectedJobs
        '
        Me.optSelectedJobs.AutoSize = True
        Me.optSelectedJobs.Location = New System.Drawing.Point(141, 16)
        Me.optSelectedJobs.Name = "optSelectedJobs"
        Me.optSelectedJobs.Size = New System.Drawing.Size(94, 17)
        Me.optSelectedJobs.TabIndex = 1
        Me.optSelectedJobs.TabStop = True
        Me.optSelectedJobs.Text = "Selected Jobs"
        Me.optSelectedJobs.UseVisualStyleBackColor = True
        '
        'optAllJobs
        '
        Me.optAllJobs.AutoSize = True
        Me.optAllJobs.Location = New System.Drawing.Point(16, 16)
        Me.optAllJobs.Name = "optAllJobs"
        Me.optAllJobs.Size = New System.Drawing.Size(64, 17)
        Me.optAllJobs.TabIndex = 0
        Me.optAllJobs.TabStop = True
        Me.optAllJobs.Text = "All Jobs"
        Me.optAllJobs.UseVisualStyleBackColor = True
        '
        'txtSearchJobs
        '
        Me.txtSearchJobs.Enabled = False
        Me.txtSearchJobs.Location = New System.Drawing.Point(84, 38)
        Me.txtSearchJobs.Name = "txtSearchJobs"
        Me.txtSearchJobs.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchJobs.TabIndex = 3
        '
        'optSearchJobs
        '
        Me.optSearchJobs.AutoSize = True
        Me.optSearchJobs.Location = New System.Drawing.Point(16, 39)
        Me.optSearchJobs.Name = "optSearchJobs"
        Me.optSearchJobs.Size = New System.Drawing.Size(62, 17)
        Me.optSearchJobs.TabIndex = 2
        Me.optSearchJobs.TabStop = True
        Me.optSearchJobs.Text = "Search:"
        Me.optSearchJobs.UseVisualStyleBackColor = True
        '
        'lvwJobs
        '
        Me.lvwJobs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwJobs.FullRowSelect = True
        Me.lvwJobs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwJobs.HideSelection = False
        Me.lvwJobs.Location = New System.Drawing.Point(12, 396)
        Me.lvwJobs.Name = "lvwJobs"
        Me.lvwJobs.Size = New System.Drawing.Size(322, 172)
        Me.lvwJobs.TabIndex = 6
        Me.lvwJobs.UseCompatibleStateImageBehavior = False
        Me.lvwJobs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Number"
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Name"
        Me.ColumnHeader6.Width = 220
        '
        'cmdSelectAllJobs
        '
        Me.cmdSelectAllJobs.Location = New System.Drawing.Point(148, 571)
        Me.cmdSelectAllJobs.Name = "cmdSelectAllJobs"
        Me.cmdSelectAllJobs.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllJobs.TabIndex = 8
        Me.cmdSelectAllJobs.Text = "Select All"
        Me.cmdSelectAllJobs.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optSelectedWC)
        Me.GroupBox5.Controls.Add(Me.optAllWC)
        Me.GroupBox5.Controls.Add(Me.txtSearchWC)
        Me.GroupBox5.Controls.Add(Me.optSearchWC)
        Me.GroupBox5.Location = New System.Drawing.Point(350, 325)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(322, 67)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Filter Work Centres"
        '
        'optSelectedWC
        '
        Me.optSelectedWC.AutoSize = True
        Me.optSelectedWC.Location = New System.Drawing.Point(137, 16)
        Me.optSelectedWC.Name = "optSelectedWC"
        Me.optSelectedWC.Size = New System.Drawing.Size(141, 17)
        Me.optSelectedWC.TabIndex = 1
        Me.optSelectedWC.TabStop = True
        Me.optSelectedWC.Text = "Selected Work Centres"
        Me.optSelectedWC.UseVisualStyleBackColor = True
        '
        'optAllWC
        '
        Me.optAllWC.AutoSize = True
        Me.optAllWC.Location = New System.Drawing.Point(16, 16)
        Me.optAllWC.Name = "optAllWC"
        Me.optAllWC.Size = New System.Drawing.Size(111, 17)
        Me.optAllWC.TabIndex = 0
        Me.optAllWC.TabStop = True
        Me.optAllWC.Text = "All Work Centres"
        Me.optAllWC.UseVisualStyleBackColor = True
        '
        'txtSearchWC
        '
        Me.txtSearchWC.Enabled = False
        Me.txtSearchWC.Location = New System.Drawing.Point(84, 38)
        Me.txtSearchWC.Name = "txtSearchWC"
        Me.txtSearchWC.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchWC.TabIndex = 3
        '
        'optSearchWC
        '
        Me.optSearchWC.AutoSize = True
        Me.optSearchWC.Location = New System.Drawing.Point(16, 39)
        Me.optSearchWC.Name = "optSearchWC"
        Me.optSearchWC.Size = New System.Drawing.Size(62, 17)
        Me.optSearchWC.TabIndex = 2
        Me.optSearchWC.TabStop = True
        Me.optSearchWC.Text = "Search:"
        Me.optSearchWC.UseVisualStyleBackColor = True
        '
        'chkInactiveWC
        '
        Me.chkInactiveWC.AutoSize = True
        Me.chkInactiveWC.Location = New System.Drawing.Point(366, 575)
        Me.chkInactiveWC.Name = "chkInactiveWC"
        Me.chkInactiveWC.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveWC.TabIndex = 15
        Me.chkInactiveWC.Text = "Show Inactive"
        Me.chkInactiveWC.UseVisualStyleBackColor = True
        '
        'lvwWC
        '
        Me.lvwWC.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvwWC.FullRowSelect = True
        Me.lvwWC.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwWC.HideSelection = False
        Me.lvwWC.Location = New System.Drawing.Point(350, 396)
        Me.lvwWC.Name = "lvwWC"
        Me.lvwWC.Size = New System.Drawing.Size(322, 172)
        Me.lvwWC.TabIndex = 14
        Me.lvwWC.UseCompatibleStateImageBehavior = False
        Me.lvwWC.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Number"
        Me.ColumnHeader7.Width = 80
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Name"
        Me.ColumnHeader8.Width = 220
        '
        'cmdSelectAllWC
        '
        Me.cmdSelectAllWC.Location = New System.Drawing.Point(486, 571)
        Me.cmdSelectAllWC.Name = "cmdSelectAllWC"
        Me.cmdSelectAllWC.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllWC.TabIndex = 16
        Me.cmdSelectAllWC.Text = "Select All"
        Me.cmdSelectAllWC.UseVisualStyleBackColor = True
        '
        'frmRptManWIPSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(685, 643)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.chkInactiveWC)
        Me.Controls.Add(Me.lvwWC)
        Me.Controls.Add(Me.cmdSelectAllWC)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lvwJobs)
        Me.Controls.Add(Me.cmdSelectAllJobs)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAllItems)
        Me.Controls.Add(Me.chkInactiveItems)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkInactiveCust)
        Me.Controls.Add(Me.lvwCust)
        Me.Controls.Add(Me.cmdSelectAllCust)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptManWIPSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Work In Progress"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedCust As System.Windows.Forms.RadioButton
    Friend WithEvents optAllCust As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchCust As System.Windows.Forms.TextBox
    Friend WithEvents optSearchCust As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactiveCust As System.Windows.Forms.CheckBox
    Friend WithEvents lvwCust As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllCust As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAcctSets As System.Windows.Forms.RadioButton
    Friend WithEvents optCategory As System.Windows.Forms.RadioButton
    Friend WithEvents optAssets As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents chkInactiveItems As System.Windows.Forms.CheckBox
    Friend WithEvents lvwItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedJobs As System.Windows.Forms.RadioButton
    Friend WithEvents optAllJobs As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchJobs As System.Windows.Forms.TextBox
    Friend WithEvents optSearchJobs As System.Windows.Forms.RadioButton
    Friend WithEvents lvwJobs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllJobs As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedWC As System.Windows.Forms.RadioButton
    Friend WithEvents optAllWC As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchWC As System.Windows.Forms.TextBox
    Friend WithEvents optSearchWC As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactiveWC As System.Windows.Forms.CheckBox
    Friend WithEvents lvwWC As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllWC As System.Windows.Forms.Button
    Friend WithEvents txtSearchItems As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
End Namespace
