Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptInvSynLocSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptInvSynLocSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtpAsAt = New System.Windows.Forms.DateTimePicker()
        Me.optAsAt = New System.Windows.Forms.RadioButton()
        Me.optCurrent = New System.Windows.Forms.RadioButton()
        Me.chkSerialLotNumbers = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optItems = New System.Windows.Forms.RadioButton()
        Me.optCategory = New System.Windows.Forms.RadioButton()
        Me.txtSearchItems = New System.Windows.Forms.TextBox()
        Me.optAcctSets = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optAssets = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.chkInactiveItems = New System.Windows.Forms.CheckBox()
        Me.lvwItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLocations = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllLocations = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.optInactiveItems = New System.Windows.Forms.RadioButton()
        Me.optActiveItems = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(519, 376)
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
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.dtpAsAt)
        Me.GroupBox3.Controls.Add(Me.optAsAt)
        Me.GroupBox3.Controls.Add(Me.optCurrent)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(323, 73)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Date Range"
        '
        'dtpAsAt
        '
        Me.dtpAsAt.Location = New System.Drawing.Point(128, 40)
        Me.dtpAsAt.Name = "dtpAsAt"
        Me.dtpAsAt.Size = New System.Drawing.Size(150, 22)
        Me.dtpAsAt.TabIndex = 2
        '
        'optAsAt
        '
        Me.optAsAt.AutoSize = True
        Me.optAsAt.Location = New System.Drawing.Point(20, 42)
        Me.optAsAt.Name = "optAsAt"
        Me.optAsAt.Size = New System.Drawing.Size(102, 17)
        Me.optAsAt.TabIndex = 1
        Me.optAsAt.TabStop = True
        Me.optAsAt.Text = "Synopsis As At:"
        Me.optAsAt.UseVisualStyleBackColor = True
        '
        'optCurrent
        '
        Me.optCurrent.AutoSize = True
        Me.optCurrent.Location = New System.Drawing.Point(20, 19)
        Me.optCurrent.Name = "optCurrent"
        Me.optCurrent.Size = New System.Drawing.Size(64, 17)
        Me.optCurrent.TabIndex = 0
        Me.optCurrent.TabStop = True
        Me.optCurrent.Text = "Current"
        Me.optCurrent.UseVisualStyleBackColor = True
        '
        'chkSerialLotNumbers
        '
        Me.chkSerialLotNumbers.AutoSize = True
        Me.chkSerialLotNumbers.Location = New System.Drawing.Point(16, 42)
        Me.chkSerialLotNumbers.Name = "chkSerialLotNumbers"
        Me.chkSerialLotNumbers.Size = New System.Drawing.Size(169, 17)
        Me.chkSerialLotNumbers.TabIndex = 3
        Me.chkSerialLotNumbers.Text = "Display Serial / Lot Numbers"
        Me.ToolTip1.SetToolTip(Me.chkSerialLotNumbers, "Note: Displaying Serial / Lot Numbers for Synopsis As At will use the System Date " &
        "and not the Journal Date.")
        Me.chkSerialLotNumbers.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.optItems)
        Me.GroupBox2.Controls.Add(Me.optCategory)
        Me.GroupBox2.Controls.Add(Me.txtSearchItems)
        Me.GroupBox2.Controls.Add(Me.optAcctSets)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.optAssets)
        Me.GroupBox2.Location = New System.Drawing.Point(341, 91)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(323, 72)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Items"
        '
        'optItems
        '
        Me.optItems.AutoSize = True
        Me.optItems.Location = New System.Drawing.Point(265, 19)
        Me.optItems.Name = "optItems"
        Me.optItems.Size = New System.Drawing.Size(52, 17)
        Me.optItems.TabIndex = 3
        Me.optItems.Text = "Items"
        Me.optItems.UseVisualStyleBackColor = True
        '
        'optCategory
        '
        Me.optCategory.AutoSize = True
        Me.optCategory.Location = New System.Drawing.Point(83, 19)
        Me.optCategory.Name = "optCategory"
        Me.optCategory.Size = New System.Drawing.Size(71, 17)
        Me.optCategory.TabIndex = 1
        Me.optCategory.Text = "Category"
        Me.optCategory.UseVisualStyleBackColor = True
        '
        'txtSearchItems
        '
        Me.txtSearchItems.Location = New System.Drawing.Point(64, 41)
        Me.txtSearchItems.Name = "txtSearchItems"
        Me.txtSearchItems.Size = New System.Drawing.Size(234, 22)
        Me.txtSearchItems.TabIndex = 4
        '
        'optAcctSets
        '
        Me.optAcctSets.AutoSize = True
        Me.optAcctSets.Location = New System.Drawing.Point(164, 19)
        Me.optAcctSets.Name = "optAcctSets"
        Me.optAcctSets.Size = New System.Drawing.Size(91, 17)
        Me.optAcctSets.TabIndex = 2
        Me.optAcctSets.Text = "Account Sets"
        Me.optAcctSets.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Search:"
        '
        'optAssets
        '
        Me.optAssets.AutoSize = True
        Me.optAssets.Location = New System.Drawing.Point(16, 19)
        Me.optAssets.Name = "optAssets"
        Me.optAssets.Size = New System.Drawing.Size(57, 17)
        Me.optAssets.TabIndex = 0
        Me.optAssets.Text = "Assets"
        Me.optAssets.UseVisualStyleBackColor = True
        '
        'cmdSelectAllItems
        '
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(469, 347)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllItems.TabIndex = 8
        Me.cmdSelectAllItems.Text = "Select All"
        Me.cmdSelectAllItems.UseVisualStyleBackColor = True
        '
        'chkInactiveItems
        '
        Me.chkInactiveItems.AutoSize = True
        Me.chkInactiveItems.Location = New System.Drawing.Point(341, 351)
        Me.chkInactiveItems.Name = "chkInactiveItems"
        Me.chkInactiveItems.Size = New System.Drawing.Size(106, 17)
        Me.chkInactiveItems.TabIndex = 7
        Me.chkInactiveItems.Text = "Include Inactive"
        Me.chkInactiveItems.UseVisualStyleBackColor = True
        '
        'lvwItems
        '
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwItems.HideSelection = False
        Me.lvwItems.Location = New System.Drawing.Point(341, 169)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(323, 172)
        Me.lvwItems.TabIndex = 6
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
        'lvwLocations
        '
        Me.lvwLocations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwLocations.FullRowSelect = True
        Me.lvwLocations.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwLocations.HideSelection = False
        Me.lvwLocations.Location = New System.Drawing.Point(12, 169)
        Me.lvwLocations.Name = "lvwLocations"
        Me.lvwLocations.Size = New System.Drawing.Size(323, 172)
        Me.lvwLocations.TabIndex = 2
        Me.lvwLocations.UseCompatibleStateImageBehavior = False
        Me.lvwLocations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Location"
        Me.ColumnHeader1.Width = 133
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Description"
        Me.ColumnHeader4.Width = 160
        '
        'cmdSelectAllLocations
        '
        Me.cmdSelectAllLocations.Location = New System.Drawing.Point(137, 347)
        Me.cmdSelectAllLocations.Name = "cmdSelectAllLocations"
        Me.cmdSelectAllLocations.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllLocations.TabIndex = 3
        Me.cmdSelectAllLocations.Text = "Select All"
        Me.cmdSelectAllLocations.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.optAll)
        Me.GroupBox1.Controls.Add(Me.optSelected)
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Controls.Add(Me.optSearch)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 91)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(323, 72)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter Locations"
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(90, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "All Locations"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(112, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(120, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected Locations"
        Me.optSelected.UseVisualStyleBackColor = True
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
        Me.optSearch.TabStop = True
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.optAllItems)
        Me.GroupBox4.Controls.Add(Me.chkSerialLotNumbers)
        Me.GroupBox4.Controls.Add(Me.optInactiveItems)
        Me.GroupBox4.Controls.Add(Me.optActiveItems)
        Me.GroupBox4.Location = New System.Drawing.Point(341, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(324, 73)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Item Display Options"
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Location = New System.Drawing.Point(164, 19)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(38, 17)
        Me.optAllItems.TabIndex = 2
        Me.optAllItems.TabStop = True
        Me.optAllItems.Text = "All"
        Me.optAllItems.UseVisualStyleBackColor = True
        '
        'optInactiveItems
        '
        Me.optInactiveItems.AutoSize = True
        Me.optInactiveItems.Location = New System.Drawing.Point(83, 19)
        Me.optInactiveItems.Name = "optInactiveItems"
        Me.optInactiveItems.Size = New System.Drawing.Size(64, 17)
        Me.optInactiveItems.TabIndex = 1
        Me.optInactiveItems.TabStop = True
        Me.optInactiveItems.Text = "Inactive"
        Me.optInactiveItems.UseVisualStyleBackColor = True
        '
        'optActiveItems
        '
        Me.optActiveItems.AutoSize = True
        Me.optActiveItems.Location = New System.Drawing.Point(16, 19)
        Me.optActiveItems.Name = "optActiveItems"
        Me.optActiveItems.Size = New System.Drawing.Size(55, 17)
        Me.optActiveItems.TabIndex = 0
        Me.optActiveItems.TabStop = True
        Me.optActiveItems.Text = "Active"
        Me.optActiveItems.UseVisualStyleBackColor = True
        '
        'frmRptInvSynLocSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(677, 417)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSelectAllLocations)
        Me.Controls.Add(Me.lvwLocations)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAllItems)
        Me.Controls.Add(Me.chkInactiveItems)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptInvSynLocSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory by Location"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents optAsAt As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optCategory As System.Windows.Forms.RadioButton
    Friend WithEvents optAcctSets As System.Windows.Forms.RadioButton
    Friend WithEvents optAssets As System.Windows.Forms.RadioButton
    Friend WithEvents optItems As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents chkInactiveItems As System.Windows.Forms.CheckBox
    Friend WithEvents lvwItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkSerialLotNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents lvwLocations As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllLocations As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchItems As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optInactiveItems As System.Windows.Forms.RadioButton
    Friend WithEvents optActiveItems As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
