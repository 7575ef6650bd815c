''' <summary>
''' The options dialog of the income statement (summary): a Windows Forms dialog that hosts the WPF setup
''' ucRptIncomeSumSet in an ElementHost. frmMCR opens it; the report viewer's Redo opens it as a dialog and
''' reads the choices from ucRptIncomeSumSet. The control finds this form through its host and sets the
''' dialog result on OK and Cancel.
''' </summary>
Public Class frmRptGLIncomeSumSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ucRptIncomeSumSet As ucRptIncomeSumSet

    Public Sub New()
        Me.ucRptIncomeSumSet = New ucRptIncomeSumSet
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Child = Me.ucRptIncomeSumSet
        Me.ClientSize = New System.Drawing.Size(360, 240)
        Me.Controls.Add(Me.ElementHost1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRptGLIncomeSumSet"
        Me.Text = "Income Statement (Summary)"
    End Sub

End Class
