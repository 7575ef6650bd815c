Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptVendorAgedRSet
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptVendorAgedRSet))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    Me.cmdSelectAll = New System.Windows.Forms.Button()
    Me.lvwNames = New System.Windows.Forms.ListView()
    Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.chkNewPagePerVendor = New System.Windows.Forms.CheckBox()
    Me.chkShowForeign = New System.Windows.Forms.CheckBox()
    Me.optDetail = New System.Windows.Forms.RadioButton()
    Me.optSummary = New System.Windows.Forms.RadioButton()
    Me.dtpAsAt = New System.Windows.Forms.DateTimePicker()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.optSelected = New System.Windows.Forms.RadioButton()
    Me.optAll = New System.Windows.Forms.RadioButton()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.optSearch = New System.Windows.Forms.RadioButton()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.nudDays = New System.Windows.Forms.NumericUpDown()
    Me.optShowDue = New System.Windows.Forms.RadioButton()
    Me.optShowDoc = New System.Windows.Forms.RadioButton()
    Me.gbxDetail = New System.Windows.Forms.GroupBox()
    Me.GroupBox4 = New System.Windows.Forms.GroupBox()
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.gbxDaysOverdue = New System.Windows.Forms.GroupBox()
    Me.dtpPeriod3 = New System.Windows.Forms.DateTimePicker()
    Me.dtpPeriod2 = New System.Windows.Forms.DateTimePicker()
    Me.dtpPeriod1 = New System.Windows.Forms.DateTimePicker()
    Me.nudPeriod3 = New System.Windows.Forms.NumericUpDown()
    Me.nudPeriod2 = New System.Windows.Forms.NumericUpDown()
    Me.nudPeriod1 = New System.Windows.Forms.NumericUpDown()
    Me.chkUseCalAge = New System.Windows.Forms.CheckBox()
    Me.GroupBox8 = New System.Windows.Forms.GroupBox()
    Me.chkGroupByTerms = New System.Windows.Forms.CheckBox()
    Me.cboTerms = New System.Windows.Forms.ComboBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.gbxSorting = New System.Windows.Forms.GroupBox()
    Me.optSortNumber = New System.Windows.Forms.RadioButton()
    Me.optSortName = New System.Windows.Forms.RadioButton()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.GroupBox6 = New System.Windows.Forms.GroupBox()
    Me.optFilterByDept = New System.Windows.Forms.RadioButton()
    Me.optFilterByCategory = New System.Windows.Forms.RadioButton()
    Me.optFilterByVendor = New System.Windows.Forms.RadioButton()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbxDetail.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    Me.gbxDaysOverdue.SuspendLayout()
    CType(Me.nudPeriod3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudPeriod2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudPeriod1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox8.SuspendLayout()
    Me.gbxSorting.SuspendLayout()
    Me.GroupBox6.SuspendLayout()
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
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(560, 534)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
    Me.TableLayoutPanel1.TabIndex = 9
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
    'cmdSelectAll
    '
    Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdSelectAll.Location = New System.Drawing.Point(12, 537)
    Me.cmdSelectAll.Name = "cmdSelectAll"
    Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
    Me.cmdSelectAll.TabIndex = 8
    Me.cmdSelectAll.Text = "Select All"
    Me.cmdSelectAll.UseVisualStyleBackColor = True
    '
    'lvwNames
    '
    Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader1})
    Me.lvwNames.FullRowSelect = True
    Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.lvwNames.HideSelection = False
    Me.lvwNames.Location = New System.Drawing.Point(12, 347)
    Me.lvwNames.Name = "lvwNames"
    Me.lvwNames.Size = New System.Drawing.Size(694, 172)
    Me.lvwNames.TabIndex = 7
    Me.lvwNames.UseCompatibleStateImageBehavior = False
    Me.lvwNames.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader2
    '
    Me.ColumnHeader2.Text = "Number"
    Me.ColumnHeader2.Width = 150
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Text = "Name"
    Me.ColumnHeader1.Width = 400
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.chkNewPagePerVendor)
    Me.GroupBox1.Controls.Add(Me.chkShowForeign)
    Me.GroupBox1.Controls.Add(Me.optDetail)
    Me.GroupBox1.Controls.Add(Me.optSummary)
    Me.GroupBox1.Controls.Add(Me.dtpAsAt)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(387, 76)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Options"
    '
    'chkNewPagePerVendor
    '
    Me.chkNewPagePerVendor.AutoSize = True
    Me.chkNewPagePerVendor.Location = New System.Drawing.Point(200, 48)
    Me.chkNewPagePerVendor.Name = "chkNewPagePerVendor"
    Me.chkNewPagePerVendor.Size = New System.Drawing.Size(140, 17)
    Me.chkNewPagePerVendor.TabIndex = 5
    Me.chkNewPagePerVendor.Text = "New Page Per #Vend#"
    Me.chkNewPagePerVendor.UseVisualStyleBackColor = True
    '
    'chkShowForeign
    '
    Me.chkShowForeign.AutoSize = True
    Me.chkShowForeign.Location = New System.Drawing.Point(16, 48)
    Me.chkShowForeign.Name = "chkShowForeign"
    Me.chkShowForeign.Size = New System.Drawing.Size(155, 17)
    Me.chkShowForeign.TabIndex = 3
    Me.chkShowForeign.Text = "Display Foreign Amounts"
    Me.chkShowForeign.UseVisualStyleBackColor = True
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
    'dtpAsAt
    '
    Me.dtpAsAt.Location = New System.Drawing.Point(200, 17)
    Me.dtpAsAt.Name = "dtpAsAt"
    Me.dtpAsAt.Size = New System.Drawing.Size(171, 22)
    Me.dtpAsAt.TabIndex = 2
    Me.dtpAsAt.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(159, 21)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(36, 13)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = "As At:"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.optSelected)
    Me.GroupBox2.Controls.Add(Me.optAll)
    Me.GroupBox2.Controls.Add(Me.txtSearch)
    Me.GroupBox2.Controls.Add(Me.optSearch)
    Me.GroupBox2.Location = New System.Drawing.Point(405, 271)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(301, 70)
    Me.GroupBox2.TabIndex = 6
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Filter #Vend#s"
    '
    'optSelected
    '
    Me.optSelected.AutoSize = True
    Me.optSelected.Location = New System.Drawing.Point(136, 19)
    Me.optSelected.Name = "optSelected"
    Me.optSelected.Size = New System.Drawing.Size(68, 17)
    Me.optSelected.TabIndex = 1
    Me.optSelected.TabStop = True
    Me.optSelected.Text = "Selected"
    Me.optSelected.UseVisualStyleBackColor = True
    '
    'optAll
    '
    Me.optAll.AutoSize = True
    Me.optAll.Location = New System.Drawing.Point(16, 19)
    Me.optAll.Name = "optAll"
    Me.optAll.Size = New System.Drawing.Size(38, 17)
    Me.optAll.TabIndex = 0
    Me.optAll.TabStop = True
    Me.optAll.Text = "All"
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
    Me.optSearch.Location = New System.Drawing.Point(15, 42)
    Me.optSearch.Name = "optSearch"
    Me.optSearch.Size = New System.Drawing.Size(62, 17)
    Me.optSearch.TabIndex = 2
    Me.optSearch.TabStop = True
    Me.optSearch.Text = "Search:"
    Me.optSearch.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(11, 23)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(170, 13)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Include Invoices Paid in the Last"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(243, 23)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(34, 13)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = "Days."
    '
    'nudDays
    '
    Me.nudDays.Location = New System.Drawing.Point(184, 21)
    Me.nudDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
    Me.nudDays.Name = "nudDays"
    Me.nudDays.Size = New System.Drawing.Size(53, 22)
    Me.nudDays.TabIndex = 0
    Me.nudDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'optShowDue
    '
    Me.optShowDue.AutoSize = True
    Me.optShowDue.Location = New System.Drawing.Point(147, 21)
    Me.optShowDue.Name = "optShowDue"
    Me.optShowDue.Size = New System.Drawing.Size(129, 17)
    Me.optShowDue.TabIndex = 1
    Me.optShowDue.TabStop = True
    Me.optShowDue.Text = "Document Due Date"
    Me.optShowDue.UseVisualStyleBackColor = True
    '
    'optShowDoc
    '
    Me.optShowDoc.AutoSize = True
    Me.optShowDoc.Location = New System.Drawing.Point(9, 21)
    Me.optShowDoc.Name = "optShowDoc"
    Me.optShowDoc.Size = New System.Drawing.Size(105, 17)
    Me.optShowDoc.TabIndex = 0
    Me.optShowDoc.TabStop = True
    Me.optShowDoc.Text = "Document Date"
    Me.optShowDoc.UseVisualStyleBackColor = True
    '
    'gbxDetail
    '
    Me.gbxDetail.Controls.Add(Me.GroupBox4)
    Me.gbxDetail.Controls.Add(Me.nudDays)
    Me.gbxDetail.Controls.Add(Me.Label3)
    Me.gbxDetail.Controls.Add(Me.Label2)
    Me.gbxDetail.Location = New System.Drawing.Point(12, 94)
    Me.gbxDetail.Name = "gbxDetail"
    Me.gbxDetail.Size = New System.Drawing.Size(387, 112)
    Me.gbxDetail.TabIndex = 1
    Me.gbxDetail.TabStop = False
    Me.gbxDetail.Text = "Detail Report Options"
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.optShowDue)
    Me.GroupBox4.Controls.Add(Me.optShowDoc)
    Me.GroupBox4.Location = New System.Drawing.Point(14, 49)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(357, 53)
    Me.GroupBox4.TabIndex = 1
    Me.GroupBox4.TabStop = False
    Me.GroupBox4.Text = "Display Dates"
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.gbxDaysOverdue)
    Me.GroupBox3.Controls.Add(Me.chkUseCalAge)
    Me.GroupBox3.Location = New System.Drawing.Point(405, 12)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(301, 167)
    Me.GroupBox3.TabIndex = 4
    Me.GroupBox3.TabStop = False
    Me.GroupBox3.Text = "Ageing Periods"
    '
    'gbxDaysOverdue
    '
    Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod3)
    Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod2)
    Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod1)
    Me.gbxDaysOverdue.Controls.Add(Me.nudPeriod3)
    Me.gbxDaysOverdue.Controls.Add(Me.nudPeriod2)
    Me.gbxDaysOverdue.Controls.Add(Me.nudPeriod1)
    Me.gbxDaysOverdue.Location = New System.Drawing.Point(10, 50)
    Me.gbxDaysOverdue.Name = "gbxDaysOverdue"
    Me.gbxDaysOverdue.Size = New System.Drawing.Size(280, 107)
    Me.gbxDaysOverdue.TabIndex = 1
    Me.gbxDaysOverdue.TabStop = False
    Me.gbxDaysOverdue.Text = "Days Overdue"
    '
    'dtpPeriod3
    '
    Me.dtpPeriod3.Location = New System.Drawing.Point(92, 72)
    Me.dtpPeriod3.Name = "dtpPeriod3"
    Me.dtpPeriod3.Size = New System.Drawing.Size(170, 22)
    Me.dtpPeriod3.TabIndex = 5
    Me.dtpPeriod3.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
    '
    'dtpPeriod2
    '
    Me.dtpPeriod2.Location = New System.Drawing.Point(92, 46)
    Me.dtpPeriod2.Name = "dtpPeriod2"
    Me.dtpPeriod2.Size = New System.Drawing.Size(170, 22)
    Me.dtpPeriod2.TabIndex = 3
    Me.dtpPeriod2.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
    '
    'dtpPeriod1
    '
    Me.dtpPeriod1.Location = New System.Drawing.Point(92, 20)
    Me.dtpPeriod1.Name = "dtpPeriod1"
    Me.dtpPeriod1.Size = New System.Drawing.Size(170, 22)
    Me.dtpPeriod1.TabIndex = 1
    Me.dtpPeriod1.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
    '
    'nudPeriod3
    '
    Me.nudPeriod3.Location = New System.Drawing.Point(12, 72)
    Me.nudPeriod3.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
    Me.nudPeriod3.Name = "nudPeriod3"
    Me.nudPeriod3.Size = New System.Drawing.Size(70, 22)
    Me.nudPeriod3.TabIndex = 4
    Me.nudPeriod3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'nudPeriod2
    '
    Me.nudPeriod2.Location = New System.Drawing.Point(12, 46)
    Me.nudPeriod2.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
    Me.nudPeriod2.Name = "nudPeriod2"
    Me.nudPeriod2.Size = New System.Drawing.Size(70, 22)
    Me.nudPeriod2.TabIndex = 2
    Me.nudPeriod2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'nudPeriod1
    '
    Me.nudPeriod1.Location = New System.Drawing.Point(12, 20)
    Me.nudPeriod1.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
    Me.nudPeriod1.Name = "nudPeriod1"
    Me.nudPeriod1.Size = New System.Drawing.Size(70, 22)
    Me.nudPeriod1.TabIndex = 0
    Me.nudPeriod1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'chkUseCalAge
    '
    Me.chkUseCalAge.AutoSize = True
    Me.chkUseCalAge.Location = New System.Drawing.Point(10, 20)
    Me.chkUseCalAge.Name = "chkUseCalAge"
    Me.chkUseCalAge.Size = New System.Drawing.Size(128, 17)
    Me.chkUseCalAge.TabIndex = 0
    Me.chkUseCalAge.Text = "Use Calendar Aging"
    Me.chkUseCalAge.UseVisualStyleBackColor = True
    '
    'GroupBox8
    '
    Me.GroupBox8.Controls.Add(Me.chkGroupByTerms)
    Me.GroupBox8.Controls.Add(Me.cboTerms)
    Me.GroupBox8.Controls.Add(Me.Label5)
    Me.GroupBox8.Location = New System.Drawing.Point(405, 185)
    Me.GroupBox8.Name = "GroupBox8"
    Me.GroupBox8.Size = New System.Drawing.Size(301, 80)
    Me.GroupBox8.TabIndex = 5
    Me.GroupBox8.TabStop = False
    Me.GroupBox8.Text = "Terms"
    '
    'chkGroupByTerms
    '
    Me.chkGroupByTerms.AutoSize = True
    Me.chkGroupByTerms.Location = New System.Drawing.Point(17, 45)
    Me.chkGroupByTerms.Name = "chkGroupByTerms"
    Me.chkGroupByTerms.Size = New System.Drawing.Size(106, 17)
    Me.chkGroupByTerms.TabIndex = 1
    Me.chkGroupByTerms.Text = "Group By Terms"
    Me.chkGroupByTerms.UseVisualStyleBackColor = True
    '
    'cboTerms
    '
    Me.cboTerms.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
    Me.cboTerms.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.cboTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboTerms.DropDownWidth = 300
    Me.cboTerms.FormattingEnabled = True
    Me.cboTerms.Location = New System.Drawing.Point(55, 18)
    Me.cboTerms.Name = "cboTerms"
    Me.cboTerms.Size = New System.Drawing.Size(235, 21)
    Me.cboTerms.TabIndex = 0
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(14, 21)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(35, 13)
    Me.Label5.TabIndex = 2
    Me.Label5.Text = "View:"
    '
    'gbxSorting
    '
    Me.gbxSorting.Controls.Add(Me.optSortNumber)
    Me.gbxSorting.Controls.Add(Me.optSortName)
    Me.gbxSorting.Controls.Add(Me.Label6)
    Me.gbxSorting.Location = New System.Drawing.Point(12, 212)
    Me.gbxSorting.Name = "gbxSorting"
    Me.gbxSorting.Size = New System.Drawing.Size(387, 53)
    Me.gbxSorting.TabIndex = 2
    Me.gbxSorting.TabStop = False
    Me.gbxSorting.Text = "Sorting Options"
    '
    'optSortNumber
    '
    Me.optSortNumber.AutoSize = True
    Me.optSortNumber.Location = New System.Drawing.Point(63, 21)
    Me.optSortNumber.Name = "optSortNumber"
    Me.optSortNumber.Size = New System.Drawing.Size(110, 17)
    Me.optSortNumber.TabIndex = 0
    Me.optSortNumber.Text = "#Vend# Number"
    Me.optSortNumber.UseVisualStyleBackColor = True
    '
    'optSortName
    '
    Me.optSortName.AutoSize = True
    Me.optSortName.Location = New System.Drawing.Point(228, 21)
    Me.optSortName.Name = "optSortName"
    Me.optSortName.Size = New System.Drawing.Size(98, 17)
    Me.optSortName.TabIndex = 1
    Me.optSortName.Text = "#Vend# Name"
    Me.optSortName.UseVisualStyleBackColor = True
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(10, 23)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(46, 13)
    Me.Label6.TabIndex = 2
    Me.Label6.Text = "Sort By:"
    '
    'GroupBox6
    '
    Me.GroupBox6.Controls.Add(Me.optFilterByDept)
    Me.GroupBox6.Controls.Add(Me.optFilterByCategory)
    Me.GroupBox6.Controls.Add(Me.optFilterByVendor)
    Me.GroupBox6.Location = New System.Drawing.Point(12, 271)
    Me.GroupBox6.Name = "GroupBox6"
    Me.GroupBox6.Size = New System.Drawing.Size(387, 70)
    Me.GroupBox6.TabIndex = 3
    Me.GroupBox6.TabStop = False
    Me.GroupBox6.Text = "Filter By"
    '
    'optFilterByDept
    '
    Me.optFilterByDept.AutoSize = True
    Me.optFilterByDept.Location = New System.Drawing.Point(161, 19)
    Me.optFilterByDept.Name = "optFilterByDept"
    Me.optFilterByDept.Size = New System.Drawing.Size(91, 17)
    Me.optFilterByDept.TabIndex = 2
    Me.optFilterByDept.TabStop = True
    Me.optFilterByDept.Text = "Departments"
    Me.optFilterByDept.UseVisualStyleBackColor = True
    '
    'optFilterByCategory
    '
    Me.optFilterByCategory.AutoSize = True
    Me.optFilterByCategory.Location = New System.Drawing.Point(16, 42)
    Me.optFilterByCategory.Name = "optFilterByCategory"
    Me.optFilterByCategory.Size = New System.Drawing.Size(115, 17)
    Me.optFilterByCategory.TabIndex = 1
    Me.optFilterByCategory.TabStop = True
    Me.optFilterByCategory.Text = "#Vend# Category"
    Me.optFilterByCategory.UseVisualStyleBackColor = True
    '
    'optFilterByVendor
    '
    Me.optFilterByVendor.AutoSize = True
    Me.optFilterByVendor.Location = New System.Drawing.Point(16, 19)
    Me.optFilterByVendor.Name = "optFilterByVendor"
    Me.optFilterByVendor.Size = New System.Drawing.Size(66, 17)
    Me.optFilterByVendor.TabIndex = 0
    Me.optFilterByVendor.Text = "#Vend#"
    Me.optFilterByVendor.UseVisualStyleBackColor = True
    '
    'frmRptVendorAgedRSet
    '
    Me.AcceptButton = Me.OK_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
    Me.CancelButton = Me.Cancel_Button
    Me.ClientSize = New System.Drawing.Size(718, 575)
    Me.Controls.Add(Me.GroupBox6)
    Me.Controls.Add(Me.GroupBox8)
    Me.Controls.Add(Me.gbxSorting)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.gbxDetail)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.cmdSelectAll)
    Me.Controls.Add(Me.lvwNames)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmRptVendorAgedRSet"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Aged Payables"
    Me.TopMost = True
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbxDetail.ResumeLayout(False)
    Me.gbxDetail.PerformLayout()
    Me.GroupBox4.ResumeLayout(False)
    Me.GroupBox4.PerformLayout()
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox3.PerformLayout()
    Me.gbxDaysOverdue.ResumeLayout(False)
    CType(Me.nudPeriod3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudPeriod2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudPeriod1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox8.ResumeLayout(False)
    Me.GroupBox8.PerformLayout()
    Me.gbxSorting.ResumeLayout(False)
    Me.gbxSorting.PerformLayout()
    Me.GroupBox6.ResumeLayout(False)
    Me.GroupBox6.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OK_Button As System.Windows.Forms.Button
  Friend WithEvents Cancel_Button As System.Windows.Forms.Button
  Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
  Friend WithEvents lvwNames As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents optDetail As System.Windows.Forms.RadioButton
  Friend WithEvents optSummary As System.Windows.Forms.RadioButton
  Friend WithEvents dtpAsAt As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents optSelected As System.Windows.Forms.RadioButton
  Friend WithEvents optAll As System.Windows.Forms.RadioButton
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox
  Friend WithEvents optSearch As System.Windows.Forms.RadioButton
  Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
  Friend WithEvents chkShowForeign As System.Windows.Forms.CheckBox
  Friend WithEvents optShowDue As System.Windows.Forms.RadioButton
  Friend WithEvents optShowDoc As System.Windows.Forms.RadioButton
  Friend WithEvents gbxDetail As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents gbxDaysOverdue As System.Windows.Forms.GroupBox
  Friend WithEvents dtpPeriod3 As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpPeriod2 As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpPeriod1 As System.Windows.Forms.DateTimePicker
  Friend WithEvents nudPeriod3 As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudPeriod2 As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudPeriod1 As System.Windows.Forms.NumericUpDown
  Friend WithEvents chkUseCalAge As System.Windows.Forms.CheckBox
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents chkNewPagePerVendor As System.Windows.Forms.CheckBox
  Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
  Friend WithEvents chkGroupByTerms As System.Windows.Forms.CheckBox
  Friend WithEvents cboTerms As System.Windows.Forms.ComboBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents gbxSorting As System.Windows.Forms.GroupBox
  Friend WithEvents optSortNumber As System.Windows.Forms.RadioButton
  Friend WithEvents optSortName As System.Windows.Forms.RadioButton
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
  Friend WithEvents optFilterByDept As System.Windows.Forms.RadioButton
  Friend WithEvents optFilterByCategory As System.Windows.Forms.RadioButton
  Friend WithEvents optFilterByVendor As System.Windows.Forms.RadioButton

End Class
End Namespace
