''' <summary>
''' The options dialog of the balance sheet: a Windows Forms dialog that hosts the WPF setup
''' ucRptBalSheetSetup in an ElementHost. frmMCR opens it; the report viewer's Redo opens it as a dialog and
''' reads the choices from ucRptBalSheetSetup. The control finds this form through its host and sets the
''' dialog result on OK and Cancel.
''' </summary>
Public Class frmRptGLBalSheetSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ucRptBalSheetSetup As ucRptBalSheetSetup

    Public Sub New()
        Me.ucRptBalSheetSetup = New ucRptBalSheetSetup
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Child = Me.ucRptBalSheetSetup
        Me.ClientSize = New System.Drawing.Size(360, 240)
        Me.Controls.Add(Me.ElementHost1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRptGLBalSheetSetup"
        Me.Text = "Balance Sheet"
    End Sub

End Class
