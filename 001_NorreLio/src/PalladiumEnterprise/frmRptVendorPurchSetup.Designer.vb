Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptVendorPurchSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptVendorPurchSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.chkInactiveItems = New System.Windows.Forms.CheckBox()
        Me.lvwItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optAcctSets = New System.Windows.Forms.RadioButton()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.optAssets = New System.Windows.Forms.RadioButton()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(567, 356)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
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
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(136, 322)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 6
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = true
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = true
        Me.chkInactive.Location = New System.Drawing.Point(12, 326)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(106, 17)
        Me.chkInactive.TabIndex = 5
        Me.chkInactive.Text = "Include Inactive"
        Me.chkInactive.UseVisualStyleBackColor = true
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader1})
        Me.lvwNames.FullRowSelect = true
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = false
        Me.lvwNames.Location = New System.Drawing.Point(12, 144)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(336, 172)
        Me.lvwNames.TabIndex = 3
        Me.lvwNames.UseCompatibleStateImageBehavior = false
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Number"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 210
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.optDetail)
        Me.GroupBox1.Controls.Add(Me.optSummary)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(696, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Options"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(562, 17)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 3
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(515, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Finish:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(379, 17)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 2
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(339, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Start:"
        '
        'optDetail
        '
        Me.optDetail.AutoSize = true
        Me.optDetail.Location = New System.Drawing.Point(93, 19)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = true
        '
        'optSummary
        '
        Me.optSummary.AutoSize = true
        Me.optSummary.Location = New System.Drawing.Point(16, 19)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = true
        '
        'cmdSelectAllItems
        '
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(479, 322)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllItems.TabIndex = 8
        Me.cmdSelectAllItems.Text = "Select All"
        Me.cmdSelectAllItems.UseVisualStyleBackColor = true
        '
        'chkInactiveItems
        '
        Me.chkInactiveItems.AutoSize = true
        Me.chkInactiveItems.Location = New System.Drawing.Point(354, 326)
        Me.chkInactiveItems.Name = "chkInactiveItems"
        Me.chkInactiveItems.Size = New System.Drawing.Size(106, 17)
        Me.chkInactiveItems.TabIndex = 7
        Me.chkInactiveItems.Text = "Include Inactive"
        Me.chkInactiveItems.UseVisualStyleBackColor = true
        '
        'lvwItems
        '
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwItems.FullRowSelect = true
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwItems.HideSelection = false
        Me.lvwItems.Location = New System.Drawing.Point(354, 144)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(354, 172)
        Me.lvwItems.TabIndex = 4
        Me.lvwItems.UseCompatibleStateImageBehavior = false
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Part"
        Me.ColumnHeader2.Width = 122
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 200
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.optAcctSets)
        Me.GroupBox2.Controls.Add(Me.optAllItems)
        Me.GroupBox2.Controls.Add(Me.optService)
        Me.GroupBox2.Controls.Add(Me.optAssets)
        Me.GroupBox2.Controls.Add(Me.optItem)
        Me.GroupBox2.Location = New System.Drawing.Point(354, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(354, 73)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Filter Items"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(121, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 40)
        Me.Label1.TabIndex = 5
        '
        'optAcctSets
        '
        Me.optAcctSets.AutoSize = true
        Me.optAcctSets.Location = New System.Drawing.Point(18, 42)
        Me.optAcctSets.Name = "optAcctSets"
        Me.optAcctSets.Size = New System.Drawing.Size(91, 17)
        Me.optAcctSets.TabIndex = 1
        Me.optAcctSets.Text = "Account Sets"
        Me.optAcctSets.UseVisualStyleBackColor = true
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = true
        Me.optAllItems.Location = New System.Drawing.Point(211, 19)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(38, 17)
        Me.optAllItems.TabIndex = 4
        Me.optAllItems.Text = "All"
        Me.optAllItems.UseVisualStyleBackColor = true
        '
        'optService
        '
        Me.optService.AutoSize = true
        Me.optService.Location = New System.Drawing.Point(148, 42)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(60, 17)
        Me.optService.TabIndex = 3
        Me.optService.Text = "Service"
        Me.optService.UseVisualStyleBackColor = true
        '
        'optAssets
        '
        Me.optAssets.AutoSize = true
        Me.optAssets.Location = New System.Drawing.Point(18, 19)
        Me.optAssets.Name = "optAssets"
        Me.optAssets.Size = New System.Drawing.Size(57, 17)
        Me.optAssets.TabIndex = 0
        Me.optAssets.Text = "Assets"
        Me.optAssets.UseVisualStyleBackColor = true
        '
        'optItem
        '
        Me.optItem.AutoSize = true
        Me.optItem.Location = New System.Drawing.Point(148, 19)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(47, 17)
        Me.optItem.TabIndex = 2
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.optAll)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.optSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 63)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(336, 73)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Filter #Vend#s"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = true
        Me.optSelected.Location = New System.Drawing.Point(122, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(117, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = true
        Me.optSelected.Text = "Selected #Vend#s"
        Me.optSelected.UseVisualStyleBackColor = true
        '
        'optAll
        '
        Me.optAll.AutoSize = true
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(87, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = true
        Me.optAll.Text = "All #Vend#s"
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
        'frmRptVendorPurchSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(725, 397)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAllItems)
        Me.Controls.Add(Me.chkInactiveItems)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmRptVendorPurchSetup"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Vend# Purchases"
        Me.TopMost = true
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents chkInactiveItems As System.Windows.Forms.CheckBox
    Friend WithEvents lvwItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAcctSets As System.Windows.Forms.RadioButton
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents optAssets As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace
