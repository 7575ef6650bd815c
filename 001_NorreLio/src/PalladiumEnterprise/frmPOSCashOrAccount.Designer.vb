Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOSCashOrAccount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOSCashOrAccount))
        Me.cmdCash = New System.Windows.Forms.Button()
        Me.cmdAccount = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdCloseDay = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdCash
        '
        Me.cmdCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCash.Image = CType(resources.GetObject("cmdCash.Image"), System.Drawing.Image)
        Me.cmdCash.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCash.Location = New System.Drawing.Point(12, 12)
        Me.cmdCash.Name = "cmdCash"
        Me.cmdCash.Size = New System.Drawing.Size(115, 60)
        Me.cmdCash.TabIndex = 2
        Me.cmdCash.Text = "Cash"
        Me.cmdCash.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCash.UseVisualStyleBackColor = True
        '
        'cmdAccount
        '
        Me.cmdAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAccount.Image = CType(resources.GetObject("cmdAccount.Image"), System.Drawing.Image)
        Me.cmdAccount.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAccount.Location = New System.Drawing.Point(133, 12)
        Me.cmdAccount.Name = "cmdAccount"
        Me.cmdAccount.Size = New System.Drawing.Size(115, 60)
        Me.cmdAccount.TabIndex = 3
        Me.cmdAccount.Text = "Account"
        Me.cmdAccount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAccount.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClose.Location = New System.Drawing.Point(12, 78)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(115, 60)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "F8: Finish Session"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdCloseDay
        '
        Me.cmdCloseDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCloseDay.Image = CType(resources.GetObject("cmdCloseDay.Image"), System.Drawing.Image)
        Me.cmdCloseDay.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCloseDay.Location = New System.Drawing.Point(133, 78)
        Me.cmdCloseDay.Name = "cmdCloseDay"
        Me.cmdCloseDay.Size = New System.Drawing.Size(115, 60)
        Me.cmdCloseDay.TabIndex = 9
        Me.cmdCloseDay.Text = "F9: Cash Out Close Day"
        Me.cmdCloseDay.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCloseDay.UseVisualStyleBackColor = True
        '
        'frmPOSCashOrAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(261, 148)
        Me.Controls.Add(Me.cmdCloseDay)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdAccount)
        Me.Controls.Add(Me.cmdCash)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOSCashOrAccount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cash or Account Sale"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCash As System.Windows.Forms.Button
    Friend WithEvents cmdAccount As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdCloseDay As System.Windows.Forms.Button
End Class
End Namespace
