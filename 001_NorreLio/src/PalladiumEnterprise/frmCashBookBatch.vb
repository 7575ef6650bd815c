' Declares one part of a Windows Forms window class: its controls as WithEvents fields, private
' fields that hold settings and editing status, a constructor and the Dispose override. The
' controls include two C1FlexGrid grids, currency and exchange-rate inputs, and toolbar and menu
' items. Handler methods elsewhere in the class attach to these controls through Handles clauses.
' Dispose releases the components container first and then hands off to the base form.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Enums
Imports PalLib = NorreLio.Palladium.BusinessLayer

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls. WithEvents lets any
    ''' method with a matching Handles clause receive their events, and assigning a new instance to
    ''' the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents cboUpdateBank As System.Windows.Forms.ComboBox
    Friend WithEvents tlpPayments As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudCredits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCredits As System.Windows.Forms.Label
    Friend WithEvents btnCentersSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCenters As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCenters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCurrency As System.Windows.Forms.Panel
    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents flxReceipts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxPayments As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnProjectPmt As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProjectRec As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkAutoIncrement As System.Windows.Forms.CheckBox
    Friend WithEvents mnuProjectsPmt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjectsRec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' A plain Dim at class level declares a Private field. Fields without an initializer, such as
    ''' lngNextJENumber, start as Nothing, False or zero.
    ''' </summary>
    Dim strAutoSearch As String
    Dim blnAcctDialogUsed As Boolean
    Dim oTaxCodesReceipts As Tax.clTaxCodes
    Dim oTaxCodesPayments As Tax.clTaxCodes
    Dim oCustomerExemptions As Tax.clTaxExemptions
    Dim oVendorExemptions As Tax.clTaxExemptions
    Dim lngNextJENumber As Long
    Dim lngJournalID As Long = 0
    Dim strREName As String = ""
    Dim blnAutoCenters As Boolean = False
    Dim blnCenterAllocPerc As Boolean = False
    Dim blnAutoProjects As Boolean = False
    Dim blnCenterCalledByAuto As Boolean = False
    Dim intDefUpdateBank As Integer = 0
    Dim blnAdjustingEntry As Boolean = False
    Dim blnDTLinesChanged As Boolean = False
    Dim decOriginalROE As Decimal = 0
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim blnAllowLinkedJE As Boolean = False
    Dim blnFormLoading As Boolean = False
    Dim strDefCBPayments As String
    Dim strDefCBReceipts As String
    ''' <summary>
    ''' These Friend fields can be read and set from other types in the assembly. intCBAccount is
    ''' declared As String despite its prefix, so it is stored and compared as text.
    ''' </summary>
    Friend blnUsingCashBook As Boolean = False
    Friend intCBAccount As String
    Friend strCBAcctDesc As String
    Friend blnOpenViaCashBook As Boolean = False
    ''' <summary>
    ''' Starting as String.Empty rather than Nothing means string members can be called on it before
    ''' its first assignment without a null reference error.
    ''' </summary>
    Private strTempGuid As String = String.Empty

    Private GLRPJDeptRequired As PL_DepartmentReq
    Private strDeptVerify As String = "/"
    Private blnGridFocus As Boolean = False
    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first, so code that reads control fields must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs even if releasing the components
        ' throws.
        Try
            ' disposing is False when Dispose is called from the finalizer, and managed objects
            ' such as the container must not be touched then. The Nothing check covers a form that
            ' never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

End Namespace
