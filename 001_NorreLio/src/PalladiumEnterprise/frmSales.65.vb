#Region " Imports "
Imports MimeKit
Imports System.Net
Imports Palladium.DAL
Imports System.Windows
Imports System.Data.Entity
Imports Palladium.Common
Imports Palladium.BusinessService
Imports c1.Win.C1FlexGrid
Imports Palladium.Entities
Imports CloudRepository.BusinessService
Imports Palladium.ViewModels.Texts
Imports Palladium.ViewModels.HelperClasses.CashGuardIntegration
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
#End Region

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handles clauses bind through these WithEvents fields. Assigning a different control to one
    ''' of them detaches its handlers from the old instance and attaches them to the new one.
    ''' Setting a field to Nothing unhooks its handlers without any error. Friend access lets any
    ''' code in the assembly reach the controls directly.
    ''' </summary>
    ''' <summary>
    ''' Value must stay between Minimum and Maximum. Assigning a figure outside that range throws
    ''' ArgumentOutOfRangeException, so totals computed elsewhere must fit the configured bounds.
    ''' The same rule holds for every NumericUpDown on this form.
    ''' </summary>
    ''' <summary>
    ''' Value must lie between MinDate and MaxDate, or the assignment throws
    ''' ArgumentOutOfRangeException. The same applies to the other date pickers.
    ''' </summary>
    ''' <summary>
    ''' A separate ErrorProvider from errorProvider below. Each keeps its own icon and message per
    ''' control, so one control can show both at once, and clearing one leaves the other in place.
    ''' </summary>
    ''' <summary>
    ''' Global-qualified so the root Palladium namespace is used, not a nested one with the same
    ''' name.
    ''' </summary>

#Region "Private Variables"

    ''' <summary>
    ''' Nothing until created with New. Calling Add or reading a key before that throws
    ''' NullReferenceException. The same holds for every List and Dictionary field in this class.
    ''' </summary>
    ''' <summary>
    ''' The Global prefix anchors the lookup at the root namespace. Without it, a Palladium member
    ''' in an enclosing namespace would win over the root Palladium namespace.
    ''' </summary>
    ''' <summary>
    ''' Global-qualified for the same reason as the data layer field above.
    ''' </summary>

    ''' <summary>
    ''' Private Const text is fixed at compile time. These messages cover split payments, instalment
    ''' plans and the instalment sales term when an invoice totals zero.
    ''' </summary>
    Private Const strSplitPaymentWithZeroTotal As String = "Split Payment cannot be used with Zero Valued Invoices"
    Private Const strZeroCostBOItems As String = "Zero or Negative Costed Buyout Items are not allowed"
    Private Const strPaymentPlanWithZeroTotal As String = "Installment Plan cannot be used with Zero Valued Invoices"
    ''' <summary>
    ''' Only the instalment sales term has separate messages for zero and negative totals; the split
    ''' payment and plan messages above cover zero only.
    ''' </summary>
    Private Const strInstallmentSaleWithZeroTotal As String = "Instalment Sales Term cannot be used with Zero Valued Invoices"
    Private Const strInstallmentSaleWithNegativeTotal As String = "Instalment Sales Term cannot be used with Negative Valued Invoices"

#End Region

#Region "Public Variables"

    ''' <summary>
    ''' These are plain Public fields, not properties. Any code holding the form can write them, and
    ''' no validation or change notification runs on assignment.
    ''' </summary>

#End Region

#Region "Friend Variables"

    ''' <summary>
    ''' Friend, so any code in the assembly can change the transaction type directly, without going
    ''' through the form.
    ''' </summary>
    Friend blnCreditRequestActive As Boolean

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Decimal fields start at 0 and stay at 0 until loaded. A comparison made before loading
    ''' treats the credit limit as zero.
    ''' </summary>
    ''' <summary>
    ''' Starts as Date.MinValue until a value is loaded. So a test such as "expiry date is before
    ''' today" is already true for an unset field.
    ''' </summary>
    ''' <summary>
    ''' Public despite sitting in the Private Variables region. Regions only fold the editor view
    ''' and never set access.
    ''' </summary>


    ''' <summary>
    ''' Also Public inside a Private region. Any code holding the form can overwrite it.
    ''' </summary>


    ''' <summary>
    ''' Long (64-bit) counters that start at 0. A 0 here means the next number has not been loaded
    ''' yet.
    ''' </summary>
    Private lngNextSONumber As Long
    Private lngNextQuoteNumber As Long
    Private lngNextCRNumber As Long



    ''' <summary>
    ''' Both are DateTime, because the single As clause covers both names. Until assigned, each
    ''' holds DateTime.MinValue (1 January 0001). A check of start &lt;= d &lt;= end against an
    ''' unset pair is false for every date after that day.
    ''' </summary>
    Private dtePickerStartDate, dtePickerEndDate As DateTime

    ''' <summary>
    ''' Public inside a Private region, like the fields above.
    ''' </summary>





    Private ReferenceCheckEnforced As mEnums.PL_RefCheck
    Private ReferenceNumberRequired As mEnums.PL_RefReq
    Private ReferenceCNReasonRequired As mEnums.PL_CreditNoteReasonReq
    Private SalesPersonRequired As mEnums.PL_SalesPersonReq
    Private DepartmentRequired As mEnums.PL_DepartmentReq

    ''' <summary>
    ''' These two come from mEntEnums, while most settings here come from mEnums. Assigning one to
    ''' the other's type needs an explicit conversion under Option Strict.
    ''' </summary>

    Private OverCreditLimit As mEnums.PL_AROverCreditLimit
    Private SOUnavailableOnHand As mEntEnums.PL_SOUnavailable
    Private ConfirmDeliveryDateOnSaleDocumentRequired As mEnums.PL_ARConfirmDeliveryDateOnSale




    ''' <summary>
    ''' All four limits start at 0 until read. Any check against them before that compares with
    ''' zero.
    ''' </summary>

    Private OriginalTransactionType As Integer
    ''' <summary>
    ''' Booleans start as False, so each setting here is off until loaded.
    ''' </summary>

    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts


#Region "Installment Sale Variabes"


#End Region

    ''' <summary>
    ''' Holds a reference to another form and is Nothing until one is assigned. Disposing that form
    ''' does not reset this field. A non-Nothing value therefore does not prove the form can still
    ''' be shown.
    ''' </summary>
    Private formPaymentPlan As frmPaymentPlan
    ''' <summary>
    ''' Same as the split payment field: the reference outlives the form if that form is disposed.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)



    Private intBlockOverCreditLimitINV As mEnums.PL_AROverCreditLimitINV
    ''' <summary>
    ''' Nothing until created, so row numbers cannot be added before a list instance is assigned.
    ''' </summary>


    Private oContractPricing As clContractPricing

    'CLI ADDITIONS 06-11-11
    ''' <summary>
    ''' Requests given this container send and store cookies through it. One shared instance
    ''' therefore carries session cookies from call to call. Nothing until created.
    ''' </summary>
    Private oCookie As CookieContainer

    ''' <summary>
    ''' A Decimal that starts at 0 until a sale value is assigned.
    ''' </summary>
    Private ISSaleValue As Decimal

    Private convertDocNum As String
    Public strConnString As String


    Public blnIsSOGRVtoDAConv As Boolean
    Public strSODocNumberGRV As String
    Public strGRVDocNumber As String


#End Region

#Region "Public Variables"


#End Region

    ''' <summary>
    ''' A Public flag that starts as False. It keeps its last value until some code resets it.
    ''' </summary>
#Region "Other Declarations"
#End Region
    ''' <summary>
    ''' All four lists start as Nothing and are separate instances once created. Items added to one
    ''' do not appear in the others unless the same list is assigned to more than one field.
    ''' </summary>
    ''' <summary>
    ''' Starts as Keys.None until a key value is stored.
    ''' </summary>
    Private strDAPODGuid As String
    Public JobDone As Boolean


#Region "erp variables"
    ''' <summary>
    ''' An ObservableCollection raises CollectionChanged once per Add or Remove and a single Reset
    ''' on Clear. Filling it item by item notifies listeners once for every item.
    ''' </summary>
#End Region

#Region "cashgurd variables"
    ''' <summary>
    ''' A Public Decimal that starts at 0, so a reader cannot tell "nothing inserted yet" from an
    ''' inserted total of zero.
    ''' </summary>
#End Region

    ''' <summary>
    ''' Global-qualified so the type binds to the root Palladium namespace. Like every reference
    ''' field here, it is Nothing until assigned.
    ''' </summary>

#Region "Public Variables"
#End Region

#Region "Public Variables"
    Public IsLPONumberVisible As Boolean
#End Region

    ''' <summary>
    ''' An enum field starts as the member whose value is 0, whatever that member is named.
    ''' </summary>
    Private eTIMSStockTypeValue As clInvEntry.eTIMSStockType


    ''' <summary>
    ''' Both flags start as False until set.
    ''' </summary>
End Class
End Namespace
