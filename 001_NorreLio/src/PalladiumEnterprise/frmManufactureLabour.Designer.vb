Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManufactureLabour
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufactureLabour))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudFixedBreakdown = New System.Windows.Forms.NumericUpDown()
        Me.lblFixedBreakdown = New System.Windows.Forms.Label()
        Me.nudVariableHourly = New System.Windows.Forms.NumericUpDown()
        Me.lblVariableHourly = New System.Windows.Forms.Label()
        Me.nudFixedSetup = New System.Windows.Forms.NumericUpDown()
        Me.lblFixedSetup = New System.Windows.Forms.Label()
        Me.txtAcct = New System.Windows.Forms.TextBox()
        Me.txtAcctDesc = New System.Windows.Forms.TextBox()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdProfitCenter = New System.Windows.Forms.Button()
        Me.txtProfitCenter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudFixedBreakdown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVariableHourly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFixedSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(373, 246)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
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
        Me.chkInactive.Location = New System.Drawing.Point(12, 253)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 5
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(160, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(322, 22)
        Me.txtDesc.TabIndex = 1
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(160, 13)
        Me.txtCode.MaxLength = 20
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(168, 22)
        Me.txtCode.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(79, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 8
        Me.lblDesc.Text = "Description:"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(79, 16)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(37, 13)
        Me.lblCode.TabIndex = 7
        Me.lblCode.Text = "Code:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudFixedBreakdown)
        Me.GroupBox1.Controls.Add(Me.lblFixedBreakdown)
        Me.GroupBox1.Controls.Add(Me.nudVariableHourly)
        Me.GroupBox1.Controls.Add(Me.lblVariableHourly)
        Me.GroupBox1.Controls.Add(Me.nudFixedSetup)
        Me.GroupBox1.Controls.Add(Me.lblFixedSetup)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 121)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 113)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Rates"
        '
        'nudFixedBreakdown
        '
        Me.nudFixedBreakdown.DecimalPlaces = 2
        Me.nudFixedBreakdown.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudFixedBreakdown.Location = New System.Drawing.Point(148, 77)
        Me.nudFixedBreakdown.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudFixedBreakdown.Name = "nudFixedBreakdown"
        Me.nudFixedBreakdown.Size = New System.Drawing.Size(140, 22)
        Me.nudFixedBreakdown.TabIndex = 2
        Me.nudFixedBreakdown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFixedBreakdown.ThousandsSeparator = True
        '
        'lblFixedBreakdown
        '
        Me.lblFixedBreakdown.AutoSize = True
        Me.lblFixedBreakdown.Location = New System.Drawing.Point(23, 79)
        Me.lblFixedBreakdown.Name = "lblFixedBreakdown"
        Me.lblFixedBreakdown.Size = New System.Drawing.Size(99, 13)
        Me.lblFixedBreakdown.TabIndex = 5
        Me.lblFixedBreakdown.Text = "Fixed Breakdown:"
        '
        'nudVariableHourly
        '
        Me.nudVariableHourly.DecimalPlaces = 2
        Me.nudVariableHourly.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVariableHourly.Location = New System.Drawing.Point(148, 21)
        Me.nudVariableHourly.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVariableHourly.Name = "nudVariableHourly"
        Me.nudVariableHourly.Size = New System.Drawing.Size(140, 22)
        Me.nudVariableHourly.TabIndex = 0
        Me.nudVariableHourly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVariableHourly.ThousandsSeparator = True
        '
        'lblVariableHourly
        '
        Me.lblVariableHourly.AutoSize = True
        Me.lblVariableHourly.Location = New System.Drawing.Point(23, 23)
        Me.lblVariableHourly.Name = "lblVariableHourly"
        Me.lblVariableHourly.Size = New System.Drawing.Size(88, 13)
        Me.lblVariableHourly.TabIndex = 3
        Me.lblVariableHourly.Text = "Variable Hourly:"
        '
        'nudFixedSetup
        '
        Me.nudFixedSetup.DecimalPlaces = 2
        Me.nudFixedSetup.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudFixedSetup.Location = New System.Drawing.Point(148, 49)
        Me.nudFixedSetup.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudFixedSetup.Name = "nudFixedSetup"
        Me.nudFixedSetup.Size = New System.Drawing.Size(140, 22)
        Me.nudFixedSetup.TabIndex = 1
        Me.nudFixedSetup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFixedSetup.ThousandsSeparator = True
        '
        'lblFixedSetup
        '
        Me.lblFixedSetup.AutoSize = True
        Me.lblFixedSetup.Location = New System.Drawing.Point(23, 51)
        Me.lblFixedSetup.Name = "lblFixedSetup"
        Me.lblFixedSetup.Size = New System.Drawing.Size(70, 13)
        Me.lblFixedSetup.TabIndex = 4
        Me.lblFixedSetup.Text = "Fixed Setup:"
        '
        'txtAcct
        '
        Me.txtAcct.Location = New System.Drawing.Point(160, 67)
        Me.txtAcct.Name = "txtAcct"
        Me.txtAcct.ReadOnly = True
        Me.txtAcct.Size = New System.Drawing.Size(104, 22)
        Me.txtAcct.TabIndex = 10
        Me.txtAcct.TabStop = False
        '
        'txtAcctDesc
        '
        Me.txtAcctDesc.Location = New System.Drawing.Point(270, 67)
        Me.txtAcctDesc.Name = "txtAcctDesc"
        Me.txtAcctDesc.ReadOnly = True
        Me.txtAcctDesc.Size = New System.Drawing.Size(212, 22)
        Me.txtAcctDesc.TabIndex = 11
        Me.txtAcctDesc.TabStop = False
        '
        'cmdFind
        '
        Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"), System.Drawing.Image)
        Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind.Location = New System.Drawing.Point(488, 67)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(27, 20)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(79, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Recovery:"
        '
        'cmdProfitCenter
        '
        Me.cmdProfitCenter.Image = CType(resources.GetObject("cmdProfitCenter.Image"), System.Drawing.Image)
        Me.cmdProfitCenter.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProfitCenter.Location = New System.Drawing.Point(488, 95)
        Me.cmdProfitCenter.Name = "cmdProfitCenter"
        Me.cmdProfitCenter.Size = New System.Drawing.Size(27, 21)
        Me.cmdProfitCenter.TabIndex = 3
        Me.cmdProfitCenter.UseVisualStyleBackColor = True
        '
        'txtProfitCenter
        '
        Me.txtProfitCenter.Location = New System.Drawing.Point(160, 95)
        Me.txtProfitCenter.Name = "txtProfitCenter"
        Me.txtProfitCenter.ReadOnly = True
        Me.txtProfitCenter.Size = New System.Drawing.Size(322, 22)
        Me.txtProfitCenter.TabIndex = 13
        Me.txtProfitCenter.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Profit Center:"
        '
        'frmManufactureLabour
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(531, 287)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdProfitCenter)
        Me.Controls.Add(Me.txtProfitCenter)
        Me.Controls.Add(Me.txtAcct)
        Me.Controls.Add(Me.txtAcctDesc)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManufactureLabour"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Labour"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudFixedBreakdown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVariableHourly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFixedSetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudFixedBreakdown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFixedBreakdown As System.Windows.Forms.Label
    Friend WithEvents nudVariableHourly As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVariableHourly As System.Windows.Forms.Label
    Friend WithEvents nudFixedSetup As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFixedSetup As System.Windows.Forms.Label
    Friend WithEvents txtAcct As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdProfitCenter As System.Windows.Forms.Button
    Friend WithEvents txtProfitCenter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
End Namespace
