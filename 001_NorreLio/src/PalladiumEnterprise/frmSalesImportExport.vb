' Declares the controls and form-level state of a Windows form for importing and exporting sales
' data, as one part of a partial class. The WithEvents control fields let event handlers bind to
' them through Handles clauses. The plain fields hold state that lives for the whole form
' instance, such as document numbers, tax objects and bin lists. The constructor calls
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common.Tax
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets methods elsewhere in the class handle their events
    ''' with Handles clauses. Renaming one of these fields breaks those clauses.
    ''' </summary>
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents optField14 As System.Windows.Forms.RadioButton
    Friend WithEvents optField13 As System.Windows.Forms.RadioButton
    Friend WithEvents optDateEntered As System.Windows.Forms.RadioButton
    Friend WithEvents optDocDate As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLoadFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents sfdExcel As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlImportPrice As System.Windows.Forms.Panel
    Friend WithEvents optSystemPrice As System.Windows.Forms.RadioButton
    Friend WithEvents optImportPrice As System.Windows.Forms.RadioButton
    Friend WithEvents flxImportSOCustom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdXML As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optWarning As System.Windows.Forms.RadioButton
    Friend WithEvents flxImportExportSerialLot As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxImportExportBin As C1.Win.C1FlexGrid.C1FlexGrid

    Dim strFormText As String = ""                  'Title bar of the form

    Dim lngNextSONumber As Long                     'used for the Sales Order you create
    Friend strCustCurrencyCode As String = ""
    Friend oTaxCodes As clTaxCodes
    Friend oCustomerExemptions As clTaxExemptions
    Public strEDI As String = ""
    ''' <summary>
    ''' This list and the two like it below are created along with the form, so they are never
    ''' Nothing unless code assigns Nothing to them.
    ''' </summary>
    Dim listInvBinExtRowId As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim dal As Global.Palladium.DAL.DAL
    Dim blnDiscountLine As Boolean = False
    Public dtDeliveryCosts As DataTable
    Dim strExistingSoNumber As String
    ''' <summary>
    ''' These defaults are Public, so code outside the form can read them and change them before
    ''' they are used.
    ''' </summary>
    Public strOnAccount As String = "On Account"
    Public strAccountNo As String = "0000-0000"
    Public strAccountDesc As String = ""
    Dim blnSONumberInv As Boolean = False
    Dim blnSoToInvoice As Boolean = False
    Public intModule As Integer

    ''' <summary>
    ''' The list is created when it is declared, so each form instance starts with its own empty
    ''' list.
    ''' </summary>
    Friend DimensionsList As New List(Of LineDimensionProfile)
    Dim blnOnAccount As Boolean = False
    Dim strTempGuid As String = String.Empty
    Dim strPODGuid As String = String.Empty
    Dim lngNextInvoiceNumber As Long
    Dim strTaxCode As String
    Dim listInvBinExt As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim listInvBinExtTemp As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim oAuthorizeTracking As New clAuthorizeTracking
    Dim SalesOrderList As New List(Of clSalesDocument)
    Dim blnFixDocNumber As Boolean = False
    Dim blnError As Boolean = False
    ''' <summary>
    ''' Each form gets its own new CoOptEntity, so one form's changes to the options do not reach
    ''' another form.
    ''' </summary>
    Public DefaultOptions As New CoOptEntity

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the components
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed components
            ' must not be touched. The components field stays Nothing if no container was ever
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
