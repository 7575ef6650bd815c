''' <summary>
''' The options dialog of the trial balance: a Windows Forms dialog that hosts the WPF setup
''' ucRptTrialBalSetup in an ElementHost. frmMCR opens it; the report viewer's Redo opens it as a dialog and
''' reads the choices from ucRptTrialBalSetup. The control finds this form through its host and sets the
''' dialog result on OK and Cancel.
''' </summary>
Public Class frmRptGLTrialBalSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ucRptTrialBalSetup As ucRptTrialBalSetup

    Public Sub New()
        Me.ucRptTrialBalSetup = New ucRptTrialBalSetup
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Child = Me.ucRptTrialBalSetup
        Me.ClientSize = New System.Drawing.Size(360, 240)
        Me.Controls.Add(Me.ElementHost1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRptGLTrialBalSetup"
        Me.Text = "Trial Balance"
    End Sub

End Class
