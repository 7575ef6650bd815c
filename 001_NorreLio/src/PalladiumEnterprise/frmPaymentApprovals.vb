' Declares a Windows Forms form: the constructor calls InitializeComponent, Dispose releases the
' component container before the base form, and the fields hold the form's controls plus preset
' flags and values.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPaymentApprovals
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True,
            ' not on the finalizer path, and only when a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPrePayment As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

#Region " Declarations "
    Private strVendCurrencyCode As String

    Private blnPosted As Boolean = False
    Private blnLoading As Boolean = False

    Private lngPaymentApprovalIDLoaded As Long = 0
    Private blnAllowAdjusting As Boolean = True

    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date

    ' 2022.24
    Dim blnWithHoldTaxEnabled As Boolean = False
    ''' <summary>
    ''' Dim at class level declares a private field, like the Private fields around it.
    ''' </summary>
    Dim blnWithHoldTaxVendor As Boolean = False

    Private strTempGuid As String = String.Empty
    Private blnRecordInProgress As Boolean = False

    Private blnWTChanged As Boolean = False
#End Region

End Class
End Namespace
