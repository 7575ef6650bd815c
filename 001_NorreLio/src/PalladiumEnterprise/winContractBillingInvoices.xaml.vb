' Declares one part of a WPF window class for contract billing invoices, holding only fields and
' no logic. It keeps user-facing validation messages for zero or negative invoice totals and
' buyout costs, customer credit and tax state, and enum-typed settings for references,
' salespeople, departments, gross profit and overdue blocking. It also holds pricing, discount,
' serial number and web client helpers, plus a delivery cost table that other code can reach. Any
' order of use or data flow belongs to the class's other declarations.
Imports System.Collections.ObjectModel
Imports System.Net
Imports DevExpress.Xpf.Grid
Imports Microsoft.Web.WebView2.Core
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Gatekeeper
Imports NorreLio.Palladium.Common.ResourceManager
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities.StatementAndCreditControl
Imports System.Windows.Forms.Keys

Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    Private parentForm As Form
    Private dal As Global.Palladium.DAL.DAL
    Private ColorProperty As System.Drawing.Color
    ''' <summary>
    ''' Fixed messages: split payment, installment plan and instalment sale are each refused on zero
    ''' totals, and instalment sale is also refused on negative totals.
    ''' </summary>
    Const strSplitPaymentWithZeroTotal As String = "Split Payment cannot be used with Zero Valued Invoices"
    ''' <summary>
    ''' Zero and negative costs are both rejected for buyout items, so the check must treat zero as
    ''' invalid as well as values below it.
    ''' </summary>
    Const strZeroCostBOItems As String = "Zero or Negative Costed Buyout Items are not allowed"
    Const strPaymentPlanWithZeroTotal As String = "Installment Plan cannot be used with Zero Valued Invoices"
    Const strInstallmentSaleWithZeroTotal As String = "Instalment Sales Term cannot be used with Zero Valued Invoices"
    Const strInstallmentSaleWithNegativeTotal As String = "Instalment Sales Term cannot be used with Negative Valued Invoices"
    Dim strAutoSearch As String
    Public strDefaultInvLocation As String
    Friend oTaxCodes As Palladium.Common.Tax.clTaxCodes
    Dim blnSkipRequiredFields As Boolean
    Dim strCustVATID As String
    ''' <summary>
    ''' Friend, so other code in the same assembly can read or set the credit limit switch directly.
    ''' </summary>
    Friend blnUseCreditLimit As Boolean
    Dim decCreditLimitAmount As Decimal
    ''' <summary>
    ''' Date is a value type, so until assigned this expiry holds Date.MinValue rather than Nothing.
    ''' </summary>
    Dim dteCreditLimitExpiryDate As Date
    Dim blnCreditHold As Boolean
    Dim intDeliveryMethod As Palladium.Common.Settings.mEnums.PL_DelMethod
    Dim strCellNumber As String
    Dim strTaxCode As String
    Friend oCustomerExemptions As Palladium.Common.Tax.clTaxExemptions
    Dim strCustomerPricelist As String
    ''' <summary>
    ''' A CookieContainer keeps cookies between HTTP requests only when the same instance is passed
    ''' to each request.
    ''' </summary>
    Dim oCookie As CookieContainer

    Dim lngNextCBNumber As Long
    Dim blnDontCalcTotals As Boolean

    '------------------------------------------------------------------------------------
    'PREVIOUSLY CONVERTED
    '------------------------------------------------------------------------------------
    Dim strExistingQuoteNumber As String
    Dim strExistingSoNumber As String
    Dim strSONumberInv As String
    '------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------

    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date


    '==================================================================================================
    'SYSTEM SETTINGS
    '==================================================================================================
    '==================================================================================================

    '==================================================================================================
    'OTHER DEFAULTS
    '==================================================================================================
    '----------------------------------------------------------------------------------------------
    Dim ReferenceCheckEnforced As PL_RefCheck
    Dim ReferenceNumberRequired As PL_RefReq
    Dim ReferenceProcessDocsSales As PL_Processing
    Dim ReferenceCNReasonRequired As PL_CreditNoteReasonReq
    Dim SalesPersonRequired As PL_SalesPersonReq
    Dim DepartmentRequired As PL_DepartmentReq
    Public GPCalcInvLevel As Palladium.Common.Settings.mEntEnums.PL_GPCalcInvLevel
    Public GPCalcLPP As Palladium.Common.Settings.mEntEnums.PL_GPCalcLPP
    Dim OverCreditLimit As PL_AROverCreditLimit
    Dim BlockOnOverdueORD As PL_ARCreditBlockOnOverdueORD

    '----------------------------------------------------------------------------------------------
    '==================================================================================================

    '==================================================================================================
    'INVOICE DEFAULTS
    '==================================================================================================

    Dim oSerialNumbers As clSerialNumbers
    Dim oSerialNumbersAdjusts As clSerialNumbersAdjusts
    Friend blnCreditRequestActive As Boolean
    Friend blnBlockOrigInvReprint As Boolean


    '================================
    'CREDIT SALE
    '================================

    Dim formSplitPayment As frmSplitPayments

    ''' <summary>
    ''' Stays Nothing until constructed; Dictionary.Add throws on a duplicate key, while assigning
    ''' through the indexer overwrites it.
    ''' </summary>
    Dim dicMandatoryFields As Dictionary(Of String, Boolean)

    Dim intBlockOnOverdueINV As PL_ARCreditBlockOnOverdueINV

    Dim PartialBackorders As PL_ARPartialBackorders

    ''' <summary>
    ''' Stays Nothing until a List is created, so adding to it first throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim lstDeleteSOLinesToBeCancelled As List(Of Integer)

    Dim oContractPricing As clContractPricing
    Dim oTradeDiscounts As clTradeDiscounts
    Dim oClientRetail As Palladium.Common.Settings.NashuaWS.CLIRetail
    Dim oClientTest As Palladium.Common.Settings.NashuaTS.CLIGenericListener


    Dim ISSaleValue As Decimal                              'Value that is going to be used in Calculation of customer Instalment sale (Clculation is done either on Total Inc Vat or Sub Total)
    ''' <summary>
    ''' ObservableCollection raises change notifications on add, remove and replace, so bound WPF
    ''' controls refresh without manual calls.
    ''' </summary>
    Private _TestList As ObservableCollection(Of TestObject)

    ''' <summary>
    ''' Public, so code outside the window can read or replace the delivery cost table.
    ''' </summary>
    Public dtDeliveryCosts As DataTable


    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses, and assigning a new instance moves
    ''' those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents frmContractBill As winContractBillingInvoices

End Class
End Namespace
