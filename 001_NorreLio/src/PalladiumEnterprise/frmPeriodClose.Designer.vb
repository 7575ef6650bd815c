Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeriodClose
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeriodClose))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpClosedTo = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpNewClose = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpNewEarliestTrans = New System.Windows.Forms.DateTimePicker()
        Me.dteCurrentEarlyTran = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(244, 275)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(97, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "Close Period"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(347, 275)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(9, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Warning: This action is Irreversible"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 24)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Perform Period Close"
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label23.Location = New System.Drawing.Point(9, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(405, 84)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = resources.GetString("Label23.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(237, 19)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "All Periods Closed Up To && Including:"
        '
        'dtpClosedTo
        '
        Me.dtpClosedTo.Enabled = False
        Me.dtpClosedTo.Location = New System.Drawing.Point(214, 150)
        Me.dtpClosedTo.Name = "dtpClosedTo"
        Me.dtpClosedTo.Size = New System.Drawing.Size(200, 26)
        Me.dtpClosedTo.TabIndex = 0
        Me.dtpClosedTo.TabStop = False
        Me.dtpClosedTo.Value = New Date(2008, 3, 24, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 179)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(210, 19)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Close Periods Up To && Including:"
        '
        'dtpNewClose
        '
        Me.dtpNewClose.Location = New System.Drawing.Point(214, 176)
        Me.dtpNewClose.Name = "dtpNewClose"
        Me.dtpNewClose.Size = New System.Drawing.Size(200, 26)
        Me.dtpNewClose.TabIndex = 1
        Me.dtpNewClose.Value = New Date(2008, 3, 24, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(193, 19)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "New Earliest Transaction Date:"
        '
        'dtpNewEarliestTrans
        '
        Me.dtpNewEarliestTrans.Location = New System.Drawing.Point(214, 238)
        Me.dtpNewEarliestTrans.Name = "dtpNewEarliestTrans"
        Me.dtpNewEarliestTrans.Size = New System.Drawing.Size(200, 26)
        Me.dtpNewEarliestTrans.TabIndex = 3
        Me.dtpNewEarliestTrans.Value = New Date(2000, 3, 24, 0, 0, 0, 0)
        '
        'dteCurrentEarlyTran
        '
        Me.dteCurrentEarlyTran.Enabled = False
        Me.dteCurrentEarlyTran.Location = New System.Drawing.Point(214, 212)
        Me.dteCurrentEarlyTran.Name = "dteCurrentEarlyTran"
        Me.dteCurrentEarlyTran.Size = New System.Drawing.Size(200, 26)
        Me.dteCurrentEarlyTran.TabIndex = 2
        Me.dteCurrentEarlyTran.TabStop = False
        Me.dteCurrentEarlyTran.Value = New Date(2000, 3, 24, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(213, 19)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Current Earliest Transaction Date:"
        '
        'frmPeriodClose
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(426, 310)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.dteCurrentEarlyTran)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtpNewEarliestTrans)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtpNewClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpClosedTo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPeriodClose"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Close Period"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpClosedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpNewClose As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpNewEarliestTrans As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteCurrentEarlyTran As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
End Namespace
