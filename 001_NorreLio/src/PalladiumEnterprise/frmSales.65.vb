' Declares the fields of one part of a sales form class, grouped into regions, with no methods
' here. They hold the error messages for zero-valued and negative-valued invoices, the loaded
' requirement and credit-limit settings, the next document numbers, and helper objects for serial
' numbers, payment plans, contract pricing and web cookies. Public fields let outside code pass in
' a connection string and conversion document numbers, and read completion and visibility flags.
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


#Region "Private Variables"


    ''' <summary>
    ''' Messages for split payments, instalment plans and the instalment sales term when an invoice
    ''' totals zero.
    ''' </summary>
    Private Const strSplitPaymentWithZeroTotal As String = "Split Payment cannot be used with Zero Valued Invoices"
    ''' <summary>
    ''' Unlike the messages around it, this one concerns the cost of single buyout items rather than
    ''' the invoice total, and covers negative values as well as zero.
    ''' </summary>
    Private Const strZeroCostBOItems As String = "Zero or Negative Costed Buyout Items are not allowed"
    Private Const strPaymentPlanWithZeroTotal As String = "Installment Plan cannot be used with Zero Valued Invoices"
    Private Const strInstallmentSaleWithZeroTotal As String = "Instalment Sales Term cannot be used with Zero Valued Invoices"
    ''' <summary>
    ''' Of these messages, only the instalment sales term has one for negative totals, so it is
    ''' checked against both zero and negative totals.
    ''' </summary>
    Private Const strInstallmentSaleWithNegativeTotal As String = "Instalment Sales Term cannot be used with Negative Valued Invoices"

#End Region

#Region "Public Variables"


#End Region

#Region "Friend Variables"

    Friend blnCreditRequestActive As Boolean

#End Region

#Region "Private Variables"





    ''' <summary>
    ''' A 0 here means the next number has not been loaded yet.
    ''' </summary>
    Private lngNextSONumber As Long
    ''' <summary>
    ''' Like lngNextSONumber, these Long fields are 0 until assigned.
    ''' </summary>
    Private lngNextQuoteNumber As Long
    Private lngNextCRNumber As Long



    ''' <summary>
    ''' Both fields are declared in one statement and hold DateTime.MinValue until set.
    ''' </summary>
    Private dtePickerStartDate, dtePickerEndDate As DateTime






    Private ReferenceCheckEnforced As mEnums.PL_RefCheck
    Private ReferenceNumberRequired As mEnums.PL_RefReq
    Private ReferenceCNReasonRequired As mEnums.PL_CreditNoteReasonReq
    Private SalesPersonRequired As mEnums.PL_SalesPersonReq
    Private DepartmentRequired As mEnums.PL_DepartmentReq


    Private OverCreditLimit As mEnums.PL_AROverCreditLimit
    ''' <summary>
    ''' Unlike the other settings here, which use mEnums, this one uses an enum from mEntEnums.
    ''' </summary>
    Private SOUnavailableOnHand As mEntEnums.PL_SOUnavailable
    Private ConfirmDeliveryDateOnSaleDocumentRequired As mEnums.PL_ARConfirmDeliveryDateOnSale





    Private OriginalTransactionType As Integer

    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts


#Region "Installment Sale Variabes"


#End Region

    Private formPaymentPlan As frmPaymentPlan
    ''' <summary>
    ''' Nothing until created, so any lookup before it is assigned fails.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)



    Private intBlockOverCreditLimitINV As mEnums.PL_AROverCreditLimitINV


    Private oContractPricing As clContractPricing

    'CLI ADDITIONS 06-11-11
    ''' <summary>
    ''' Requests given this container send and store cookies through it. One shared instance
    ''' therefore carries session cookies from call to call. Nothing until created.
    ''' </summary>
    Private oCookie As CookieContainer

    Private ISSaleValue As Decimal

    Private convertDocNum As String
    ''' <summary>
    ''' Public, so code outside the form sets it before use.
    ''' </summary>
    Public strConnString As String


    ''' <summary>
    ''' Public fields that are set from outside the form for a conversion.
    ''' </summary>
    Public blnIsSOGRVtoDAConv As Boolean
    Public strSODocNumberGRV As String
    Public strGRVDocNumber As String


#End Region

#Region "Public Variables"


#End Region

#Region "Other Declarations"
#End Region
    Private strDAPODGuid As String
    Public JobDone As Boolean


#Region "erp variables"
#End Region

#Region "cashgurd variables"
#End Region


#Region "Public Variables"
#End Region

#Region "Public Variables"
    ''' <summary>
    ''' Public, so the caller decides whether the LPO number is shown.
    ''' </summary>
    Public IsLPONumberVisible As Boolean
#End Region

    Private eTIMSStockTypeValue As clInvEntry.eTIMSStockType


End Class
End Namespace
