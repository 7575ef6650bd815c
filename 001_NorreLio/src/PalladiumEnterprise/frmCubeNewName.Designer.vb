Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCubeNewName
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblCubeName = New System.Windows.Forms.Label()
        Me.txtCubeName = New System.Windows.Forms.TextBox()
        Me.rdbCustomView = New System.Windows.Forms.RadioButton()
        Me.rdbStandardView = New System.Windows.Forms.RadioButton()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCubeName
        '
        Me.lblCubeName.AutoSize = True
        Me.lblCubeName.Location = New System.Drawing.Point(12, 15)
        Me.lblCubeName.Name = "lblCubeName"
        Me.lblCubeName.Size = New System.Drawing.Size(63, 13)
        Me.lblCubeName.TabIndex = 0
        Me.lblCubeName.Text = "View Name:"
        '
        'txtCubeName
        '
        Me.txtCubeName.Location = New System.Drawing.Point(90, 12)
        Me.txtCubeName.MaxLength = 100
        Me.txtCubeName.Name = "txtCubeName"
        Me.txtCubeName.Size = New System.Drawing.Size(220, 20)
        Me.txtCubeName.TabIndex = 1
        '
        'rdbCustomView
        '
        Me.rdbCustomView.AutoSize = True
        Me.rdbCustomView.Checked = True
        Me.rdbCustomView.Location = New System.Drawing.Point(90, 40)
        Me.rdbCustomView.Name = "rdbCustomView"
        Me.rdbCustomView.Size = New System.Drawing.Size(86, 17)
        Me.rdbCustomView.TabIndex = 2
        Me.rdbCustomView.TabStop = True
        Me.rdbCustomView.Text = "Custom View"
        '
        'rdbStandardView
        '
        Me.rdbStandardView.AutoSize = True
        Me.rdbStandardView.Location = New System.Drawing.Point(200, 40)
        Me.rdbStandardView.Name = "rdbStandardView"
        Me.rdbStandardView.Size = New System.Drawing.Size(94, 17)
        Me.rdbStandardView.TabIndex = 3
        Me.rdbStandardView.Text = "Standard View"
        '
        'OK_Button
        '
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(154, 70)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(235, 70)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmCubeNewName
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(322, 105)
        Me.Controls.Add(Me.lblCubeName)
        Me.Controls.Add(Me.txtCubeName)
        Me.Controls.Add(Me.rdbCustomView)
        Me.Controls.Add(Me.rdbStandardView)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCubeNewName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save View As"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCubeName As System.Windows.Forms.Label
    Friend WithEvents txtCubeName As System.Windows.Forms.TextBox
    Friend WithEvents rdbCustomView As System.Windows.Forms.RadioButton
    Friend WithEvents rdbStandardView As System.Windows.Forms.RadioButton
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
