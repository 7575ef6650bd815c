Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptInvAgedSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptInvAgedSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtpAsAt = New System.Windows.Forms.DateTimePicker()
        Me.optAsAt = New System.Windows.Forms.RadioButton()
        Me.optCurrent = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbxDaysOverdue = New System.Windows.Forms.GroupBox()
        Me.dtpPeriod4 = New System.Windows.Forms.DateTimePicker()
        Me.dtpPeriod3 = New System.Windows.Forms.DateTimePicker()
        Me.dtpPeriod2 = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpPeriod1 = New System.Windows.Forms.DateTimePicker()
        Me.nudP4 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudP1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudP2 = New System.Windows.Forms.NumericUpDown()
        Me.nudP3 = New System.Windows.Forms.NumericUpDown()
        Me.chkUseCalAge = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllLocations = New System.Windows.Forms.Button()
        Me.lvwLocations = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbxDaysOverdue.SuspendLayout()
        CType(Me.nudP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(548, 298)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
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
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 305)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(136, 17)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Include Inactive Items"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.dtpAsAt)
        Me.GroupBox3.Controls.Add(Me.optAsAt)
        Me.GroupBox3.Controls.Add(Me.optCurrent)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(345, 75)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Date Range"
        '
        'dtpAsAt
        '
        Me.dtpAsAt.Location = New System.Drawing.Point(107, 41)
        Me.dtpAsAt.Name = "dtpAsAt"
        Me.dtpAsAt.Size = New System.Drawing.Size(150, 22)
        Me.dtpAsAt.TabIndex = 2
        Me.dtpAsAt.Value = New Date(2009, 3, 15, 0, 0, 0, 0)
        '
        'optAsAt
        '
        Me.optAsAt.AutoSize = True
        Me.optAsAt.Location = New System.Drawing.Point(20, 42)
        Me.optAsAt.Name = "optAsAt"
        Me.optAsAt.Size = New System.Drawing.Size(84, 17)
        Me.optAsAt.TabIndex = 1
        Me.optAsAt.TabStop = True
        Me.optAsAt.Text = "Aged As At:"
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
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.gbxDaysOverdue)
        Me.GroupBox1.Controls.Add(Me.chkUseCalAge)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(345, 189)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Aging Periods"
        '
        'gbxDaysOverdue
        '
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod4)
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod3)
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod2)
        Me.gbxDaysOverdue.Controls.Add(Me.Label4)
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod1)
        Me.gbxDaysOverdue.Controls.Add(Me.nudP4)
        Me.gbxDaysOverdue.Controls.Add(Me.Label1)
        Me.gbxDaysOverdue.Controls.Add(Me.Label3)
        Me.gbxDaysOverdue.Controls.Add(Me.nudP1)
        Me.gbxDaysOverdue.Controls.Add(Me.Label2)
        Me.gbxDaysOverdue.Controls.Add(Me.nudP2)
        Me.gbxDaysOverdue.Controls.Add(Me.nudP3)
        Me.gbxDaysOverdue.Location = New System.Drawing.Point(11, 47)
        Me.gbxDaysOverdue.Name = "gbxDaysOverdue"
        Me.gbxDaysOverdue.Size = New System.Drawing.Size(325, 134)
        Me.gbxDaysOverdue.TabIndex = 9
        Me.gbxDaysOverdue.TabStop = False
        Me.gbxDaysOverdue.Text = "Set Aging Periods"
        '
        'dtpPeriod4
        '
        Me.dtpPeriod4.Location = New System.Drawing.Point(144, 103)
        Me.dtpPeriod4.Name = "dtpPeriod4"
        Me.dtpPeriod4.Size = New System.Drawing.Size(170, 22)
        Me.dtpPeriod4.TabIndex = 8
        Me.dtpPeriod4.Value = New Date(2009, 3, 15, 0, 0, 0, 0)
        '
        'dtpPeriod3
        '
        Me.dtpPeriod3.Location = New System.Drawing.Point(144, 77)
        Me.dtpPeriod3.Name = "dtpPeriod3"
        Me.dtpPeriod3.Size = New System.Drawing.Size(170, 22)
        Me.dtpPeriod3.TabIndex = 5
        Me.dtpPeriod3.Value = New Date(2009, 3, 15, 0, 0, 0, 0)
        '
        'dtpPeriod2
        '
        Me.dtpPeriod2.Location = New System.Drawing.Point(144, 51)
        Me.dtpPeriod2.Name = "dtpPeriod2"
        Me.dtpPeriod2.Size = New System.Drawing.Size(170, 22)
        Me.dtpPeriod2.TabIndex = 3
        Me.dtpPeriod2.Value = New Date(2009, 3, 15, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Period 4:"
        '
        'dtpPeriod1
        '
        Me.dtpPeriod1.Location = New System.Drawing.Point(144, 25)
        Me.dtpPeriod1.Name = "dtpPeriod1"
        Me.dtpPeriod1.Size = New System.Drawing.Size(170, 22)
        Me.dtpPeriod1.TabIndex = 1
        Me.dtpPeriod1.Value = New Date(2009, 3, 15, 0, 0, 0, 0)
        '
        'nudP4
        '
        Me.nudP4.Location = New System.Drawing.Point(64, 103)
        Me.nudP4.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudP4.Name = "nudP4"
        Me.nudP4.Size = New System.Drawing.Size(70, 22)
        Me.nudP4.TabIndex = 6
        Me.nudP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Period 1:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Period 3:"
        '
        'nudP1
        '
        Me.nudP1.Location = New System.Drawing.Point(64, 25)
        Me.nudP1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudP1.Name = "nudP1"
        Me.nudP1.Size = New System.Drawing.Size(70, 22)
        Me.nudP1.TabIndex = 0
        Me.nudP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Period 2:"
        '
        'nudP2
        '
        Me.nudP2.Location = New System.Drawing.Point(64, 51)
        Me.nudP2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudP2.Name = "nudP2"
        Me.nudP2.Size = New System.Drawing.Size(70, 22)
        Me.nudP2.TabIndex = 1
        Me.nudP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudP3
        '
        Me.nudP3.Location = New System.Drawing.Point(64, 77)
        Me.nudP3.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudP3.Name = "nudP3"
        Me.nudP3.Size = New System.Drawing.Size(70, 22)
        Me.nudP3.TabIndex = 2
        Me.nudP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkUseCalAge
        '
        Me.chkUseCalAge.AutoSize = True
        Me.chkUseCalAge.Location = New System.Drawing.Point(11, 23)
        Me.chkUseCalAge.Name = "chkUseCalAge"
        Me.chkUseCalAge.Size = New System.Drawing.Size(128, 17)
        Me.chkUseCalAge.TabIndex = 8
        Me.chkUseCalAge.Text = "Use Calendar Aging"
        Me.chkUseCalAge.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.optAll)
        Me.GroupBox4.Controls.Add(Me.optSelected)
        Me.GroupBox4.Controls.Add(Me.txtSearch)
        Me.GroupBox4.Controls.Add(Me.optSearch)
        Me.GroupBox4.Location = New System.Drawing.Point(366, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(323, 75)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter Locations"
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
        'cmdSelectAllLocations
        '
        Me.cmdSelectAllLocations.Location = New System.Drawing.Point(366, 287)
        Me.cmdSelectAllLocations.Name = "cmdSelectAllLocations"
        Me.cmdSelectAllLocations.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllLocations.TabIndex = 7
        Me.cmdSelectAllLocations.Text = "Select All"
        Me.cmdSelectAllLocations.UseVisualStyleBackColor = True
        '
        'lvwLocations
        '
        Me.lvwLocations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwLocations.FullRowSelect = True
        Me.lvwLocations.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwLocations.HideSelection = False
        Me.lvwLocations.Location = New System.Drawing.Point(366, 93)
        Me.lvwLocations.Name = "lvwLocations"
        Me.lvwLocations.Size = New System.Drawing.Size(323, 189)
        Me.lvwLocations.TabIndex = 6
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
        'frmRptInvAgedSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(703, 339)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdSelectAllLocations)
        Me.Controls.Add(Me.lvwLocations)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptInvAgedSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory Aged"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxDaysOverdue.ResumeLayout(False)
        Me.gbxDaysOverdue.PerformLayout()
        CType(Me.nudP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents optAsAt As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudP3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudP2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudP1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudP4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAllLocations As System.Windows.Forms.Button
    Friend WithEvents lvwLocations As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkUseCalAge As System.Windows.Forms.CheckBox
    Friend WithEvents gbxDaysOverdue As System.Windows.Forms.GroupBox
    Friend WithEvents dtpPeriod3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPeriod2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPeriod1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPeriod4 As System.Windows.Forms.DateTimePicker
End Class
End Namespace
