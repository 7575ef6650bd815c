Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptGeneralSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptGeneralSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblHistoryYear = New System.Windows.Forms.Label
        Me.cboHistoryYear = New System.Windows.Forms.ComboBox
        Me.optHistoryYear = New System.Windows.Forms.RadioButton
        Me.optPreviousYear = New System.Windows.Forms.RadioButton
        Me.optCurrentYear = New System.Windows.Forms.RadioButton
        Me.lvwAccounts = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optSortJournal = New System.Windows.Forms.RadioButton
        Me.optSortDate = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optSelected = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.optSearch = New System.Windows.Forms.RadioButton
        Me.chkShowUnallocOnly = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optJournalRange = New System.Windows.Forms.RadioButton
        Me.optAllJournals = New System.Windows.Forms.RadioButton
        Me.pnlJournal = New System.Windows.Forms.Panel
        Me.nudJourEnd = New System.Windows.Forms.NumericUpDown
        Me.nudJourStart = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkOmitClosingBal = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnlJournal.SuspendLayout()
        CType(Me.nudJourEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudJourStart, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(323, 543)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(234, 105)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 5
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(187, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Finish:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(52, 105)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 3
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Start:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblHistoryYear)
        Me.GroupBox1.Controls.Add(Me.cboHistoryYear)
        Me.GroupBox1.Controls.Add(Me.optHistoryYear)
        Me.GroupBox1.Controls.Add(Me.optPreviousYear)
        Me.GroupBox1.Controls.Add(Me.optCurrentYear)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options (Year)"
        '
        'lblHistoryYear
        '
        Me.lblHistoryYear.AutoSize = True
        Me.lblHistoryYear.Enabled = False
        Me.lblHistoryYear.Location = New System.Drawing.Point(29, 49)
        Me.lblHistoryYear.Name = "lblHistoryYear"
        Me.lblHistoryYear.Size = New System.Drawing.Size(87, 13)
        Me.lblHistoryYear.TabIndex = 4
        Me.lblHistoryYear.Text = "Historical Years:"
        '
        'cboHistoryYear
        '
        Me.cboHistoryYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHistoryYear.Enabled = False
        Me.cboHistoryYear.FormattingEnabled = True
        Me.cboHistoryYear.Location = New System.Drawing.Point(122, 46)
        Me.cboHistoryYear.Name = "cboHistoryYear"
        Me.cboHistoryYear.Size = New System.Drawing.Size(111, 21)
        Me.cboHistoryYear.TabIndex = 3
        '
        'optHistoryYear
        '
        Me.optHistoryYear.AutoSize = True
        Me.optHistoryYear.Location = New System.Drawing.Point(160, 19)
        Me.optHistoryYear.Name = "optHistoryYear"
        Me.optHistoryYear.Size = New System.Drawing.Size(73, 17)
        Me.optHistoryYear.TabIndex = 2
        Me.optHistoryYear.Text = "Historical"
        Me.optHistoryYear.UseVisualStyleBackColor = True
        '
        'optPreviousYear
        '
        Me.optPreviousYear.AutoSize = True
        Me.optPreviousYear.Location = New System.Drawing.Point(86, 19)
        Me.optPreviousYear.Name = "optPreviousYear"
        Me.optPreviousYear.Size = New System.Drawing.Size(68, 17)
        Me.optPreviousYear.TabIndex = 1
        Me.optPreviousYear.Text = "Previous"
        Me.optPreviousYear.UseVisualStyleBackColor = True
        '
        'optCurrentYear
        '
        Me.optCurrentYear.AutoSize = True
        Me.optCurrentYear.Location = New System.Drawing.Point(16, 19)
        Me.optCurrentYear.Name = "optCurrentYear"
        Me.optCurrentYear.Size = New System.Drawing.Size(64, 17)
        Me.optCurrentYear.TabIndex = 0
        Me.optCurrentYear.Text = "Current"
        Me.optCurrentYear.UseVisualStyleBackColor = True
        '
        'lvwAccounts
        '
        Me.lvwAccounts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwAccounts.FullRowSelect = True
        Me.lvwAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAccounts.HideSelection = False
        Me.lvwAccounts.Location = New System.Drawing.Point(12, 362)
        Me.lvwAccounts.Name = "lvwAccounts"
        Me.lvwAccounts.Size = New System.Drawing.Size(453, 172)
        Me.lvwAccounts.TabIndex = 10
        Me.lvwAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwAccounts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Account"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 260
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 549)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(106, 17)
        Me.chkInactive.TabIndex = 11
        Me.chkInactive.Text = "Include Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(201, 545)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 12
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSortJournal)
        Me.GroupBox2.Controls.Add(Me.optSortDate)
        Me.GroupBox2.Location = New System.Drawing.Point(266, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(199, 78)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sorted by"
        '
        'optSortJournal
        '
        Me.optSortJournal.AutoSize = True
        Me.optSortJournal.Location = New System.Drawing.Point(24, 42)
        Me.optSortJournal.Name = "optSortJournal"
        Me.optSortJournal.Size = New System.Drawing.Size(107, 17)
        Me.optSortJournal.TabIndex = 1
        Me.optSortJournal.TabStop = True
        Me.optSortJournal.Text = "Journal Number"
        Me.optSortJournal.UseVisualStyleBackColor = True
        '
        'optSortDate
        '
        Me.optSortDate.AutoSize = True
        Me.optSortDate.Location = New System.Drawing.Point(24, 19)
        Me.optSortDate.Name = "optSortDate"
        Me.optSortDate.Size = New System.Drawing.Size(49, 17)
        Me.optSortDate.TabIndex = 0
        Me.optSortDate.TabStop = True
        Me.optSortDate.Text = "Date"
        Me.optSortDate.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.optAll)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.optSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 283)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(453, 73)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter Accounts"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(110, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(118, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.Text = "Selected Accounts"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(88, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.Text = "All Accounts"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(180, 22)
        Me.txtSearch.TabIndex = 2
        '
        'optSearch
        '
        Me.optSearch.AutoSize = True
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(62, 17)
        Me.optSearch.TabIndex = 3
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'chkShowUnallocOnly
        '
        Me.chkShowUnallocOnly.AutoSize = True
        Me.chkShowUnallocOnly.Location = New System.Drawing.Point(11, 142)
        Me.chkShowUnallocOnly.Name = "chkShowUnallocOnly"
        Me.chkShowUnallocOnly.Size = New System.Drawing.Size(214, 17)
        Me.chkShowUnallocOnly.TabIndex = 6
        Me.chkShowUnallocOnly.Text = "Show Unallocated Transactions Only"
        Me.chkShowUnallocOnly.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optJournalRange)
        Me.GroupBox4.Controls.Add(Me.optAllJournals)
        Me.GroupBox4.Controls.Add(Me.pnlJournal)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 191)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(453, 86)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter Journal Entries"
        '
        'optJournalRange
        '
        Me.optJournalRange.AutoSize = True
        Me.optJournalRange.Location = New System.Drawing.Point(16, 42)
        Me.optJournalRange.Name = "optJournalRange"
        Me.optJournalRange.Size = New System.Drawing.Size(99, 17)
        Me.optJournalRange.TabIndex = 1
        Me.optJournalRange.Text = "Journal Range"
        Me.optJournalRange.UseVisualStyleBackColor = True
        '
        'optAllJournals
        '
        Me.optAllJournals.AutoSize = True
        Me.optAllJournals.Location = New System.Drawing.Point(16, 19)
        Me.optAllJournals.Name = "optAllJournals"
        Me.optAllJournals.Size = New System.Drawing.Size(38, 17)
        Me.optAllJournals.TabIndex = 0
        Me.optAllJournals.Text = "All"
        Me.optAllJournals.UseVisualStyleBackColor = True
        '
        'pnlJournal
        '
        Me.pnlJournal.Controls.Add(Me.nudJourEnd)
        Me.pnlJournal.Controls.Add(Me.nudJourStart)
        Me.pnlJournal.Controls.Add(Me.Label5)
        Me.pnlJournal.Controls.Add(Me.Label6)
        Me.pnlJournal.Location = New System.Drawing.Point(149, 13)
        Me.pnlJournal.Name = "pnlJournal"
        Me.pnlJournal.Size = New System.Drawing.Size(194, 67)
        Me.pnlJournal.TabIndex = 9
        '
        'nudJourEnd
        '
        Me.nudJourEnd.Location = New System.Drawing.Point(54, 38)
        Me.nudJourEnd.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudJourEnd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJourEnd.Name = "nudJourEnd"
        Me.nudJourEnd.Size = New System.Drawing.Size(125, 22)
        Me.nudJourEnd.TabIndex = 1
        Me.nudJourEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJourEnd.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudJourStart
        '
        Me.nudJourStart.Location = New System.Drawing.Point(54, 12)
        Me.nudJourStart.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudJourStart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJourStart.Name = "nudJourStart"
        Me.nudJourStart.Size = New System.Drawing.Size(125, 22)
        Me.nudJourStart.TabIndex = 0
        Me.nudJourStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJourStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Start:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Finish:"
        '
        'chkOmitClosingBal
        '
        Me.chkOmitClosingBal.AutoSize = True
        Me.chkOmitClosingBal.Location = New System.Drawing.Point(11, 165)
        Me.chkOmitClosingBal.Name = "chkOmitClosingBal"
        Me.chkOmitClosingBal.Size = New System.Drawing.Size(338, 17)
        Me.chkOmitClosingBal.TabIndex = 7
        Me.chkOmitClosingBal.Text = "Omit Accounts with No Transactions and No Closing Balance"
        Me.chkOmitClosingBal.UseVisualStyleBackColor = True
        '
        'frmRptGeneralSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(481, 584)
        Me.Controls.Add(Me.chkOmitClosingBal)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.chkShowUnallocOnly)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lvwAccounts)
        Me.Controls.Add(Me.dtpFinish)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptGeneralSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "General Ledger"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.pnlJournal.ResumeLayout(False)
        Me.pnlJournal.PerformLayout()
        CType(Me.nudJourEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudJourStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPreviousYear As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentYear As System.Windows.Forms.RadioButton
    Friend WithEvents lvwAccounts As System.Windows.Forms.ListView
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSortJournal As System.Windows.Forms.RadioButton
    Friend WithEvents optSortDate As System.Windows.Forms.RadioButton
    Friend WithEvents optHistoryYear As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents lblHistoryYear As System.Windows.Forms.Label
    Friend WithEvents cboHistoryYear As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowUnallocOnly As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optJournalRange As System.Windows.Forms.RadioButton
    Friend WithEvents optAllJournals As System.Windows.Forms.RadioButton
    Friend WithEvents pnlJournal As System.Windows.Forms.Panel
    Friend WithEvents nudJourEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudJourStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkOmitClosingBal As System.Windows.Forms.CheckBox

End Class
End Namespace
