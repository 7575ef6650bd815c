' Holds the designer-side half of the point-of-sale form: disposal of designer components, a few
' input and display controls, and private state fields. Those fields cover drawer session, POS
' permissions and modes, customer credit and tax data, pricing options, and next document numbers.
' No code here assigns them, so each starts at its language default until the form's other partial
' code sets it.
Imports Palladium.Views.Entity
Imports Palladium.Views.Taxes
Imports Palladium.Common.Core.Validation
Imports Palladium.Views

Imports MimeKit
Imports NorreLio.Palladium.Common.Core.Mail
Imports Palladium.Common.Core.PrintTools.Layouts
Imports Palladium.Common.Core.Document
Imports Palladium.Common.Core.PrintTools.PDF
Imports Palladium.Common.Core.SMS
Imports Palladium.Common.Core.DRM
Imports Palladium.Common.Core.Functions
Imports DevExpress.XtraReports.UI
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports Palladium.Common.Core.PFile
Imports Palladium.Common.Core.PrintTools.Reports
Imports NorreLio.Palladium.Common.Tax.clTaxCodes
Imports NorreLio.Palladium.Common.Tax.clTaxExemptions
Imports NorreLio.Palladium.Common.Core.Reports.Printing
Imports NorreLio.Palladium.Common.Settings.Non_Persisted
Imports NorreLio.Palladium.Common.Settings.mEntSettings
Imports Palladium.Common.Core.Functions.PriceObj

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form disposal still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone. It can also be Nothing if the designer created no components.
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
    ''' WithEvents lets event handlers bind to these controls with Handles clauses. Friend exposes
    ''' them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents lblChangeHeader As System.Windows.Forms.Label
    Friend WithEvents lblTotalHeader As System.Windows.Forms.Label
    Friend WithEvents btnEditBuyoutCost As Button

    ''' <summary>
    ''' A class-level Dim is Private, so these fields are visible only inside this form.
    ''' </summary>
    Dim strAutoSearch As String
    Dim strDefaultInvLocation As String
    Dim oTaxCodes As NorreLio.Palladium.Common.Tax.clTaxCodes
    Dim strCustVATID As String
    Dim blnUseCreditLimit As Boolean
    Dim decCreditLimitAmount As Decimal
    Dim blnCreditHold As Boolean
    Dim strCellNumber As String
    Dim strTaxCode As String
    Dim oCustomerExemptions As NorreLio.Palladium.Common.Tax.clTaxExemptions
    Dim strCustomerPricelist As String
    Dim strTenderType As String

    ''' <summary>
    ''' Long counters start at zero until assigned.
    ''' </summary>
    Dim lngNextInvoiceNumber As Long
    Dim lngNextCNNumber As Long
    Dim lngNextOrderNumber As Long
    Dim lngNextQuoteNumber As Long

    Dim PL_POSDrawerSessionID As String
    Dim PL_POSDrawerName As String

    Dim PL_POSAllowDisc As Boolean
    Dim PL_POSAllowReturns As Boolean
    Dim PL_POSAllowVoids As Boolean

    Dim PL_POSPriceOptions As NorreLio.Palladium.Common.Settings.mEntEnums.PL_POSPriceOpts
    Dim PL_POSRefNumRequired As NorreLio.Palladium.Common.Settings.mEntEnums.PL_POSReferenceReq

    Dim PL_POSCashMode As Boolean
    Dim PL_POSCashCustomer As String

    Dim PL_POSDropWarning As Boolean
    Dim PL_POSDropRequired As Boolean
    Dim PL_POSDropWarnValue As Decimal
    Dim PL_POSDropReqValue As Decimal

    Dim PL_POSAutoPrint As Boolean

    Dim PL_DiscontinuedCoinsRoundingOn As Boolean
    Dim PL_DiscontinuedCoinsRoundingAmt As Decimal

    Dim PL_POSProcMode As Integer
    Dim PL_POSReturnsRequireInvoice As Boolean

    ''' <summary>
    ''' VB applies the trailing As Boolean to every name in this list, so all five are Booleans and
    ''' start as False.
    ''' </summary>
    Dim PL_POSTouchscreen, PL_POSAllowChequeSales, PL_POSAllowCreditCardSales, PL_POSAllowGiftCouponSales, PL_POSAllowAcctSales As Boolean

    Dim PL_PoleDisplayPort As String

    ''' <summary>
    ''' Only declared here, so it is Nothing until created, and a lookup before that throws
    ''' NullReferenceException.
    ''' </summary>
    Dim dicMandatoryFields As Dictionary(Of String, Boolean)

    Dim strExistingQuoteNumber As String
    Dim strExistingSoNumber As String
    Dim strSONumberInv As String
    ''' <summary>
    ''' Unset Date fields hold Date.MinValue.
    ''' </summary>
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date

    Dim blnDontCalcTotals As Boolean

    Dim GPCalcInvLevel As NorreLio.Palladium.Common.Settings.mEntEnums.PL_GPCalcInvLevel
    Dim GPCalcLPP As NorreLio.Palladium.Common.Settings.mEntEnums.PL_GPCalcLPP

    ''' <summary>
    ''' Holds Guid.Empty until assigned.
    ''' </summary>
    Dim uidCenterID As Guid

    Dim ReferenceCNReasonRequired As NorreLio.Palladium.Common.Settings.mEnums.PL_CreditNoteReasonReq

    ''' <summary>
    ''' Starts at zero.
    ''' </summary>
    Dim intDecPlaces As Integer


End Class
End Namespace
