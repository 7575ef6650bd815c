' A Windows Forms form whose constructor builds its designer controls, which holds private state
' fields and on disposal releases its component container before the base form.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWHContainers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton

    Private blnPosted As Boolean = False
    Private blnAdjusting As Boolean = False
    Private blnCustMultiple As Boolean = False
    Private dtePickerStartDate As DateTime
    Private dtePickerEndDate As DateTime
    Private lngNextMSNumber As Long
    Private strCustomerName As String = ""
    Private strTempGuid As String = String.Empty
    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so the designer-declared controls exist before other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from the finalizer,
            ' and only when the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base form dispose even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
