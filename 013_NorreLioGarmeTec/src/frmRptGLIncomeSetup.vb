''' <summary>
''' The options dialog of the income statement: a Windows Forms dialog that hosts the WPF setup
''' ucRptIncomeSetup in an ElementHost. frmMCR opens it; the report viewer's Redo opens it as a dialog and
''' reads the choices from ucRptIncomeSetup. The control finds this form through its host and sets the
''' dialog result on OK and Cancel.
''' </summary>
Public Class frmRptGLIncomeSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ucRptIncomeSetup As ucRptIncomeSetup

    Public Sub New()
        Me.ucRptIncomeSetup = New ucRptIncomeSetup
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Child = Me.ucRptIncomeSetup
        Me.ClientSize = New System.Drawing.Size(360, 240)
        Me.Controls.Add(Me.ElementHost1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRptGLIncomeSetup"
        Me.Text = "Income Statement"
    End Sub

End Class
