' Holds part of a Windows Forms sales-document form: the fields for its per-document settings and
' flags, a constructor that prepares the data layer and a shared SQL connection, and an Activated
' handler. The constructor picks an explicit connection string when one is given and otherwise
' falls back to the current system connection string. It uses that string to build the DAL and,
' after an optional early load, to replace the shared connection. For sales orders it then checks
' whether the accounting sync has run recently enough. Each time the form gains focus, the
' Activated handler refreshes the attachment buttons.
Imports System.Data.SqlClient
Imports Palladium
Imports Palladium.DAL
Imports Palladium.Common
Imports PalladiumWPF.Palladium.Common
Imports Microsoft.Office.Interop
Imports PalladiumWPF.Palladium.Common.General
Imports C1.C1Excel

Imports DevExpress.Pdf.Native
Imports DevExpress.XtraTab

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports Palladium.ViewModels


Imports NorreLio.Palladium.Common.Settings

Imports Palladium.Common.[Shared]
Imports C1.Win.C1FlexGrid


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnExcelOrderImport As System.Windows.Forms.Button
    Friend WithEvents mnuExcelOrderImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkPODRequired As System.Windows.Forms.CheckBox
    Friend WithEvents tssPOD As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPOD As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoadBOM As System.Windows.Forms.Button
    Friend WithEvents btnConvertIssueReq As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblLPONumber As System.Windows.Forms.Label
    Friend WithEvents txtLPONumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdEnquiries As System.Windows.Forms.Button
    Friend WithEvents lblApprovers As System.Windows.Forms.Label
    Friend WithEvents cboApprovers As System.Windows.Forms.ComboBox
    Friend WithEvents tpgApprover As System.Windows.Forms.TabPage
    Friend WithEvents flxApprovers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDecline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tooltipForApproverData As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents btnViewPendingApproval As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReceipts As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCashGaurdSetting As System.Windows.Forms.ToolStripButton

#Region " Declarations "


    ''' <summary>
    ''' WithEvents lets members of this class handle events raised by this clWHOrders instance
    ''' through Handles clauses. The instance is created along with the form.
    ''' </summary>
    Friend WithEvents oOrdersGlobal As New clWHOrders
    Private dicPickedItemsTotalQty As New Dictionary(Of String, Decimal)

    Friend crmWinDBCallViewModel As New CRMWinDBCallViewModel

    Friend strAutoSearch As String = ""

    Friend strREName As String = ""
    Friend blnflgRecordClicked As Boolean = False

    Friend strCustCurrencyCode As String = ""
    Friend blnTemporaryLimitSet As Boolean = False

    Friend strTaxCode As String = ""
    ' Flag to determine whether a Buyout has be chosen
    Friend blnBuyoutItemSelected As Boolean = False
    'Variable holds the number of items (Buyout-Items) selected
    Friend intBuyoutItemsSelected As Integer = 0
    ' Flag that records whether the user had previously selected a Buyout
    Friend blnBuyoutsPreviouslySelected As Boolean = False
    Friend strCustomerPricelist As String = ""

#Region "Contract Pricing Parameters"

    Dim blnMatrixType As Boolean = False
    Dim strMatrixType As String = ""
    Dim blnApplyDiscount As Boolean = False
    Dim strContractPricing As String = ""

#End Region
#Region "Conversion Declarations"
    Dim blnQuoteToSo As Boolean = False
    Dim blnSoToInvoice As Boolean = False
    Dim blnQuoteToInvoice As Boolean = False
    Dim blnSONumberInv As Boolean = False
    Dim blnConvertingDA As Boolean = False
    Dim blnConvertingReq As Boolean = False
    Dim blnAdjustingDA As Boolean = False

    Dim strExistingDANumber As String = ""
    Dim strExistingSOSQNumber As String = ""
    Dim blnFixDocNumber As Boolean = False
    Dim blnAdjusting As Boolean = False
    Dim blnAdjustingInv As Boolean = False
    Dim flagAdjustInv As Boolean = False
#End Region

    Friend blnDTLinesChanged As Boolean = False

    Dim blnPosted As Boolean = False

    Dim blnDocFormSystem As Boolean = False
    Public blnSNLotCancelled As Boolean = False
    Friend blnSPIgnore As Boolean = False

    Dim strPickerCustomer As String = ""

    'Declaration to track whether taxcode is changed in the document
    Friend blnTaxCodeChanged As Boolean = False
    Friend blnProfitCenterAutoAssign As Boolean = False
    ''' <summary>
    ''' Assigning Nothing to a Guid in VB gives Guid.Empty, not a null reference, so this field
    ''' always holds a value.
    ''' </summary>
    Dim uidProfitCenter As Guid = Nothing
    Friend strDefaultSalesPerson As String = ""

    '20 January 2017 - Declaration to  track transaction is linked to third party system or not
    Dim blnThirdPartyDoc As Boolean = False

    Friend strAutoInv As String = ""
    Friend blnRevAdjust As Boolean = False
    Friend strAutoSO As String = ""
    Friend strAutoQu As String = ""
    Friend intReqDays As Integer = 0 'SC010973

    Dim blnAutoSMSQuote As Boolean = False
    Dim blnAutoSMSSO As Boolean = False
    Dim blnAutoSMSInv As Boolean = False
    Dim strAutoSMSQuote As String = ""
    Dim strAutoSMSSO As String = ""
    Dim strAutoSMSInv As String = ""
    Dim blnReceiptsEnabled As Boolean = False
    Dim blnLockToSessionDate As Boolean = False 'CBS011362

    Friend blnAutoCenters As Boolean = False 'QC002717
    Friend blnCenterAllocPerc As Boolean = False 'QC002717
    Friend blnIncludeOpenOrdersInCL As Boolean = False 'PC001240
    Friend blnSPLineLevel As Boolean = False 'PC001240

    Friend blnAutoProjects As Boolean = False
    Dim blnCenterCalledByAuto As Boolean = False

    Friend blnSupressPrintEmailMessages As Boolean = False 'PC004561

    Friend blnAllowDocumentCreditWithVouchers As Boolean = False
    Friend blnBlockOnOverdueORDConvert As Boolean = False
    Friend blnOverCreditLimitConvert As Boolean = False
    Friend decCreditBlockSILimit As Decimal = 0
    Friend decCreditBlockSOLimit As Decimal = 0

    Friend decBlockOverCreditLimitINV As Decimal = 0
    Friend decBlockOverCreditLimitSO As Decimal = 0

    '  Auto assign Picker - SC009131
    Friend blnWHAutoAssignPT As Boolean = False

    '21-Aug-2019 - D- Require Vat Invoice for ULO Sales 
    Friend blnRequestVAT As Boolean = False
    Friend decMinValueForVAT As Decimal = 0.0

    Dim oAuthorizeTracking As New clAuthorizeTracking

    '23-Jan-2020 - SC008783G
    Friend blnAutoPrintInv As Boolean = False 'Autoprint SI

    '27-Jan-2020 - SC008043G
    Friend blnARClearDocs As Boolean = False
    Friend blnARAllowProcessTotal As Boolean = False 'Allow Process Total on Receipts and PD

    '16-Mar-2020 - D0006982
    Friend blnCopyNoUpsell As Boolean = False

    Friend blnGridEntered As Boolean = False
    Friend blnGridInvExists As Boolean = False

    Friend blnCreditBtnSelected As Boolean = False 'FBN-1233
    Friend strOrigDocNumber As String = ""

    Friend blnCreditRequestConvert As Boolean = False '29-Jan-2021 - GC-5337
    Friend blnSalesCycleBilling As Boolean = False
    Dim blnSalesFreehandQuotes As Boolean = False '21-Sep-2021 - E0005942
    Dim strSalesFQDocNumber As String = "" 'FBN-8748
    Dim blnDiscountLine As Boolean = False
    Dim decOverallDisc As Decimal = 0
    Dim blnUpsellItemLoad As Boolean = False

#End Region

#Region "Form Level Variables"

    ' Form Level variables are listed here
    Friend strCustomerName As String = ""
    Dim blnIsCODCustomer As Boolean = False
    Dim blnOnAccount As Boolean = False
    Dim blnReceiptClicked As Boolean 'PC001570
    Dim strRCNum As String
    ''' <summary>
    ''' The deposit form is constructed with False whenever a sales form is constructed, so it
    ''' exists before any split payment is used.
    ''' </summary>
    Friend formPaymentPlanDeposit As New frmPaymentPlanDeposit(False) '11-Sep-2020 - PC005321
    Friend blnIsSplitPmtUsed As Boolean = False '15-Sep-2020 - PC005321
    Dim blnAutoInvokeSplitPmt As Boolean = False '16-Sep-2020 - PC005321
    Friend strOnAccount As String = "On Account"
    ''' <summary>
    ''' This is a separate member from the IsLoading property below, and setting one does not change
    ''' the other.
    ''' </summary>
    Dim blnLoading As Boolean = False 'GP007196 - tender defaulting

    Friend strCustomerDefaultTenderType As String = "Cash"

    Dim lstCODTermNames As New List(Of String)
    Dim blnShowOverdueMessage As Boolean = True
    Dim decOverdueAmount As Decimal = 0

    Friend blnIsDiscountSetOnCust As Boolean = False

    Friend intSIDefault As Integer = 0
    Friend intSICopyDefault As Integer = 0
    Friend intSODefault As Integer = 0
    Friend intSQDefault As Integer = 0
    Friend intCRDefault As Integer = 0
    Friend intFHQDefault As Integer = 0 'E0005942
    Friend blnDocFormDefault As Boolean = False


    Friend blnCustomerChanged As Boolean = False
    Friend strOldCustomerNumber As String = ""

    'All Client Side CC processing related Variables
    Friend decQuantityUpsell As Decimal = 1

    Friend oClientRetail As ClientEnterprise = Nothing

    Dim oClientTest As ClientEnterprise = Nothing
    'CBS006345 - Assign idle provider value
    Dim intProvider As Integer = -1
    Dim strURL As String = ""
    Dim strUsername As String = ""
    Dim strPassword As String = ""
    Dim strMerchantKey As String = ""

    Dim oEnc As New clEncryption
    'SC003825
    Dim blnARDefSP As Boolean = False
    ''' <summary>
    ''' It defaults to True, unlike most flags in this region, so proof of delivery counts as
    ''' required until something clears it.
    ''' </summary>
    Friend blnPODRequired As Boolean = True
    Dim blnARDefDept As Boolean = False
    'SC011255
    Friend DimensionsList As New List(Of LineDimensionProfile)
    'PC003171
    Friend strTempGuid As String = String.Empty
    Dim blnNewLine As Boolean = False
    'PC003546
    Dim blnAutoInvokeDA As Boolean = False
    Dim blnLaunchConvertDA As Boolean = False
    Dim blnMultipleDA As Boolean = False
    Dim blnMultipleSOSQ As Boolean = False

    Friend blnCanChangePrice As Boolean = False

    Friend blnCustNumberChanged As Boolean = False

    'MS000153
    Friend blnAuthToChangeDefaultSalesPerson As Boolean = False

    ''' <summary>
    ''' The auto-property starts False, so the form does not count as loading until code sets it.
    ''' </summary>
    Friend Property IsLoading As Boolean = False

    Friend Property blnApplyToAllLines As Boolean = True

    Friend blnAbnormalexit As Boolean = False
    ''' <summary>
    ''' Field initializers run before the constructor body, so this takes the session date as it
    ''' stands when the form object is created. Later changes to the session date do not update it.
    ''' </summary>
    Private nextInstallmentDate As Date = Settings.mSysVariables.dteSessionDate

    Private intDecPlaces As Integer = 0

    Private blnIsISTerm As Boolean = False

    Private intISPeriod As Integer = 0

    Private intDateStatCalc As Integer = 1 '13-Jul-2020 - PC004925

    Private decISDefDep As Decimal = 0
    Private decISDefIns As Decimal = 0
    Private decISDefFinChrge As Decimal = 0
    Private decISArrPenChrge As Decimal = 0

    Private strFinChargeService As String = ""
    Private strInstallSaleTaxCode As String = ""

    Private blnCustStockCodes As Boolean = False

    'Bug 18480 Sales Cycle Billing
    Friend blnIsRevInserted As Boolean = False
    Friend lstPartNumbers As New List(Of frmItemWeightList)

    Friend blnActivateProcessingDoc As Boolean = False

    '22-Oct-2019 - PC004201
    Private blnContainerItemsOpened As Boolean = False

    'Bug 19895 - Partial Backorders Allowed
    Friend blnPartialBackordersAllowed As Boolean = False

    '19-Jan-2020 - D0006354
    Friend strEDI As String = ""
    Friend strPONumber As String = ""
    Friend strStoreGLN As String = ""
    Friend strCustomerGLN As String = ""

    '21-Sep-2023
    Friend blnMustStartNewAfterRecord As Boolean = True

    'SC005135 - Recording Document - Record Payment button - add in a stopper/locker to hold back double taps
    '         - Also, the button to be greyed out on double tap
    Friend blnLoadingOrConverting As Boolean = False
    Friend blnRecordInProgress As Boolean = False 'incase its needed

    'PC000720
    Friend blnAllowReceiptOnSalesOrder As Boolean = False
    'PC013072
    Friend blnIsCreditRequestFromReceiptScreen As Boolean = False
    Friend customerNameFromReceipt As String = ""

    Dim intRowId As Integer = 0

    ''' <summary>
    ''' With As New in a multi-variable Dim, VB creates a separate list for each of the four names,
    ''' so they share no contents.
    ''' </summary>
    Dim listInvBinExt, listInvBinExtTemp, listInvBinExtRowId, listInvBinExtRowIdBOM As New List(Of InvBinExt)
    '09-May-2022
    Friend IsInCRRecord As Boolean = False 'To maintain CreditRequest

    ''' <summary>
    ''' Negative inventory is allowed by default until code sets this to False.
    ''' </summary>
    Dim blnAllowNegInv As Boolean = True


#End Region
    ''' <summary>
    ''' Runs before the form is shown. It picks the connection, sets the shared credit-note approval
    ''' switch, records the document type and, for sales orders only, checks how long ago the
    ''' accounting sync last ran. A module panel's Sales item opens it with no type: an invoice, as
    ''' the landing page's Sales Invoices names it.
    ''' </summary>
    Friend Sub New(Optional SalesForm As SalesType = SalesType.Invoice, Optional blnAutoSO As Boolean = False, Optional blnInterestOrCyclicBilling As Boolean = False,
            Optional blnIsCreditRequestFromReceipt As Boolean = False, Optional customerName As String = "", Optional strConnectionString As String = "")

        ' IIf evaluates both branches, so the system connection string is read even when an
        ' explicit one is passed. CStr is needed because IIf returns Object. A whitespace-only
        ' argument counts as absent and falls back to the system string.
        dal = New Global.Palladium.DAL.DAL(CStr(IIf(Not String.IsNullOrWhiteSpace(strConnectionString), strConnectionString, Settings.mSysVariables.PL_CurrentConnectionString)))
        ' This seeds lstPartNumbers with one placeholder entry, with an empty part number,
        ' description and unit and zero weight and volume. The list therefore starts with a count
        ' of one, not zero.
        Dim item As New frmItemWeightList
        item.partNumber = ""
        item.partDescription = ""
        item.Weight = 0
        item.Volumetric = 0
        item.Unit = ""
        lstPartNumbers.Add(item)
        InitializeComponent()

        ' This runs before the Try below, so if the setting fails the CBool conversion, the
        ' exception leaves the constructor instead of reaching the error dialog. The shared flag
        ' is set explicitly in both branches, so a value left by an earlier form is always
        ' overwritten.
        If CBool(GetLimitsPO.POApprovalsSettings("bitIsCreditNoteApprovalsActivated")) Then
            Global.Palladium.Common.[Shared].SystemVariables.PL_IsCreditNoteApprovalsActivated = True
        Else
            Global.Palladium.Common.[Shared].SystemVariables.PL_IsCreditNoteApprovalsActivated = False
        End If

        ' OriginalTransactionType keeps the type passed in here, separate from TransactionType.
        ' Interest or cyclic billing callers set blnSkipRequiredFields through the third argument.
        TransactionType = SalesForm
        OriginalTransactionType = TransactionType
        blnSkipRequiredFields = blnInterestOrCyclicBilling

        blnIsCreditRequestFromReceiptScreen = blnIsCreditRequestFromReceipt
        customerNameFromReceipt = customerName

        ' LoadTheForm runs only for automatic sales orders. It runs before strConnString and
        ' mSystemVariables.cn are replaced below, so at that point it still sees the previous
        ' shared connection.
        If blnAutoSO Then LoadTheForm()

        ' This uses the same fallback rule as the DAL above, so both are built from the same
        ' connection string.
        strConnString = CStr(IIf(Not String.IsNullOrWhiteSpace(strConnectionString), strConnectionString, Settings.mSysVariables.PL_CurrentConnectionString))

        ' Any earlier shared connection is closed before the reference is replaced. The new
        ' SqlConnection starts unopened and is opened below only on the sales order path.
        If mSystemVariables.cn IsNot Nothing Then mSystemVariables.cn.Close()
        mSystemVariables.cn = New SqlConnection(strConnString)

        Try

            ' Only sales orders run the sync check. Other document types leave the new connection
            ' unopened here.
            If TransactionType = SalesType.SalesOrder Then

                Dim blnActivateERPIntegration As Boolean = False
                Dim blnERPAR As Boolean = False
                Dim strERPSystem As String = ""
                Dim dteLastUpdatedSynchTime As Date
                Dim intNumberOfHoursFromLastSynch As Integer = 0
                ' The connection is opened only when its state is not already Open.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim cmd As New SqlCommand("SELECT bitActivateERPIntegration, bitERPAR, strERPSystem, dteLastUpdatedSynchTime, intNumberOfHoursFromLastSynch FROM tblPOSOpts", mSystemVariables.cn)
                ' The reader is disposed by Using, and only the first row of tblPOSOpts is read.
                ' When the table has no rows, all values keep their defaults, so integration stays
                ' False and the check is skipped.
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    If dr.HasRows Then
                        dr.Read()
                        ' Each column goes through ToString and then an implicit conversion, so
                        ' "True" becomes a Boolean and the date is parsed from text. An empty
                        ' value, such as from a NULL column, fails that conversion and the
                        ' exception is caught by the Catch below.
                        blnActivateERPIntegration = dr("bitActivateERPIntegration").ToString
                        blnERPAR = dr("bitERPAR").ToString
                        strERPSystem = dr("strERPSystem").ToString
                        dteLastUpdatedSynchTime = dr("dteLastUpdatedSynchTime").ToString
                        intNumberOfHoursFromLastSynch = dr("intNumberOfHoursFromLastSynch").ToString
                    End If
                    dr.Close()
                End Using
                If blnActivateERPIntegration Then
                    If blnERPAR AndAlso strERPSystem = "Acumatica" Then
                        ' The deadline is the last sync time plus the allowed hours. For example,
                        ' a last sync at 08:00 with 4 hours allowed gives a deadline of 12:00. At
                        ' 12:30 the local clock is later, so the exception is thrown.
                        dteLastUpdatedSynchTime = dteLastUpdatedSynchTime.AddHours(intNumberOfHoursFromLastSynch)
                        If DateTime.Now > dteLastUpdatedSynchTime Then
                            ' This exception is caught by the general Catch below and shown in the
                            ' error dialog. The constructor still returns normally, so the form is
                            ' created anyway.
                            Throw New Settings.InvalidUserOperationException("Palladium Server needs to be started.")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every failure in the sync check, including reader and conversion errors, ends here.
            ' Construction still finishes after the dialog.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#Region "Form Activation Properties"

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the attachment buttons reflect files
    ''' added while another window was active. Both lookups use the system connection string, not a
    ''' string passed to the constructor.
    ''' </summary>
    Private Sub frmSales_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' strTempGuid starts as String.Empty. The normal and hot paperclip bitmaps are passed
            ' for the helper to apply to btnFiles.
            Global.Palladium.Controls.General.SetExistingFiles(Me.strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            ' This does the same for proof-of-delivery files, using strPODGuid and the btnPOD
            ' button.
            Global.Palladium.Controls.General.SetExistingPODFiles(Me.strPODGuid, Settings.mSysVariables.PL_CurrentConnectionString, Me.btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ' Errors are only logged, so a failed refresh never interrupts the user with a dialog
            ' on a focus change.
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try

    End Sub

#End Region

End Class
End Namespace
