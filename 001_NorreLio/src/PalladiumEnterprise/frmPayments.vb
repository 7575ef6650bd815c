' Declares the state and controls for a Windows Forms payment entry form, as one part of a partial
' class. Flags, record IDs, exchange and withholding-tax values are shared across the class. The
' constructor builds the control tree through InitializeComponent, and Dispose releases the
' designer's component container before base disposal.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Constants
Imports NorreLio.Palladium.Common.utils

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPayments

   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Both values are declared as String, so the Decimal literals are stored as text and must be
   ''' converted back to be used in arithmetic.
   ''' </summary>
   Dim decVendExchange As String = 1D
   Dim decLocalAmount As String = 0D
   Dim blnPosted As Boolean = False
   Dim blnLoading As Boolean = False
   ''' <summary>
   ''' The loaded payment, approval and approval-deposit IDs all start at zero, because no record is
   ''' loaded when the form is constructed.
   ''' </summary>
   Dim lngPayIDLoaded As Int64 = 0
   Dim lngPaymentApprovalIDLoaded As Int64 = 0
   Dim lngPaymentApprovalDepositIDLoaded As Int64 = 0
   Dim lngNextPYNumber As Int64
   ''' <summary>
   ''' Friend members can be set by other code in the same assembly, so a caller can set the
   ''' cash-book account, its description and these flags on the instance before showing the form.
   ''' </summary>
   Friend blnUsingCashBook As Boolean = False
   Friend intCBAccount As String
   Friend strCBAcctDesc As String
   Friend blnOpenViaCashBook As Boolean = False
   Dim blnPrePaymentChanged As Boolean = False
   Dim blnFromRecord As Boolean = False
   Dim blnForchPmtApprovalConvert As Boolean = False

   ''' <summary>
   ''' The withholding-tax settings start off and the receipt amount starts at zero. oTaxCodes and
   ''' oTaxLine stay Nothing until something assigns them, so code that uses them needs an assigned
   ''' instance.
   ''' </summary>
   Dim blnWithHoldTaxEnabled As Boolean = False
   Dim blnWithHoldTaxVendor As Boolean = False
   Dim oTaxCodes As Tax.clTaxCodes
   Dim decReceiptAmtWHT As Decimal = 0
   Dim blnCalcVendExchange As Boolean = False
   Dim blnAdjusting As Boolean = False
   ''' <summary>
   ''' The field starts as String.Empty rather than Nothing, so string comparisons and length checks
   ''' on it cannot fail before a value is set.
   ''' </summary>
   Dim strTempGuid As String = String.Empty
   Dim blnWTChanged As Boolean = False
   Dim blnAutoMatchClick As Boolean = False
   Dim oTaxLine As Tax.clTaxLine
   Dim blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field below is Nothing
    ''' until it has been called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed objects such
            ' as the container are left alone.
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
    ''' Because these fields are WithEvents, Handles clauses attach to whichever control the field
    ''' currently holds. Assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents cmdVendLookup As System.Windows.Forms.Button
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents lblDiscAmt As System.Windows.Forms.Label
    Friend WithEvents lblPayAmt As System.Windows.Forms.Label
    Friend WithEvents lblPayUnmatch As System.Windows.Forms.Label
    Friend WithEvents cmdAutoAll As System.Windows.Forms.Button
    Friend WithEvents txtVendName As System.Windows.Forms.TextBox
    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnConvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboWTTaxCodeHidden As System.Windows.Forms.ComboBox
    Friend WithEvents cboWTTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAuto As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBankExchange As System.Windows.Forms.Button
    Friend WithEvents nudBankExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBankExchange As System.Windows.Forms.Label
    Friend WithEvents lblLocalAmount As System.Windows.Forms.Label
    Friend WithEvents nudBankAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdChangeWT As System.Windows.Forms.Button
    Friend WithEvents cmdEnquiries As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip

End Class
End Namespace
