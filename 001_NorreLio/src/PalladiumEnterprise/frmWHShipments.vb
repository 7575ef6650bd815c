' Windows Forms dialog form for warehouse shipments, split as a designer-generated partial class.
' It declares numeric, text and label controls for volumetric weight, unit of measure and factor,
' along with private flags, a date range, a counter and strings for per-form state. The
' constructor builds the designer layout, and Dispose releases the designer's component container
' before handing off to the base form.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWHShipments
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nudVolWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblvolweight As System.Windows.Forms.Label
    Friend WithEvents txtUnitOfMeasureCL As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblFactor As System.Windows.Forms.Label
    Friend WithEvents nudFactorCL As System.Windows.Forms.NumericUpDown

    Private blnPosted As Boolean = False

    Private blnAdjusting As Boolean = False
    Private blnCustMultiple As Boolean = False
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    Private lngNextSHNumber As Long
    Private strCustomerName As String = ""


    Private strTempGuid As String = String.Empty

    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls exist before any handler or
    ''' caller touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' components stays Nothing when the designer registered no components, and managed
            ' resources are released only when disposing is True, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
