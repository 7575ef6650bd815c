Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorReport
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.chkSendKey = New System.Windows.Forms.CheckBox()
        Me.chkSendPCInfo = New System.Windows.Forms.CheckBox()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(360, 45)
        Me.lblInfo.Text = "The error message and where it happened will be sent. Enter your e-mail address if you want to be contacted about it."
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 62)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Text = "E-mail:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(70, 59)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(302, 20)
        Me.txtEmail.TabIndex = 0
        '
        'chkSendKey
        '
        Me.chkSendKey.AutoSize = True
        Me.chkSendKey.Checked = True
        Me.chkSendKey.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSendKey.Location = New System.Drawing.Point(15, 90)
        Me.chkSendKey.Name = "chkSendKey"
        Me.chkSendKey.TabIndex = 1
        Me.chkSendKey.Text = "Send my product key"
        '
        'chkSendPCInfo
        '
        Me.chkSendPCInfo.AutoSize = True
        Me.chkSendPCInfo.Location = New System.Drawing.Point(15, 113)
        Me.chkSendPCInfo.Name = "chkSendPCInfo"
        Me.chkSendPCInfo.TabIndex = 2
        Me.chkSendPCInfo.Text = "Send computer information"
        '
        'cmdSend
        '
        Me.cmdSend.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdSend.Location = New System.Drawing.Point(216, 140)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(75, 23)
        Me.cmdSend.TabIndex = 3
        Me.cmdSend.Text = "Send"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(297, 140)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'frmErrorReport
        '
        Me.AcceptButton = Me.cmdSend
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 175)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.chkSendKey)
        Me.Controls.Add(Me.chkSendPCInfo)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErrorReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send Error Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents chkSendKey As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendPCInfo As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
End Namespace
