Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCustProfitabilitySet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCustProfitabilitySet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbSPLevel = New System.Windows.Forms.GroupBox()
        Me.chkSalesPerson = New System.Windows.Forms.CheckBox()
        Me.optSPLineLevel = New System.Windows.Forms.RadioButton()
        Me.optSPDocLevel = New System.Windows.Forms.RadioButton()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbSPLevel.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(268, 309)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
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
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(239, 19)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Finish:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(57, 19)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Start:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 55)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date Range"
        '
        'gbSPLevel
        '
        Me.gbSPLevel.Controls.Add(Me.chkSalesPerson)
        Me.gbSPLevel.Controls.Add(Me.optSPLineLevel)
        Me.gbSPLevel.Controls.Add(Me.optSPDocLevel)
        Me.gbSPLevel.Location = New System.Drawing.Point(12, 73)
        Me.gbSPLevel.Name = "gbSPLevel"
        Me.gbSPLevel.Size = New System.Drawing.Size(397, 46)
        Me.gbSPLevel.TabIndex = 1
        Me.gbSPLevel.TabStop = False
        Me.gbSPLevel.Text = "Sales Persons Level"
        '
        'chkSalesPerson
        '
        Me.chkSalesPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSalesPerson.AutoSize = True
        Me.chkSalesPerson.Location = New System.Drawing.Point(229, 20)
        Me.chkSalesPerson.Name = "chkSalesPerson"
        Me.chkSalesPerson.Size = New System.Drawing.Size(141, 17)
        Me.chkSalesPerson.TabIndex = 2
        Me.chkSalesPerson.Text = "Group by Sales Person"
        Me.chkSalesPerson.UseVisualStyleBackColor = True
        '
        'optSPLineLevel
        '
        Me.optSPLineLevel.AutoSize = True
        Me.optSPLineLevel.Location = New System.Drawing.Point(140, 19)
        Me.optSPLineLevel.Name = "optSPLineLevel"
        Me.optSPLineLevel.Size = New System.Drawing.Size(74, 17)
        Me.optSPLineLevel.TabIndex = 1
        Me.optSPLineLevel.Text = "Line Level"
        Me.optSPLineLevel.UseVisualStyleBackColor = True
        '
        'optSPDocLevel
        '
        Me.optSPDocLevel.AutoSize = True
        Me.optSPDocLevel.Location = New System.Drawing.Point(16, 19)
        Me.optSPDocLevel.Name = "optSPDocLevel"
        Me.optSPDocLevel.Size = New System.Drawing.Size(106, 17)
        Me.optSPDocLevel.TabIndex = 0
        Me.optSPDocLevel.Text = "Document Level"
        Me.optSPDocLevel.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(12, 125)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(397, 172)
        Me.lvwNames.TabIndex = 2
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 319
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 316)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(156, 312)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 4
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'frmRptCustProfitabilitySet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(426, 350)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.gbSPLevel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCustProfitabilitySet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer Profitability"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbSPLevel.ResumeLayout(False)
        Me.gbSPLevel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbSPLevel As System.Windows.Forms.GroupBox
    Friend WithEvents chkSalesPerson As System.Windows.Forms.CheckBox
    Friend WithEvents optSPLineLevel As System.Windows.Forms.RadioButton
    Friend WithEvents optSPDocLevel As System.Windows.Forms.RadioButton
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
End Class
End Namespace
