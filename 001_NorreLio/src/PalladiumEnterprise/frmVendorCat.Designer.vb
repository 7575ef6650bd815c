Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendorCat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVendorCat))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpgSecurity = New System.Windows.Forms.TabPage()
        Me.cmdSecRemoveAll = New System.Windows.Forms.Button()
        Me.cmdSecRemove = New System.Windows.Forms.Button()
        Me.cmdSecAddAll = New System.Windows.Forms.Button()
        Me.cmdSecAdd = New System.Windows.Forms.Button()
        Me.lblAllowed = New System.Windows.Forms.Label()
        Me.lstAllowed = New System.Windows.Forms.ListBox()
        Me.lblNoAccess = New System.Windows.Forms.Label()
        Me.lstNoAccess = New System.Windows.Forms.ListBox()
        Me.chkEnableSecurity = New System.Windows.Forms.CheckBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSecurity.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpgSecurity)
        Me.TabControl1.Location = New System.Drawing.Point(7, 61)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(21, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(601, 307)
        Me.TabControl1.TabIndex = 2
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(593, 281)
        Me.tpgTrends.TabIndex = 0
        Me.tpgTrends.Text = "Trends"
        Me.tpgTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(587, 275)
        Me.C1Chart1.TabIndex = 0
        '
        'tpgSecurity
        '
        Me.tpgSecurity.Controls.Add(Me.cmdSecRemoveAll)
        Me.tpgSecurity.Controls.Add(Me.cmdSecRemove)
        Me.tpgSecurity.Controls.Add(Me.cmdSecAddAll)
        Me.tpgSecurity.Controls.Add(Me.cmdSecAdd)
        Me.tpgSecurity.Controls.Add(Me.lblAllowed)
        Me.tpgSecurity.Controls.Add(Me.lstAllowed)
        Me.tpgSecurity.Controls.Add(Me.lblNoAccess)
        Me.tpgSecurity.Controls.Add(Me.lstNoAccess)
        Me.tpgSecurity.Controls.Add(Me.chkEnableSecurity)
        Me.tpgSecurity.Location = New System.Drawing.Point(4, 22)
        Me.tpgSecurity.Name = "tpgSecurity"
        Me.tpgSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSecurity.Size = New System.Drawing.Size(593, 281)
        Me.tpgSecurity.TabIndex = 13
        Me.tpgSecurity.Text = "Security"
        Me.tpgSecurity.UseVisualStyleBackColor = True
        '
        'cmdSecRemoveAll
        '
        Me.cmdSecRemoveAll.Enabled = False
        Me.cmdSecRemoveAll.Location = New System.Drawing.Point(202, 175)
        Me.cmdSecRemoveAll.Name = "cmdSecRemoveAll"
        Me.cmdSecRemoveAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecRemoveAll.TabIndex = 14
        Me.cmdSecRemoveAll.Text = "<<--Remove All"
        Me.cmdSecRemoveAll.UseVisualStyleBackColor = True
        '
        'cmdSecRemove
        '
        Me.cmdSecRemove.Enabled = False
        Me.cmdSecRemove.Location = New System.Drawing.Point(202, 146)
        Me.cmdSecRemove.Name = "cmdSecRemove"
        Me.cmdSecRemove.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecRemove.TabIndex = 13
        Me.cmdSecRemove.Text = "<-- Remove"
        Me.cmdSecRemove.UseVisualStyleBackColor = True
        '
        'cmdSecAddAll
        '
        Me.cmdSecAddAll.Enabled = False
        Me.cmdSecAddAll.Location = New System.Drawing.Point(202, 108)
        Me.cmdSecAddAll.Name = "cmdSecAddAll"
        Me.cmdSecAddAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecAddAll.TabIndex = 12
        Me.cmdSecAddAll.Text = "Add All-->>"
        Me.cmdSecAddAll.UseVisualStyleBackColor = True
        '
        'cmdSecAdd
        '
        Me.cmdSecAdd.Enabled = False
        Me.cmdSecAdd.Location = New System.Drawing.Point(202, 80)
        Me.cmdSecAdd.Name = "cmdSecAdd"
        Me.cmdSecAdd.Size = New System.Drawing.Size(100, 23)
        Me.cmdSecAdd.TabIndex = 11
        Me.cmdSecAdd.Text = "Add -->"
        Me.cmdSecAdd.UseVisualStyleBackColor = True
        '
        'lblAllowed
        '
        Me.lblAllowed.AutoSize = True
        Me.lblAllowed.Enabled = False
        Me.lblAllowed.Location = New System.Drawing.Point(311, 46)
        Me.lblAllowed.Name = "lblAllowed"
        Me.lblAllowed.Size = New System.Drawing.Size(134, 13)
        Me.lblAllowed.TabIndex = 17
        Me.lblAllowed.Text = "Allowed to Use Category"
        '
        'lstAllowed
        '
        Me.lstAllowed.BackColor = System.Drawing.Color.White
        Me.lstAllowed.Enabled = False
        Me.lstAllowed.FormattingEnabled = True
        Me.lstAllowed.Location = New System.Drawing.Point(314, 62)
        Me.lstAllowed.Name = "lstAllowed"
        Me.lstAllowed.Size = New System.Drawing.Size(177, 160)
        Me.lstAllowed.Sorted = True
        Me.lstAllowed.TabIndex = 15
        '
        'lblNoAccess
        '
        Me.lblNoAccess.AutoSize = True
        Me.lblNoAccess.Enabled = False
        Me.lblNoAccess.Location = New System.Drawing.Point(11, 46)
        Me.lblNoAccess.Name = "lblNoAccess"
        Me.lblNoAccess.Size = New System.Drawing.Size(58, 13)
        Me.lblNoAccess.TabIndex = 16
        Me.lblNoAccess.Text = "No Access"
        '
        'lstNoAccess
        '
        Me.lstNoAccess.BackColor = System.Drawing.Color.White
        Me.lstNoAccess.Enabled = False
        Me.lstNoAccess.FormattingEnabled = True
        Me.lstNoAccess.Location = New System.Drawing.Point(14, 62)
        Me.lstNoAccess.Name = "lstNoAccess"
        Me.lstNoAccess.Size = New System.Drawing.Size(177, 160)
        Me.lstNoAccess.Sorted = True
        Me.lstNoAccess.TabIndex = 10
        '
        'chkEnableSecurity
        '
        Me.chkEnableSecurity.AutoSize = True
        Me.chkEnableSecurity.Location = New System.Drawing.Point(14, 20)
        Me.chkEnableSecurity.Name = "chkEnableSecurity"
        Me.chkEnableSecurity.Size = New System.Drawing.Size(153, 17)
        Me.chkEnableSecurity.TabIndex = 9
        Me.chkEnableSecurity.Text = "Enable Category Security"
        Me.chkEnableSecurity.UseVisualStyleBackColor = True
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(7, 374)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(150, 35)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 22)
        Me.txtDesc.TabIndex = 1
        '
        'txtItem
        '
        Me.txtItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItem.Location = New System.Drawing.Point(150, 8)
        Me.txtItem.MaxLength = 20
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(154, 22)
        Me.txtItem.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(74, 38)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 25
        Me.lblDesc.Text = "Description:"
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(74, 11)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(56, 13)
        Me.lblItem.TabIndex = 24
        Me.lblItem.Text = "Category:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(462, 375)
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
        'frmVendorCat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(615, 411)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVendorCat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Vend# Category"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSecurity.ResumeLayout(False)
        Me.tpgSecurity.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tpgSecurity As System.Windows.Forms.TabPage
    Friend WithEvents cmdSecRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdSecRemove As System.Windows.Forms.Button
    Friend WithEvents cmdSecAddAll As System.Windows.Forms.Button
    Friend WithEvents cmdSecAdd As System.Windows.Forms.Button
    Friend WithEvents lblAllowed As System.Windows.Forms.Label
    Friend WithEvents lstAllowed As System.Windows.Forms.ListBox
    Friend WithEvents lblNoAccess As System.Windows.Forms.Label
    Friend WithEvents lstNoAccess As System.Windows.Forms.ListBox
    Friend WithEvents chkEnableSecurity As System.Windows.Forms.CheckBox
End Class
End Namespace
