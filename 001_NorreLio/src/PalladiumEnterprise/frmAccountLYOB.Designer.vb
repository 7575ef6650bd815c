Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountLYOB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountLYOB))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.nudOpenBalance = New System.Windows.Forms.NumericUpDown()
        Me.lblOpenBalance = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudOpenBalanceF = New System.Windows.Forms.NumericUpDown()
        Me.lblOpenBalanceF = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudOpenBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpenBalanceF, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(186, 145)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'nudOpenBalance
        '
        Me.nudOpenBalance.DecimalPlaces = 2
        Me.nudOpenBalance.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudOpenBalance.Location = New System.Drawing.Point(161, 12)
        Me.nudOpenBalance.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudOpenBalance.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudOpenBalance.Name = "nudOpenBalance"
        Me.nudOpenBalance.Size = New System.Drawing.Size(163, 26)
        Me.nudOpenBalance.TabIndex = 0
        Me.nudOpenBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOpenBalance.ThousandsSeparator = True
        '
        'lblOpenBalance
        '
        Me.lblOpenBalance.AutoSize = True
        Me.lblOpenBalance.Location = New System.Drawing.Point(14, 14)
        Me.lblOpenBalance.Name = "lblOpenBalance"
        Me.lblOpenBalance.Size = New System.Drawing.Size(160, 19)
        Me.lblOpenBalance.TabIndex = 4
        Me.lblOpenBalance.Text = "Opening Balance in (***):"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(14, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 56)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'nudOpenBalanceF
        '
        Me.nudOpenBalanceF.DecimalPlaces = 2
        Me.nudOpenBalanceF.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudOpenBalanceF.Location = New System.Drawing.Point(161, 38)
        Me.nudOpenBalanceF.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudOpenBalanceF.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudOpenBalanceF.Name = "nudOpenBalanceF"
        Me.nudOpenBalanceF.Size = New System.Drawing.Size(163, 26)
        Me.nudOpenBalanceF.TabIndex = 1
        Me.nudOpenBalanceF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOpenBalanceF.ThousandsSeparator = True
        '
        'lblOpenBalanceF
        '
        Me.lblOpenBalanceF.AutoSize = True
        Me.lblOpenBalanceF.Location = New System.Drawing.Point(14, 40)
        Me.lblOpenBalanceF.Name = "lblOpenBalanceF"
        Me.lblOpenBalanceF.Size = New System.Drawing.Size(160, 19)
        Me.lblOpenBalanceF.TabIndex = 5
        Me.lblOpenBalanceF.Text = "Opening Balance in (***):"
        '
        'frmAccountLYOB
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(344, 186)
        Me.Controls.Add(Me.nudOpenBalanceF)
        Me.Controls.Add(Me.lblOpenBalanceF)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudOpenBalance)
        Me.Controls.Add(Me.lblOpenBalance)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountLYOB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account Open Balance"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nudOpenBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpenBalanceF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents nudOpenBalance As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOpenBalance As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudOpenBalanceF As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOpenBalanceF As System.Windows.Forms.Label

End Class
End Namespace
