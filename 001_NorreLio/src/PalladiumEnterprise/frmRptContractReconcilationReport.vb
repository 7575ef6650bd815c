' A designer-style resizable form that fills its client area with an ElementHost carrying the WPF
' report-set control. The form itself only creates, sizes and disposes that host.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The contract reconciliation's viewer window: hosts ucRptContractReconcilationSet, whose viewer
''' shows the report ucRptContractReconcilation built.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRptContractReconcilationReport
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
        Me.UcRptContractReconcilationSet1 = New NorreLio.PalladiumEnterprise.ucRptContractReconcilationSet()
        Me.SuspendLayout()
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Child = Me.UcRptContractReconcilationSet1
        '
        'frmRptContractReconcilationReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 520)
        Me.Controls.Add(Me.ElementHost1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "frmRptContractReconcilationReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contract Reconciliation"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    ''' <summary>
    ''' The hosted WPF control, reached through ElementHost1.Child rather than through the form's
    ''' Controls collection.
    ''' </summary>
    Friend UcRptContractReconcilationSet1 As NorreLio.PalladiumEnterprise.ucRptContractReconcilationSet
End Class
End Namespace
