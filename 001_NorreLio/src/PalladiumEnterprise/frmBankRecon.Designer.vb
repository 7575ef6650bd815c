Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankRecon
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStatement = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudStatement = New System.Windows.Forms.NumericUpDown()
        Me.flxRecon = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudCleared = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudDifference = New System.Windows.Forms.NumericUpDown()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.nudStatement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxRecon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCleared, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDifference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Account:"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(110, 12)
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(100, 20)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.TabIndex = 1
        '
        'cmdFind1
        '
        Me.cmdFind1.Location = New System.Drawing.Point(214, 11)
        Me.cmdFind1.Size = New System.Drawing.Size(26, 22)
        Me.cmdFind1.Text = "..."
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.TabIndex = 2
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(246, 12)
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(260, 20)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Text = "Statement Date:"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 4
        '
        'dtpStatement
        '
        Me.dtpStatement.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStatement.Location = New System.Drawing.Point(110, 40)
        Me.dtpStatement.Size = New System.Drawing.Size(100, 20)
        Me.dtpStatement.Name = "dtpStatement"
        Me.dtpStatement.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(246, 43)
        Me.Label3.Text = "Statement Balance:"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        '
        'nudStatement
        '
        Me.nudStatement.DecimalPlaces = 2
        Me.nudStatement.Location = New System.Drawing.Point(360, 40)
        Me.nudStatement.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudStatement.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudStatement.Size = New System.Drawing.Size(146, 20)
        Me.nudStatement.ThousandsSeparator = True
        Me.nudStatement.Name = "nudStatement"
        Me.nudStatement.TabIndex = 7
        '
        'flxRecon
        '
        Me.flxRecon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxRecon.Cols.Count = 9
        Me.flxRecon.Cols.Fixed = 0
        Me.flxRecon.ExtendLastCol = True
        Me.flxRecon.Location = New System.Drawing.Point(12, 70)
        Me.flxRecon.Rows.Count = 1
        Me.flxRecon.Size = New System.Drawing.Size(760, 380)
        Me.flxRecon.Name = "flxRecon"
        Me.flxRecon.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 463)
        Me.Label4.Text = "Cleared Balance:"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 9
        '
        'nudCleared
        '
        Me.nudCleared.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudCleared.DecimalPlaces = 2
        Me.nudCleared.Enabled = False
        Me.nudCleared.Location = New System.Drawing.Point(110, 460)
        Me.nudCleared.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudCleared.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudCleared.Size = New System.Drawing.Size(130, 20)
        Me.nudCleared.ThousandsSeparator = True
        Me.nudCleared.Name = "nudCleared"
        Me.nudCleared.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(246, 463)
        Me.Label5.Text = "Difference:"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 11
        '
        'nudDifference
        '
        Me.nudDifference.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudDifference.DecimalPlaces = 2
        Me.nudDifference.Enabled = False
        Me.nudDifference.Location = New System.Drawing.Point(320, 460)
        Me.nudDifference.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudDifference.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudDifference.Size = New System.Drawing.Size(130, 20)
        Me.nudDifference.ThousandsSeparator = True
        Me.nudDifference.Name = "nudDifference"
        Me.nudDifference.TabIndex = 12
        '
        'btnRecord
        '
        Me.btnRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecord.Location = New System.Drawing.Point(616, 458)
        Me.btnRecord.Size = New System.Drawing.Size(75, 23)
        Me.btnRecord.Text = "&Record"
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.TabIndex = 13
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(697, 458)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "&Close"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 14
        '
        'frmBankRecon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 492)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAcct1)
        Me.Controls.Add(Me.cmdFind1)
        Me.Controls.Add(Me.txtDesc1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpStatement)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudStatement)
        Me.Controls.Add(Me.flxRecon)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudCleared)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudDifference)
        Me.Controls.Add(Me.btnRecord)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmBankRecon"
        Me.Text = "Bank Reconciliation"
        CType(Me.nudStatement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxRecon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCleared, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDifference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStatement As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudStatement As System.Windows.Forms.NumericUpDown
    Friend WithEvents flxRecon As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudCleared As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudDifference As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRecord As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
End Namespace
