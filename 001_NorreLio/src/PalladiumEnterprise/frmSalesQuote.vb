' Declares the controls and per-instance state that one partial part of a Windows Forms quote form
' holds. The controls are Friend WithEvents fields, and the rest are private or public fields for
' flags, counters, document numbers, tax and pricing objects, and lists. Only two reference fields
' get an initializer here: the CRM view model and the BOM list. Every other reference field is
' Nothing until some code assigns it. Value-type fields start at their language defaults each time
' a form is created.
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Enums
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls. WithEvents lets methods
    ''' declared with Handles receive their events. If one of these fields is given a new control,
    ''' the Handles subscriptions move from the old control to the new one.
    ''' </summary>
    Friend WithEvents tpgOptions As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Twelve combo boxes and twelve labels are declared here, numbered 1 to 12, from the highest
    ''' number down. Nothing in these declarations ties a combo box to a label.
    ''' </summary>
    Friend WithEvents cboField12 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField11 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField10 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField9 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField8 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField7 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField6 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblField12 As System.Windows.Forms.Label
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents lblField7 As System.Windows.Forms.Label
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewImages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbFreehandQuoteHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVolumetricTotal As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown exposes its Value as Decimal. Code that reads these controls gets Decimal
    ''' values, not Integer or Double.
    ''' </summary>
    Friend WithEvents nudWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVolumetricCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnItemsWeight As System.Windows.Forms.Button
    Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAddInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnCheckContainers As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeliveryCost As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudDeliveryCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbDeliveryMethod As System.Windows.Forms.Label
    Friend WithEvents cboDelMethods As System.Windows.Forms.ComboBox
    Friend WithEvents btnCRM As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoadBOM As System.Windows.Forms.Button
    Friend WithEvents cmdEnquiries As System.Windows.Forms.Button

    ''' <summary>
    ''' This field has no initializer, so it stays Nothing until it is assigned. Any member that
    ''' uses it before that throws a NullReferenceException.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' A new view model is built each time a form instance is created. The field initializer runs
    ''' during construction, so it is ready before any event handler can use it.
    ''' </summary>
    Private crmWinDBCallViewModel As New Global.Palladium.ViewModels.CRMWinDBCallViewModel

    Private blnCustStockCodes As Boolean
    Private blnPOApprovalsEnabled As Boolean
    Private oCustomerExemptions As clTaxExemptions
    Private strTaxCode As String
    Private strDefaultInvLocation As String
    Private oTaxCodes As clTaxCodes
    Private strCustomerPricelist As String
    Private strCellNumber As String
    Private strDefaultPricelist As String

    ''' <summary>
    ''' These Long fields start at 0 for each new form instance until code assigns them.
    ''' </summary>
    Private lngNextInvoiceNumber As Long
    Private lngNextSONumber As Long
    Private lngNextQuoteNumber As Long
    Private lngNextQuoteSystemNumber As Long

    ''' <summary>
    ''' These flags, and every other Boolean here, start False on each new instance.
    ''' </summary>
    Private blnDontCalcTotals As Boolean
    Private blnAdjusting As Boolean
    Private blnDTLinesChanged As Boolean

    ''' <summary>
    ''' DateTime fields start at DateTime.MinValue when nothing assigns them.
    ''' </summary>
    Private dtePickerStartDate As DateTime
    Private dtePickerEndDate As DateTime
    Friend blnPosted As Boolean
    Private blnLoading As Boolean
    Private blnTaxCodeChanged As Boolean
    Private blnSPIgnore As Boolean
    Private strAutoQu As String
    Private intReqDays As Integer
    Private blnAutoProjects As Boolean

    Private blnSPLineLevel As Boolean
    Private blnUseMarkup As Boolean
    Private decMarkMargPercent As Decimal
    Private blnARClearDocs As Boolean
    Private blnCopyNoUpsell As Boolean
    Private strCustomerName As String
    Private SalesPersonRequired As PL_SalesPersonReq
    Private DepartmentRequired As PL_DepartmentReq
    Private decVendorPrice As Decimal
    ''' <summary>
    ''' The dictionary is not created here. Calls such as ContainsKey or the indexer throw until an
    ''' instance is assigned.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    Private blnRequireApproval As Boolean
    Private blnQuoteApproved As Boolean
    Private intFHQDefault As Integer
    Private blnDocFormDefault As Boolean
    Private strDefaultSalesPerson As String
    Private blnDiscountLine As Boolean
    Private blnMatrixType As Boolean
    Private strMatrixType As String
    Private oContractPricing As clContractPricing
    Private strContractPricing As String
    Private oTradeDiscounts As clTradeDiscounts
    Private blnARDefSP As Boolean
    Private blnARDefDept As Boolean
    Private oAuthorizeTracking As clAuthorizeTracking
    Private strTempGuid As String
    Private IsLoading As Boolean
    Private blnApplyToAllLines As Boolean
    Private strUserName As String
    Private blnAbnormalexit As Boolean
    Private blnCustomerSelected As Boolean
    ''' <summary>
    ''' Unlike lstBOM below, this list has no initializer and is Nothing until it is assigned.
    ''' </summary>
    Private lstPartNumbers As List(Of frmItemWeightList)
    Private blnActivateProcessingDoc As Boolean
    Private blnContainerItemsOpened As Boolean
    ''' <summary>
    ''' The DataTable stays Nothing until it is assigned, so reading its Rows before then throws.
    ''' </summary>
    Private dtDeliveryCosts As DataTable
    Private blnRecordInProgress As Boolean

    ''' <summary>
    ''' Public and mutable: any caller can replace or clear this list between uses; it starts empty,
    ''' as the sales and delivery advice forms' lists do (a new quote's first line reads it).
    ''' </summary>
    Public lstBOM As New List(Of Global.Palladium.DAL.InvBOM)

    ''' <summary>
    ''' These public fields can be set by any code that holds the form. Until then, each one holds
    ''' the enum value whose number is zero.
    ''' </summary>
    Public GPCalcLPP As PL_GPCalcLPP
    Public GPCalcInvLevel As PL_GPCalcInvLevel

    Private PickedDocumentNumber As String

    ''' <summary>
    ''' This field starts at 0D and is the only Decimal here named for an earlier quantity.
    ''' </summary>
    Private decOldQty As Decimal

    ''' <summary>
    ''' This field starts at 0 and is private, so only code inside this class can change it.
    ''' </summary>
    Private _cRMCount As Integer

    ''' <summary>
    ''' This public Integer starts at 0, so code elsewhere can read or set it on any instance.
    ''' </summary>
    Public intDeletingRowNo As Integer

End Class
End Namespace
