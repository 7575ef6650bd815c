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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents tlpTotals As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value must stay between Minimum and Maximum. Assigning a figure outside that range throws
    ''' ArgumentOutOfRangeException, so totals computed elsewhere must fit the configured bounds.
    ''' The same rule holds for every NumericUpDown on this form.
    ''' </summary>
    Friend WithEvents nudSubTotal As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Value must lie between MinDate and MaxDate, or the assignment throws
    ''' ArgumentOutOfRangeException. The same applies to the other date pickers.
    ''' </summary>
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Friend WithEvents txtCustomerInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkDocFormAll As System.Windows.Forms.CheckBox
    Friend WithEvents cboDocForm As System.Windows.Forms.ComboBox
    Friend WithEvents lblDocForm As System.Windows.Forms.Label
    Friend WithEvents lblSalesPerson As System.Windows.Forms.Label
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents cboTerms As System.Windows.Forms.ComboBox
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPayWarning As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDocType As System.Windows.Forms.Label
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudDiscount As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDiscountPerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDiscountVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboStatusType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCNReason As System.Windows.Forms.Label
    Friend WithEvents cboCNReason As System.Windows.Forms.ComboBox
    Friend WithEvents tsbHistory As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbSalesOrderHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSalesHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssHistory As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbBookmarks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkBookmark As System.Windows.Forms.CheckBox
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tsbSalesQuoteHistory As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A separate ErrorProvider from errorProvider below. Each keeps its own icon and message per
    ''' control, so one control can show both at once, and clearing one leaves the other in place.
    ''' </summary>
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents chkRepair As System.Windows.Forms.CheckBox
    Friend WithEvents txtStatsAccBalance As System.Windows.Forms.TextBox
    Friend WithEvents btnStatsAccBalance As System.Windows.Forms.Button
    Friend WithEvents txtStatsOpenOrders As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtStatsOpenQuotes As System.Windows.Forms.TextBox
    Friend WithEvents btnStatsOpenOrders As System.Windows.Forms.Button
    Friend WithEvents btnStatsOpenQuotes As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnStatsCreditAvailable As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtStatsCreditAvailable As System.Windows.Forms.TextBox
    Friend WithEvents lblStatsCreditAvailable As System.Windows.Forms.Label
    Friend WithEvents pnlStats As System.Windows.Forms.Panel
    Friend WithEvents nudMatrixSubTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnItemImport As System.Windows.Forms.Button
    Friend WithEvents btnInvEnquiries As System.Windows.Forms.Button
    Friend WithEvents btnViewImages As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgItems As System.Windows.Forms.TabPage
    Friend WithEvents tpgOptions As System.Windows.Forms.TabPage
    Friend WithEvents lblField14 As System.Windows.Forms.Label
    Friend WithEvents lblField13 As System.Windows.Forms.Label
    Friend WithEvents dtpField14 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpField13 As System.Windows.Forms.DateTimePicker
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
    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents cboDelLocations As System.Windows.Forms.ComboBox
    Friend WithEvents txtVATNo As System.Windows.Forms.TextBox
    Friend WithEvents lblVATNo As System.Windows.Forms.Label
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecall As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecallBulk As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSeperatorRecall As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCenters As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOptional As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUpsellItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuChangeCust As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRecall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRecallBulk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeperatorRecall As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConvertDA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileDeliveryNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileFormsSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCredit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditChangeReferenceNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEditChangeCust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewConvDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptional As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewPrice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpsellItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemEnquiries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewImages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesDiscount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSalesCenters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesProjects As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSalesReserve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesUseReserve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlItemWeights As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudMarginTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVolumetricCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVolumetricTotal As System.Windows.Forms.Label
    Friend WithEvents nudWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMarginTotal As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnItemsWeight As System.Windows.Forms.Button
    Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
    Friend WithEvents txtAddInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlWHInfo As System.Windows.Forms.Panel
    Friend WithEvents lblWHInfo As System.Windows.Forms.Label
    Friend WithEvents btnCheckContainers As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDeliveryMethod As System.Windows.Forms.Label
    Friend WithEvents nudDeliveryCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnDeliveryCost As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboDelMethods As System.Windows.Forms.ComboBox
    Friend WithEvents cboRevisionNumbers As System.Windows.Forms.ComboBox
    Friend WithEvents btnRevisionNumberDetails As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnApplyToCreditNote As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExcelOrderImport As System.Windows.Forms.Button
    Friend WithEvents mnuExcelOrderImport As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Global-qualified so the root Palladium namespace is used, not a nested one with the same
    ''' name.
    ''' </summary>
    Friend WithEvents dtpReqDate As Global.Palladium.Controls.ExtendedDateTimePicker
    Friend WithEvents chkPODRequired As System.Windows.Forms.CheckBox
    Friend WithEvents tssPOD As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPOD As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCRM As System.Windows.Forms.ToolStripButton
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

#Region "Private Variables"

    Private oOrdersGlobal As clWHOrders
    ''' <summary>
    ''' Nothing until created with New. Calling Add or reading a key before that throws
    ''' NullReferenceException. The same holds for every List and Dictionary field in this class.
    ''' </summary>
    Private dicPickedItemsTotalQty As Dictionary(Of String, Decimal)
    ''' <summary>
    ''' The Global prefix anchors the lookup at the root namespace. Without it, a Palladium member
    ''' in an enclosing namespace would win over the root Palladium namespace.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Global-qualified for the same reason as the data layer field above.
    ''' </summary>
    Private crmWinDBCallViewModel As Global.Palladium.ViewModels.CRMWinDBCallViewModel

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
    Public strAutoSearch As String
    Public strDefaultInvLocation As String
    Public blnflgRecordClicked As Boolean

#End Region

#Region "Friend Variables"

    Friend strREName As String
    Friend oTaxCodes As clTaxCodes
    Friend blnSkipRequiredFields As Boolean
    Friend strCustCurrencyCode As String
    Friend blnUseCreditLimit As Boolean
    Friend blnPosted As Boolean
    Friend oCustomerExemptions As clTaxExemptions
    ''' <summary>
    ''' Friend, so any code in the assembly can change the transaction type directly, without going
    ''' through the form.
    ''' </summary>
    Friend TransactionType As SalesType
    Friend blnRequestVAT As Boolean
    Friend blnCreditRequestActive As Boolean
    Friend blnBlockOrigInvReprint As Boolean
    Friend blnSalesCycleBilling As Boolean
    Friend blnSalesFreehandQuotes As Boolean
    Friend strSalesFQDocNumber As String
    Friend blnSupressPrintEmailMessages As Boolean
    Friend DimensionsList As List(Of LineDimensionProfile)

#End Region

#Region "Private Variables"

    Private strCustVATID As String
    ''' <summary>
    ''' Decimal fields start at 0 and stay at 0 until loaded. A comparison made before loading
    ''' treats the credit limit as zero.
    ''' </summary>
    Private decCreditLimitAmount As Decimal
    Private blnTemporaryLimitSet As Boolean
    ''' <summary>
    ''' Starts as Date.MinValue until a value is loaded. So a test such as "expiry date is before
    ''' today" is already true for an unset field.
    ''' </summary>
    Private dteCreditLimitExpiryDate As Date
    Private blnCreditHold As Boolean
    Private intDeliveryMethod As mEnums.PL_DelMethod
    Private strCellNumber As String
    ''' <summary>
    ''' Public despite sitting in the Private Variables region. Regions only fold the editor view
    ''' and never set access.
    ''' </summary>
    Public strTaxCode As String

    ''' <summary>
    ''' Declared with no As clause, so the field is typed Object and starts as Nothing. That only
    ''' compiles with Option Strict Off. When it is tested as a condition, the value goes through
    ''' late-bound conversion, and Nothing converts to False.
    ''' </summary>
    Private blnBuyoutItemSelected
    Private intBuyoutItemsSelected As Integer
    ''' <summary>
    ''' Also typed Object because there is no As clause. It reads as Nothing, not False, until
    ''' something is assigned.
    ''' </summary>
    Private blnBuyoutsPreviouslySelected

    ''' <summary>
    ''' Also Public inside a Private region. Any code holding the form can overwrite it.
    ''' </summary>
    Public strCustomerPricelist As String

    Private blnMatrixType As Boolean
    Private strMatrixType As String
    Private blnApplyDiscount As Boolean
    Private strContractPricing As String

    ''' <summary>
    ''' Long (64-bit) counters that start at 0. A 0 here means the next number has not been loaded
    ''' yet.
    ''' </summary>
    Private lngNextSONumber As Long
    Private lngNextQuoteNumber As Long
    Private lngNextInvoiceNumber As Long
    Private lngNextCNNumber As Long
    Private lngNextCRNumber As Long
    Private lngNextRCNumber As Long
    Private blnDontCalcTotals As Boolean

    Private blnQuoteToSo As Boolean
    Private blnSoToInvoice As Boolean
    Private blnQuoteToInvoice As Boolean
    Private blnSONumberInv As Boolean
    Private strExistingQuoteNumber As String
    Private strExistingSoNumber As String
    Private strSONumberInv As String

    Private blnConvertingDA As Boolean
    Private blnConvertingReq As Boolean
    Private blnAdjustingDA As Boolean
    Private strExistingDANumber As String
    Private strExistingSOSQNumber As String

    Private blnFixDocNumber As Boolean
    Private blnAdjusting As Boolean
    Private blnAdjustingInv As Boolean
    Private flagAdjustInv As Boolean
    Private blnDTLinesChanged As Boolean
    ''' <summary>
    ''' Both are DateTime, because the single As clause covers both names. Until assigned, each
    ''' holds DateTime.MinValue (1 January 0001). A check of start &lt;= d &lt;= end against an
    ''' unset pair is false for every date after that day.
    ''' </summary>
    Private dtePickerStartDate, dtePickerEndDate As DateTime

    Private blnDocFormSystem As Boolean
    Private blnSNLotCancelled As Boolean
    Private blnSPIgnore As Boolean
    ''' <summary>
    ''' Public inside a Private region, like the fields above.
    ''' </summary>
    Public strPickerCustomer As String

    Private blnTaxCodeChanged As Boolean

    Private blnProfitCenterAutoAssign As Boolean
    Private uidProfitCenter As Guid

    Private strDefaultSalesPerson As String
    Private blnThirdPartyDoc As Boolean
    Private strAutoInv As String

    Private blnRevAdjust As Boolean
    Private strAutoSO As String
    Private strAutoQu As String
    Private intReqDays As Integer
    ''' <summary>
    ''' In VB one trailing As clause types every name in the list, so all three are Boolean and
    ''' start as False. The String trio on the next line works the same way and starts as Nothing.
    ''' </summary>
    Private blnAutoSMSQuote, blnAutoSMSSO, blnAutoSMSInv As Boolean
    Private strAutoSMSQuote, strAutoSMSSO, strAutoSMSInv As String
    Private blnReceiptsEnabled As Boolean
    Private blnLockToSessionDate As Boolean

    Private ReferenceCheckEnforced As mEnums.PL_RefCheck
    Private ReferenceNumberRequired As mEnums.PL_RefReq
    Public ReferenceProcessDocsSales As mEnums.PL_Processing
    Private ReferenceCNReasonRequired As mEnums.PL_CreditNoteReasonReq
    Private SalesPersonRequired As mEnums.PL_SalesPersonReq
    Private DepartmentRequired As mEnums.PL_DepartmentReq

    ''' <summary>
    ''' These two come from mEntEnums, while most settings here come from mEnums. Assigning one to
    ''' the other's type needs an explicit conversion under Option Strict.
    ''' </summary>
    Public GPCalcInvLevel As mEntEnums.PL_GPCalcInvLevel
    Public GPCalcLPP As mEntEnums.PL_GPCalcLPP

    Private OverCreditLimit As mEnums.PL_AROverCreditLimit
    Private BlockOnOverdueORD As mEnums.PL_ARCreditBlockOnOverdueORD
    Private SOUnavailableOnHand As mEntEnums.PL_SOUnavailable
    Private ConfirmDeliveryDateOnSaleDocumentRequired As mEnums.PL_ARConfirmDeliveryDateOnSale
    ''' <summary>
    ''' Each name carries its own As clause here; all three are Boolean and start as False.
    ''' </summary>
    Private blnAutoCenters As Boolean, blnCenterAllocPerc As Boolean, blnIncludeOpenOrdersInCL As Boolean
    Private blnSPLineLevel As Boolean

    Private blnAutoProjects As Boolean
    Private blnCenterCalledByAuto As Boolean

    Private blnAllowDocumentCreditWithVouchers As Boolean

    Private blnBlockOnOverdueORDConvert As Boolean
    Private blnOverCreditLimitConvert As Boolean

    ''' <summary>
    ''' All four limits start at 0 until read. Any check against them before that compares with
    ''' zero.
    ''' </summary>
    Private decCreditBlockSILimit As Decimal
    Private decCreditBlockSOLimit As Decimal
    Private decBlockOverCreditLimitINV As Decimal
    Private decBlockOverCreditLimitSO As Decimal

    Private blnWHAutoAssignPT As Boolean
    Private OriginalTransactionType As Integer
    Private blnAutoPrintInv As Boolean
    ''' <summary>
    ''' Booleans start as False, so each setting here is off until loaded.
    ''' </summary>
    Private blnARClearDocs As Boolean
    Private blnARAllowProcessTotal As Boolean
    Private blnCopyNoUpsell As Boolean
    Private decMinValueForVAT As Decimal

    Private oSerialNumbers As clSerialNumbers
    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts
    Private oAuthorizeTracking As clAuthorizeTracking

    Public blnGridEntered As Boolean
    Public blnGridInvExists As Boolean

#Region "Installment Sale Variabes"

    Private strOrigDocNumber As String

#End Region

    Private blnCreditBtnSelected As Boolean
    Private blnCreditRequestConvert As Boolean
    Private blnDiscountLine As Boolean
    Private decOverallDisc As Decimal
    Private blnUpsellItemLoad As Boolean
    Private strCustomerName As String
    Private blnIsCODCustomer As Boolean
    Private blnOnAccount As Boolean
    ''' <summary>
    ''' Holds a reference to another form and is Nothing until one is assigned. Disposing that form
    ''' does not reset this field. A non-Nothing value therefore does not prove the form can still
    ''' be shown.
    ''' </summary>
    Private formSplitPayment As frmSplitPayments
    Private formPaymentPlan As frmPaymentPlan
    ''' <summary>
    ''' Same as the split payment field: the reference outlives the form if that form is disposed.
    ''' </summary>
    Private formPaymentPlanDeposit As frmPaymentPlanDeposit
    Private blnIsSplitPmtUsed As Boolean
    Private blnAutoInvokeSplitPmt As Boolean
    Public blnLoadingInv As Boolean
    Public strOnAccount As String
    Public intModule As Integer
    Private dicMandatoryFields As Dictionary(Of String, Boolean)

    Private blnLoading As Boolean
    Private blnARDefSP As Boolean
    Private blnARDefDept As Boolean
    Private strCustomerDefaultTenderType As String

    Private lstCODTermNames As List(Of String)

    Private intBlockOnOverdueINV As mEnums.PL_ARCreditBlockOnOverdueINV
    Private intBlockOverCreditLimitINV As mEnums.PL_AROverCreditLimitINV
    Private blnShowOverdueMessage As Boolean
    Private PartialBackorders As mEnums.PL_ARPartialBackorders
    Private decOverdueAmount As Decimal
    Private blnIsDiscountSetOnCust As Boolean
    ''' <summary>
    ''' Nothing until created, so row numbers cannot be added before a list instance is assigned.
    ''' </summary>
    Private lstDeleteSOLinesToBeCancelled As List(Of Integer)

    Private intSIDefault As Integer
    Private intSICopyDefault As Integer
    Private intSODefault As Integer
    Private intSQDefault As Integer
    Private intCRDefault As Integer
    Private intFHQDefault As Integer
    Private blnDocFormDefault As Boolean
    Private blnCustomerChanged As Boolean
    Private strOldCustomerNumber As String

    Private decQuantityUpsell As Decimal
    Private oContractPricing As clContractPricing
    Private oTradeDiscounts As clTradeDiscounts

    'CLI ADDITIONS 06-11-11
    Private oClientRetail As NashuaWS.CLIRetail
    Private oClientTest As NashuaTS.CLIGenericListener
    ''' <summary>
    ''' Requests given this container send and store cookies through it. One shared instance
    ''' therefore carries session cookies from call to call. Nothing until created.
    ''' </summary>
    Private oCookie As CookieContainer
    Private intProvider As Integer
    Private strURL As String
    Private strUsername As String
    Private strPassword As String
    Private strMerchantKey As String
    Private oEnc As clEncryption
    Private blnPODRequired As Boolean
    Public GetLimitsPO As ClPOApprovers
    Public frmPODocsApproval As FrmPODocsAwaitingApproval

    Private strTempGuid As String
    Private blnNewLine As Boolean
    Private blnAutoInvokeDA As Boolean
    Private blnLaunchConvertDA As Boolean
    Private blnMultipleDA As Boolean
    Private blnMultipleSOSQ As Boolean
    Private blnCanChangePrice As Boolean
    Private blnCustNumberChanged As Boolean
    Private blnAuthToChangeDefaultSalesPerson As Boolean
    Private IsLoading As Boolean
    Private blnApplyToAllLines As Boolean
    Private blnAbnormalexit As Boolean
    ''' <summary>
    ''' No As clause, so this is Object and starts as Nothing. A date stored here is boxed, and each
    ''' read relies on late-bound conversion back to a date.
    ''' </summary>
    Private nextInstallmentDate
    Private intDecPlaces As Integer
    Private blnIsISTerm As Boolean
    Private intISPeriod As Integer
    Private intDateStatCalc As Integer
    Private decISDefDep As Decimal
    Private decISDefIns As Decimal
    Private decISDefFinChrge As Decimal
    Private decISArrPenChrge As Decimal
    Private strFinChargeService As String
    Private strInstallSaleTaxCode As String
    Private blnCustStockCodes As Boolean
    Private blnIsRevInserted As Boolean
    ''' <summary>
    ''' A Decimal that starts at 0 until a sale value is assigned.
    ''' </summary>
    Private ISSaleValue As Decimal
    Private lstPartNumbers As List(Of frmItemWeightList)
    Private blnActivateProcessingDoc As Boolean
    Public blnContainerItemsOpened As Boolean
    Private blnPartialBackordersAllowed As Boolean

    Private blnDeliveryAdvice As Boolean
    Private blnSerialNumberAssigned As Boolean
    Private blnLBToInvoice As Boolean
    Private blnAllowNegInv As Boolean
    Private convertDocNum As String
    Private RoundingAmount As Decimal
    Public strConnString As String

    Private _cRMCount As Integer

    Private lstBOM As List(Of InvBOM)
    Private intDAAccrualType As Integer
    Public blnIsSOGRVtoDAConv As Boolean
    Public strSODocNumberGRV As String
    Public strGRVDocNumber As String

    Private strExistingReqNumber As String

#End Region

#Region "Public Variables"

    Public dtDeliveryCosts As DataTable
    Public strEDI As String
    Public strPONumber As String
    Public strStoreGLN As String
    Public strCustomerGLN As String
    ''' <summary>
    ''' Public and False until set. Whatever code sets it must also clear it, because assignment
    ''' triggers nothing here.
    ''' </summary>
    Public blnMustStartNewAfterRecord As Boolean
    Public blnLoadingOrConverting As Boolean 'Sprint #4 CR#R00024
    Public blnIsConvertingDoc As Boolean

#End Region

    Private blnRecordInProgress As Boolean
    Private blnAllowReceiptOnSalesOrder As Boolean
    ''' <summary>
    ''' A Public flag that starts as False. It keeps its last value until some code resets it.
    ''' </summary>
    Public blnIsCreditNoteFromInvoice As Boolean
#Region "Other Declarations"
    Private blnIsCreditRequestFromReceiptScreen As Boolean
    Private customerNameFromReceipt As String
    Private intRowId As Integer
#End Region
    ''' <summary>
    ''' All four lists start as Nothing and are separate instances once created. Items added to one
    ''' do not appear in the others unless the same list is assigned to more than one field.
    ''' </summary>
    Private listInvBinExt As List(Of InvBinExt)
    Private listInvBinExtTemp As List(Of InvBinExt)
    Private listInvBinExtRowId As List(Of InvBinExt)
    Private listInvBinExtRowIdBOM As List(Of InvBinExt)
    Private IsInCRRecord As Boolean
    ''' <summary>
    ''' Starts as Keys.None until a key value is stored.
    ''' </summary>
    Private _lastKeys As Keys
    Private blnIsClearForm As Boolean
    Private strPODGuid As String
    Private strDAPODGuid As String
    Public JobDone As Boolean
    Private blnDuplicateReceiptNumber As Boolean

    Private listAllowDeliveryDays As List(Of String)

#Region "erp variables"
    ''' <summary>
    ''' An ObservableCollection raises CollectionChanged once per Add or Remove and a single Reset
    ''' on Clear. Filling it item by item notifies listeners once for every item.
    ''' </summary>
    Private SalesEntities As ObjectModel.ObservableCollection(Of SalesEntity)
#End Region

#Region "cashgurd variables"
    Public cashGuardHelper As CashGuardHelper
    ''' <summary>
    ''' A Public Decimal that starts at 0, so a reader cannot tell "nothing inserted yet" from an
    ''' inserted total of zero.
    ''' </summary>
    Public CashGuardInsertedAmount As Decimal
    Public CGMode As String
    Public CGStatus As String
#End Region

    Private PickedDocumentNumber As String
    ''' <summary>
    ''' Global-qualified so the type binds to the root Palladium namespace. Like every reference
    ''' field here, it is Nothing until assigned.
    ''' </summary>
    Private zambiaCountryTransactionHelperEntity As Global.Palladium.Entities.CommonEntity.ZambiaCountryTransactionHelperEntity
    Public DefaultOptions As CoOptEntity

#Region "Public Variables"
    Public LPO As String
#End Region

#Region "Public Variables"
    Public IsLPONumberVisible As Boolean
#End Region

    Private strLastApprover As String
    Public intDeletingRowNo As Integer
    Private strDeclineReasonCode As String
    Private strDeclineReasonDesc As String
    ''' <summary>
    ''' An enum field starts as the member whose value is 0, whatever that member is named.
    ''' </summary>
    Private eTIMSStockTypeValue As clInvEntry.eTIMSStockType

    Public blnLoadApproverDoc As Boolean
    Public strApproverDocNumber As String

    Private bitActivateERPIntegration As Boolean
    ''' <summary>
    ''' Both flags start as False until set.
    ''' </summary>
    Private bitERPAR As Boolean
End Class
End Namespace
