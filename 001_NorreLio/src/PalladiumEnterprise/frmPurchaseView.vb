' Displays one saved revision of a purchase document, whether invoice, order, requisition or
' return, together with statistics for the vendor it belongs to. Window_Loaded is the entry point.
' It checks the document number and revision given to the constructor, styles the header from
' transType, then calls LoadOtherData, LoadData, LoadGridData and RetrieveVendorSettings in that
' order. LoadGridData fills the line grid and ends by calling LoadDocument, which reads the full
' revision header and sets VendName, the key RetrieveVendorSettings needs. The data methods share
' the form's connection cn: each opens it when needed and closes it in a Finally, except
' SetDecimal, which leaves closing to its caller.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Security
Imports NorreLio.Palladium.Common
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmPurchaseView
    Private B_IsWarn As Boolean
    Private Dec_WarnPercent As Decimal
    ''' <summary>
    ''' Document number of the revision being viewed. Every query in this form filters on it, and
    ''' Window_Loaded exits before any loading when it is Nothing.
    ''' </summary>
    Public docnum As String
    ''' <summary>
    ''' Revision to show. A value of zero or less makes Window_Loaded exit, so the loading methods
    ''' run only for positive revisions.
    ''' </summary>
    Public revNumber As Integer
    ''' <summary>
    ''' Compared against the exact strings Purchase Invoice, Purchase Order, Purchase Requisition
    ''' and Purchase Returns. Any other text leaves the header unstyled, leaves LoadGridData's
    ''' module number at 0 and sends LoadDocument down its SELECT * branch.
    ''' </summary>
    Public transType As String
    Public VendNumber As String
    ''' <summary>
    ''' Vendor key used by RetrieveVendorSettings to find the tblVendors row. LoadDocument fills it
    ''' from strVendName, so the vendor lookup can only do work once the header has loaded.
    ''' </summary>
    Public VendName As String



#Region "Fields"

    Private blnDontCalcTotals As Boolean = False
#End Region
    ''' <summary>
    ''' Default tender type until RetrieveVendorSettings replaces it with the vendor's
    ''' strTenderType. That happens on every successful lookup, whatever the LoadCombosButDontSet
    ''' argument is.
    ''' </summary>
    Private strVendorDefaultTenderType As String = "Cash"
    Private blnPosted As Boolean = False

    Private GPCalcInvLevel As mEntEnums.PL_GPCalcInvLevel
    Private GPCalcLPP As mEntEnums.PL_GPCalcLPP
    Private blnActivateProcessingDoc As Boolean = False

    ''' <summary>
    ''' Maps each optional-field control name to its mandatory flag from tblOptFields. LoadOtherData
    ''' builds a fresh dictionary on each call, and a field gets a key only when its caption is
    ''' non-empty.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)

    Friend Enum PurchaseType
        PurchaseInvoice
        PurchaseOrder
        Requisition
        PurchaseReturns
    End Enum

#Region "Private Members"
    ''' <summary>
    ''' Source document number shown in txtARRef. LoadDocument reads it from strOrdFQDocID in the
    ''' first branch and from ordinal 84 in the other, and keeps the earlier value when the column
    ''' is NULL.
    ''' </summary>
    Friend strSalesFQDocNumber As String = ""
    ''' <summary>
    ''' Name shown in txtARCustNumber beside strSalesFQDocNumber. In LoadDocument's first branch it
    ''' comes from strPaidBy at ordinal 63, in the other from ordinal 61, and it is left unchanged
    ''' when that column is NULL.
    ''' </summary>
    Friend strSalesFQCustName As String = ""
    ''flag telling whether or not this doc is a copy from a SO
    Friend blnSalesOrderCopy As Boolean = False
    ''flag telling whether or not this doc is a copy from multiple SOs
    Friend blnSalesOrderCopyMulti As Boolean = False

#End Region

    ''' <summary>
    ''' POApprovers Limit class
    ''' </summary>
    ''' <remarks></remarks>
    Public GetLimitsPO As New ClPOApprovers
    ''' <summary>
    ''' Currency code used to format the vendor statistics. RetrieveVendorSettings sets it to the
    ''' home currency whenever multicurrency is off, whatever the vendor record holds.
    ''' </summary>
    Private strVendCurrencyCode As String = ""
    ''Current parent form of Model form
    Private parentForm As System.Windows.Forms.Form = Nothing
    Private blnBusyAdjusting As Boolean = False
    ''' <summary>
    ''' When True, RetrieveVendorSettings ignores the vendor's department. It fills the department
    ''' box with the current user's AP default department instead, or leaves it blank when that
    ''' default is empty.
    ''' </summary>
    Private blnAPDefDept As Boolean = False
    ''' <summary>
    ''' Filled from the vendor's intDelMethod by RetrieveVendorSettings. The next field takes the
    ''' vendor's strTaxCode, with NULL turned into an empty string.
    ''' </summary>
    Private intDeliveryMethod As mEnums.PL_DelMethod
    Private strTaxCode As String

    ''' <summary>
    ''' Stores the warning flag only. This constructor does not call InitializeComponent and sets no
    ''' document fields.
    ''' </summary>
    Public Sub New(ByVal b As Boolean)
        B_IsWarn = b
    End Sub
    ''' <summary>
    ''' Stores the warning percentage only. As with the Boolean overload, no controls are built and
    ''' no document is recorded.
    ''' </summary>
    Public Sub New(ByVal d As Decimal)
        Dec_WarnPercent = d
    End Sub
    ''' <summary>
    ''' Builds the controls and records which revision to show. No data is read here; Window_Loaded
    ''' does all the loading.
    ''' </summary>
    Public Sub New(ByVal DocNumber As String, ByVal RevisionNumber As Integer, ByVal TransactionType As String, ByVal CustomerNumber As String)
        InitializeComponent()

        ' The fields are copied unless DocNumber is Nothing and RevisionNumber is positive. In
        ' that case docnum stays Nothing and Window_Loaded stops before any query.
        If DocNumber IsNot Nothing OrElse RevisionNumber <= 0 Then

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            docnum = DocNumber
            revNumber = CInt(CStr(RevisionNumber))
            transType = TransactionType
            VendNumber = CustomerNumber
        End If

    End Sub


    ''' <summary>
    ''' After the guard, sets the header captions and the per-type styling, then loads in a fixed
    ''' order. Optional-field captions come first, then basic header fields, then lines plus the
    ''' full header, and vendor settings last. Vendor settings must come last because
    ''' RetrieveVendorSettings returns at once while VendName is empty, and VendName is filled
    ''' inside LoadDocument, which LoadGridData calls.
    ''' </summary>
    Private Sub Window_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If docnum Is Nothing OrElse revNumber <= 0 Then
            Exit Sub
        End If

        ' Example: revision 3 of a Purchase Order reads Revision 3 PURCHASE ORDER. The Purchase
        ' Returns case below replaces the type text with DEBIT NOTE.
        lblDocType.Content = "Revision" & " " & revNumber & " " & transType.ToUpper
        lblARCustNumber.Content = PL_NameCustomer + " Name:"
        lblVend.Content = "Vendor"
        lblDocForm.Content = PL_NameVendInv + ":"

        ' Invoices and returns keep the vendor-invoice number box visible, while orders and
        ' requisitions hide it with its label. Each type gets its own caption colour (black, blue,
        ' green or grey) and window title.
        Select Case transType
            Case "Purchase Invoice"
                lblDocType.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(255, 0, 0, 0))
                Title = "Purchase Invoice Revision"
            Case "Purchase Order"
                txtDocForm.Visibility = Windows.Visibility.Hidden
                lblDocForm.Visibility = Windows.Visibility.Hidden
                lblDocType.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromRgb(0, 0, 255))
                Title = "Purchase Order Revision"
            Case "Purchase Requisition"
                txtDocForm.Visibility = Windows.Visibility.Hidden
                lblDocForm.Visibility = Windows.Visibility.Hidden
                lblDocType.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(255, 51, 153, 51))
                Title = "Purchase Requisition Revision"
            Case "Purchase Returns"
                lblDocType.Content = "Revision" & " " & revNumber & " " & "DEBIT NOTE"
                lblDocType.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromRgb(192, 192, 192))
                Title = "Purchase Returns Revision"
        End Select

        ' LoadData fills header boxes that LoadDocument, reached through LoadGridData, later sets
        ' again from a fuller query. The final call passes True, so terms, department and discount
        ' keep the values read from the revision. Only tender type, currency, exchange visibility,
        ' delivery method, tax code and statistics are refreshed.
        LoadOtherData()
        LoadData(docnum, revNumber)
        LoadGridData(docnum, revNumber)
        RetrieveVendorSettings(True)

    End Sub

    ''' <summary>
    ''' Shows who entered this revision and when. The lookup sits inside Try so that the connection
    ''' is closed before the modal dialog opens. A missing row raises NoDataFoundException, which
    ''' the Catch reports through the error dialog before returning without a dialog.
    ''' </summary>
    Private Sub ToolStripButtonUserEntered_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles ToolStripButtonUserEntered.Click
        Dim userEntered As frmUserEntered = Nothing
        Try
            Dim sqlCmd As SqlCommand

            If cn.State <> ConnectionState.Open Then cn.Open()

            sqlCmd = New SqlCommand
            sqlCmd.Connection = cn
            ' Matches on document number and revision only, not on intModule. The reader is
            ' advanced once, so only the first returned row is used when several modules share the
            ' number.
            sqlCmd.CommandText = "SELECT dteSystemDate,strUserName FROM tblInvoiceDocREV" _
            & " WHERE strInvDocID = @SQDocID And intRevisionNumber = @SQRevisionNumber"
            sqlCmd.Parameters.AddWithValue("@SQDocID", docnum)
            sqlCmd.Parameters.AddWithValue("@SQRevisionNumber", revNumber)

            Using dtr As DataTableReader = JSqlCommand.ExecuteReader(sqlCmd)
                If Not dtr.HasRows Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If

                dtr.Read()
                ' Column 1 is strUserName and column 0 is dteSystemDate, so the name is passed
                ' first.
                userEntered = New frmUserEntered(dtr.Item(1), dtr.Item(0))

                dtr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Return
        Finally
            Try
                ' A failure while closing is swallowed, so it cannot replace an exception already
                ' being handled or stop the dialog from opening.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

        ' userEntered stays Nothing when the lookup failed, so the dialog appears only after a
        ' successful read.
        If userEntered IsNot Nothing Then userEntered.ShowDialog()

    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Finds the vendor named in VendName in tblVendors and applies its settings. With
    ''' LoadCombosButDontSet True, terms, department and discount keep their current values. With
    ''' False, those boxes are overwritten from the vendor record. Any exception, including the
    ''' not-found one thrown below, is caught silently and ends the method at that point; the
    ''' connection is still closed in Finally.
    ''' </summary>
    Friend Sub RetrieveVendorSettings(ByVal LoadCombosButDontSet As Boolean)
        ' Len of Nothing is 0, so an unset or empty VendName returns before any database work.
        If Len(VendName) = 0 Then Return

        ' Assigning Nothing to a Decimal gives 0, so each statistic starts at zero until it is
        ' read from the row.
        Dim decVendARBalance As Decimal = Nothing
        Dim decVendARBalanceF As Decimal = Nothing
        Dim decVendOpenOrders As Decimal = Nothing
        Dim decVendOpenOrdersF As Decimal = Nothing

        Dim decVendOpenQuotes As Decimal = Nothing

        Dim strAcc As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Column 12 totals the vendor's uncleared tblOrderDocP rows with intDocType 2 that are
            ' in the vendor's own currency. It sums decTotal or decTotalF according to
            ' bitIsForeign, and ISNULL turns an empty result into 0. ISNULL also replaces a NULL
            ' intExpAcct with 0 before column 5 is assigned.
            Dim cmd As New SqlCommand("SELECT strTerm, intDept, strCurrency, intDelMethod, strTaxCode," _
                                      & " ISNULL(intExpAcct,0), strTenderType, decTradeDiscPerc, decBalDue, decBalDueF," _
                                      & " decOpenOrders, decOpenOrdersF," _
                                      & " ISNULL((SELECT CASE bitIsForeign" _
                                      & " WHEN 0 THEN SUM(decTotal)" _
                                      & " ELSE SUM(decTotalF)" _
                                      & " END" _
                                      & " FROM tblOrderDocP" _
                                      & " WHERE intDocType = 2" _
                                      & " AND bitCleared = 0" _
                                      & " AND strVendName = @SQVendID" _
                                      & " AND strCurrency = (SELECT strCurrency FROM tblVendors WHERE strVendName = @SQVendID)" _
                                      & " GROUP BY bitIsForeign), 0) AS decOpenQuotes" _
                                      & " FROM tblVendors" _
                                      & " WHERE tblVendors.strVendName = @SQVendID", cn)

            cmd.Parameters.AddWithValue("@SQVendID", VendName)

            Using dtr As SqlDataReader = cmd.ExecuteReader()
                ' This exception is caught by the empty Catch below. An unknown vendor therefore
                ' leaves the form as it was, with no message shown.
                If Not dtr.HasRows Then
                    Throw New System.Exception(PL_NameVendors & " Not Found.")
                End If


                dtr.Read()

                strVendorDefaultTenderType = dtr.Item(6)

                If Not LoadCombosButDontSet Then
                    txtTerms.Text = dtr.Item(0)
                    txtTerms.IsEnabled = True

                    ' A NULL department, or blnAPDefDept being set, blanks the box here. In the
                    ' latter case the user's default department is filled in after the reader
                    ' closes.
                    If Not dtr.IsDBNull(1) And Not blnAPDefDept Then
                        txtDepartment.Text = dtr.Item(1)
                    Else
                        txtDepartment.Text = ""
                    End If
                    txtDepartment.IsEnabled = PL_DepartmentsEnabled
                End If

                ' With multicurrency off, the vendor's currency column is ignored and every
                ' statistic is formatted in the home currency.
                If Not PL_MulticurrencyEnabled Then
                    strVendCurrencyCode = PL_HomeCurrencyCode
                Else
                    strVendCurrencyCode = dtr.Item(2)
                End If

                ' CompareMethod.Text ignores case, so usd and USD count as the same currency. A
                ' foreign vendor shows the exchange-rate controls. A home-currency vendor with
                ' multicurrency on matches neither branch and keeps the visibility LoadDocument
                ' left, which is hidden.
                If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                    lblExchange.Visibility = Windows.Visibility.Visible
                    If Not LoadCombosButDontSet Then

                        lblExchange.IsEnabled = True
                    End If
                    txtExchange.Visibility = Windows.Visibility.Visible

                ElseIf PL_MulticurrencyEnabled = False Then
                    lblExchange.Visibility = Windows.Visibility.Hidden
                    txtExchange.Visibility = Windows.Visibility.Hidden
                End If

                intDeliveryMethod = dtr.Item(3)


                If Not dtr.IsDBNull(4) Then
                    strTaxCode = dtr.Item(4)
                Else
                    strTaxCode = String.Empty
                End If

                strAcc = dtr.Item(5)

                If Not LoadCombosButDontSet Then
                    ' Written without rounding, whereas LoadGridData and LoadDocument round the
                    ' stored discount percentage to 2 places.
                    txtDiscountPerc.Text = CDec(dtr.Item(7))
                End If

                ' Columns 8 to 11 hold the home and foreign balance and open-order figures. The
                ' foreign pair is used only when the vendor's currency differs from home and
                ' multicurrency is on.
                decVendARBalance = dtr.Item(8)
                decVendARBalanceF = dtr.Item(9)
                decVendOpenOrders = dtr.Item(10)
                decVendOpenOrdersF = dtr.Item(11)

                decVendOpenQuotes = dtr.Item(12)

                dtr.Close()
            End Using

            ' Runs after the reader has closed. With blnAPDefDept set, the user's AP default
            ' department replaces the blank written earlier, or the box stays blank when the user
            ' has no default.
            If Not LoadCombosButDontSet And blnAPDefDept Then
                If Not PL_oCurrentUser.APDefaultDepartment.Length <= 0 Then
                    txtDepartment.Text = PL_oCurrentUser.APDefaultDepartment
                Else
                    txtDepartment.Text = ""
                End If
            End If

            ' Statistics are filled only for users with APShowStatsOnDocs. Each box keeps the raw
            ' number in Tag and the currency-formatted text in Text, so the number stays available
            ' without parsing the display string.
            If PL_oCurrentUser.APShowStatsOnDocs = True Then

                If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                    ' Available credit is balance plus open orders, floored at zero. A balance of
                    ' -500 with 200 in open orders gives -300, which shows as 0, while 1000 plus
                    ' 250 shows as 1250.
                    Dim decAvailableCreditF As Decimal = decVendARBalanceF + decVendOpenOrdersF

                    If decAvailableCreditF < 0 Then decAvailableCreditF = 0

                    txtStatsAccBalance.Tag = decVendARBalanceF
                    txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(decVendARBalanceF, strVendCurrencyCode)

                    txtStatsOpenOrders.Tag = decVendOpenOrdersF
                    txtStatsOpenOrders.Text = oCurrencyFormat.FormatNumberToCurrency(decVendOpenOrdersF, strVendCurrencyCode)

                    txtStatsOpenQuotes.Tag = decVendOpenQuotes
                    txtStatsOpenQuotes.Text = oCurrencyFormat.FormatNumberToCurrency(decVendOpenQuotes, strVendCurrencyCode)

                    txtStatsCreditAvailable.Tag = decAvailableCreditF
                    txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(decAvailableCreditF, strVendCurrencyCode)

                Else

                    ' Same calculation on the home-currency columns, formatted with the home
                    ' currency code.
                    Dim decAvailableCredit As Decimal = decVendARBalance + decVendOpenOrders

                    If decAvailableCredit < 0 Then decAvailableCredit = 0

                    txtStatsAccBalance.Tag = decVendARBalance
                    txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(decVendARBalance, PL_HomeCurrencyCode)

                    txtStatsOpenOrders.Tag = decVendOpenOrders
                    txtStatsOpenOrders.Text = oCurrencyFormat.FormatNumberToCurrency(decVendOpenOrders, PL_HomeCurrencyCode)

                    txtStatsOpenQuotes.Tag = decVendOpenQuotes
                    txtStatsOpenQuotes.Text = oCurrencyFormat.FormatNumberToCurrency(decVendOpenQuotes, PL_HomeCurrencyCode)

                    txtStatsCreditAvailable.Tag = decAvailableCredit
                    txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(decAvailableCredit, PL_HomeCurrencyCode)

                End If
            End If
        Catch ex As Exception
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Loads the revision's lines into flxRevisionDetails and first patches a few header boxes from
    ''' the revision row. It maps transType to a module number, reads header extras and expands the
    ''' department code, then loads the lines with a computed cost per line (GPCalc). It trims
    ''' quantity text, rebuilds each line's tax object from its stored bytes, rebinds the grid and
    ''' finally calls LoadDocument. Errors go to the error dialog, and the connection is closed in
    ''' Finally.
    ''' </summary>
    Sub LoadGridData(ByVal DocNumber As String, ByVal RevisionNumber As Integer)

        Dim intModule As Integer

        ' Module numbers that separate document types in tblInvoiceDocREV: 4 for invoices, 5 for
        ' orders, 6 for requisitions and 9 for returns. An unmatched transType leaves 0.
        If transType = "Purchase Invoice" Then
            intModule = 4
        ElseIf transType = "Purchase Order" Then
            intModule = 5
        ElseIf transType = "Purchase Requisition" Then
            intModule = 6
        ElseIf transType = "Purchase Returns" Then
            intModule = 9
        End If

        ' The connection is opened outside the Try, so a failure to open reaches the caller rather
        ' than the error dialog.
        If cn.State <> ConnectionState.Open Then cn.Open()

        Try
            ' SELECT * is read below by position (18, 27, 31, 32, 33 and 51), so those ordinals
            ' follow the column order of tblInvoiceDocREV and shift if columns are inserted before
            ' them. When several rows match, the last row read wins.
            Dim sqlCmdGetTotals As New SqlCommand("select * from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber and intModule = @SQModule", cn)
            Dim cmdDept As New SqlCommand("select * from tblDepartments", cn)
            sqlCmdGetTotals.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlCmdGetTotals.Parameters.AddWithValue("@SQRevisionNumber", RevisionNumber)
            sqlCmdGetTotals.Parameters.AddWithValue("@SQModule", intModule)

            Dim blnFQC As Boolean
            Using sdr As SqlDataReader = sqlCmdGetTotals.ExecuteReader
                While sdr.Read()
                    If Not sdr.IsDBNull(27) Then blnFQC = sdr(27)
                    txtNotes.Text = sdr(18)

                    If Not sdr.IsDBNull(32) Then txtTerms.Text = sdr(32)
                    ' The exchange rate is shown rounded to 2 places, so 14.56789 shows as 14.57.
                    ' A NULL rate shows as 1.
                    If Not sdr.IsDBNull(31) Then txtExchange.Text = Math.Round(CDec(sdr(31)), 2) Else txtExchange.Text = 1D
                    If Not sdr.IsDBNull(33) Then txtDepartment.Text = sdr(33) Else txtDepartment.Text = ""

                    ' A discount percentage of 0 or NULL leaves the box as it was.
                    If Not sdr.IsDBNull(51) AndAlso CDec(sdr(51)) > 0 Then txtDiscountPerc.Text = Math.Round(CDec(sdr(51)), 2)
                End While
            End Using

            ' Replaces a bare department code with the code and its name. If the box holds 3 and
            ' tblDepartments has department 3 named Stores, it becomes 3 Stores. The first match
            ' ends the loop, and with no match the bare code stays.
            Using sdrDept As SqlDataReader = cmdDept.ExecuteReader
                While sdrDept.Read()
                    If txtDepartment.Text = CStr(sdrDept(0)) Then
                        txtDepartment.Text = sdrDept(0).ToString & " " & sdrDept(1).ToString
                        Exit While
                    End If
                End While
            End Using

            ' The column names match the query's result names, so DataTable.Load pairs them by
            ' name, GPCalc included. TaxObject has no result column and is filled later from
            ' imgTaxObj.
            Dim tblDoc As New DataTable
            tblDoc.Columns.Add("strPartNumber", GetType(String))
            tblDoc.Columns.Add("strLocation", GetType(String))
            tblDoc.Columns.Add("strPartDesc", GetType(String))
            ' Declared as String so the quantity can be replaced further down by trimmed text.
            tblDoc.Columns.Add("decBuyQty", GetType(String))


            ' Only orders carry a remaining quantity. The order query below returns
            ' decBuyQtyRemain to fill this column.
            If transType = "Purchase Order" Then
                tblDoc.Columns.Add("decBuyQtyRemain", GetType(Decimal))
            End If

            tblDoc.Columns.Add("strBuyUnit", GetType(String))
            tblDoc.Columns.Add("decEaIncTax", GetType(Decimal))
            tblDoc.Columns.Add("decLineDiscPerc", GetType(Decimal))
            tblDoc.Columns.Add("strTaxCode", GetType(String))
            tblDoc.Columns.Add("decLineTaxAmt", GetType(Decimal))
            tblDoc.Columns.Add("decTotIncTax", GetType(Decimal))
            tblDoc.Columns.Add("intType", GetType(Integer))
            tblDoc.Columns.Add("imgTaxObj", GetType(Byte()))
            tblDoc.Columns.Add("GPCalc", GetType(Decimal))
            tblDoc.Columns.Add("TaxObject", GetType(clTaxLine))
            tblDoc.Columns.Add("decLastPPUnit", GetType(Decimal))

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlCmd As SqlCommand

            ' The two statements differ only in the decBuyQtyRemain column. Rows are limited to
            ' the lngEntID of the requested revision's header, exclude lines whose part number
            ' equals the document number, and come back in intLineNo order. The INNER JOIN drops
            ' any line whose part number has no tblInv row.
            If transType = "Purchase Order" Then

                sqlCmd = New SqlCommand("SELECT tblInvoiceDocREVDT.strPartNumber	" _
                                        & ",tblInvoiceDocREVDT.strLocation	" _
                                        & ",tblInvoiceDocREVDT.strPartDesc	" _
                                        & ",tblInvoiceDocREVDT.decBuyQty " _
                                        & ",tblInvoiceDocREVDT.decBuyQtyRemain" _
                                        & ",tblInvoiceDocREVDT.strBuyUnit" _
                                        & ",tblInvoiceDocREVDT.decEaIncTax	" _
                                        & ",tblInvoiceDocREVDT.decLineDiscPerc	" _
                                        & ",tblInvoiceDocREVDT.strTaxCode" _
                                        & ",tblInvoiceDocREVDT.decLineTaxAmt" _
                                        & ",tblInvoiceDocREVDT.decTotIncTax" _
                                        & ",tblInvoiceDocREVDT.intType" _
                                        & ",tblInvoiceDocREVDT.imgTaxObj" _
                                        & ",tblInvoiceDocREVDT.decLastPPUnit" _
                                        & ",CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE " _
                                        & "CASE " & " @SQGPCalcLPP " _
                                        & " WHEN 0 THEN tblInv.decLastPPUnit" _
                                        & " WHEN 1 THEN tblInv.decStandardCost" _
                                        & " WHEN 2 THEN" _
                                        & " CASE " & " @SQGPCalcInvLevel " _
                                        & " WHEN 0 THEN" _
                                        & " CASE " _
                                        & " WHEN tblInv.decLastPPUnit > ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " CASE " _
                                        & " WHEN tblInv.decLastPPUnit < ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " THEN ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " ELSE" _
                                        & " CASE " _
                                        & " WHEN ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT" _
                                        & " WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation" _
                                        & " ), 0) = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & "SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT" _
                                        & " WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation" _
                                        & " ), 0)" _
                                        & " END END END WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit >" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " CASE " _
                                        & " WHEN tblInv.decLastPPUnit <" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " THEN ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " ELSE" _
                                        & " CASE" _
                                        & " WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " END" _
                                        & " END" _
                                        & " END ELSE tblInv.decLastPPUnit END" _
                                        & " WHEN 3 THEN" _
                                        & " CASE 0" _
                                        & " WHEN 0 THEN CASE" _
                                        & " WHEN ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0) = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " END" _
                                        & " WHEN 1" _
                                        & " THEN CASE" _
                                        & " WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " END" _
                                        & " ELSE" _
                                        & " tblInv.decLastPPUnit" _
                                        & " END" _
                                        & " ELSE" _
                                        & " tblInv.decLastPPUnit" _
                                        & " END" _
                                        & " END" _
                                        & " AS GPCalc" _
                                        & " FROM tblInvoiceDocREVDT" _
                                        & " INNER JOIN tblInv" _
                                        & " ON tblInvoiceDocREVDT.strPartNumber = tblInv.strPartNumber" _
                                        & " LEFT JOIN tblInvoiceDocDTPrj" _
                                        & " ON tblInvoiceDocREVDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID" _
                                        & " AND tblInvoiceDocREVDT.intLineNo = tblInvoiceDocDTPrj.intLineNo" _
                                        & " WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber" _
                                        & " AND tblInvoiceDocREVDT.strPartNumber != @SQDocNumber" _
                                        & " AND tblInvoiceDocREVDT.lngEntID = (" _
                                        & " SELECT lngEntID" _
                                        & " FROM tblInvoiceDocREV" _
                                        & " WHERE strInvDocID = @SQDocNumber" _
                                        & " AND intRevisionNumber = @SQRevisionNumber" _
                                        & " )" _
                                        & " ORDER BY tblInvoiceDocREVDT.intLineNo " _
                                        , cn)

            Else

                ' Same statement without decBuyQtyRemain. Worked GPCalc example for mode 2 at
                ' location level: a tblInvExt value of 120 over 10 on hand gives an average of 12,
                ' so a last price of 10 yields 12. With nothing on hand the average counts as 0
                ' and the last price wins.
                sqlCmd = New SqlCommand("SELECT tblInvoiceDocREVDT.strPartNumber	" _
                                        & ",tblInvoiceDocREVDT.strLocation	" _
                                        & ",tblInvoiceDocREVDT.strPartDesc	" _
                                        & ",tblInvoiceDocREVDT.decBuyQty " _
                                        & ",tblInvoiceDocREVDT.strBuyUnit" _
                                        & ",tblInvoiceDocREVDT.decEaIncTax	" _
                                        & ",tblInvoiceDocREVDT.decLineDiscPerc	" _
                                        & ",tblInvoiceDocREVDT.strTaxCode" _
                                        & ",tblInvoiceDocREVDT.decLineTaxAmt" _
                                        & ",tblInvoiceDocREVDT.decTotIncTax" _
                                        & ",tblInvoiceDocREVDT.intType" _
                                        & ",tblInvoiceDocREVDT.imgTaxObj" _
                                        & ",tblInvoiceDocREVDT.decLastPPUnit" _
                                        & ",CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE " _
                                        & "CASE " & " @SQGPCalcLPP " _
                                        & " WHEN 0 THEN tblInv.decLastPPUnit" _
                                        & " WHEN 1 THEN tblInv.decStandardCost" _
                                        & " WHEN 2 THEN" _
                                        & " CASE " & " @SQGPCalcInvLevel " _
                                        & " WHEN 0 THEN" _
                                        & " CASE " _
                                        & " WHEN tblInv.decLastPPUnit > ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " CASE " _
                                        & " WHEN tblInv.decLastPPUnit < ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " THEN ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " ELSE" _
                                        & " CASE " _
                                        & " WHEN ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT" _
                                        & " WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation" _
                                        & " ), 0) = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & "SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT" _
                                        & " WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation" _
                                        & " ), 0)" _
                                        & " END END END WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit >" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " CASE " _
                                        & " WHEN tblInv.decLastPPUnit <" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " THEN ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " ELSE" _
                                        & " CASE" _
                                        & " WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " END" _
                                        & " END" _
                                        & " END ELSE tblInv.decLastPPUnit END" _
                                        & " WHEN 3 THEN" _
                                        & " CASE 0" _
                                        & " WHEN 0 THEN CASE" _
                                        & " WHEN ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0) = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & " SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                        & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                        & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )" _
                                        & ", 0)" _
                                        & " END" _
                                        & " WHEN 1" _
                                        & " THEN CASE" _
                                        & " WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0" _
                                        & " THEN tblInv.decLastPPUnit" _
                                        & " ELSE" _
                                        & " ISNULL((" _
                                        & " CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END" _
                                        & " ), 0)" _
                                        & " END" _
                                        & " ELSE" _
                                        & " tblInv.decLastPPUnit" _
                                        & " END" _
                                        & " ELSE" _
                                        & " tblInv.decLastPPUnit" _
                                        & " END" _
                                        & " END" _
                                        & " AS GPCalc" _
                                        & " FROM tblInvoiceDocREVDT" _
                                        & " INNER JOIN tblInv" _
                                        & " ON tblInvoiceDocREVDT.strPartNumber = tblInv.strPartNumber" _
                                        & " LEFT JOIN tblInvoiceDocDTPrj" _
                                        & " ON tblInvoiceDocREVDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID" _
                                        & " AND tblInvoiceDocREVDT.intLineNo = tblInvoiceDocDTPrj.intLineNo" _
                                        & " WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber" _
                                        & " AND tblInvoiceDocREVDT.strPartNumber != @SQDocNumber" _
                                        & " AND tblInvoiceDocREVDT.lngEntID = (" _
                                        & " SELECT lngEntID" _
                                        & " FROM tblInvoiceDocREV" _
                                        & " WHERE strInvDocID = @SQDocNumber" _
                                        & " AND intRevisionNumber = @SQRevisionNumber" _
                                        & " )" _
                                        & " ORDER BY tblInvoiceDocREVDT.intLineNo ", cn)

            End If

            ' AddWithValue sends the two cost settings as their enum's numeric values, which the
            ' CASE expressions compare with 0 to 3.
            sqlCmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlCmd.Parameters.AddWithValue("@SQRevisionNumber", RevisionNumber)
            sqlCmd.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            sqlCmd.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)

            Using dtr As SqlDataReader = sqlCmd.ExecuteReader()
                ' Rows are loaded into the prepared schema. Because the quantity column is a
                ' String, the decimal quantity is held as text.
                tblDoc.Load(dtr)
                dtr.Close()
            End Using

            Dim intDec As Integer
            Dim Row As Integer

            For Row = 0 To tblDoc.Rows.Count - 1
                ' SetDecimal runs one extra query per line on the open connection and leaves it
                ' open.
                intDec = SetDecimal((CStr(tblDoc.Rows(Row)("strPartNumber"))))

                ' CBool treats quantity text equal to 0 as False, so only non-zero quantities are
                ' rewritten. G29 drops trailing zeros, turning 2.5000 into 2.5 and 3.0000 into 3.
                If (CBool(tblDoc.Rows(Row)("decBuyQty"))) Then
                    tblDoc.Rows(Row)("decBuyQty") = CDec(tblDoc.Rows(Row)("decBuyQty")).ToString("G29")
                End If

            Next

            ' Reading ItemsSource back returns this same tblDoc, so the loop below edits the rows
            ' the grid shows.
            flxRevisionDetails.ItemsSource = tblDoc

            Dim table As System.Data.DataTable = CType(flxRevisionDetails.ItemsSource, System.Data.DataTable)

            For Row = 0 To table.Rows.Count - 1

                Try
                    ' Rebuilds the tax object from the serialized bytes in imgTaxObj. A
                    ' SerializationException or any other failure, such as a NULL column, leaves
                    ' TaxObject empty for that row and moves on to the next.
                    table.Rows(Row)("TaxObject") = TaxObjectDeserialize(CType(table.Rows(Row)("imgTaxObj"), Byte()))
                Catch ex As System.Runtime.Serialization.SerializationException

                Catch ex As Exception
                    Dim invalidCastText As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                    If ex.Message.Equals(invalidCastText) Then
                        ' Failed to deserialize because this is the legacy syntax where everything was held
                        ' as a string separated by '|' characters, rather than as an actual serialized object.
                    End If
                End Try
            Next

            ' Swapping ItemsSource away and back makes the grid bind to the table again, now that
            ' the TaxObject column is filled.
            flxRevisionDetails.ItemsSource = ""

            flxRevisionDetails.ItemsSource = tblDoc


            ' Runs last, so header values it reads, such as notes, terms and exchange rate,
            ' overwrite those set above. It also closes the shared connection in its own Finally.
            LoadDocument(docnum, intModule)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try

                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub


    ''' <summary>
    ''' Reads intDecimalQuantity for one part. CDec of Nothing is 0, so an unknown part returns 0,
    ''' and Convert.ToInt32 rounds halves to even, so 2.5 gives 2. The connection is opened when
    ''' needed and left open for the caller to close.
    ''' </summary>
    Function SetDecimal(ByVal strPartNumber As String) As Integer

        If cn.State <> ConnectionState.Open Then cn.Open()

        Dim sqlCmd As New SqlCommand("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
        sqlCmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
        Dim strDec As Decimal

        strDec = CDec(sqlCmd.ExecuteScalar)

        Return Convert.ToInt32(strDec)

    End Function
    ''' <summary>
    ''' Fills the header for the given module; the revision comes from the revNumber field, not a
    ''' parameter. Orders, invoices and returns read an explicit column list, while every other type
    ''' reads SELECT * plus VendorInfo, so the two branches find the same data at different
    ''' ordinals. Exchange, approver and status controls are hidden first, and
    ''' RetrieveVendorSettings may show the exchange ones again. Any failure is swallowed by the
    ''' bare Catch, leaving the fields set so far.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String, ByVal intModule As Integer)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            txtDocNumber.Text = DocNumber


            lblApprovers.Visibility = Windows.Visibility.Hidden
            txtApprovers.Visibility = Windows.Visibility.Hidden

            lblExchange.Visibility = Windows.Visibility.Hidden
            txtExchange.Visibility = Windows.Visibility.Hidden

            lblStatus.Visibility = Windows.Visibility.Hidden
            grpStatus.Visibility = Windows.Visibility.Hidden

            Dim sqlCmd As New SqlCommand
            Dim sqlcmdOtherDocs As New SqlCommand

            sqlCmd.Connection = cn
            sqlcmdOtherDocs.Connection = cn
            ' Ordinals read below follow this list. 5 is strVendName, 7 strShipTo, 9-11 the home
            ' totals, 19 bitIsForeign, 20-22 the foreign totals, 23 decExchange, 24 strTerm, 26-37
            ' strField1-12, 43-45 discount, 53-54 the weights and 56 strVendInvNo. Then 57 is the
            ' vendor address, 58 bitFQConvert, 59-60 the copy flags, 62 strOrdFQDocID and 63
            ' strPaidBy. Inserting a column shifts every later ordinal.
            sqlCmd.CommandText = "SELECT tblInvoiceDocREV.strInvDocID," _
                                 & "tblInvoiceDocREV.dteSystemDate," _
                                 & "tblInvoiceDocREV.dteJournalDate," _
                                 & "tblInvoiceDocREV.dteRequired," _
                                 & "tblInvoiceDocREV.strUserName," _
                                 & "tblInvoiceDocREV.strVendName," _
                                 & "tblInvoiceDocREV.strSoldTo," _
                                 & "tblInvoiceDocREV.strShipTo," _
                                 & "tblInvoiceDocREV.strReference," _
                                 & "tblInvoiceDocREV.decSubTotal," _
                                 & "tblInvoiceDocREV.decVAT," _
                                 & "tblInvoiceDocREV.decTotal," _
                                 & "tblInvoiceDocREV.strNotes," _
                                 & "tblInvoiceDocREV.bitPrinted," _
                                 & "tblInvoiceDocREV.bitEmailed," _
                                 & "tblInvoiceDocREV.bitCleared," _
                                 & "tblInvoiceDocREV.strSalesName," _
                                 & "tblInvoiceDocREV.strAddInfo," _
                                 & "tblInvoiceDocREV.strCurrency," _
                                 & "tblInvoiceDocREV.bitIsForeign," _
                                 & "tblInvoiceDocREV.decSubTotalF," _
                                 & "tblInvoiceDocREV.decVATF," _
                                 & "tblInvoiceDocREV.decTotalF," _
                                 & "tblInvoiceDocREV.decExchange," _
                                 & "tblInvoiceDocREV.strTerm," _
                                 & "tblInvoiceDocREV.intDept," _
                                 & "tblInvoiceDocREV.strField1," _
                                 & "tblInvoiceDocREV.strField2," _
                                 & "tblInvoiceDocREV.strField3," _
                                 & "tblInvoiceDocREV.strField4," _
                                 & "tblInvoiceDocREV.strField5," _
                                 & "tblInvoiceDocREV.strField6," _
                                 & "tblInvoiceDocREV.strField7," _
                                 & "tblInvoiceDocREV.strField8," _
                                 & "tblInvoiceDocREV.strField9," _
                                 & "tblInvoiceDocREV.strField10," _
                                 & "tblInvoiceDocREV.strField11," _
                                 & "tblInvoiceDocREV.strField12," _
                                 & "tblInvoiceDocREV.strSubFormated," _
                                 & "tblInvoiceDocREV.strVATFormatted," _
                                 & "tblInvoiceDocREV.strTotFormatted," _
                                 & "tblInvoiceDocREV.dteField13," _
                                 & "tblInvoiceDocREV.dteField14," _
                                 & "tblInvoiceDocREV.decDiscPerc," _
                                 & "tblInvoiceDocREV.decDiscAmt," _
                                 & "tblInvoiceDocREV.decDiscAmtF," _
                                 & "tblInvoiceDocREV.strDiscFormatted," _
                                 & "tblInvoiceDocREV.strOrdFQDocID," _
                                 & "tblInvoiceDocREV.strStatusTypeCode," _
                                 & "tblInvoiceDocREV.bitBookmark," _
                                 & "tblInvoiceDocREV.strCNReasonCode," _
                                 & "tblInvoiceDocREV.bitIsRepair," _
                                 & "tblInvoiceDocREV.strDelMethodCode," _
                                 & "tblInvoiceDocREV.decTotalWeight," _
                                 & "tblInvoiceDocREV.decTotalVolWeight," _
                                 & "tblInvoiceDocREV.intRevisionNumber, " _
                                 & "tblInvoiceDocREV.strVendInvNo," _
                                 & "tblVendors.strVendDesc + char(13) + tblVendors.strStreet1 + char(13) + tblVendors.strCity + ' ' + tblVendors.strPostal + char(13) + tblVendors.strCountry," _
                                 & "tblInvoiceDocREV.bitFQConvert, " _
                                 & "tblInvoiceDocREV.bitSOCopy, " _
                                 & "tblInvoiceDocREV.bitSOCopyMulti, " _
                                 & "tblInvoiceDocREV.strStatusTypeCode, " _
                                 & "tblInvoiceDocREV.strOrdFQDocID, " _
                                 & "tblInvoiceDocREV.strPaidBy " _
                                 & "FROM tblInvoiceDocREV " _
                                 & "LEFT JOIN tblVendors ON tblInvoiceDocREV.strVendName = tblVendors.strVendName  " _
                                 & "WHERE tblInvoiceDocREV.strInvDocID = @SQDocNumber and tblInvoiceDocREV.intModule = @SQModule and tblInvoiceDocREV.intRevisionNumber = @SQRevisionNumber"

            ' Same filter and vendor address, but the ordinals are positions in tblInvoiceDocREV.*
            ' with VendorInfo after them, so they depend on the table's column order.
            sqlcmdOtherDocs.CommandText = "SELECT tblInvoiceDocREV.*,tblVendors.strVendDesc + char(13) + tblVendors.strStreet1 + char(13) + tblVendors.strCity + ' ' + tblVendors.strPostal + char(13) + tblVendors.strCountry as VendorInfo FROM tblInvoiceDocREV LEFT JOIN tblVendors ON tblInvoiceDocREV.strVendName = tblVendors.strVendName  WHERE tblInvoiceDocREV.strInvDocID = @SQDocNumber and tblInvoiceDocREV.intModule = @SQModule and tblInvoiceDocREV.intRevisionNumber = @SQRevisionNumber"

            sqlCmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlCmd.Parameters.AddWithValue("@SQModule", intModule)
            sqlCmd.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            sqlcmdOtherDocs.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlcmdOtherDocs.Parameters.AddWithValue("@SQModule", intModule)
            sqlcmdOtherDocs.Parameters.AddWithValue("@SQRevisionNumber", revNumber)


            ' Read's result is not checked. When no revision row matches, the first column access
            ' throws and the bare Catch ends the method.
            If transType = "Purchase Order" Or transType = "Purchase Invoice" Or transType = "Purchase Returns" Then
                Using sdr As SqlDataReader = sqlCmd.ExecuteReader
                    sdr.Read()
                    ' Ordinal 19 is bitIsForeign. When it is set, the foreign totals at 20-22 are
                    ' shown instead of the home totals at 9-11.
                    Dim blnFreightType As Boolean = sdr(19)
                    dtpDocDate.SelectedDate = CDate(sdr(2))
                    dtpReqDate.SelectedDate = CDate(sdr(3))

                    txtVendNumber.Text = sdr(5) 'strVendName"
                    VendName = sdr(5) 'strVendName"


                    blnFreightType = CBool(sdr(19))

                    ' Under SQL Server's default settings, concatenating with NULL yields NULL. A
                    ' missing vendor row or any NULL address part therefore gives NULL, and the
                    ' box keeps its earlier text.
                    If Not sdr.IsDBNull(57) Then txtVendorInfo.Text = sdr(57) 'VendorInfo

                    txtShipTo.Text = sdr(7) 'sdr("strShipTo")

                    If Not sdr.IsDBNull(56) Then
                        txtDocForm.Text = sdr(56)

                    End If

                    ' Empty reference text clears the box instead of keeping a value from an
                    ' earlier load.
                    If Len(CStr(sdr(8))) > 0 Then
                        txtReference.Text = sdr(8)
                    Else
                        txtReference.Text = ""
                    End If


                    If blnFreightType = False Then
                        ' Totals are rounded to 2 places and formatted with group separators in
                        ' the current culture, so 1234.567 shows as 1,234.57 under an English
                        ' culture.
                        txtSubTotal.Text = Math.Round(CDec(sdr(9)), 2).ToString("N")
                        txtVAT.Text = Math.Round(CDec(sdr(10)), 2).ToString("N")
                        txtTotal.Text = Math.Round(CDec(sdr(11)), 2).ToString("N")
                    Else
                        txtSubTotal.Text = Math.Round(CDec(sdr(20)), 2).ToString("N")
                        txtVAT.Text = Math.Round(CDec(sdr(21)), 2).ToString("N")
                        txtTotal.Text = Math.Round(CDec(sdr(22)), 2).ToString("N")
                    End If

                    If Not sdr.IsDBNull(17) Then txtAddInfo.Text = sdr(17)


                    txtNotes.Text = sdr(12)

                    ' Overwrites the 2-place rate set by LoadGridData with the full stored
                    ' decExchange.
                    txtExchange.Text = CDec(sdr(23))

                    txtTerms.Text = sdr(24)


                    txtField1.Text = sdr(26)
                    txtField2.Text = sdr(27)
                    txtField3.Text = sdr(28)
                    txtField4.Text = sdr(29)
                    txtField5.Text = sdr(30)
                    txtField6.Text = sdr(31)
                    txtField7.Text = sdr(32)
                    txtField8.Text = sdr(33)
                    txtField9.Text = sdr(34)
                    txtField10.Text = sdr(35)
                    txtField11.Text = sdr(36)
                    txtField12.Text = sdr(37)


                    ' strOrdFQDocID and strPaidBy keep their previous values when NULL.
                    If Not sdr.IsDBNull(62) Then
                        strSalesFQDocNumber = sdr(62)

                    End If

                    blnSalesOrderCopy = sdr(59)
                    blnSalesOrderCopyMulti = sdr(60)

                    If Not sdr.IsDBNull(63) Then
                        strSalesFQCustName = sdr(63)
                    End If


                    ' When bitFQConvert is set, the AR boxes show the document number and name
                    ' gathered above.
                    If sdr(58) Then
                        txtARRef.Text = strSalesFQDocNumber
                        txtARCustNumber.Text = strSalesFQCustName
                    End If


                    ' With both copy flags set, the fixed text Copied From Many replaces whatever
                    ' the AR boxes held.
                    If blnSalesOrderCopy = True AndAlso blnSalesOrderCopyMulti = True Then
                        txtARRef.Text = "Copied From Many"
                        txtARCustNumber.Text = "Copied From Many"
                    End If

                    ' A stored discount percentage of 0 leaves the box unchanged; any other value
                    ' is rounded to 2 places.
                    If CDec(sdr(43)) > 0 Then txtDiscountPerc.Text = Math.Round(CDec(sdr(43)), 2)

                    If blnFreightType = False Then
                        ' The discount uses invariant culture, so it shows comma grouping and a
                        ' dot decimal, as in 1,234.50, even where the totals use the local format.
                        txtDiscount.Text = Math.Round(CDec(sdr(44)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        txtDiscount.Text = Math.Round(CDec(sdr(45)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                    End If

                    ' Weights show 3 decimals, so 12.3456 becomes 12.346. A NULL weight leaves the
                    ' box as LoadData set it.
                    If Not sdr.IsDBNull(53) Then txtWeightCL.Text = Format(Math.Round(CDec(sdr(53)), 3), "0.000")
                    If Not sdr.IsDBNull(54) Then txtVolumetricCL.Text = Format(Math.Round(CDec(sdr(54)), 3), "0.000")

                    ' GetOrdinal finds the first strStatusTypeCode in the list at position 48.
                    ' Position 61 repeats the same column.
                    If Not sdr.IsDBNull(sdr.GetOrdinal("strStatusTypeCode")) Then
                        txtStatusType.Text = sdr("strStatusTypeCode")
                    Else
                        txtStatusType.Text = ""
                    End If
                    sdr.Close()
                End Using
            Else

                ' Requisitions and any other type read the same header data from SELECT * by table
                ' position, with VendorInfo appended.
                Using sdr As SqlDataReader = sqlcmdOtherDocs.ExecuteReader
                    sdr.Read()

                    ' When ordinal 27 is true, the totals come from 28-30 instead of 12-14.
                    Dim blnIsFreight As Boolean = CBool(sdr(27)) '"bitIsRepair" ''decTotal
                    VendName = sdr(73)
                    txtVendNumber.Text = sdr(73) '"strVendName"

                    txtShipTo.Text = sdr(10) ' "strShipTo"

                    If blnIsFreight = False Then
                        txtSubTotal.Text = Math.Round(CDec(sdr(12)), 2).ToString("N")
                        txtVAT.Text = Math.Round(CDec(sdr(13)), 2).ToString("N")
                        txtTotal.Text = Math.Round(CDec(sdr(14)), 2).ToString("N")
                    Else
                        txtSubTotal.Text = Math.Round(CDec(sdr(28)), 2).ToString("N")
                        txtVAT.Text = Math.Round(CDec(sdr(29)), 2).ToString("N")
                        txtTotal.Text = Math.Round(CDec(sdr(30)), 2).ToString("N")
                    End If

                    txtNotes.Text = sdr(18) '"strNotes"

                    ' Reading VendorInfo at 96 holds only while tblInvoiceDocREV has exactly 96
                    ' columns ahead of it.
                    If Not sdr.IsDBNull(96) Then
                        txtVendorInfo.Text = sdr(96)
                    End If
                    txtExchange.Text = CDec(sdr(31))

                    txtTerms.Text = sdr(32) '"strTerm"
                    txtField1.Text = sdr(34)
                    txtField2.Text = sdr(35)
                    txtField3.Text = sdr(36)
                    txtField4.Text = sdr(37)
                    txtField5.Text = sdr(38)
                    txtField6.Text = sdr(39)
                    txtField7.Text = sdr(40)
                    txtField8.Text = sdr(41)
                    txtField9.Text = sdr(42)
                    txtField10.Text = sdr(43)
                    txtField11.Text = sdr(44)
                    txtField12.Text = sdr(45)


                    ' Unlike the other branch, the discount percentage is always written, 0
                    ' included, and the discount amount uses the current culture.
                    txtDiscountPerc.Text = Math.Round((CDec(sdr(51))), 2)

                    If blnIsFreight = False Then
                        txtDiscount.Text = Math.Round((CDec(sdr(52))), 2).ToString("N")
                    Else
                        txtDiscount.Text = Math.Round((CDec(sdr(53))), 2).ToString("N")
                    End If


                    If Not sdr.IsDBNull(84) Then
                        strSalesFQDocNumber = sdr(84)
                    End If

                    blnSalesOrderCopy = sdr(76)
                    blnSalesOrderCopyMulti = sdr(77)

                    If Not sdr.IsDBNull(56) Then
                        txtStatusType.Text = sdr(56)
                    Else
                        txtStatusType.Text = ""
                    End If

                    If Not sdr.IsDBNull(61) Then
                        strSalesFQCustName = sdr(61)
                    End If


                    ' When ordinal 85 is true, the AR boxes show the values read from ordinals 84
                    ' and 61.
                    If sdr(85) Then
                        txtARRef.Text = strSalesFQDocNumber
                        txtARCustNumber.Text = strSalesFQCustName
                    End If

                    If blnSalesOrderCopy = True AndAlso blnSalesOrderCopyMulti = True Then
                        txtARRef.Text = "Copied From Many"
                        txtARCustNumber.Text = "Copied From Many"
                    End If

                    txtAddInfo.Text = sdr(24)
                    ' strReference is read by name. A non-empty reference also replaces the AR
                    ' reference box, including a Copied From Many value set just above.
                    txtReference.Text = If(IsDBNull(sdr("strReference")), "", CStr(sdr("strReference")))

                    If Not IsDBNull(sdr("strReference")) AndAlso Len(CStr(sdr("strReference"))) > 0 Then
                        txtARRef.Text = sdr("strReference")
                    End If

                    ' These weights have no NULL check and pass through Double before being
                    ' rounded to 3 places.
                    txtWeightCL.Text = Format(Math.Round(CDbl(sdr(80)), 3), "0.000")
                    txtVolumetricCL.Text = Format(Math.Round(CDbl(sdr(81)), 3), "0.000")

                End Using

            End If

        Catch

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Reads basic header fields for the revision across all modules, since there is no intModule
    ''' filter. It runs before LoadGridData, whose call to LoadDocument rewrites the same boxes, so
    ''' these values remain for any box that later read does not reach. Failures are swallowed. The
    ''' connection is closed at the end of the Try and again in Finally, where the state check skips
    ''' an already closed connection.
    ''' </summary>
    Sub LoadData(ByVal DocNumber As String, ByVal RevisionNumber As Integer)

        Try


            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As String = "select dteJournalDate, dteRequired, strVendName,strSoldTo, strShipTo,decSubTotal,decVAT,decTotal,decDiscPerc,decDiscAmt,strTerm,decTotalWeight,decTotalVolWeight, strBoughtFrom from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber"
            Dim sqlCmd As New SqlCommand(strSQL, cn)
            sqlCmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlCmd.Parameters.AddWithValue("@SQRevisionNumber", RevisionNumber)
            Using sqlDR As SqlDataReader = sqlCmd.ExecuteReader

                ' When several rows match, for example two modules sharing a number, each row
                ' overwrites the previous one and the last wins.
                While sqlDR.Read()


                    txtDocNumber.Text = docnum
                    txtRevisionNumber.Text = revNumber

                    dtpDocDate.SelectedDate = CDate(sqlDR(0))
                    dtpReqDate.SelectedDate = CDate(sqlDR(1))


                    If Not (IsDBNull(sqlDR.Item(2))) Then txtVendNumber.Text = sqlDR(2)

                    ' strBoughtFrom at ordinal 13 goes into the vendor info box. LoadDocument
                    ' replaces it with the vendor address whenever that address is not NULL.
                    If Not (IsDBNull(sqlDR(13))) Then txtVendorInfo.Text = sqlDR(13)
                    txtShipTo.Text = sqlDR(4)

                    If Not (IsDBNull(sqlDR(11))) Then txtWeightCL.Text = Format(Math.Round(CDec(sqlDR(11)), 3), "0.000")
                    If Not (IsDBNull(sqlDR(12))) Then txtVolumetricCL.Text = Format(Math.Round(CDec(sqlDR(12)), 3), "0.000")


                End While
                sqlDR.Close()
            End Using

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        Catch

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub


    ''' <summary>
    ''' Sets the captions of the twelve optional header fields from tblOptFields and records their
    ''' mandatory flags. A caption is applied only when non-empty, so unnamed fields keep their
    ''' designer labels and get no dictionary entry. Errors are swallowed, and the connection is
    ''' closed in Finally.
    ''' </summary>
    Sub LoadOtherData()
        Try


            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Recreated on every call, so keys from an earlier load cannot collide with the Add
            ' calls below.
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            Dim sqlCmd As SqlCommand
            sqlCmd = New SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12, strRecDoc13, strRecDoc14, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12, bitRecDoc13, bitRecDoc14 FROM tblOptFields", cn)
            Using sdr As SqlDataReader = sqlCmd.ExecuteReader

                While sdr.Read()
                    ' The flag for field N sits at column N+13, so field 1's caption is in column
                    ' 0 and its flag in column 14. Fields 2 to 4 are keyed by cbo names and the
                    ' rest by txt names, so lookups must use those exact control names.
                    If Len(sdr.Item(0).ToString()) > 0 Then
                        lblField1.Content = CStr(sdr.Item(0)) & ":"
                        ' Add throws on a duplicate key. If tblOptFields returns a second row with
                        ' captions, that row throws at its first non-empty caption, just after
                        ' setting that label, and the empty Catch ends the method.
                        dicMandatoryFields.Add("txtField1", sdr.Item(14))
                    End If
                    If Len(sdr.Item(1).ToString()) > 0 Then
                        lblField2.Content = CStr(sdr.Item(1)) & ":"
                        dicMandatoryFields.Add("cboField2", sdr.Item(15))
                    End If
                    If Len(sdr.Item(2).ToString()) > 0 Then
                        lblField3.Content = CStr(sdr.Item(2)) & ":"
                        dicMandatoryFields.Add("cboField3", sdr.Item(16))
                    End If
                    If Len(sdr.Item(3).ToString()) > 0 Then
                        lblField4.Content = CStr(sdr.Item(3)) & ":"
                        dicMandatoryFields.Add("cboField4", sdr.Item(17))
                    End If
                    If Len(sdr.Item(4).ToString()) > 0 Then
                        lblField5.Content = CStr(sdr.Item(4)) & ":"
                        dicMandatoryFields.Add("txtField5", sdr.Item(18))
                    End If
                    If Len(sdr.Item(5).ToString()) > 0 Then
                        lblField6.Content = CStr(sdr.Item(5)) & ":"
                        dicMandatoryFields.Add("txtField6", sdr.Item(19))
                    End If
                    If Len(sdr.Item(6).ToString()) > 0 Then
                        lblField7.Content = CStr(sdr.Item(6)) & ":"
                        dicMandatoryFields.Add("txtField7", sdr.Item(20))
                    End If
                    If Len(sdr.Item(7).ToString()) > 0 Then
                        lblField8.Content = CStr(sdr.Item(7)) & ":"
                        dicMandatoryFields.Add("txtField8", sdr.Item(21))
                    End If

                    If Len(sdr.Item(8).ToString()) > 0 Then
                        lblField9.Content = CStr(sdr.Item(8)) & ":"
                        dicMandatoryFields.Add("txtField9", sdr.Item(22))
                    End If
                    If Len(sdr.Item(9).ToString()) > 0 Then
                        lblField10.Content = CStr(sdr.Item(9)) & ":"
                        dicMandatoryFields.Add("txtField10", sdr.Item(23))
                    End If
                    If Len(sdr.Item(10).ToString()) > 0 Then
                        lblField11.Content = CStr(sdr.Item(10)) & ":"
                        dicMandatoryFields.Add("txtField11", sdr.Item(24))
                    End If
                    If Len(sdr.Item(11).ToString()) > 0 Then
                        lblField12.Content = CStr(sdr.Item(11)) & ":"
                        dicMandatoryFields.Add("txtField12", sdr.Item(25))
                    End If

                End While
                sdr.Close()
            End Using
        Catch

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub

End Class
End Namespace
