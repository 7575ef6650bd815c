Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptTaxesSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptTaxesSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optGrouped = New System.Windows.Forms.RadioButton()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.gbxOptions = New System.Windows.Forms.GroupBox()
        Me.chkShowUnallocOnly = New System.Windows.Forms.CheckBox()
        Me.chkDisplayNames = New System.Windows.Forms.CheckBox()
        Me.chkTaxCodes = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.gbxOptions.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(240, 488)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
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
        Me.OK_Button.UseVisualStyleBackColor = false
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
        Me.Cancel_Button.UseVisualStyleBackColor = false
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(231, 19)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(184, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Finish:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(55, 19)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'lblStart
        '
        Me.lblStart.AutoSize = true
        Me.lblStart.Location = New System.Drawing.Point(15, 23)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(34, 13)
        Me.lblStart.TabIndex = 2
        Me.lblStart.Text = "Start:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optGrouped)
        Me.GroupBox1.Controls.Add(Me.optDetail)
        Me.GroupBox1.Controls.Add(Me.optSummary)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 49)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Report Type"
        '
        'optGrouped
        '
        Me.optGrouped.AutoSize = true
        Me.optGrouped.Location = New System.Drawing.Point(156, 19)
        Me.optGrouped.Name = "optGrouped"
        Me.optGrouped.Size = New System.Drawing.Size(164, 17)
        Me.optGrouped.TabIndex = 2
        Me.optGrouped.Text = "Detail (Grouped by Invoice)"
        Me.optGrouped.UseVisualStyleBackColor = true
        '
        'optDetail
        '
        Me.optDetail.AutoSize = true
        Me.optDetail.Location = New System.Drawing.Point(95, 19)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = true
        '
        'optSummary
        '
        Me.optSummary.AutoSize = true
        Me.optSummary.Location = New System.Drawing.Point(18, 19)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = true
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpFinish)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblStart)
        Me.GroupBox2.Controls.Add(Me.dtpStart)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 67)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(374, 57)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Report Range:"
        '
        'gbxOptions
        '
        Me.gbxOptions.Controls.Add(Me.chkShowUnallocOnly)
        Me.gbxOptions.Controls.Add(Me.chkDisplayNames)
        Me.gbxOptions.Controls.Add(Me.chkTaxCodes)
        Me.gbxOptions.Location = New System.Drawing.Point(12, 130)
        Me.gbxOptions.Name = "gbxOptions"
        Me.gbxOptions.Size = New System.Drawing.Size(374, 91)
        Me.gbxOptions.TabIndex = 2
        Me.gbxOptions.TabStop = false
        Me.gbxOptions.Text = "Report Options"
        '
        'chkShowUnallocOnly
        '
        Me.chkShowUnallocOnly.AutoSize = true
        Me.chkShowUnallocOnly.Enabled = false
        Me.chkShowUnallocOnly.Location = New System.Drawing.Point(18, 66)
        Me.chkShowUnallocOnly.Name = "chkShowUnallocOnly"
        Me.chkShowUnallocOnly.Size = New System.Drawing.Size(214, 17)
        Me.chkShowUnallocOnly.TabIndex = 12
        Me.chkShowUnallocOnly.Text = "Show Unallocated Transactions Only"
        Me.chkShowUnallocOnly.UseVisualStyleBackColor = true
        '
        'chkDisplayNames
        '
        Me.chkDisplayNames.AutoSize = true
        Me.chkDisplayNames.Location = New System.Drawing.Point(18, 43)
        Me.chkDisplayNames.Name = "chkDisplayNames"
        Me.chkDisplayNames.Size = New System.Drawing.Size(185, 17)
        Me.chkDisplayNames.TabIndex = 1
        Me.chkDisplayNames.Text = "Display #Vend#/#Cust# Names"
        Me.chkDisplayNames.UseVisualStyleBackColor = true
        '
        'chkTaxCodes
        '
        Me.chkTaxCodes.AutoSize = true
        Me.chkTaxCodes.Location = New System.Drawing.Point(18, 19)
        Me.chkTaxCodes.Name = "chkTaxCodes"
        Me.chkTaxCodes.Size = New System.Drawing.Size(177, 17)
        Me.chkTaxCodes.TabIndex = 0
        Me.chkTaxCodes.Text = "Group Amounts by Tax Codes"
        Me.chkTaxCodes.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.optAll)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.optSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 227)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(374, 71)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Filter Taxes"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = true
        Me.optSelected.Location = New System.Drawing.Point(122, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(98, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = true
        Me.optSelected.Text = "Selected Taxes"
        Me.optSelected.UseVisualStyleBackColor = true
        '
        'optAll
        '
        Me.optAll.AutoSize = true
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(68, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = true
        Me.optAll.Text = "All Taxes"
        Me.optAll.UseVisualStyleBackColor = true
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = false
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(180, 22)
        Me.txtSearch.TabIndex = 3
        '
        'optSearch
        '
        Me.optSearch.AutoSize = true
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(62, 17)
        Me.optSearch.TabIndex = 2
        Me.optSearch.TabStop = true
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = true
        '
        'lvwNames
        '
        Me.lvwNames.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwNames.FullRowSelect = true
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = false
        Me.lvwNames.Location = New System.Drawing.Point(12, 304)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(374, 172)
        Me.lvwNames.TabIndex = 12
        Me.lvwNames.UseCompatibleStateImageBehavior = false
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
        Me.ColumnHeader4.Width = 265
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(159, 491)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 14
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = true
        '
        'frmRptTaxesSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(398, 529)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.gbxOptions)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmRptTaxesSetup"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Taxes / VAT"
        Me.TopMost = true
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.gbxOptions.ResumeLayout(false)
        Me.gbxOptions.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkTaxCodes As System.Windows.Forms.CheckBox
    Friend WithEvents optGrouped As System.Windows.Forms.RadioButton
    Friend WithEvents chkDisplayNames As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowUnallocOnly As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button

End Class
End Namespace
