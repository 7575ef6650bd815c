Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptPrjAllocSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptPrjAllocSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkExcludeCOG = New System.Windows.Forms.CheckBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelectedBuyers = New System.Windows.Forms.RadioButton()
        Me.optAllBuyers = New System.Windows.Forms.RadioButton()
        Me.txtSearchBuyers = New System.Windows.Forms.TextBox()
        Me.optSearchBuyers = New System.Windows.Forms.RadioButton()
        Me.lvwBuyers = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllBuyers = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optSelectedStages = New System.Windows.Forms.RadioButton()
        Me.optAllStages = New System.Windows.Forms.RadioButton()
        Me.txtSearchStages = New System.Windows.Forms.TextBox()
        Me.optSearchStages = New System.Windows.Forms.RadioButton()
        Me.lvwStages = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllStages = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(596, 611)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 11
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSelected)
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Controls.Add(Me.txtSearch)
        Me.GroupBox2.Controls.Add(Me.optSearch)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 71)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(374, 73)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Projects"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(142, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(111, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected Projects"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(81, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "All Projects"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(241, 22)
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
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(154, 328)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 4
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader1})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(12, 150)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(374, 172)
        Me.lvwNames.TabIndex = 2
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Number"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 250
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExcludeCOG)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(726, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'chkExcludeCOG
        '
        Me.chkExcludeCOG.AutoSize = True
        Me.chkExcludeCOG.Location = New System.Drawing.Point(396, 22)
        Me.chkExcludeCOG.Name = "chkExcludeCOG"
        Me.chkExcludeCOG.Size = New System.Drawing.Size(193, 17)
        Me.chkExcludeCOG.TabIndex = 2
        Me.chkExcludeCOG.Text = "Exclude Item Cost of Goods Sold"
        Me.chkExcludeCOG.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(53, 19)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Start:"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(240, 19)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(193, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Finish:"
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 332)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelectedBuyers)
        Me.GroupBox3.Controls.Add(Me.optAllBuyers)
        Me.GroupBox3.Controls.Add(Me.txtSearchBuyers)
        Me.GroupBox3.Controls.Add(Me.optSearchBuyers)
        Me.GroupBox3.Location = New System.Drawing.Point(392, 71)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(346, 73)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Buyer#"
        '
        'optSelectedBuyers
        '
        Me.optSelectedBuyers.AutoSize = True
        Me.optSelectedBuyers.Location = New System.Drawing.Point(142, 19)
        Me.optSelectedBuyers.Name = "optSelectedBuyers"
        Me.optSelectedBuyers.Size = New System.Drawing.Size(118, 17)
        Me.optSelectedBuyers.TabIndex = 1
        Me.optSelectedBuyers.TabStop = True
        Me.optSelectedBuyers.Text = "Selected #Buyer#s"
        Me.optSelectedBuyers.UseVisualStyleBackColor = True
        '
        'optAllBuyers
        '
        Me.optAllBuyers.AutoSize = True
        Me.optAllBuyers.Location = New System.Drawing.Point(16, 19)
        Me.optAllBuyers.Name = "optAllBuyers"
        Me.optAllBuyers.Size = New System.Drawing.Size(88, 17)
        Me.optAllBuyers.TabIndex = 0
        Me.optAllBuyers.TabStop = True
        Me.optAllBuyers.Text = "All #Buyer#s"
        Me.optAllBuyers.UseVisualStyleBackColor = True
        '
        'txtSearchBuyers
        '
        Me.txtSearchBuyers.Enabled = False
        Me.txtSearchBuyers.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchBuyers.Name = "txtSearchBuyers"
        Me.txtSearchBuyers.Size = New System.Drawing.Size(241, 22)
        Me.txtSearchBuyers.TabIndex = 3
        '
        'optSearchBuyers
        '
        Me.optSearchBuyers.AutoSize = True
        Me.optSearchBuyers.Location = New System.Drawing.Point(16, 42)
        Me.optSearchBuyers.Name = "optSearchBuyers"
        Me.optSearchBuyers.Size = New System.Drawing.Size(62, 17)
        Me.optSearchBuyers.TabIndex = 2
        Me.optSearchBuyers.TabStop = True
        Me.optSearchBuyers.Text = "Search:"
        Me.optSearchBuyers.UseVisualStyleBackColor = True
        '
        'lvwBuyers
        '
        Me.lvwBuyers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.lvwBuyers.FullRowSelect = True
        Me.lvwBuyers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwBuyers.HideSelection = False
        Me.lvwBuyers.Location = New System.Drawing.Point(392, 150)
        Me.lvwBuyers.Name = "lvwBuyers"
        Me.lvwBuyers.Size = New System.Drawing.Size(346, 172)
        Me.lvwBuyers.TabIndex = 6
        Me.lvwBuyers.UseCompatibleStateImageBehavior = False
        Me.lvwBuyers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Number"
        Me.ColumnHeader3.Width = 340
        '
        'cmdSelectAllBuyers
        '
        Me.cmdSelectAllBuyers.Location = New System.Drawing.Point(392, 328)
        Me.cmdSelectAllBuyers.Name = "cmdSelectAllBuyers"
        Me.cmdSelectAllBuyers.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllBuyers.TabIndex = 7
        Me.cmdSelectAllBuyers.Text = "Select All"
        Me.cmdSelectAllBuyers.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optSelectedStages)
        Me.GroupBox4.Controls.Add(Me.optAllStages)
        Me.GroupBox4.Controls.Add(Me.txtSearchStages)
        Me.GroupBox4.Controls.Add(Me.optSearchStages)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 357)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(374, 73)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter Stage"
        '
        'optSelectedStages
        '
        Me.optSelectedStages.AutoSize = True
        Me.optSelectedStages.Location = New System.Drawing.Point(142, 19)
        Me.optSelectedStages.Name = "optSelectedStages"
        Me.optSelectedStages.Size = New System.Drawing.Size(105, 17)
        Me.optSelectedStages.TabIndex = 1
        Me.optSelectedStages.TabStop = True
        Me.optSelectedStages.Text = "Selected Stages"
        Me.optSelectedStages.UseVisualStyleBackColor = True
        '
        'optAllStages
        '
        Me.optAllStages.AutoSize = True
        Me.optAllStages.Location = New System.Drawing.Point(16, 19)
        Me.optAllStages.Name = "optAllStages"
        Me.optAllStages.Size = New System.Drawing.Size(75, 17)
        Me.optAllStages.TabIndex = 0
        Me.optAllStages.TabStop = True
        Me.optAllStages.Text = "All Stages"
        Me.optAllStages.UseVisualStyleBackColor = True
        '
        'txtSearchStages
        '
        Me.txtSearchStages.Enabled = False
        Me.txtSearchStages.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchStages.Name = "txtSearchStages"
        Me.txtSearchStages.Size = New System.Drawing.Size(241, 22)
        Me.txtSearchStages.TabIndex = 3
        '
        'optSearchStages
        '
        Me.optSearchStages.AutoSize = True
        Me.optSearchStages.Location = New System.Drawing.Point(16, 42)
        Me.optSearchStages.Name = "optSearchStages"
        Me.optSearchStages.Size = New System.Drawing.Size(62, 17)
        Me.optSearchStages.TabIndex = 2
        Me.optSearchStages.TabStop = True
        Me.optSearchStages.Text = "Search:"
        Me.optSearchStages.UseVisualStyleBackColor = True
        '
        'lvwStages
        '
        Me.lvwStages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me.lvwStages.FullRowSelect = True
        Me.lvwStages.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwStages.HideSelection = False
        Me.lvwStages.Location = New System.Drawing.Point(12, 436)
        Me.lvwStages.Name = "lvwStages"
        Me.lvwStages.Size = New System.Drawing.Size(374, 172)
        Me.lvwStages.TabIndex = 9
        Me.lvwStages.UseCompatibleStateImageBehavior = False
        Me.lvwStages.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Number"
        Me.ColumnHeader5.Width = 340
        '
        'cmdSelectAllStages
        '
        Me.cmdSelectAllStages.Location = New System.Drawing.Point(12, 614)
        Me.cmdSelectAllStages.Name = "cmdSelectAllStages"
        Me.cmdSelectAllStages.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllStages.TabIndex = 10
        Me.cmdSelectAllStages.Text = "Select All"
        Me.cmdSelectAllStages.UseVisualStyleBackColor = True
        '
        'frmRptPrjAllocSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(754, 652)
        Me.Controls.Add(Me.cmdSelectAllStages)
        Me.Controls.Add(Me.lvwStages)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdSelectAllBuyers)
        Me.Controls.Add(Me.lvwBuyers)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkInactive)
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
        Me.Name = "frmRptPrjAllocSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Allocations"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeCOG As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedBuyers As System.Windows.Forms.RadioButton
    Friend WithEvents optAllBuyers As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchBuyers As System.Windows.Forms.TextBox
    Friend WithEvents optSearchBuyers As System.Windows.Forms.RadioButton
    Friend WithEvents lvwBuyers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllBuyers As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedStages As System.Windows.Forms.RadioButton
    Friend WithEvents optAllStages As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchStages As System.Windows.Forms.TextBox
    Friend WithEvents optSearchStages As System.Windows.Forms.RadioButton
    Friend WithEvents lvwStages As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllStages As System.Windows.Forms.Button
End Class
End Namespace
