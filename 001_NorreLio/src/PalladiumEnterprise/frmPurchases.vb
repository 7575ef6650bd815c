Option Explicit On

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnInvEnquiries As System.Windows.Forms.Button
    Friend WithEvents mnuAssetsReallocate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDecline As System.Windows.Forms.ToolStripButton
    Friend WithEvents CachedcrSalesTrendsCa1 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa2 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa3 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa4 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa5 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa6 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa7 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa8 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa9 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa10 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa11 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa12 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa13 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa14 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa15 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa16 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa17 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa18 As CachedcrSalesTrendsCa
    Friend WithEvents CachedcrSalesTrendsCa19 As CachedcrSalesTrendsCa
    Friend WithEvents mnuChangeVend As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileEditChangeVend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpgDocRef As System.Windows.Forms.TabPage
    Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtARCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblARCustNumber As System.Windows.Forms.Label
    Friend WithEvents txtARRef As System.Windows.Forms.TextBox
    Friend WithEvents lblARRef As System.Windows.Forms.Label
    Friend WithEvents tlpCostVariance As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numLastInvioceCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStandardCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numAverageCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents numLastInvioceCostVar As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAverageCostVar As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStandardCostVar As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnPurchaseHistory As System.Windows.Forms.Button
    Friend WithEvents tlItemWeights As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudVolumetricCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnItemsWeight As System.Windows.Forms.Button
    Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
    Friend WithEvents lblVolumetricTotal As System.Windows.Forms.Label
    Friend WithEvents txtAddInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlWHInfo As System.Windows.Forms.Panel

#Region " Declarations "
#Region " Coding Initiated Local Fields "
    ''' <summary>
    ''' The Global prefix makes the name resolve from the root namespace. Inside this namespace a
    ''' bare Palladium would be looked up under NorreLio.Palladium first, because that namespace
    ''' exists (this file imports from it), so the prefix must stay.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. VB's = operator treats Nothing and
    ''' "" as equal, but calling a member such as Length or Trim on an unset field throws
    ''' NullReferenceException.
    ''' </summary>
    Private strAutoSearch As String 'REV:7-4-2011  string to hold auto search option
    Private strDefaultInvLocation As String 'REV:14-5-2012 string to hold default location for inserting new rows
    Private oTaxCodes As clTaxCodes

    Private strVendCurrencyCode As String   ' Allows use of vendor based currencies.
    ''' <summary>
    ''' Like every enum field, this starts at the underlying value 0 until assigned.
    ''' </summary>
    Private intDeliveryMethod As mEnums.PL_DelMethod  'REV:26-6-2013 moved from Inv entry form due to shared module.
    Private strTaxCode As String    'REV:6-8-2010 String to capture the tax code linked to the sales
    Private oVendorExemptions As clTaxExemptions
    Private strExpenseItem As String    'REV:10-8-2010

    ''' <summary>
    ''' Long holds the next document numbers in 64 bits, so they do not overflow at Integer.MaxValue
    ''' (2,147,483,647). All four are 0 until assigned.
    ''' </summary>
    Private lngNextRQNumber As Long ' REV:8-8-2005  This varaible holds the info to be used in the Counters Table  
    Private lngNextPONumber As Long
    Private lngNextPINumber As Long
    Private lngNextDNNumber As Long
    ''' <summary>
    ''' Public, so any code holding the form can change it; it is 0 until assigned.
    ''' </summary>
    Public intModule As Integer   'REV:27-03-2007 - Holds Integer value for form instance

    Private strREName As String    'rev:4-10-2011 string to hold recurring name for actions

    ''' <summary>
    ''' Boolean fields here all start False. The conversion and adjustment flags that follow are
    ''' independent fields, so nothing in these declarations stops more than one of them from being
    ''' True at once.
    ''' </summary>
    Private blnDontCalcTotals As Boolean 'REV:9-NOV-2005 - Boolean to allow Cal Totals SUB bypass during posting process
    Private blnConvertingPO As Boolean 'REV:30-NOV-2005 - Boolean to show a PO is being converted to a GR or INV
    Private strConvertingDocNumber As String  'REV:30-NOV-2005 - String to hold Doc Number to convert
    Private blnConvertingRQ As Boolean
    Private blnConvertingGV As Boolean
    Private blnAdjustingPO As Boolean 'REV:5-DEC-2005 - Boolean to show PO is being adjusted
    Private blnRevAdjust As Boolean 'REV:01-NOV-2006 - Boolean to show if document being adjusted in revision.
    Private blnPosted As Boolean    'REV:31-MAR-2006 -  Flag to indicate an Exlipse Document is being edited.
    Private blnEComRemove As Boolean    'REV:14-MAY-2010 Moved to BASE  object so that ALL forms can remove ECom images.
    Private blnAutoPrintInv As Boolean  'REV:06-AUG-2004 Move from Appsettings functionality to Company settings function
    Private blnAPClearDocs As Boolean   ' REV: 6-APR-2009 -  Added to retain the document number after posting.
    Private blnAPAllowProcessTotal As Boolean   'REV:2-SEP-2009 added to allow the user to select a process total 
    Private blnAdjustingGRV As Boolean  'REV:2-JUL-2010
    Private blnTaxCodeChanged As Boolean    'REV:23-MAY-2014 - Flag to indicate that tax code has changed.
    Private blnAdjustingInv As Boolean  ' REV:23-JUN-2008 - Flag to indicate the reuse of the PO to construct a final invoice.
    Private blnDTLinesChanged As Boolean  'REV:13-JUL-2010  Flag to denote that the PO had DT lines cancelled.
    ''' <summary>
    ''' Both fields hold the default Date value until assigned, so an unset range is not the same as
    ''' an empty range. Compare against Date.MinValue before using them.
    ''' </summary>
    Private dtePickerStartDate As Date  ' REV:22-JUL-2008 - Holds the start date from the date range selection dialog.
    Private dtePickerEndDate As Date    ' REV:22-JUL-2008 - Holds the end date from the date range selection dialog.
    Private strAutoPI As String 'REV:6-11-2009
    Private strAutoPO As String
    Private strAutoRQ As String
    Private intReqDays As Integer   ' REV:22-JUN-2009
    ' ----------------------------------------------------------------------------------------
    ' Flag to dermine if the payment records are created and copied into the
    ' database during posting.
    ' ----------------------------------------------------------------------------------------
    Private blnPaymentsEnabled As Boolean

    Private blnAutoCenters As Boolean   'REV:20-MAY-2003 - Flag to dermine Auto centers thru module
    Private blnCenterAllocPerc As Boolean   'REV: 18-JUN-2009 Added sothat % and amount centers cannot be mixed
    Private blnAutoProjects As Boolean  ' REV:1-JUL-2008
    Private blnVendStockCodes As Boolean    'REV:6-FEB-2009

    Private blnCenterCalledByAuto As Boolean    'REV: 17-SEP-2008 - Boolean to get around centers being called by another routine

    Friend blnSupressPrintEmailMessages As Boolean  'REV:5-OCT-2011

#End Region
#Region " Coding Initiated Public Fields "
    ''' <summary>
    ''' An enum field starts at the underlying value 0, whichever member that is, or none. Friend
    ''' lets any code in the assembly set it.
    ''' </summary>

    ''' <summary>
    ''' The same zero default applies to these four enums until they are assigned.
    ''' </summary>
    Private ReferenceProcessDocsPurchases As mEnums.PL_Processing
    Private ReferenceCheckEnforced As mEnums.PL_RefCheck
    Private ReferenceNumberRequired As mEnums.PL_RefReq ' REV:11-MAY-2005 added to check if ref no is required.
    Private DepartmentRequired As mEnums.PL_DepartmentReq  'REV:7-MAR-2013 Add coding to let the user know if the department is required when posting
    Private blnThirdPartyDoc As Boolean     'Rev:09-Oct-2015 added to know if the documnetis a consignment document 

#End Region
    Private oSerialNumbers As clSerialNumbers 'REV:18-AUG-2016 Moved to collection object.
    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts
    Private blnSNLotCancelled As Boolean

    Private blnGridEntered As Boolean   'REV:18-AUG-2005 - This boolean is to prevent triggers of Cell entered on loading the Grid with Items.

    Private blnGridInvExists As Boolean    ' REV:22-NOV-2005 - Boolean flag that denotes that the a דd.programא or add. charge item has been loaded into the grid
    Private blnDiscountLine As Boolean   ' REV:12-JAN-2006 - Boolean to do a collective discount
    ''' <summary>
    ''' Any code in the same assembly can set these Friend fields, so their values are not decided
    ''' by this form alone.
    ''' </summary>
    Friend blnSalesFreehandQuotes As Boolean   ' REV:18-MAR-2006 - Boolean to denote that a Freehanded PQ is being created from a Sales Order
    Friend blnPOReorder As Boolean   ' REV:19-APR-2006 - Boolean for a re-order
    Friend blnSalesOrderCopy As Boolean   ' REV:19-MAY-2006 - Boolean to allow the copying of a sales order into a PQ
    Friend blnSalesOrderCopyMulti As Boolean   ' REV:19-MAY-2006 - Boolean to allow the copying of a sales order into a PQ - Multiple Orders as SEP PQS.
    Friend strSalesFQDocNumber As String   ' REV:18-MAR-2006 - Form level string to hold the Doc Number
    Friend strSalesFQCustName As String
    Friend strFQVendNumber As String
    Friend blnSalesFQCurrencyDiffers As Boolean
    Friend blnBulkRFQ As Boolean
    Friend strBulkRFQDocNumber As String    'REV:3-OCT-2007 - Hold current RFQ created for Bulk Quoting.

    Private blnCreditBtnSelected As Boolean ' REV:26-OCT-2006 The Credit Note button was pressed.
    Private strVendorName As String	'REV:25-SEP-2009
#Region " Coding Initiated Enums "

#End Region

    ''' <summary>
    ''' The Dictionary indexer throws KeyNotFoundException for a key that was never added, so use
    ''' ContainsKey or TryGetValue to look up a field name. Until this field is assigned it is
    ''' Nothing, and any lookup throws NullReferenceException.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)

    ' ----------------------------------------------------------------------------------------
    ' Boolean to hold the setting from the General Control Settings > General tab
    ' in the "allow to sync with purchase orders when adjusting GRV" option.
    ' ----------------------------------------------------------------------------------------
    Private _blnPOSync As Boolean

    Private blnMultipleGRV As Boolean
    ''' <summary>
    ''' Public fields like this one and blnLoadingInv can be changed by any code that holds a
    ''' reference to the form.
    ''' </summary>
    Public strOnAccount As String
    Private strVendorDefaultTenderType As String        ' refers to the Vendor's default tender type
    Private blnOnAccount As Boolean                     'To check if a default tender type exists for a vendor
    Public blnLoadingInv As Boolean
    Private strOrigDocNumber As String
    Private blnBusyAdjusting As Boolean
    Private blnAutoInvokeGRV As Boolean ' Change auto invoke GRV.

    'Require to check if we are converting to GRV or performing adjsutment
    Private blnLaunchConvertGRV As Boolean
    Private blnMultiplePORQ As Boolean
    Private strTempGuid As String
    Private strPickerVendor As String
    Private intGRVAccrualType As Integer
    Private strRQApprovalDocNumber As String

    Public aReport As arOrigInv 'REV:3 changes for AR report object
    Public cReport As crOrigInv 'REV:3 changes for CR report object

    Private myDataSet As dsOrigInv 'REV:3 changes for AR report object

    ''' <summary>
    ''' Nothing until assigned; calling Add or Contains before then throws NullReferenceException.
    ''' </summary>
    Public lstModule As List(Of Integer)
    Private blnAPDefDept As Boolean 'REV:9-MAR-2016

    ' REV:8-MAY-2018
    Private vendorName As String

    ' ----------------------------------------------------------------------------------------
    ' Variable to hold the class object.
    ' REV:18-APRIL-2018
    ' ----------------------------------------------------------------------------------------
    Public checkifUsingApprovals As New ClPOApprovers

    Public GetLimitsPO As New ClPOApprovers

    ''' <summary>
    ''' DataTable is a reference type and this field is Public. Code outside the form can hold the
    ''' same table, and changes made through either reference are seen by both.
    ''' </summary>
    Public LimitsGrid As DataTable
    Private strLastApprover As String 'REV:17-AUG-2018 variable created to keep track of the last approver in the approvers list
    ''' <summary>
    ''' Each entry is a live form object. A form that is closed and disposed stays referenced here
    ''' until it is removed from the list.
    ''' </summary>
    Private lstPartNumbers As New List(Of frmItemWeightList) 'REV:4-APR-2018 Object to hold a list of different instances of the item weight form.
    Private blnActivateProcessingDoc As Boolean     ' REV:30-AUG-2018 - Flag that becomes set after a PO has been converted to processing from AO.
    Private blnDropShipments As Boolean             'REV:9-NOV-2018
    Private blnVendorChanged As Boolean             'REV: 14-OCT-2019
    Private strOldVendorNumber As String            'REV: 14-OCT-2019


    ''' <summary>
    ''' A List(Of Integer) accepts duplicates, and Contains scans every entry. Adding the same row
    ''' number twice keeps two entries, and Remove takes out only the first.
    ''' </summary>
    Private List_exists_RowWarn As New List(Of Integer)

    'REV: 19-NOV-2019
    Friend DimensionsList As New List(Of LineDimensionProfile) 'REV:16-SEP-2019 - Created to know if there are any dimensions in the dimensions list. To denote the color coded border underline dimension button for purchases detail.
    Private daterange As List(Of Date)

    'REV: 7-DEC-2020
    Public blnFlagNoData As Boolean

    Private querymaxrevision As Integer
    Private strHeaderRpt As String

    'REV: 13-APR-2021
    Private intRowId As Integer

    ''' <summary>
    ''' Global is needed here for the same reason as on dal. These three lists are separate objects
    ''' only if each is created on its own; assigning one to another field shares a single list, so
    ''' clearing one clears both.
    ''' </summary>
    Private listInvBinExt As List(Of Global.Palladium.DAL.InvBinExt)
    Private listInvBinExtTemp As List(Of Global.Palladium.DAL.InvBinExt)
    Private listInvBinExtRowId As List(Of Global.Palladium.DAL.InvBinExt)    'REV: 22-APR-2022
    Private blnAllowNegInv As Boolean                       'REV: 23-DEC-2020

    'REV: 22-APR-2021
    Private _lastKeys As Keys                               'REV: 22-APR-2021
    Private IsInCRRecord As Boolean

    Private blnIsClearForm As Boolean
    Private blnIsDiscountSetOnVen As Boolean
    ''' <summary>
    ''' Decimal defaults to 0, so an overall discount that was never set reads as no discount.
    ''' </summary>
    Private decOverallDisc As Decimal
    Private blnNewLine As Boolean
    ''' <summary>
    ''' Keep the Global prefix, as on dal, or Palladium binds to the NorreLio.Palladium namespace
    ''' instead of the root one.
    ''' </summary>
    Private listPurchaseTargetBudgetInfo As New List(Of Global.Palladium.DAL.InvPurchaseTargetBudgetInfo)

    Private blnIsNewAssetAdded As Boolean   'rev:15-NOV-2021 : To revert sequence no

    Private intNewAssetLineNo As Integer    'REV:15-NOV-2021 : To hold new Asset's newly added linenumber

    ' REV:07-MAR-2022
    ' Form used to show all POs awaiting approval.
    Public frmPODocsApproval As FrmPODocsAwaitingApproval

    ' REV:15-MAR-2022
    ' Object to hold all items purchased at different prices.
    Private lstPurchasePrice As New List(Of ClPurchasePrice)
    ''' <summary>
    ''' These lists follow the same rule as the bin lists above: they are separate only if created
    ''' separately, and assigning one to another field shares a single list.
    ''' </summary>
    Private lstOldPurchasePrice As New List(Of ClPurchasePrice)
    Private lstTempPurchasePrice As New List(Of ClPurchasePrice)

    ' REV:27-MAR-2022

    ' REV:16-MAY-2022
    Private intDeletingRowNo As Integer
    Private strDeletingRowDocumentNo As String

    ' REV:11-APR-2022
    ' Check if this form is called from Process Jobs form.
    Public blnFromProcessJob As Boolean

    ' REV:20-JUN-2022
    ' Used to get the Document number of the selected PO created from Process Jobs form.
    Public DocNumberPJ As String

    ' REV:16-AUG-2023
    Public DefaultOptions As Global.Palladium.Entities.CoOptEntity

    ''' <summary>
    ''' Starts at the enum's underlying value 0 until assigned.
    ''' </summary>
    Public eTIMSStockTypeValue As clInvEntry.eTIMSStockType


    Public blnLoadApproverDoc As Boolean

    ' REV:29-AUG-2023
    Public strApproverDocNumber As String

    ''' <summary>
    ''' These start as False and 0 until assigned.
    ''' </summary>
    Private B_IsWarn As Boolean
    Private Dec_WarnPercent As Decimal
#End Region

End Class
End Namespace
