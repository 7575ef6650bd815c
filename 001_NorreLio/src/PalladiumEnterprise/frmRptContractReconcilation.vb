' A designer-style form whose whole client area is an ElementHost carrying the WPF options
' control. The form only creates, sizes and disposes it; all of the report's work happens in the
' hosted control.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The contract reconciliation's options dialog: hosts ucRptContractReconcilation (the two date ranges),
''' whose OK builds the report and opens frmRptContractReconcilationReport, and whose Cancel closes
''' this form.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRptContractReconcilation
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

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.UcRptContractReconcilation1 = New NorreLio.PalladiumEnterprise.ucRptContractReconcilation()
        Me.SuspendLayout()
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Child = Me.UcRptContractReconcilation1
        '
        'frmRptContractReconcilation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 160)
        Me.Controls.Add(Me.ElementHost1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmRptContractReconcilation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contract Reconciliation"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    ''' <summary>
    ''' Set as ElementHost1's Child rather than added to the form's Controls, so it is hosted WPF
    ''' content and not a Windows Forms control.
    ''' </summary>
    Friend UcRptContractReconcilation1 As NorreLio.PalladiumEnterprise.ucRptContractReconcilation
End Class
End Namespace
