Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptManProdVarianceSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptManProdVarianceSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optSelectedJobs = New System.Windows.Forms.RadioButton()
        Me.optAllJobs = New System.Windows.Forms.RadioButton()
        Me.txtSearchJobs = New System.Windows.Forms.TextBox()
        Me.optSearchJobs = New System.Windows.Forms.RadioButton()
        Me.lvwJobs = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllJobs = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(299, 345)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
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
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(433, 43)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(54, 14)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(149, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Start:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(217, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Finish:"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(264, 14)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(149, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optSelectedJobs)
        Me.GroupBox4.Controls.Add(Me.optAllJobs)
        Me.GroupBox4.Controls.Add(Me.txtSearchJobs)
        Me.GroupBox4.Controls.Add(Me.optSearchJobs)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 55)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(433, 67)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter Jobs"
        '
        'optSelectedJobs
        '
        Me.optSelectedJobs.AutoSize = True
        Me.optSelectedJobs.Location = New System.Drawing.Point(109, 16)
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
        Me.txtSearchJobs.Size = New System.Drawing.Size(258, 22)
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
        Me.lvwJobs.Location = New System.Drawing.Point(12, 128)
        Me.lvwJobs.Name = "lvwJobs"
        Me.lvwJobs.Size = New System.Drawing.Size(433, 204)
        Me.lvwJobs.TabIndex = 2
        Me.lvwJobs.UseCompatibleStateImageBehavior = False
        Me.lvwJobs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Number"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Name"
        Me.ColumnHeader6.Width = 220
        '
        'cmdSelectAllJobs
        '
        Me.cmdSelectAllJobs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAllJobs.Location = New System.Drawing.Point(12, 348)
        Me.cmdSelectAllJobs.Name = "cmdSelectAllJobs"
        Me.cmdSelectAllJobs.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllJobs.TabIndex = 3
        Me.cmdSelectAllJobs.Text = "Select All"
        Me.cmdSelectAllJobs.UseVisualStyleBackColor = True
        '
        'frmRptManProdVarianceSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(457, 386)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lvwJobs)
        Me.Controls.Add(Me.cmdSelectAllJobs)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptManProdVarianceSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Variance"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedJobs As System.Windows.Forms.RadioButton
    Friend WithEvents optAllJobs As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchJobs As System.Windows.Forms.TextBox
    Friend WithEvents optSearchJobs As System.Windows.Forms.RadioButton
    Friend WithEvents lvwJobs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllJobs As System.Windows.Forms.Button
End Class
End Namespace
