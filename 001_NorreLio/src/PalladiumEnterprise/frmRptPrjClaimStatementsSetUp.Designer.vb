Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptPrjClaimStatementsSetUp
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
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.ucRptPrjClaimStatementsSetUp = New NorreLio.PalladiumEnterprise.ucRptPrjClaimStatementsSetUp()
        Me.SuspendLayout()
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(640, 480)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Child = Me.ucRptPrjClaimStatementsSetUp
        '
        'frmRptPrjClaimStatementsSetUp
        '
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.ElementHost1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptPrjClaimStatementsSetUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Claim Statements"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ucRptPrjClaimStatementsSetUp As NorreLio.PalladiumEnterprise.ucRptPrjClaimStatementsSetUp
End Class
End Namespace
