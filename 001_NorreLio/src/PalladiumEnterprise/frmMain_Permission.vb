Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shown in the main area in place of a module panel when the user has none of the module's
''' rights.
''' </summary>
Public Class frmMain_Permission
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPermission As System.Windows.Forms.Label

    Public Sub New()
        Me.lblPermission = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.lblPermission.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPermission.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPermission.Name = "lblPermission"
        Me.lblPermission.Text = "You do not have permission to access this module." & vbCrLf & "Please contact your company administrator."
        Me.lblPermission.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClientSize = New System.Drawing.Size(794, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPermission)
        Me.Name = "frmMain_Permission"
        Me.Text = "Permission"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
