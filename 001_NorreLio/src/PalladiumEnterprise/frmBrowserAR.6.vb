' Builds two views of one customer's account for this form: a list of sales order lines with their
' remaining value including tax, and a statement with an opening balance, a running balance and a
' closing balance. Both methods follow the same path. They open the shared connection cn, build
' parameterised SQL from the trimmed customer number in txtCustNumber and the dtpFrom/dtpTo range,
' and fill a source DataTable. They then copy it row by row into a new display DataTable, bind
' that to a grid, format the numeric columns by name and set blDoneLoading. Any exception goes to
' ErrorDialog, and cn is closed in Finally whether or not the load worked.
#Region "Imports"

Option Explicit On
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.ComponentModel
Imports C1.C1Pdf
Imports Palladium.Common
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.BAS.BusinessClasses

Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Enums
Imports NorreLio.Palladium.Common.TransactionAmountPrecision
Imports NorreLio.Palladium.Common.Finance.Transactions
Imports NorreLio.Palladium.Common.BAS
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.U
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

#Region "Menu"

#End Region

    ''' <summary>
    ''' Lists one grid row per sales order line for the customer. With cboShowOrders at index 1 it
    ''' shows orders in the date range, cleared or not; at any other index it shows only uncleared
    ''' orders and ignores the dates.
    ''' </summary>
    Private Sub RefreshOrders()
        Try
            ' Opens only when needed; the Finally block closes cn again, so the connection is left
            ' closed after every call.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strSQL As String

            ' The INNER JOIN to tblInv on part number drops any order line whose part has no
            ' inventory record. Quantities, price and the remaining value use the home or foreign
            ' columns according to each line's bitIsForeign.
            strSQL = " SELECT  T3.strPartNumber, T2.strUnit, T2.strPartDesc as strDesc, T1.strOrdDocID, T2.decQty AS ORDERED, "
            strSQL = strSQL & " T2.decQtyRemaining AS [LEFT_ON_ORDER], "
            strSQL = strSQL & " T3.decSumOnOrder AS [ON_ORDER_SUPPLIER], "
            strSQL = strSQL & " CASE WHEN T2.bitIsForeign = 0 THEN T2.decPriceEaExc ELSE T2.decPriceEaExcF END AS [UNIT_PRICE], "
            strSQL = strSQL & " ISNULL(T4.strTaxCode,'') AS strTaxCode, "
            #Region "Left on Order Total"
            ' Remaining value is quantity remaining times unit price, plus tax at decRate percent.
            ' Example: 4 left at 25.00 with rate 15 gives 100 + 15 = 115. With no matching tax
            ' code (the LEFT JOIN yields NULL) or a zero rate it stays 100.
            strSQL = strSQL & " CASE WHEN T2.bitIsForeign = 0 THEN "
            strSQL = strSQL & " CASE WHEN ISNULL(T4.decRate,0) = 0 THEN "
            strSQL = strSQL & " T2.decQtyRemaining * T2.decPriceEaExc "
            strSQL = strSQL & " ELSE "
            strSQL = strSQL & " ((T2.decQtyRemaining * T2.decPriceEaExc) + ((T2.decQtyRemaining * T2.decPriceEaExc) * (T4.decRate / 100))) "
            strSQL = strSQL & " END "
            strSQL = strSQL & " ELSE "
            strSQL = strSQL & " CASE WHEN ISNULL(T4.decRate,0) = 0 THEN "
            strSQL = strSQL & " T2.decQtyRemaining * T2.decPriceEaExcF "
            strSQL = strSQL & " ELSE "
            strSQL = strSQL & " ((T2.decQtyRemaining * T2.decPriceEaExcF) + ((T2.decQtyRemaining * T2.decPriceEaExcF) * (T4.decRate / 100))) "
            strSQL = strSQL & " END "
            strSQL = strSQL & " END AS [LEFT_ON_ORDER_VALUE], "
            #End Region
            ' The order total comes from the order header, so every line of the same order carries
            ' the same total; adding this column down the grid counts an order once per line.
            strSQL = strSQL & " CASE WHEN T2.bitIsForeign = 0 THEN T1.decTotal ELSE T1.decTotalF END AS [TOTAL_ORDER_VALUE], T1.strSalesName, "
            strSQL = strSQL & " T2.strLocation, T1.dteJournalDate, T1.strStatusTypeCode "
            strSQL = strSQL & " FROM tblOrderDoc T1 "
            strSQL = strSQL & " INNER JOIN tblOrderDocDT T2 ON T1.strOrdDocID = T2.strOrdDocID "
            strSQL = strSQL & " INNER JOIN tblInv T3 ON T2.strPartNumber = T3.strPartNumber "
            strSQL = strSQL & " LEFT JOIN tblTaxCodeExt T4 ON T2.strTaxCode = T4.strTaxCode "
            ' strCustName is matched against the trimmed text of txtCustNumber; intDocType 1
            ' limits the rows to sales orders.
            strSQL = strSQL & " WHERE T1.strCustName = @SQCustNumber "
            strSQL = strSQL & " AND T1.intDocType = 1 " '1 = Sales Order

            ' The two modes are exclusive: the date filter is applied without the cleared check,
            ' and the cleared check without the date filter.
            If cboShowOrders.SelectedIndex = 1 Then
                strSQL = strSQL & " AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo "
            Else
                strSQL = strSQL & " AND T1.bitCleared = 0 " 'Cleared orders = False
            End If

            ' Sorting by date then document keeps the lines of one order next to each other.
            strSQL = strSQL & " ORDER BY T1.dteJournalDate, strOrdDocID"

            Dim cmdSource As New SqlCommand
            cmdSource.CommandText = strSQL
            cmdSource.Connection = cn
            cmdSource.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
            ' Both date parameters are added in either mode and are simply unreferenced when the
            ' uncleared filter is used. The from value starts at midnight and the to value ends at
            ' 23:59:59.997, the last time SQL Server datetime holds before the next day, so
            ' BETWEEN covers both whole days.
            cmdSource.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
            cmdSource.Parameters.AddWithValue("@SQDateTo", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59.997"))

            Dim daSource As New SqlDataAdapter(cmdSource)
            Dim dtSource As New DataTable
            ' cn is already open, so Fill leaves it open for the Finally block to close.
            daSource.Fill(dtSource)
            daSource.Dispose()

            'Populate Destination Table
            Dim dtGrid As New DataTable
            ' These column names are looked up again by the formatting code below, so renaming one
            ' here needs the same change there.
            dtGrid.Columns.Add("Date", Type.GetType("System.DateTime"))
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Item Code")
            dtGrid.Columns.Add("Item Description")
            dtGrid.Columns.Add("Unit")
            dtGrid.Columns.Add("Status")
            dtGrid.Columns.Add("Location")
            dtGrid.Columns.Add("Order Qty", Type.GetType("System.Decimal"))
            dtGrid.Columns.Add("Qty Remaining", Type.GetType("System.Decimal"))
            dtGrid.Columns.Add("Unit Price", Type.GetType("System.Decimal"))
            ' The Tax Code column exists only when tax is set up. The checks when filling rows and
            ' when formatting must use the same condition, or indexing a missing column throws.
            If oTaxCodes.TaxNotSetup = False Then
                dtGrid.Columns.Add("Tax Code")
            End If
            dtGrid.Columns.Add("Value Remaining Incl", Type.GetType("System.Decimal"))
            dtGrid.Columns.Add("Total Order Value Incl", Type.GetType("System.Decimal"))

            For idx As Integer = 0 To dtSource.Rows.Count - 1
                Dim newrow As DataRow = dtGrid.NewRow()
                ' The text goes into a DateTime column, so DataRow converts it back to a date on
                ' assignment.
                newrow("Date") = Format(dtSource.Rows(idx)("dteJournalDate").ToString(), "SHORT DATE")
                newrow("Item Code") = dtSource.Rows(idx)("strPartNumber").ToString()
                newrow("Unit") = dtSource.Rows(idx)("strUnit").ToString
                newrow("Item Description") = dtSource.Rows(idx)("strDesc").ToString()
                newrow("Status") = dtSource.Rows(idx)("strStatusTypeCode").ToString()
                newrow("Location") = dtSource.Rows(idx)("strLocation").ToString()

                newrow("Document") = dtSource.Rows(idx)("strOrdDocID").ToString

                ' Numeric values are copied as they come; a NULL from the query lands as DBNull in
                ' the decimal column.
                newrow("Order Qty") = dtSource.Rows(idx)("ORDERED")
                newrow("Qty Remaining") = dtSource.Rows(idx)("LEFT_ON_ORDER")
                newrow("Unit Price") = dtSource.Rows(idx)("UNIT_PRICE")

                If oTaxCodes.TaxNotSetup = False Then
                    newrow("Tax Code") = dtSource.Rows(idx)("strTaxCode").ToString
                End If

                newrow("Value Remaining Incl") = dtSource.Rows(idx)("LEFT_ON_ORDER_VALUE")

                newrow("Total Order Value Incl") = dtSource.Rows(idx)("TOTAL_ORDER_VALUE")
                dtGrid.Rows.Add(newrow)
                ' AcceptChanges after each add marks every copied row as unchanged before binding.
                dtGrid.AcceptChanges()

            Next

            ' The grid takes its columns from dtGrid at this point, which is why the Cols(...)
            ' lookups must come after this line.
            fgcOrders.Grid.DataSource = dtGrid

            'Formatting
            fgcOrders.Grid.Cols("Order Qty").TextAlign = TextAlignEnum.RightCenter
            ' Order Qty, Qty Remaining, Unit Price and both values use two decimals with thousands
            ' separators, right aligned in both data and header cells.
            fgcOrders.Grid.Cols("Order Qty").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Order Qty").TextAlignFixed = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Qty Remaining").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Qty Remaining").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Qty Remaining").TextAlignFixed = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Unit Price").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Unit Price").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Unit Price").TextAlignFixed = TextAlignEnum.RightCenter
            If oTaxCodes.TaxNotSetup = False Then
                fgcOrders.Grid.Cols("Tax Code").TextAlign = TextAlignEnum.RightCenter
                fgcOrders.Grid.Cols("Tax Code").TextAlignFixed = TextAlignEnum.RightCenter
            End If
            fgcOrders.Grid.Cols("Value Remaining Incl").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Value Remaining Incl").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Value Remaining Incl").TextAlignFixed = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Total Order Value Incl").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Total Order Value Incl").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Total Order Value Incl").TextAlignFixed = TextAlignEnum.RightCenter

            ' Runs only when everything above succeeded. An exception skips this call and leaves
            ' blDoneLoading unchanged.
            RefreshOrdersTotal()

            'Finished Loading Tab set flag to true
            blDoneLoading = True

        Catch ex As Exception
            ' The error is shown, not rethrown; if it occurs before binding, the grid keeps its
            ' previous contents.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Close has its own Try so a failure while closing does not escape the method.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

#Region "Transactions"

    ''' <summary>
    ''' Builds the customer statement. It has an opening balance row for everything before the from
    ''' date, then one row per transaction line or per receipt in the range, each with a running
    ''' balance, and a closing balance row after the last one. Amounts use foreign-currency columns
    ''' when the customer's currency differs from the home currency.
    ''' </summary>
    Public Sub RefreshTransactions()
        Dim ForeignTrans As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Is this currency foreign
            If StrComp(txtCurrency.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                ' StrComp with CompareMethod.Text is case-insensitive, so any currency code other
                ' than PL_HomeCurrencyCode switches both the opening total and the lines to
                ' decAmountF.
                ForeignTrans = True
            Else
                ForeignTrans = False
            End If

            Dim intDays As Integer = CInt(nudDays.Value * -1)
            Dim dteChangedDate As Date = DateAdd(DateInterval.Day, intDays, mSysVariables.dteSessionDate)

            'Populate Lines with Opening Balance Record
            Dim strSQL As String = String.Empty
            Dim dtSource As New DataTable

            ' First part of the union: unreversed detail lines in the range that are not tied to a
            ' payment (lngCustPayID NULL or 0). Receipts show their journal document ID; other
            ' lines show the invoice ID, or the order ID when the invoice ID is empty.
            strSQL = "SELECT T1.strInvDepNumber AS strInvDepNumber, CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE CASE WHEN ISNULL(T1.strInvDocID, '') = '' THEN ISNULL(T1.strOrdDocID, '') ELSE ISNULL(T1.strInvDocID, '') END END AS invoice, T2.dteJournalDate AS DTTransDate, T1.intTransType AS TransType, T2.intTransType, T2.decAmount, T2.decAmountF, T1.dteDueDate, T2.lngCustPayID, T1.dteSystemDate " & _
                     "FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " & _
                     "WHERE T1.strCustName = @SQCustNumber AND T2.bitReversed = 0 " & _
                     "AND ISNULL(T2.lngCustPayID,0) = 0 " & _
                     "AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo"

            If chkOpenSalesOrder.Checked = False Then
                ' Without open sales orders, a line tied to an order is kept only if it also has
                ' an invoice ID or a payment link; lines with no order ID always pass.
                strSQL = strSQL & " AND (T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL) OR (T1.strOrdDocID IS NOT NULL AND T2.lngCustPayID IS NOT NULL))" '24 Jan 2008 
            End If

            ' Second part: one row per payment, summing all its unreversed detail lines for this
            ' customer, so a receipt spread over several invoices appears once with its total.
            ' Constant type codes 1 and 2 fill the type columns so these rows go through the same
            ' classification below, and the due date is the payment date.
            strSQL = strSQL & " UNION ALL " & _
                              "SELECT ISNULL(T3.strComment, '') AS strInvDepNumber, ISNULL(T3.strSource, '') AS invoice, T3.dteJournalDate AS DTTransDate, 1 AS TransType, 2 AS intTransType, SUM(ISNULL(T4.decAmount,0)) AS decAmount, SUM(ISNULL(T4.decAmountF,0)) AS decAmountF, T3.dteJournalDate AS dteDueDate, T3.lngCustPayID, T3.dteSystemDate " & _
                              "FROM tblCustPay T3 INNER JOIN tblCustTransDT T4 ON T3.lngCustPayID = T4.lngCustPayID INNER JOIN tblCustTrans T5 ON T4.lngCustTrID = T5.lngCustTrID " & _
                              "WHERE (T5.strCustName = @SQCustNumber) AND T3.bitReversed = 0 AND T3.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo AND (T4.bitReversed = 0) " & _
                              "GROUP BY ISNULL(T3.strSource, ''), T3.dteJournalDate, T3.dteSystemDate, T3.lngCustPayID, ISNULL(T3.strComment, '')" '28 Jan 2008

            If chkZeroReceipt.Checked = False Then
                ' This HAVING follows the payment GROUP BY, so it only drops payments whose home
                ' and foreign sums are both zero; checking chkZeroReceipt keeps them.
                strSQL = strSQL & " HAVING SUM(ISNULL(T4.decAmount, 0)) <> 0 OR SUM(ISNULL(T4.decAmountF, 0)) <> 0" 'Exclude Zero Receipt
            End If

            If chkOpenSalesOrder.Checked = True Then
                ' Third part: uncleared sales orders in the range that do not yet appear in
                ' tblCustTrans, each as a single row carrying the order total.
                strSQL = strSQL & " UNION ALL " & _
                          "SELECT ISNULL(T6.strReference, '') AS strInvDepNumber, ISNULL(T6.strOrdDocID, '') AS invoice, T6.dteJournalDate AS DTTransDate, 1 AS TransType, 1 AS intTransType, ISNULL(T6.decTotal,0) AS decAmount, ISNULL(T6.decTotalF,0) AS decAmountF, T6.dteJournalDate AS dteDueDate, NULL AS lngCustPayID, T6.dteSystemDate " & _
                          "FROM tblOrderDoc T6 " & _
                          "WHERE (T6.intDocType = 1) " & _
                          "AND (T6.bitCleared = 0) " & _
                          "AND (T6.strCustName = @SQCustNumber) " & _
                          "AND (T6.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo) " & _
                          "AND (T6.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL))"
            End If

            ' The ORDER BY applies to the whole union and uses column names from the first SELECT.
            strSQL = strSQL & " ORDER BY DTTransDate, invoice"

            Dim cmdSource As New SqlCommand
            cmdSource.CommandText = strSQL
            cmdSource.Connection = cn
            cmdSource.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
            ' The receipt type feeds the CASE in the first SELECT that chooses the journal
            ' document ID for receipts.
            cmdSource.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.RECEIPT)
            cmdSource.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
            cmdSource.Parameters.AddWithValue("@SQDateTo", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59.997"))

            Dim daSource As New SqlDataAdapter(cmdSource)
            daSource.Fill(dtSource)
            daSource.Dispose()

            'Populate Destination Table
            Dim dtGrid As New DataTable
            ' Debit and Credit hold positive line amounts split by sign; Balance holds the running
            ' total after each row.
            dtGrid.Columns.Add("Date", Type.GetType("System.DateTime"))
            dtGrid.Columns.Add("Document")
            dtGrid.Columns.Add("Reference")
            dtGrid.Columns.Add("Transaction")
            dtGrid.Columns.Add("Debit", Type.GetType("System.Decimal"))
            dtGrid.Columns.Add("Credit", Type.GetType("System.Decimal"))
            dtGrid.Columns.Add("Balance", Type.GetType("System.Decimal"))
            ' Holds the payment ID as text and is hidden after binding.
            dtGrid.Columns.Add("lngCustPayID")

            'Run the query for opening balance
            Dim stropeningSQL As String = String.Empty
            Dim dtOpenSource As New DataTable

            ' Opening balance: every unreversed detail line dated before the from date, including
            ' payment-linked lines, since only the sum of amounts is needed here.
            stropeningSQL = " SELECT " & _
                          "CASE ISNULL(T3.strSource,'') WHEN '' THEN T1.strInvDepNumber ELSE T3.strSource END AS strInvDepNumber,  " & _
                          "CASE ISNULL(T3.strSource,'') WHEN '' THEN CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE ISNULL(T1.strInvDocID, '') END ELSE T3.strSource END AS invoice, T2.dteJournalDate AS DTTransDate,  " & _
                          "T1.intTransType AS TransType, T2.intTransType, T2.decAmount, T2.decAmountF, T1.dteDueDate  " & _
                          "FROM tblCustTrans T1  " & _
                          "INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID  " & _
                          "LEFT JOIN tblCustPay T3 ON T2.lngCustPayID = T3.lngCustPayID  " & _
                          "WHERE T1.strCustName = @SQCustNumber  " & _
                          "AND T2.bitReversed = 0  " & _
                          "AND T2.dteJournalDate < @SQDateFrom"

            If chkOpenSalesOrder.Checked = False Then
                ' Same order filter as the main query, so the opening figure counts the same kind
                ' of lines the statement lists.
                stropeningSQL = stropeningSQL & " And (T1.strOrdDocID Is Null Or (T1.strInvDocID Is Not Null And T1.strOrdDocID Is Not Null) Or (T1.strOrdDocID Is Not Null And T2.lngCustPayID Is Not Null))" '1 Feb 2008
            End If

            stropeningSQL = stropeningSQL & " ORDER BY T1.dteJournalDate, invoice"

            cmdSource = New SqlCommand
            cmdSource.CommandText = stropeningSQL
            cmdSource.Connection = cn
            cmdSource.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
            cmdSource.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.RECEIPT)
            ' Only the from date is needed, as everything before it is summed.
            cmdSource.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))

            daSource = New SqlDataAdapter(cmdSource)
            daSource.Fill(dtOpenSource)
            daSource.Dispose()

            'Calculate the opening balance
            Dim decOpenTotal As Decimal = 0
            ' Adds the home or foreign amount of each earlier line. A NULL amount makes CDec
            ' throw, which ends in the error dialog.
            For Each row As DataRow In dtOpenSource.Rows
                If ForeignTrans = False Then
                    decOpenTotal = decOpenTotal + CDec(row.Item("decAmount"))
                Else
                    decOpenTotal = decOpenTotal + CDec(row.Item("decAmountF"))
                End If
            Next

            'Opening Balance
            If decOpenTotal < 0 Then
                ' A negative opening total is placed under Credit with its sign kept; zero or
                ' positive goes under Debit.
                Dim newrow As DataRow = dtGrid.NewRow()
                newrow("Date") = Format(dtpFrom.Value.ToString(), "SHORT DATE")
                newrow("Transaction") = "Opening Balance"
                newrow("Credit") = decOpenTotal
                newrow("Balance") = decOpenTotal
                dtGrid.Rows.Add(newrow)
            Else
                Dim newrow As DataRow = dtGrid.NewRow()
                newrow("Date") = Format(dtpFrom.Value.ToString(), "SHORT DATE")
                newrow("Transaction") = "Opening Balance"
                newrow("Debit") = decOpenTotal
                newrow("Balance") = decOpenTotal
                dtGrid.Rows.Add(newrow)
            End If

            'Populate Lines
            Dim dblBalance As Decimal = decOpenTotal
            For idx As Integer = 0 To dtSource.Rows.Count - 1
                Dim newrow As DataRow = dtGrid.NewRow()
                newrow("Date") = Format(dtSource.Rows(idx)("DTTransDate").ToString(), "SHORT DATE")
                newrow("Document") = dtSource.Rows(idx)("invoice").ToString()
                newrow("Reference") = dtSource.Rows(idx)("strInvDepNumber").ToString()

                'Get the Orig Doc Type
                Dim dteDueDate As Date
                ' The numeric type codes are read through PL_VendTransType and PL_VendTransDTType,
                ' so the comparisons below depend on those enum values matching the codes stored
                ' here.
                Dim intTransType As PL_VendTransType = CType(dtSource.Rows(idx)("TransType"), PL_VendTransType)
                Dim intTransDTType As PL_VendTransDTType = CType(dtSource.Rows(idx)("intTransType"), PL_VendTransDTType)
                Dim decAmount As Decimal = 0
                If ForeignTrans = False Then
                    decAmount = dtSource.Rows(idx)("decAmount")
                Else
                    decAmount = dtSource.Rows(idx)("decAmountF")
                End If
                dteDueDate = dtSource.Rows(idx)("dteDueDate")
                Dim strOrigDoc As String = ""
                ' The order of tests matters. Document prefixes SO-, LB- and CR- win over any type
                ' codes, and an invoice pair is split by sign, with a zero amount counted as
                ' Invoice. Pairs not listed fall through to UNKNOWN.
                If newrow("Document").ToString.StartsWith("SO-") Then
                    strOrigDoc = "Sales Order"
                ElseIf newrow("Document").ToString.StartsWith("LB-") Then
                    strOrigDoc = "Lay-By"
                ElseIf newrow("Document").ToString.StartsWith("CR-") Then
                    strOrigDoc = "Credit Request"
                ElseIf intTransType = PL_VendTransType.INVOICE And intTransDTType = PL_VendTransDTType.INVOICE And decAmount >= 0 Then
                    strOrigDoc = "Invoice"
                ElseIf intTransType = PL_VendTransType.INVOICE And intTransDTType = PL_VendTransDTType.INVOICE And decAmount < 0 Then
                    strOrigDoc = "Credit Note"
                ElseIf intTransType = PL_VendTransType.INVOICE And intTransDTType = PL_VendTransDTType.RECEIPT Then
                    strOrigDoc = "Receipt"
                ElseIf intTransType = PL_VendTransType.INVOICE And intTransDTType = PL_VendTransDTType.DISCOUNT Then
                    strOrigDoc = "Discount"
                ElseIf intTransType = PL_VendTransType.DEBIT And intTransDTType = PL_VendTransDTType.INVOICE Then 'deposits
                    strOrigDoc = "Deposit"
                ElseIf intTransType = PL_VendTransType.DEBIT And intTransDTType = PL_VendTransDTType.RECEIPT Then 'deposit application
                    strOrigDoc = "Applied"
                ElseIf intTransType = PL_VendTransType.JOURNAL And intTransDTType = PL_VendTransDTType.JOURNAL Then
                    strOrigDoc = "Journal"
                ElseIf intTransType = PL_VendTransType.JOURNAL And intTransDTType = PL_VendTransDTType.RECEIPT Then 'Receive On Account
                    strOrigDoc = "Receipt"
                Else
                    strOrigDoc = "UNKNOWN"
                End If

                newrow("Transaction") = strOrigDoc
                ' The balance takes the signed amount before it is split into columns.
                dblBalance = dblBalance + decAmount
                ' Only amounts above zero go to Debit; zero and negative amounts go to Credit as a
                ' positive figure.
                If decAmount > 0 Then
                    newrow("Debit") = decAmount
                    newrow("Balance") = dblBalance
                Else
                    newrow("Credit") = decAmount * -1
                    newrow("Balance") = dblBalance
                End If
                ' A NULL payment ID becomes an empty string through ToString.
                newrow("lngCustPayID") = dtSource.Rows(idx)("lngCustPayID").ToString

                dtGrid.Rows.Add(newrow)
                dtGrid.AcceptChanges()

                ' The closing row is added only after the last source row and is dated with that
                ' row's date. With no rows in the range, the grid holds just the opening balance.
                If idx = dtSource.Rows.Count - 1 Then
                    If dblBalance < 0 Then
                        newrow = dtGrid.NewRow()
                        newrow("Date") = Format(dtSource.Rows(idx)("DTTransDate").ToString(), "SHORT DATE")
                        newrow("Transaction") = "Closing Balance"
                        newrow("Credit") = dblBalance
                        newrow("Balance") = dblBalance
                        dtGrid.Rows.Add(newrow)
                    Else
                        newrow = dtGrid.NewRow()
                        newrow("Date") = Format(dtSource.Rows(idx)("DTTransDate").ToString(), "SHORT DATE")
                        newrow("Transaction") = "Closing Balance"
                        newrow("Debit") = dblBalance
                        newrow("Balance") = dblBalance
                        dtGrid.Rows.Add(newrow)
                    End If
                End If
            Next

            ' The grid columns come from dtGrid here, so the Cols lookups below need the names
            ' defined above.
            fgTransactions.DataSource = dtGrid

            'Formatting
            fgTransactions.Cols("Debit").TextAlign = TextAlignEnum.RightCenter
            fgTransactions.Cols("Debit").Format = "#,##0.00"
            fgTransactions.Cols("Debit").TextAlignFixed = TextAlignEnum.RightCenter
            fgTransactions.Cols("Credit").TextAlign = TextAlignEnum.RightCenter
            fgTransactions.Cols("Credit").Format = "#,##0.00"
            fgTransactions.Cols("Credit").TextAlignFixed = TextAlignEnum.RightCenter
            fgTransactions.Cols("Balance").TextAlign = TextAlignEnum.RightCenter
            fgTransactions.Cols("Balance").Format = "#,##0.00"
            fgTransactions.Cols("Balance").TextAlignFixed = TextAlignEnum.RightCenter
            ' The payment ID stays in the grid data but is not shown.
            fgTransactions.Cols("lngCustPayID").Visible = False

            'Finished Loading Tab set flag to true
            blDoneLoading = True

        Catch ex As Exception
            ' The error is shown, not rethrown; blDoneLoading is set only on the success path.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Close is wrapped separately so a failure while closing does not escape the
                ' method.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub


#End Region

End Class
End Namespace
