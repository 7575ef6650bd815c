Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
        Me.lblRelease = New System.Windows.Forms.Label()
        Me.lblWaitText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblRelease
        '
        Me.lblRelease.BackColor = System.Drawing.Color.Transparent
        Me.lblRelease.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelease.ForeColor = System.Drawing.Color.White
        Me.lblRelease.Location = New System.Drawing.Point(6, 96)
        Me.lblRelease.Name = "lblRelease"
        Me.lblRelease.Size = New System.Drawing.Size(192, 19)
        Me.lblRelease.TabIndex = 38
        Me.lblRelease.Text = "Version x Release x"
        '
        'lblWaitText
        '
        Me.lblWaitText.AutoSize = True
        Me.lblWaitText.BackColor = System.Drawing.Color.Transparent
        Me.lblWaitText.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWaitText.ForeColor = System.Drawing.Color.White
        Me.lblWaitText.Location = New System.Drawing.Point(6, 118)
        Me.lblWaitText.Name = "lblWaitText"
        Me.lblWaitText.Size = New System.Drawing.Size(188, 13)
        Me.lblWaitText.TabIndex = 16
        Me.lblWaitText.Text = "Application Loading. Please Wait..."
        '
        'frmSplash
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.Palladium_Premium_Splash_Banner_479_x_320
        Me.ClientSize = New System.Drawing.Size(478, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblRelease)
        Me.Controls.Add(Me.lblWaitText)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Aqua
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRelease As System.Windows.Forms.Label
    Friend WithEvents lblWaitText As System.Windows.Forms.Label
End Class
End Namespace
