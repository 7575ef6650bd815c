#Region "Imports"
Imports NorreLio.PalladiumEnterprise.CustomGrid
Imports C1.Win.C1FlexGrid
Imports NorreLio.PalladiumEnterprise.PalladiumControls
Imports System.Data.SqlClient
Imports System.IO
Imports NorreLio.Palladium.Common.Settings.mEnums
#End Region

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents lblDoubleClick As System.Windows.Forms.Label
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTotalQty As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal limited to Minimum..Maximum; setting a value outside that
    ''' range throws rather than clamping, so totals pushed into this control must fit its range.
    ''' </summary>
    Friend WithEvents nudTotalQty As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' An ErrorProvider keeps one message per control, so two providers let a control show an
    ''' information note and an error at once, each set and cleared without touching the other.
    ''' </summary>
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssSubmit As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSubmit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Same range rule as nudTotalQty: a weight outside Minimum..Maximum throws when assigned to
    ''' Value.
    ''' </summary>
    Friend WithEvents nudWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVolumetricTotal As System.Windows.Forms.Label
    Friend WithEvents nudVolumetricCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnItemsWeight As System.Windows.Forms.Button
    Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
    Friend WithEvents txtAddInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents cboRevisionNumbers As System.Windows.Forms.ComboBox
    Friend WithEvents btnRevisionNumberDetails As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

#Region " Declarations "

#Region "User Settings"
    ''' <summary>
    ''' False until the user setting is loaded, so auto projects stay off by default.
    ''' </summary>
    Private blnAutoProjects As Boolean

#End Region

#Region "Module Wide Variables"
    Private dal As Global.Palladium.DAL.DAL

    '-this holds the currency code of the selected vendor
    Private strVendCurrencyCode As String

    'Tax code of the selected vendor
    Private intDeliveryMethod As NorreLio.Palladium.Common.Settings.mEnums.PL_DelMethod
    Private strTaxCode As String
    ''---- 20091013. Check if tax codes are exempted, if vendor is registed for tax changes.
    Private oVendorExemptions As NorreLio.Palladium.Common.Tax.clTaxExemptions

    '- holds the next GRV Number

    'flag used to indicate if the document is being updated/adjusted

    'flag is used to indicate if the document has been posted
    Private blnPosted As Boolean

    'flag used to prevent totals being calculated repeatedly
    Private blnDontCalcTotals As Boolean

    'flag used to indicate if fancybox (opengrv) is open or not
    Private blnOpenGRV As Boolean

    'flag used to indicate if serial or lot number info was changed or cancelled while recording the document
    Private blnSNLotCancelled As Boolean

    'Accrual type for GRVs
    Private intGRVAccrualType As Integer

    'Flag for tax code change

    'Dropshipments

    'AR Delivery Advance SO

    'Document journal created for adjustments
    Private lngAdjJournalID As Long

    'Document Date journal created for adjustments
    Private dteAdjJournalDate As Date

    '- holds the date range. Used to find paymentterm range dates
    Dim dtePickerStartDate As Date
    ''' <summary>
    ''' Until assigned, this and the start date hold the Date default (DateTime.MinValue), which is
    ''' earlier than DateTimePicker.MinDate, so putting either into a picker before it is set throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Dim dtePickerEndDate As Date

    'lot number details collection
    Private oSerialNumbers As clSerialNumbers

    'lot number adjusted details collection
    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts

    '- currency values
    ''' <summary>
    ''' Currency totals are Decimal so sums stay exact in base ten, e.g. 0.10 + 0.20 gives exactly
    ''' 0.30, which Double cannot hold. All three start at 0.
    ''' </summary>
    Private decVATTotal As Decimal

    'Exchange Rate
    Private decExchangeRate As Decimal

    'Terms of document
    Private strDocumentTerms As String

    'Department of document
    Private intDocumentDepartment As Integer

    ''' <summary>
    ''' Discount values start at 0 until set, the same as the totals above.
    ''' </summary>
    Private decDiscPerc As Decimal
    Private decDiscAmt As Decimal
    Private decDiscAmtF As Decimal

    'holds the order fastquote doc id
    Private strOrdFQDocID As String

    'holds the current status code
    Private strStatusTypeCode As String

    'Convert from FQ
    Private blnFQConvert As Boolean

    'SO Copy

    'Bookmark
    Private blnBookmark As Boolean

    'Blind Receive
    Private blnBlindReceive As Boolean

    'Clear Ap Document when Revision is created
    Private blnAPClearDocs As Boolean

    Private blnAutoPrintInv As Boolean

    ''' <summary>
    ''' An enum field starts as the member whose value is 0 until it is assigned.
    ''' </summary>
    Private PartDeliveriesRequired As PL_APPartDeliveriesReq
    Private OverReceivingRequired As PL_APOverReceivingReq
    Private blnCancellBackOrder As Boolean

    ''' <summary>
    ''' Nothing until a dictionary is created. Looking up a missing key throws KeyNotFoundException,
    ''' and with the default comparer keys match case-sensitively, so every lookup must use exactly
    ''' the spelling the key was added with.
    ''' </summary>
#End Region
    'Temp file name for document
    Private strTempGuid As String

#Region "Weight"
    ''' <summary>
    ''' Nothing until a list is created, so any code that reads it must first check that it exists.
    ''' </summary>
    Private lstPartNumbers As List(Of frmItemWeightList)
#End Region
    'Activate Processing When Copy
    Dim blnActivateProcessingDoc As Boolean
    'Flag for vendor stock codes
    Dim blnVendStockCodes As Boolean


    'Flag for RecordInProgress
    Dim blnRecordInProgress As Boolean

    ''' <summary>
    ''' Friend, so other code in the same assembly can read or replace this list, not only this
    ''' form. It is Nothing until a list is assigned.
    ''' </summary>
    Friend DimensionsList As List(Of LineDimensionProfile)

    'Flag to Revision Adjustment
    Dim blnRevAdjust As Boolean

#End Region

#Region " Reports "
    ''' <summary>
    ''' Public so callers can set the module before the form loads. Integer starts at 0 and the list
    ''' starts as Nothing.
    ''' </summary>
    Public intModule As Integer
    Public lstModule As List(Of Integer)

    Public aReportOrigInv As arOrigInv
    Public cReportOrigInv As crOrigInv
    Dim myDataSet As dsOrigInv
    Dim daterange As List(Of Date)
    ''' <summary>
    ''' Starts at 0 until a revision query sets it.
    ''' </summary>
    Dim querymaxrevision As Integer
#End Region

#Region " Authorization Tracking "
    Private oAuthorizeTracking As clAuthorizeTracking
#End Region

#Region "Store Variables for Navigation"
    ''' <summary>
    ''' Starts at 0. Each of the three bin lists below is Nothing until assigned.
    ''' </summary>
    Private intRowId As Integer
    Dim listInvBinExt As List(Of Global.Palladium.DAL.InvBinExt)
    Dim listInvBinExtTemp As List(Of Global.Palladium.DAL.InvBinExt)
    Dim listInvBinExtRowId As List(Of Global.Palladium.DAL.InvBinExt)
#End Region

    ''' <summary>
    ''' A Keys value can carry a key code together with modifier flags, e.g. Keys.Control Or Keys.S;
    ''' compare with the modifiers masked off when only the key matters. It starts as Keys.None.
    ''' </summary>
    Private _lastKeys As System.Windows.Forms.Keys
End Class
End Namespace
