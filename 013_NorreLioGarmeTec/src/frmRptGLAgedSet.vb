''' <summary>
''' The options dialog of the summary age analysis: a Windows Forms dialog that hosts the WPF setup
''' ucRptAgedSet in an ElementHost. frmMCR opens it. The control finds this form through its host and
''' sets the dialog result on OK and Cancel.
''' </summary>
Public Class frmRptGLAgedSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ucRptAgedSet As ucRptAgedSet

    Public Sub New()
        Me.ucRptAgedSet = New ucRptAgedSet
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Child = Me.ucRptAgedSet
        Me.ClientSize = New System.Drawing.Size(320, 130)
        Me.Controls.Add(Me.ElementHost1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRptGLAgedSet"
        Me.Text = "Summary Age Analysis"
    End Sub

End Class
