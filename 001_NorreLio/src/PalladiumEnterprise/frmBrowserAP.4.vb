' Loads three tabs of a vendor browser from SQL Server for the vendor number in txtVendNumber and
' the dtpFrom to dtpTo range: a running-balance statement, a line-level purchase history and a
' monthly purchases bar chart. All three share the form's connection cn, the date pickers and the
' blDoneLoading flag, which each sets to True once its grid or chart is filled.
' RefreshTransactions opens cn itself and closes it in its Finally block. RefreshPurchases never
' opens cn and relies on SqlDataAdapter.Fill opening and closing a closed connection, and
' RefreshTrends closes cn after its query. RefreshTrends also reads and clears blnFirstTime, so
' only its first call reaches one year further back.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports NorreLio.Palladium.Common.Settings
Imports System.Math
Imports NorreLio.Palladium.Common


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAP
    Inherits System.Windows.Forms.Form

#Region "TRANSTRACTION TAB"

    '-------------------------------------------------------------------------------------------------------------
    Public Sub RefreshTransactions()
        ' Holds the vendor's currency code; the comparison below turns it into blForeign, which
        ' picks decAmount or decAmountF for every sum in this method.
        Dim strtempCurrency As String = ""
        Dim blForeign As Boolean = False
        ' Running balance: it starts from the opening balance and each transaction row adds its
        ' signed amount to it.
        Dim amountTotal As Decimal = 0
        Dim sql As String = ""

        Try
            'Check if SQL connection is open and if not start it
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Set local variables
            sql = String.Empty

            'Get the vendor currency
            Dim dt As New DataTable

            ' With multicurrency on, the vendor's currency comes from tblVendors; otherwise the
            ' home code is used, so blForeign ends False.
            If PL_MulticurrencyEnabled = True Then
                sql = " SELECT strCurrency, strCurrName " & _
                        " FROM tblCurrency " & _
                        " WHERE strCurrency IN " & _
                            " (SELECT strCurrency FROM tblVendors " & _
                            " WHERE strVendName = @SQVendorNumber) "
                Dim cmCurrency As New SqlClient.SqlCommand
                cmCurrency.CommandText = sql
                cmCurrency.Connection = cn

                ' The trimmed vendor number is the key for every query on this form, so spaces
                ' around the text box entry do not miss the match.
                cmCurrency.Parameters.AddWithValue("@SQVendorNumber", txtVendNumber.Text.Trim)
                Dim dr As New SqlDataAdapter(cmCurrency)
                dr.Fill(dt)
                dr.Dispose()

                ' Only the first row is read; with no row, strtempCurrency keeps its initial
                ' value.
                If dt.Rows.Count <> 0 Then
                    strtempCurrency = dt.Rows(0).Item("strCurrency").ToString
                End If
            Else
                'Single currency
                strtempCurrency = PL_HomeCurrencyCode
            End If

            ' CompareMethod.Text makes the check case-insensitive, so "usd" and "USD" count as the
            ' same code.
            If StrComp(strtempCurrency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                blForeign = True
            Else
                blForeign = False
            End If


            'Get the vendor transactions
            sql = String.Empty
            Dim dtTransactions As New DataTable


            ' First half of the UNION: one row per non-reversed detail line, filtered on the
            ' header's journal date. For general journal headers the Document column shows
            ' strJEDocID, otherwise strInvPDocID. Detail lines tied to a vendor payment are left
            ' out here and come back from the second half.
            sql = "SELECT T1.strInvDepNumber AS strInvDepNumber, " & _
                    "CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE ISNULL(T1.strInvPDocID, '') END AS invoice, " & _
                    "T2.dteJournalDate AS DTTransDate,  T1.intTransType AS TransType, " & _
                    "T2.intTransType, T2.decAmount, T2.decAmountF, T1.dteDueDate, T2.lngVendPayID, T1.dteSystemDate " & _
                    " FROM tblVendTrans T1 " & _
                    " INNER JOIN tblVendTransDT T2 ON T1.lngVendTrID = T2.lngVendTrID " & _
                    " WHERE T1.strVendName = @SQVendorNumber " & _
                    " AND T2.bitReversed = 0 "

            'Changed T2.bitReversed = 0 AND T1.bitReversed = 0 to T2.bitReversed = 0
            'Changed rule to exclude prepayments used on documents on the given date range 
            'AND T1.bitReversed = 0 - Please see entries exp 6 Aug 2004
            sql = sql + " AND ISNULL(T2.lngVendPayID,0) = 0 "

            ' Second half: one row per non-reversed vendor payment, summing its non-reversed
            ' detail lines. The constant type values send these rows through the same
            ' classification chain as detail rows, and the payment's journal date doubles as its
            ' due date.
            sql = sql + " AND T1.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo " & _
                        " UNION ALL " & _
                        " SELECT ISNULL(T3.strComment, '') AS strInvDepNumber, ISNULL(T3.strSource, '') AS invoice, " & _
                        "T3.dteJournalDate AS DTTransDate,  1 AS TransType, 2 AS intTransType, SUM(ISNULL(T4.decAmount,0)) AS decAmount, SUM(ISNULL(T4.decAmountF,0)) AS decAmountF, " & _
                        " T3.dteJournalDate AS dteDueDate, T3.lngVendPayID, T3.dteSystemDate " & _
                        "FROM tblVendPay T3 " & _
                        " INNER JOIN tblVendTransDT T4 ON T3.lngVendPayID = T4.lngVendPayID " & _
                        " INNER JOIN tblVendTrans T5 ON T4.lngVendTrID = T5.lngVendTrID " & _
                        " WHERE T3.strVendName = @SQVendorNumber " & _
                        " AND T3.bitReversed = 0 "

            ' This ORDER BY sorts the whole UNION, by system date first, then journal date, then
            ' document. That order decides the sequence of the running balance below.
            sql = sql + " AND T3.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo " & _
                            " AND (T4.bitReversed = 0) " & _
                            " GROUP BY ISNULL(T3.strSource, ''), T3.dteJournalDate, T3.dteSystemDate, T3.lngVendPayID, " & _
                            "ISNULL(T3.strComment, '') " & _
                            " ORDER BY dteSystemDate, DTTransDate, invoice"

            Dim cmTransactions As New SqlClient.SqlCommand
            cmTransactions.CommandText = sql
            cmTransactions.Connection = cn
            cmTransactions.Parameters.AddWithValue("@SQVendorNumber", txtVendNumber.Text.Trim)
            ' The GenJournal enum value feeds the CASE that picks the journal document ID over the
            ' invoice document ID.
            cmTransactions.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.GenJournal)
            ' Dates go in as formatted strings that SQL Server converts; the From bound starts at
            ' midnight.
            cmTransactions.Parameters.AddWithValue("@SQDateFrom", Me.dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
            ' BETWEEN includes both ends, so the range runs from midnight on the From day through
            ' 23:59:59 on the To day. The purchases and trend queries use the same upper bound.
            cmTransactions.Parameters.AddWithValue("@SQDateTo", Me.dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))

            Dim daTransactions As New SqlDataAdapter(cmTransactions)
            daTransactions.Fill(dtTransactions)
            daTransactions.Dispose()
            daTransactions.Dispose()

            ' A hand-built display table lets opening and closing rows be added and amounts split
            ' into Debit and Credit, which the raw query rows cannot show.
            Dim dtemp As New DataTable()


            'Init the templ memTrans
            dtemp.Columns.Add("Date", System.Type.GetType("System.DateTime"))
            dtemp.Columns.Add("Document") 'Palladium invoice number
            dtemp.Columns.Add("Reference") 'Vendor invoice number
            dtemp.Columns.Add("Transaction")
            dtemp.Columns.Add("Debit", System.Type.GetType("System.Decimal"))
            dtemp.Columns.Add("Credit", System.Type.GetType("System.Decimal"))
            dtemp.Columns.Add("Balance", System.Type.GetType("System.Decimal"))
            ' Copied from each transaction row as text and hidden in the grid once binding is
            ' done.
            dtemp.Columns.Add("lngVendPayID")

            'Determine the balance amount
            sql = String.Empty
            Dim dtBalance As New DataTable
            Dim balanceAmount As Decimal = 0

            ' Opening balance: every non-reversed detail line dated before the From day,
            ' payment-linked lines included, with no lower bound. It filters on the detail's
            ' journal date, while the range query filters on the header's.
            sql = " SELECT CASE ISNULL(T3.strSource,'') WHEN '' THEN T1.strInvDepNumber ELSE T3.strSource END AS strInvDepNumber,  " & _
                    " CASE ISNULL(T3.strSource,'') WHEN '' THEN CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE ISNULL(T1.strInvPDocID, '') END ELSE T3.strSource END AS invoice, " & _
                    "T2.dteJournalDate AS DTTransDate,  T1.intTransType AS TransType, " & _
                    "T2.intTransType, T2.decAmount, T2.decAmountF, T1.dteDueDate " & _
                    " FROM tblVendTrans T1 " & _
                    " INNER JOIN tblVendTransDT T2 ON T1.lngVendTrID = T2.lngVendTrID " & _
                    " LEFT JOIN tblVendPay T3 ON T2.lngVendPayID = T3.lngVendPayID " & _
                    " WHERE T1.strVendName = @SQVendorNumber " & _
                    " AND T2.bitReversed = 0 "

            sql = sql + " AND T2.dteJournalDate < @SQDateFrom " & _
                    " ORDER BY T1.dteJournalDate, invoice"

            ' A fresh command reuses the variable; this query needs no @SQDateTo.
            cmTransactions = New SqlClient.SqlCommand
            cmTransactions.CommandText = sql
            cmTransactions.Connection = cn
            cmTransactions.Parameters.AddWithValue("@SQVendorNumber", txtVendNumber.Text.Trim)
            cmTransactions.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.GenJournal)
            cmTransactions.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))

            Dim daBalance As New SqlDataAdapter(cmTransactions)
            daBalance.Fill(dtBalance)
            daBalance.Dispose()

            ' Only the amount columns are read. For example, home-currency lines of 100 and -40
            ' give an opening balance of 60.
            For Each dr As DataRow In dtBalance.Rows
                If Not blForeign Then
                    balanceAmount = balanceAmount + CDec(dr.Item("decAmount"))
                Else
                    balanceAmount = balanceAmount + CDec(dr.Item("decAmountF"))
                End If

            Next

            ' The opening row fills only Date, Transaction and Balance, leaving Document,
            ' Reference, Debit and Credit null.
            If balanceAmount < 0 Then
                Dim row As DataRow = dtemp.NewRow
                row.Item("Date") = Format(Me.dtpFrom.Value.ToString, "SHORT DATE")
                row.Item("Transaction") = "Opening Balance"

                row.Item("Balance") = balanceAmount
                dtemp.Rows.Add(row)
            Else
                Dim row As DataRow = dtemp.NewRow()
                row.Item("Date") = Format(Me.dtpFrom.Value.ToString, "SHORT DATE")
                row.Item("Transaction") = "Opening Balance"
                row.Item("Balance") = balanceAmount
                dtemp.Rows.Add(row)
            End If

            amountTotal = balanceAmount
            ' Each query row becomes one grid row. With an opening balance of 60 and amounts of
            ' -25 then 10, the balances shown are 35 and then 45.
            For i As Integer = 0 To dtTransactions.Rows.Count - 1
                Dim tempTransactionDate As Date

                Dim row As DataRow = dtemp.NewRow
                row.Item("Date") = Format(dtTransactions.Rows(i).Item("DTTransDate").ToString, "SHORT DATE")
                row.Item("Document") = dtTransactions.Rows(i).Item("invoice").ToString
                row.Item("Reference") = dtTransactions.Rows(i).Item("strInvDepNumber").ToString

                ' The column values are converted implicitly to the enum types used in the chain
                ' below.
                Dim vendTransType As PL_VendTransType = dtTransactions.Rows(i).Item("TransType")
                Dim vendTransDTType As PL_VendTransDTType = dtTransactions.Rows(i).Item("intTransType")
                Dim transAmount As Decimal = 0

                If Not blForeign Then
                    transAmount = CDec(dtTransactions.Rows(i).Item("decAmount"))
                Else
                    transAmount = CDec(dtTransactions.Rows(i).Item("decAmountF"))
                End If

                tempTransactionDate = CDate(dtTransactions.Rows(i).Item("dteDueDate"))

                '-- Invoice
                Dim strTrans As String = ""
                ' The header type and detail type are matched as a pair. For purchase-invoice
                ' lines the sign of the amount separates an invoice (zero or more) from a debit
                ' note. Any pair not listed is labelled UNKNOWN.
                If vendTransType = PL_VendTransType.PurchaseInvoice And vendTransDTType = PL_VendTransDTType.PurchaseInvoice And transAmount >= 0 Then
                    strTrans = "Purchase Invoice"

                    '-- Debit note
                ElseIf vendTransType = PL_VendTransType.PurchaseInvoice And vendTransDTType = PL_VendTransDTType.PurchaseInvoice And transAmount < 0 Then
                    strTrans = "Debit Note"

                    '-- Payments
                ElseIf vendTransType = PL_VendTransType.PurchaseInvoice And vendTransDTType = PL_VendTransDTType.Payment Then
                    strTrans = "Payment"

                    '-- Vendor prepayment
                ElseIf vendTransType = PL_VendTransType.VendPre And vendTransDTType = PL_VendTransDTType.PurchaseInvoice Then
                    strTrans = "Prepayment"

                    '-- Discount 
                ElseIf vendTransType = PL_VendTransType.PurchaseInvoice And vendTransDTType = PL_VendTransDTType.PurchasePayDisc Then
                    strTrans = "Discount"

                ElseIf vendTransType = PL_VendTransType.GenJournal And vendTransDTType = PL_VendTransDTType.GenJournal Then
                    'AUG 2021 - ENHO-98
                    strTrans = "Journal"

                    '13 OCT 2023 - EHNO-246
                ElseIf vendTransType = PL_VendTransType.GenJournal And vendTransDTType = PL_VendTransDTType.Payment Then
                    strTrans = "Payment"

                Else
                    strTrans = "UNKNOWN"
                End If


                row.Item("Transaction") = strTrans

                ' Negative amounts show as a positive Debit and all others as Credit: -25 gives
                ' Debit 25, 10 gives Credit 10 and 0 gives Credit 0. The balance still uses the
                ' signed amount.
                If (transAmount * -1) > 0 Then
                    row.Item("Debit") = (transAmount * -1)
                Else
                    row.Item("Credit") = transAmount
                End If

                transAmount = transAmount
                amountTotal = amountTotal + transAmount
                row.Item("Balance") = amountTotal
                row.Item("lngVendPayID") = dtTransactions.Rows(i).Item("lngVendPayID").ToString

                dtemp.Rows.Add(row)
                ' Each added row is marked unchanged right away, so the bound table carries no
                ' pending edits.
                dtemp.AcceptChanges()

                ' The closing row is added only on the last pass of the loop, so a range with no
                ' transactions shows just the opening row. Its date is the last row's in sort
                ' order, which may not be the latest journal date.
                If i = dtTransactions.Rows.Count - 1 Then
                    If amountTotal < 0 Then
                        row = dtemp.NewRow()
                        row.Item("Date") = Format(dtTransactions.Rows(i).Item("DTTransDate").ToString, "SHORT DATE")
                        row.Item("Transaction") = "Closing Balance"

                        row.Item("Balance") = amountTotal
                        dtemp.Rows.Add(row)
                    Else
                        row = dtemp.NewRow()
                        row.Item("Date") = Format(dtTransactions.Rows(i).Item("DTTransDate").ToString, "SHORT DATE")
                        row.Item("Transaction") = "Closing Balance"

                        row.Item("Balance") = amountTotal
                        dtemp.Rows.Add(row)
                    End If
                End If
            Next

            'Set the datagrid properties
            fgTransactions.DataSource = dtemp
            ' Columns are looked up by the names given to dtemp above, so renaming a column there
            ' must be matched here.
            fgTransactions.Cols("Debit").TextAlign = TextAlignEnum.RightCenter
            fgTransactions.Cols("Debit").Format = "#,##0.00"
            fgTransactions.Cols("Debit").TextAlignFixed = TextAlignEnum.RightCenter
            fgTransactions.Cols("Credit").TextAlign = TextAlignEnum.RightCenter
            fgTransactions.Cols("Credit").Format = "#,##0.00"
            fgTransactions.Cols("Credit").TextAlignFixed = TextAlignEnum.RightCenter
            fgTransactions.Cols("Balance").TextAlign = TextAlignEnum.RightCenter
            fgTransactions.Cols("Balance").Format = "#,##0.00"
            fgTransactions.Cols("Balance").TextAlignFixed = TextAlignEnum.RightCenter
            fgTransactions.Cols("lngVendPayID").Visible = False

            ' Reached only when no exception occurred; errors go to ErrorDialog instead.
            blDoneLoading = True

        Catch ex As Exception
            'Show the error message
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The inner Try swallows close failures so that the Finally block cannot raise a new
            ' exception.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub
#End Region

#Region "PURCHASES TAB"

    ''' <summary>
    ''' Has no Try and never opens cn, so exceptions reach the caller, and Fill opens and closes the
    ''' connection when it is closed.
    ''' </summary>
    Public Sub RefreshPurchases()
        Dim sql As String = String.Empty
        Dim dt As New DataTable

        ' Selects purchase-invoice lines for the vendor in the range. The INNER JOIN to the item
        ' function drops lines with no matching item, and a null location there matches any
        ' location. Tracking detail matches on part, document and line, using only that document's
        ' highest lngInvTrackID. Cost is decCOGS when non-zero, else decValue, and intType 1, 4
        ' and 11 get item labels, with any other value labelled Journal Code.
        sql = "SELECT tblInvoiceDocPDT.strPartNumber AS [Item_Code], " & _
                "tblInvoiceDocPDT.strPartDesc AS [Item_Description], " & _
                "tblInvoiceDocP.dteJournalDate AS [Transaction_Date], " & _
                "tblInvoiceDocP.strInvPDocID AS [Document_Number], " & _
                "ISNULL(tblInvTracking.lngJourID, 0) AS [lngJourID], " & _
                "tblInvoiceDocPDT.decBuyQty AS [Qty], " & _
                "CAST(ISNULL(tblInvTrackingDT.decRevenue, 0) AS NUMERIC(16, 2)) AS Revenue, " & _
                "CAST(CASE WHEN ISNULL(tblInvTrackingDT.decCOGS, 0) = 0 " & _
                "THEN ISNULL(tblInvTrackingDT.decValue, 0) " & _
                "ELSE ISNULL(tblInvTrackingDT.decCOGS, 0) END AS NUMERIC(16, 2)) AS Cost, " & _
                "CAST(ISNULL(tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS, 0) AS NUMERIC(16, 2)) AS PROFIT, " & _
                "CASE WHEN (tblInvoiceDocPDT.intType = 1) THEN 'Stock Item' " & _
                "WHEN (tblInvoiceDocPDT.intType = 4) THEN 'Service Item' " & _
                "ELSE CASE WHEN (tblInvoiceDocPDT.intType = 11) THEN 'Buyout Item' " & _
                "ELSE 'Journal Code' END END AS [Item_Type], " & _
                "ISNULL(tblInv.strCategory, '') AS [Item_Category], " & _
                "ISNULL(tblInv.strAcctSet, '') AS [Account_Set], " & _
                "tblInvoiceDocP.strUserName AS [User_Name], " & _
                "CASE WHEN (tblInvTrackingDT.decRevenue <> 0) THEN " & _
                "(CAST(((tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS) / " & _
                "tblInvTrackingDT.decRevenue * 100) AS NUMERIC(16, 2))) ELSE 0 " & _
                "END AS Margin " & _
                "FROM tblInvoiceDocPDT INNER JOIN tblInvoiceDocP " & _
                "ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocP.strInvPDocID " & _
                "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber " & _
                "And tblInvoiceDocPDT.strLocation = ISNULL(tblInv.strLocName, tblInvoiceDocPDT.strLocation) " & _
                "LEFT JOIN tblInvTrackingDT ON " & _
                "tblInvTrackingDT.strPartNumber = tblInvoiceDocPDT.strPartNumber AND " & _
                "tblInvTrackingDT.strSource = tblInvoiceDocPDT.strInvPDocID AND tblInvTrackingDT.intLineNo = tblInvoiceDocPDT.intLineNo " & _
                "AND tblInvTrackingDT.lngInvTrackID = (SELECT MAX(lngInvTrackID) " & _
                "FROM tblInvTrackingDT WHERE strSource = tblInvoiceDocP.strInvPDocID) " & _
                "LEFT JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                "WHERE tblInvoiceDocP.strVendName = @SQVendorNumber AND " & _
                "tblInvoiceDocP.dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo " & _
                " ORDER BY [Transaction_Date], [Item_Code], [Document_Number]"

        Dim cmInvHistory As New SqlClient.SqlCommand
        cmInvHistory.CommandText = sql
        cmInvHistory.Connection = cn
        cmInvHistory.Parameters.AddWithValue("@SQVendorNumber", txtVendNumber.Text.Trim)
        cmInvHistory.Parameters.AddWithValue("@SQDateFrom", Me.dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
        cmInvHistory.Parameters.AddWithValue("@SQDateTo", Me.dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))

        Dim sdr As New SqlClient.SqlDataAdapter(cmInvHistory)
        sdr.Fill(dt)
        sdr.Dispose()

        'Init the templ memTrans
        Dim dtemp As New DataTable

        ' Only the listed query columns are copied to the display table.
        dtemp.Columns.Add("Date", System.Type.GetType("System.DateTime"))
        dtemp.Columns.Add("Document")
        dtemp.Columns.Add("Item Code")
        dtemp.Columns.Add("Item Description")
        dtemp.Columns.Add("Item Type")
        dtemp.Columns.Add("Item Category")
        dtemp.Columns.Add("Account Set")
        dtemp.Columns.Add("Qty", System.Type.GetType("System.Decimal"))
        ' The Cost column exists only when the user's InvShowItemCost is set. Each later use of
        ' "Cost" checks the same flag, because reading a missing column would throw.
        If PL_oCurrentUser.InvShowItemCost = True Then
            dtemp.Columns.Add("Cost", System.Type.GetType("System.Decimal"))
        End If

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim row As DataRow = dtemp.NewRow()
            row.Item("Item Type") = dt.Rows(i).Item("Item_Type").ToString
            row.Item("Item Code") = dt.Rows(i).Item("Item_Code").ToString
            row.Item("Item Description") = dt.Rows(i).Item("Item_Description").ToString
            row.Item("Date") = Format(dt.Rows(i).Item("Transaction_Date"), "SHORT DATE")
            row.Item("Document") = dt.Rows(i).Item("Document_Number").ToString
            ' The raw Qty value is copied into the Decimal column unchanged.
            row.Item("Qty") = dt.Rows(i).Item("Qty")
            If PL_oCurrentUser.InvShowItemCost = True Then
                row.Item("Cost") = dt.Rows(i).Item("Cost")
            End If

            row.Item("Item Category") = dt.Rows(i).Item("Item_Category").ToString
            row.Item("Account Set") = dt.Rows(i).Item("Account_Set").ToString
            dtemp.Rows.Add(row)
            dtemp.AcceptChanges()
        Next

        ' The grid is bound before the total refresh on the next call runs, so the refresh sees
        ' the filled grid.
        fgcPurchases.Grid.DataSource = dtemp
        fgcPurchases.Grid.Cols("Qty").TextAlign = TextAlignEnum.RightCenter
        fgcPurchases.Grid.Cols("Qty").Format = "#,##0.00"
        fgcPurchases.Grid.Cols("Qty").TextAlignFixed = TextAlignEnum.RightCenter
        If PL_oCurrentUser.InvShowItemCost = True Then
            fgcPurchases.Grid.Cols("Cost").TextAlign = TextAlignEnum.RightCenter
            fgcPurchases.Grid.Cols("Cost").Format = "#,##0.00"
            fgcPurchases.Grid.Cols("Cost").TextAlignFixed = TextAlignEnum.RightCenter
        End If

        'Add purchase grand total
        RefreshPurchasesTotal()

        blDoneLoading = True
    End Sub

#End Region

#Region "TREND TAB"
    ''' <summary>
    ''' Builds a bar chart of purchase-invoice subtotals per calendar month for the vendor.
    ''' </summary>
    Public Sub RefreshTrends()

        Dim sql As String = String.Empty
        Dim dt As New DataTable

        'date from
        Dim strDateFrom As String
        ' On the first call the range starts one year before the From value (same day and month),
        ' so the chart covers the previous and current periods named in the footer.
        If blnFirstTime = True Then
            strDateFrom = Me.dtpFrom.Value.AddYears(-1).ToString("yyyy-MM-dd 00:00:00")
        Else
            strDateFrom = Me.dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00")
        End If

        ' The year column has no alias, so the adapter names it Column1, which the fill loop
        ' reads. Each invoice adds decSubTotal or decSubTotalF according to bitIsForeign, and rows
        ' flagged bitHistoryTrans are left out. Months with no invoices return no row, so no bar
        ' appears for them.
        sql = " SELECT DATEPART(yyyy, dteJournalDate), DATEPART(M,dteJournalDate) AS MONTH, " & _
                "ISNULL(SUM(CASE WHEN bitIsForeign = 0 THEN decSubTotal ELSE decSubTotalF END),0) AS TotalPurchases " & _
                " FROM tblInvoiceDocP " & _
                " WHERE (strVendName = @SQVendorNumber) " & _
                " AND (dteJournalDate BETWEEN @SQDateFrom AND @SQDateTo) " & _
                " AND (bitHistoryTrans = 0) " & _
                " GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(M,dteJournalDate) " & _
                " ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(M,dteJournalDate)    "

        Dim cmInvHistory As New SqlClient.SqlCommand
        cmInvHistory.CommandText = sql
        cmInvHistory.Connection = cn
        cmInvHistory.Parameters.AddWithValue("@SQVendorNumber", txtVendNumber.Text.Trim)
        cmInvHistory.Parameters.AddWithValue("@SQDateFrom", strDateFrom)
        cmInvHistory.Parameters.AddWithValue("@SQDateTo", Me.dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))

        Dim sdr As New SqlClient.SqlDataAdapter(cmInvHistory)
        sdr.Fill(dt)
        sdr.Dispose()

        ' Closes cn whether or not Fill left it open.
        cn.Close()

        C1Chart1.ChartArea.Inverted = False

        ' set the type
        C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
        ' get the data
        With C1Chart1.ChartGroups(0).ChartData.SeriesList
            ' Old series and, below, old value labels are cleared so that each refresh replaces
            ' the previous bars instead of adding to them.
            .Clear()
            Dim ds As ChartDataSeries
            ds = .AddNewSeries()
            ds.LineStyle.Color = Color.FromArgb(173, 207, 214)

            Dim xAxis As Axis
            xAxis = C1Chart1.ChartArea.AxisX
            xAxis.AnnoMethod = AnnotationMethodEnum.ValueLabels
            xAxis.Text = ""
            xAxis.ValueLabels.Clear()

            Dim yAxis As Axis
            yAxis = C1Chart1.ChartArea.AxisY
            ' The Y axis labels use scientific number format.
            yAxis.AnnoFormat = FormatEnum.NumericScientific
            yAxis.Text = ""

            'Set the number of columns in the dataset
            Dim i As Integer
            ' The loop count equals dt.Rows.Count; PointData.Length must be set before the indexed
            ' X and Y writes below.
            i = 0
            'Counts the records in the dt
            For Each dr As DataRow In dt.Rows
                i = i + 1
            Next

            'Sets the number of columns
            ds.PointData.Length = i

            ' fill with data from the dt
            i = 0

            For Each dr As DataRow In dt.Rows
                ' Day 1 of each grouped year and month becomes both the bar's X value and the key
                ' for its "MMM yy" axis label.
                Dim d As Date = New DateTime(dr("column1"), dr("MONTH"), 1)
                ds.X(i) = d
                ds.Y(i) = CType(dr("TotalPurchases"), Decimal)
                xAxis.ValueLabels.Add(d, Format(d, "MMM yy"))
                i += 1
            Next

            ds.Label = "Purchases"
        End With

        ' additional changes; turn off legend
        C1Chart1.Legend.Visible = False
        C1Chart1.Legend.Text = ""
        C1Chart1.Header.Visible = False
        ' The header text is set even though the header stays hidden.
        C1Chart1.Header.Text = PL_NameVendors + " Purchase Trends"
        C1Chart1.Footer.Visible = True
        C1Chart1.Footer.Text = "Previous & Current Years"
        blDoneLoading = True

        ' Later refreshes use the From picker value as it is; this line is skipped if an exception
        ' occurs above.
        blnFirstTime = False
    End Sub
#End Region

End Class
End Namespace
