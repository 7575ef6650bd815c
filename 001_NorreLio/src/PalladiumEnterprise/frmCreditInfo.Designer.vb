Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditInfo
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.lblCreditLimit = New System.Windows.Forms.Label
        Me.txtCreditLimit = New System.Windows.Forms.TextBox
        Me.lblBalance = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.lblOpenOrders = New System.Windows.Forms.Label
        Me.txtOpenOrders = New System.Windows.Forms.TextBox
        Me.lblCreditAvailable = New System.Windows.Forms.Label
        Me.txtCreditAvailable = New System.Windows.Forms.TextBox
        Me.lblTemporary = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(12, 15)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Text = "Account:"
        Me.txtAccount.Location = New System.Drawing.Point(130, 12)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(160, 20)
        Me.txtAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.txtAccount)
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.Location = New System.Drawing.Point(12, 43)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Text = "Credit Limit:"
        Me.txtCreditLimit.Location = New System.Drawing.Point(130, 40)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.ReadOnly = True
        Me.txtCreditLimit.Size = New System.Drawing.Size(160, 20)
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.Add(Me.lblCreditLimit)
        Me.Controls.Add(Me.txtCreditLimit)
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(12, 71)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Text = "Less Balance:"
        Me.txtBalance.Location = New System.Drawing.Point(130, 68)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(160, 20)
        Me.txtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.txtBalance)
        Me.lblOpenOrders.AutoSize = True
        Me.lblOpenOrders.Location = New System.Drawing.Point(12, 99)
        Me.lblOpenOrders.Name = "lblOpenOrders"
        Me.lblOpenOrders.Text = "Less Open Orders:"
        Me.txtOpenOrders.Location = New System.Drawing.Point(130, 96)
        Me.txtOpenOrders.Name = "txtOpenOrders"
        Me.txtOpenOrders.ReadOnly = True
        Me.txtOpenOrders.Size = New System.Drawing.Size(160, 20)
        Me.txtOpenOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.Add(Me.lblOpenOrders)
        Me.Controls.Add(Me.txtOpenOrders)
        Me.lblCreditAvailable.AutoSize = True
        Me.lblCreditAvailable.Location = New System.Drawing.Point(12, 127)
        Me.lblCreditAvailable.Name = "lblCreditAvailable"
        Me.lblCreditAvailable.Text = "Credit Available:"
        Me.txtCreditAvailable.Location = New System.Drawing.Point(130, 124)
        Me.txtCreditAvailable.Name = "txtCreditAvailable"
        Me.txtCreditAvailable.ReadOnly = True
        Me.txtCreditAvailable.Size = New System.Drawing.Size(160, 20)
        Me.txtCreditAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.Add(Me.lblCreditAvailable)
        Me.Controls.Add(Me.txtCreditAvailable)
        Me.lblTemporary.AutoSize = True
        Me.lblTemporary.Location = New System.Drawing.Point(12, 155)
        Me.lblTemporary.Name = "lblTemporary"
        Me.lblTemporary.Visible = False
        Me.Controls.Add(Me.lblTemporary)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 182)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreditInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Credit Available"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Friend WithEvents txtCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblOpenOrders As System.Windows.Forms.Label
    Friend WithEvents txtOpenOrders As System.Windows.Forms.TextBox
    Friend WithEvents lblCreditAvailable As System.Windows.Forms.Label
    Friend WithEvents txtCreditAvailable As System.Windows.Forms.TextBox
    Friend WithEvents lblTemporary As System.Windows.Forms.Label
End Class
End Namespace
