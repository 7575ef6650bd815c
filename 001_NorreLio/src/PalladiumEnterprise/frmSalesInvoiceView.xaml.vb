Imports Palladium
Imports Palladium.Common
Imports System.Collections.Generic
Imports NorreLio.Palladium.Common
Imports Palladium.DAL
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
    Inherits System.Windows.Window

    ''' <summary>
    ''' These are public fields, not properties, so a WPF binding path cannot use them as a source.
    ''' Any control showing them has to be filled from code.
    ''' </summary>
    Public docnum As String
    ''' <summary>
    ''' Integer, so zero until assigned. A document with no revision set reads as revision 0.
    ''' </summary>
    Public revNumber As Integer
    Public transType As String

    ''' <summary>
    ''' Nothing, not an empty string, until assigned. String comparisons that treat Nothing and an
    ''' empty string alike will not tell the two apart.
    ''' </summary>
    Public CustNumber As String
    Private dicMandatoryFields As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Like the reference settings below, this starts at the enum member whose value is 0 until a
    ''' value is loaded.
    ''' </summary>
    Private GPCalcInvLevel As Settings.mEntEnums.PL_GPCalcInvLevel

    Private GPCalcLPP As Settings.mEntEnums.PL_GPCalcLPP

    ''' <summary>
    ''' Friend makes this reachable from other code in the same assembly, not only from this window,
    ''' so it can be replaced from outside.
    ''' </summary>
    Friend oTaxCodes As Tax.clTaxCodes 'Tax codes data view

    'BEGIN SALES FREEHAND - FEB 2017
    'END SALES FREEHAND

    Private parentForm As System.Windows.Forms.Form

    ''' <summary>
    ''' Until assigned, each of these setting fields holds whichever enum member has the underlying
    ''' value 0, whatever that member means for the setting.
    ''' </summary>
    Private ReferenceCheckEnforced As Settings.mEnums.PL_RefCheck
    Private ReferenceNumberRequired As Settings.mEnums.PL_RefReq
    Private ReferenceProcessDocsSales As Settings.mEnums.PL_Processing
    Private ReferenceCNReasonRequired As Settings.mEnums.PL_CreditNoteReasonReq
    Private SalesPersonRequired As Settings.mEnums.PL_SalesPersonReq
    Private DepartmentRequired As Settings.mEnums.PL_DepartmentReq
    Private OverCreditLimit As Settings.mEnums.PL_AROverCreditLimit
    Private BlockOnOverdueORD As Settings.mEnums.PL_ARCreditBlockOnOverdueORD
    Private SOUnavailableOnHand As Settings.mEntEnums.PL_SOUnavailable

    Private blnCreditHold As Boolean
    Private strCustVATID As String

    Friend blnUseCreditLimit As Boolean
    ''' <summary>
    ''' Zero until assigned. It only carries meaning alongside blnUseCreditLimit, which starts as
    ''' False.
    ''' </summary>
    Private decCreditLimitAmount As Decimal
    ''' <summary>
    ''' DateTime is a value type, so until assigned this holds DateTime.MinValue rather than
    ''' Nothing. A check for Nothing can never show that no expiry date was loaded; read it together
    ''' with blnTemporaryLimitSet.
    ''' </summary>
    Private dteCreditLimitExpiryDate As DateTime
    'Partial Backorders
    Private intDeliveryMethod As Settings.mEnums.PL_DelMethod
    Private strTaxCode As String
    Private strCustomerPricelist As String

    Private PartialBackorders As Settings.mEnums.PL_ARPartialBackorders 'ARP-541
    Private strCellNumber As String 'COM-14
    'Default Sales Person
    'Profit Center
    Private uidProfitCenter As Guid
    'Tax Exemptions
    Friend oCustomerExemptions As Tax.clTaxExemptions

    Private intBlockOnOverdueINV As Settings.mEnums.PL_ARCreditBlockOnOverdueINV 'Overdue Setting
    Friend blnCreditRequestActive As Boolean 'BLOC-162
    Friend blnBlockOrigInvReprint As Boolean 'BLOC-834 REPRINT SETTINGS - JULY 2015
    Private intBlockOverCreditLimitINV As Settings.mEnums.PL_AROverCreditLimitINV 'SPUR-934

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning another control to any of
    ''' these fields moves its handlers from the old control to the new one, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    ''' <summary>
    ''' The GridColumn fields below are the columns of this grid. Their field names do not show
    ''' which data field each one displays.
    ''' </summary>
End Class
End Namespace
