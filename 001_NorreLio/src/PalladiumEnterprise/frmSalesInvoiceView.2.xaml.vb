' Shows one stored revision of a sales document in a window: a sales invoice, order, quote, credit
' note, credit request or contract billing. The constructor takes the document number, revision,
' type and customer, and works out the type from the number's prefix. Window_Loaded then sets the
' layout for that type and loads lookups, customer settings, the document header and its grid
' lines, in that order. A toolbar button reads who entered the revision and when. LoadFormData
' fills the form-wide option fields from the company options table. The queries share the
' connection cn, opening it when needed and closing it in the user lookup.
Imports DevExpress.Xpf.Grid
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports Crystal = CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports DevExpress.Pdf
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Product
Imports NorreLio.Palladium.Common.Communication
Imports NorreLio.Palladium.Common.Communication.Email
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Forms.DialogResult
Imports NorreLio.Palladium.Common.Tax
Imports System.Windows.Controls
Imports NorreLio.Palladium.Common.Transaction
Imports System.Windows
Imports System.Windows.Media
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
    Inherits System.Windows.Window

#Region " Local Declarations "

#Region " Form-Wide Variables "
    Friend blnSalesFreehandQuotes As Boolean = False
    Dim blnActivateProcessingDoc As Boolean = False
    ''' <summary>
    ''' LoadFormData fills these from the first three tblCoOpts columns (strAutoINV, strAutoSO,
    ''' strAutoQU).
    ''' </summary>
    Dim strAutoInv As String = ""
    Dim strAutoSO As String = ""
    Dim strAutoQu As String = ""
    ''' <summary>
    ''' Filled from tblCoOpts column intReqRec.
    ''' </summary>
    Dim intReqDays As Integer = 0
    ''' <summary>
    ''' Filled from the column spelled butAutoSMSQu, not bitAutoSMSQu like the SO and invoice flags
    ''' next to it.
    ''' </summary>
    Dim blnAutoSMSQuote As Boolean = False
    Dim blnAutoSMSSO As Boolean = False
    Dim blnAutoSMSInv As Boolean = False
    Dim strAutoSMSQuote As String = ""
    Dim strAutoSMSSO As String = ""
    Dim strAutoSMSInv As String = ""
    Dim blnReceiptsEnabled As Boolean = False '/// Arrange switching from Invoicing to Receipting in Price Precision Decimals v1.0.6
    Dim blnLockToSessionDate As Boolean = False
    Dim blnAutoCenters As Boolean = False
    Dim blnCenterAllocPerc As Boolean = False
    Dim blnIncludeOpenOrdersInCL As Boolean = False
    Dim blnSPLineLevel As Boolean = False
    Dim blnAutoProjects As Boolean = False
    Dim blnCenterCalledByAuto As Boolean = False
    Friend blnSupressPrintEmailMessages As Boolean = False '/// Used to determine whether to print and email messages and processes on auto document creation
    Dim blnAllowDocumentCreditWithVouchers As Boolean = False
    Dim blnAutoInvokeSplitPmt As Boolean = False
    Dim blnAutoPrintInv As Boolean = False
    Dim blnARClearDocs As Boolean = False
    Dim blnARAllowProcessTotal As Boolean = False
    Dim blnWHAutoAssignPT As Boolean = False
    Dim blnAutoInvokeDA As Boolean = False
    ''' <summary>
    ''' LoadFormData sets this field from blnARRequestVAT. The constructor has a parameter with the
    ''' same name that hides this field, so VAT field visibility in the constructor depends only on
    ''' the argument passed in.
    ''' </summary>
    Dim blnRequestVAT As Boolean = False
    ''' <summary>
    ''' Filled from decARMinValueForVAT through an explicit Convert.ToDecimal.
    ''' </summary>
    Dim decMinValueForVAT As Decimal = 0
    Dim blnBlockOnOverdueORDConvert As Boolean = False
    Dim blnOverCreditLimitConvert As Boolean = False
    ''' <summary>
    ''' This and decCreditBlockSOLimit come from tblCoOpts columns 36 and 37.
    ''' decBlockOverCreditLimitINV and decBlockOverCreditLimitSO below come from columns 45 and 46.
    ''' </summary>
    Dim decCreditBlockSILimit As Decimal = 0
    Dim decCreditBlockSOLimit As Decimal = 0
    Dim blnARDefDept As Boolean = False
    Friend strCustCurrencyCode As String = ""
    Dim blnTemporaryLimitSet As Boolean = False
    Dim blnBuyoutItemSelected = False
    Dim intBuyoutItemsSelected As Integer = 0
    Dim blnBuyoutsPreviouslySelected = False
    Dim blnIsDiscountSetOnCust As Boolean = False
    Dim blnMatrixType As Boolean = False
    Dim strMatrixType As String = ""
    Dim strContractPricing As String = ""
    Dim blnIsCODCustomer As Boolean = False
    Dim lstCODTermNames As New List(Of String)
    Dim strDefaultSalesPerson As String = ""
    Dim blnARDefSP As Boolean = False
    Dim blnProfitCenterAutoAssign As Boolean = False
    Dim blnCreditBtnSelected As Boolean = False
    Friend blnPosted As Boolean = False
    Dim decBlockOverCreditLimitINV As Decimal = 0
    Dim decBlockOverCreditLimitSO As Decimal = 0
    Dim blnShowOverdueMessage As Boolean = True
    Dim decOverdueAmount As Decimal = 0

#End Region

#Region " Controls "
#End Region

#End Region

    ''' <summary>
    ''' When DocNumber is Nothing, docnum, revNumber, transType and CustNumber are not set here.
    ''' Window_Loaded then exits at once, and only the VAT, credit-reason and delivery-method
    ''' visibility below still applies.
    ''' </summary>
    Public Sub New(ByVal DocNumber As String, ByVal RevisionNumber As Integer, ByVal TransactionType As String, ByVal CustomerNumber As String, ByVal blnRequestVAT As Boolean, ByVal checkDelMethodEnable As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If Not DocNumber Is Nothing Then
            '/// Display company name on form. v1.0.5
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            docnum = DocNumber
            ' The revision is kept as text, and Window_Loaded later compares it with zero.
            revNumber = CStr(RevisionNumber)
            transType = TransactionType
            CustNumber = CustomerNumber

            ' The text before the first hyphen picks the type and overrides TransactionType. For
            ' example, "CN-00042" gives "CN", which becomes "Credit Note". A number with no
            ' hyphen, or with an unknown prefix, keeps the TransactionType that was passed in.
            If docnum.Split("-")(0) = "CN" Then
                transType = "Credit Note"
            ElseIf docnum.Split("-")(0) = "IN" Then
                transType = "Sales Invoice"
            ElseIf docnum.Split("-")(0) = "SO" Then
                transType = "Sales Order"
            ElseIf docnum.Split("-")(0) = "QU" Then
                transType = "Sales Quote"
            ElseIf docnum.Split("-")(0) = "CR" Then
                transType = "Credit Request"
            ElseIf docnum.Split("-")(0) = "CB" Then
                transType = "Contract Billing"
            End If
        End If
        ' Hidden rather than Collapsed, so the VAT label and box keep their layout space.
        If blnRequestVAT = True Then
            lblVATNo.Visibility = Windows.Visibility.Visible
            txtVATNo.Visibility = Windows.Visibility.Visible
        Else
            lblVATNo.Visibility = Windows.Visibility.Hidden
            txtVATNo.Visibility = Windows.Visibility.Hidden

        End If

        ' This uses transType after the prefix mapping, so a "CN" number shows the reason field
        ' even if another type was passed in.
        If transType = "Credit Note" Or transType = "Credit Request" Then
            txtCNReason.Visibility = Windows.Visibility.Visible
            lblCNReason.Visibility = Windows.Visibility.Visible
        Else
            txtCNReason.Visibility = Windows.Visibility.Hidden
            lblCNReason.Visibility = Windows.Visibility.Hidden

        End If

        If checkDelMethodEnable = True Then
            txtDelMethods.Visibility = Windows.Visibility.Visible
        Else
            ' The hidden delivery-method box is also given a light grey background (235, 235,
            ' 235).
            txtDelMethods.Visibility = Windows.Visibility.Hidden
            txtDelMethods.Background = New SolidColorBrush(Windows.Media.Color.FromRgb(235, 235, 235))
        End If

        End Sub
    Private Sub Window_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Both guards stop the load for a form built without a document number or with revision
        ' zero or less, so nothing is queried.
        If docnum Is Nothing Then Exit Sub
        If revNumber <= 0 Then Exit Sub
        'this is not needed for receipts form
        oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.INVTaxCodes, cn)
        ' For example, revision 2 of an invoice shows "Revision 2 Sales Invoice".
        lblDocType.Content = "Revision " & revNumber & " " & transType
        lblCust.Content = "Customer"
        ' There is no Case Else, so a type outside these six keeps the default layout but still
        ' loads data below.
        Select Case transType
            Case "Sales Invoice"
                ' Only invoices and credit notes show the document form field, preset to
                ' "<<ORIGINAL>>". The other types hide it together with its label and the chkAll
                ' box.
                txtDocForm.Text = "<<ORIGINAL>>"
                lblDocType.Foreground = New SolidColorBrush(Windows.Media.Color.FromArgb(255, 0, 0, 0))
                ShowHideDeliveryMethods(True)
                Me.Title = "Sales Invoice Revision"

            Case "Sales Order"
                txtDocForm.Visibility = Windows.Visibility.Hidden
                lblDocForm.Visibility = Windows.Visibility.Hidden
                chkAll.Visibility = Windows.Visibility.Hidden
                '/// Sales order color alignment to Dev Express GUI v1.4
                lblDocType.Foreground = New SolidColorBrush(Windows.Media.Color.FromRgb(0, 0, 255))
                ' Delivery methods are shown for invoices, orders, quotes and contract billing,
                ' and hidden for credit notes and credit requests.
                ShowHideDeliveryMethods(True)
                Me.Title = "Sales Order Revision"
            Case "Sales Quote"
                txtDocForm.Visibility = Windows.Visibility.Hidden
                lblDocForm.Visibility = Windows.Visibility.Hidden
                chkAll.Visibility = Windows.Visibility.Hidden
                Me.Title = "Sales Quote Revision"
                lblDocType.Foreground = New SolidColorBrush(Windows.Media.Color.FromArgb(255, 51, 153, 51))
                ShowHideDeliveryMethods(True)
            Case "Credit Note"
                txtDocForm.Text = "<<ORIGINAL>>"
                Me.Title = "Credit Note Revision"
                lblDocType.Foreground = New SolidColorBrush(Windows.Media.Color.FromRgb(255, 0, 0))
                ShowHideDeliveryMethods(False)
            Case "Credit Request"
                Me.Title = "Credit Request Revision"
                txtDocForm.Visibility = Windows.Visibility.Hidden
                lblDocForm.Visibility = Windows.Visibility.Hidden
                chkAll.Visibility = Windows.Visibility.Hidden
                lblDocType.Foreground = New SolidColorBrush(Windows.Media.Color.FromRgb(255, 0, 0))
                ShowHideDeliveryMethods(False)
            ' Contract billing swaps the required date for the dtpCCDate picker, shows the
            ' contract details tab and the Alternate2 panels, and moves the salesperson to the
            ' second salesperson field. It also hides department and status.
            Case "Contract Billing"
                Me.Title = "Contract Billing"
                tbContDetails.Visibility = Windows.Visibility.Visible
                ''/// Document form field is only available for Purchase Invoices and Credit notes v1.0.2
                txtDocForm.Visibility = Windows.Visibility.Hidden
                lblDocForm.Visibility = Windows.Visibility.Hidden
                chkAll.Visibility = Windows.Visibility.Hidden

                lblDate.Visibility = Windows.Visibility.Hidden
                lblCCDate.Visibility = Windows.Visibility.Visible
                lblRequired.Visibility = Windows.Visibility.Hidden
                dtpReqDate.Visibility = Windows.Visibility.Hidden
                dtpCCDate.Visibility = Windows.Visibility.Visible
                stkDocForm.Visibility = Windows.Visibility.Hidden
                chkBitInactive.Visibility = Windows.Visibility.Visible
                Alternate.Visibility = Windows.Visibility.Hidden
                Alternate2.Visibility = Windows.Visibility.Visible
                lblDocType.Foreground = New SolidColorBrush(Windows.Media.Colors.Black)
                lowerAlternate2.Visibility = Windows.Visibility.Visible

                'for xpf item grid
                Margin.Visible = False
                Price.Width = 90
                Discount.Width = 90
                TaxCode.Width = 75
                Tax.Width = 75
                Amount.Width = 105
                Description.Width = 338

                lblDepartment.Visibility = Windows.Visibility.Hidden
                txtDepartment.Visibility = Windows.Visibility.Hidden

                lblSalesPerson2.Visibility = Windows.Visibility.Visible
                txtSalesPerson2.Visibility = Windows.Visibility.Visible

                lblStatus.Visibility = Windows.Visibility.Hidden
                txtStatusType.Visibility = Windows.Visibility.Hidden

                txtSalesPerson.Visibility = Windows.Visibility.Hidden
                lblSalesPerson.Visibility = Windows.Visibility.Hidden
                ShowHideDeliveryMethods(True)
        End Select

        ' Lookups and customer settings load before the document header and grid lines for docnum
        ' and revNumber.
        LoadOtherData()
        RetrieveCustomerSettings(True)
        LoadData(docnum, revNumber)

        LoadGridData(docnum, revNumber)

    End Sub

    ''' <summary>
    ''' Reads the user name and system date stored on this revision in tblInvoiceDocREV, then shows
    ''' them in frmUserEntered.
    ''' </summary>
    Private Sub ToolStripButtonUserEntered_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles ToolStripButtonUserEntered.Click
        Dim frmue As frmUserEntered = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim scmdue As New SqlCommand()
            scmdue.Connection = cn
            scmdue.CommandText = "SELECT dteSystemDate,strUserName FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID And intRevisionNumber = @SQRevisionNumber" 'New code for restructure of DB
            scmdue.Parameters.AddWithValue("@SQDocID", docnum)
            scmdue.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            ' With no matching row, the thrown NoDataFoundException goes to the Catch below. That
            ' shows the message and leaves before any dialog is opened.
            Using drdue As DataTableReader = JSqlCommand.ExecuteReader(scmdue)
                If drdue.HasRows = False Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If
                drdue.Read()

                ' Column 1 is the user name and column 0 the date. A null in either fails the
                ' conversion and is reported the same way as a missing row.
                frmue = New frmUserEntered(CStr(drdue(1)), CDate(drdue(0)))
                drdue.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Exit Sub
        Finally
            Try
                ' The connection is closed whether the lookup worked or not. An error while
                ' closing is ignored so it cannot hide the first error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ignored As Exception
            End Try
        End Try

        ' The dialog opens only after the connection is closed, and only if the row was read.
        If frmue Is Nothing = False Then
            frmue.ShowDialog()
        End If
    End Sub

    Private Sub mnuFileClose_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.Close()
    End Sub

#Region "Other Custom Functions"

    ''' <summary>
    ''' Reads the company options into the form's fields with one SELECT of 47 columns.
    ''' </summary>
    Friend Sub LoadFormData()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            '/// rev. 1032
            Dim sSQL As String = "SELECT strAutoINV, strAutoSO, strAutoQU, intReqRec, butAutoSMSQu, strAutoSMSQu, bitAutoSMSSO, strAutoSMSSO, bitAutoSMSInv, strAutoSMSInv, bitInvRec,"
            ' The columns are read back by position, 0 to 46. Adding, removing or reordering a
            ' column here means changing every index in the loop below.
            sSQL += " intRefChk, intRefReq, bitPCSales, bitInvSessOnly, intProcessDocs, bitCreditRequestActive, intCNReasonReq, intSalesPersonReq, intRDepartmentReq, bitARSplitPmtOnCOD,"
            sSQL += " bitBlockOrigInvReprint, bitARAutoPrintInv, bitARClearDocs, bitARAllowProcessTotal, bitProjSales, intBlockOnOverdueINV, bitPCAllocPerc, bitARIncludeOpenOrdersInCreditLimit, bitARSalesPersonLevel,"
            sSQL += " intGPCalcInvLevel, intGPCalcLPP, intOverCreditLimit, intBlockOnOverdueORD, bitBlockOnOverdueORDConvert, bitOverCreditLimitConvert, decCreditBlockSILimit, decCreditBlockSOLimit,"
            sSQL += " bitWHAutoAssignPT, bitAutoInvokeDA, blnARRequestVAT, decARMinValueForVAT, intSOUnavailable, bitActivateProcessingDocument, intBlockOverCreditLimitINV, decBlockOverCreditLimitINV, decBlockOverCreditLimitSO"
            sSQL += " FROM tblCoOpts"
            Dim scmdCS As New SqlCommand(sSQL, cn)
            Using drCS As SqlDataReader = scmdCS.ExecuteReader

                ' If the table holds several rows, the last row's values win. With no rows, every
                ' field keeps its declared default.
                While drCS.Read
                    ' Most assignments depend on implicit conversion from the reader's Object
                    ' values. A null column throws into the Catch, and fields assigned before it
                    ' keep their new values.
                    strAutoInv = drCS(0)
                    strAutoSO = drCS(1)
                    strAutoQu = drCS(2)
                    intReqDays = drCS(3)
                    blnAutoSMSQuote = drCS(4)
                    strAutoSMSQuote = drCS(5)
                    blnAutoSMSSO = drCS(6)
                    strAutoSMSSO = drCS(7)
                    blnAutoSMSInv = drCS(8)
                    strAutoSMSInv = drCS(9)
                    '/// Arrange switching from Invoicing to Receipting in Price Precision Decimals v1.0.6
                    blnReceiptsEnabled = drCS(10)
                    ReferenceCheckEnforced = drCS(11)
                    ReferenceNumberRequired = drCS(12)
                    blnAutoCenters = drCS(13)
                    blnLockToSessionDate = drCS(14)
                    ReferenceProcessDocsSales = drCS(15)
                    blnCreditRequestActive = drCS(16)

                    ReferenceCNReasonRequired = drCS(17)
                    SalesPersonRequired = drCS(18)
                    DepartmentRequired = drCS(19)

                    blnAutoInvokeSplitPmt = drCS(20)
                    blnBlockOrigInvReprint = drCS(21)
                    blnAutoPrintInv = drCS(22)
                    blnARClearDocs = drCS(23)
                    blnARAllowProcessTotal = drCS(24)
                    blnAutoProjects = drCS(25)
                    intBlockOnOverdueINV = drCS(26)

                    blnCenterAllocPerc = drCS(27)
                    blnIncludeOpenOrdersInCL = drCS(28)
                    blnSPLineLevel = drCS(29)
                    GPCalcInvLevel = drCS(30)
                    GPCalcLPP = drCS(31)
                    OverCreditLimit = drCS(32)
                    BlockOnOverdueORD = drCS(33)
                    blnBlockOnOverdueORDConvert = drCS(34)
                    blnOverCreditLimitConvert = drCS(35)
                    decCreditBlockSILimit = drCS(36)
                    decCreditBlockSOLimit = drCS(37)
                    blnWHAutoAssignPT = drCS(38)
                    blnAutoInvokeDA = drCS(39)
                    ' Columns 40 and 41 are converted explicitly, unlike the others.
                    blnRequestVAT = Convert.ToBoolean(drCS(40))
                    decMinValueForVAT = Convert.ToDecimal(drCS(41))
                    SOUnavailableOnHand = drCS(42)
                    blnActivateProcessingDoc = drCS(43)
                    intBlockOverCreditLimitINV = drCS(44)
                    decBlockOverCreditLimitINV = drCS(45)
                    decBlockOverCreditLimitSO = drCS(46)

                End While
                drCS.Close()
            End Using

        Catch ex As Exception
            ' Errors only show a dialog, and the method returns normally, so the caller cannot
            ' tell that a load failed.
            ErrorDialog.Show(ex, parentForm, False)
        End Try


    End Sub
#End Region

End Class
End Namespace
