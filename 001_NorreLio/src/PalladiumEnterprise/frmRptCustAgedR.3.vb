' Builds a one-customer aged-debt drill-down report. A single SQL text unions three sources: open
' ledger transactions, order-linked transactions that have no invoice yet, and uncleared sales
' orders. Each row is read by column position, and its amount goes into a current column or one of
' four aged columns. The rows are then sorted and loaded into a report shown in Viewer1. There are
' two near-identical paths, one in base amounts and one that adds foreign amounts and currency
' columns; blnShowForeignDD chooses between them. Every option is read from form fields ending in
' DD, which must be set before DrillDown runs, and the shared connection cn is closed in Finally
' on every exit.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedR
    Inherits Form

    ''' <summary>
    ''' Does the whole drill-down in one pass: header labels, SQL text and parameters, reading and
    ''' ageing each row, sorting, then loading the report into Viewer1. Every exception is caught
    ''' here, including the one thrown for an empty result. It is shown with ErrorDialog and the
    ''' form's redo button is clicked, so a caller never receives an exception from this method.
    ''' </summary>
    Sub DrillDown(ByVal blnAllowReceiptsToSalesOrders As Boolean)

        '*********************************************************************************************
        '*  Module: Customer Aged Items
        '   Issues: 
        '   TotalRows := SELECT total amount of values in table tblCustomers (Yes - handle commas)
        '*  Date:  21 Nov 03
        '   Issue: 117 : Immediate receipt posting
        '   Changes:        
        '   Now checks in the cash flow (tblCustTrans) via the receipt table (tblCustPay) for any receipts which were generated as a result
        '   of a transaction being posted to cash flow direct from document entry. In these circumstances instead of displaying the trans
        '   number for the receipt, the report writer will display the cash book reference number which is generated during the immediate
        '   cash book update from the cash book settings. Obviously I could not display the reference number in bar type display. Therefore
        '   the comment field is displayed which make a lot more sense this way anyway.
        '*
        '*********************************************************************************************

        Dim strPeriod1 As String = ""
        ' These four labels head the four aged columns. They are built once before either path
        ' runs, so both the base and the foreign reports get the same headings, passed to the
        ' report parameters Period2 to Period5 in order.
        Dim strPeriod2 As String = ""
        Dim strPeriod3 As String = ""
        Dim strPeriod4 As String = ""
        ' Holds the cut-off date for settled transactions in the base-currency path only. The
        ' foreign path computes its own dtReceiptF from the same fields.
        Dim dtReceipt As DateTime


        Try

            ' cn is a shared connection that the Finally block always closes. This method
            ' therefore opens it itself whenever it is not already open, rather than relying on
            ' the caller.
            If cn.State <> ConnectionState.Open Then cn.Open()


            ' Month ageing labels the columns with the names of the previous three months, counted
            ' back from the as-at date. For example, an as-at date in March gives February,
            ' January, December and then Older. This branch wins over blnShowDocDD for the
            ' headings even when both flags are set.
            If blnCalcAgeDD = True Then  'Changes wording displayed in header if calculating age in months
                strPeriod1 = Format(DateAdd(DateInterval.Month, -1, dtAsAtDD), "MMMM")
                strPeriod2 = Format(DateAdd(DateInterval.Month, -2, dtAsAtDD), "MMMM")
                strPeriod3 = Format(DateAdd(DateInterval.Month, -3, dtAsAtDD), "MMMM")
                strPeriod4 = "Older"
            ElseIf blnShowDocDD = True Then
                ' Document-date ageing labels each column with its day limit. The last label
                ' extrapolates one more step of the same width as the gap between periods 2 and 3.
                ' With periods 30/60/90 the labels read "30 Days", "60 Days", "90 Days" and "120
                ' Days +" (90 + (90 - 60)).
                strPeriod1 = intPeriod1DD & " Days"
                strPeriod2 = intPeriod2DD & " Days"
                strPeriod3 = intPeriod3DD & " Days"
                strPeriod4 = intPeriod3DD + (intPeriod3DD - intPeriod2DD) & " Days +"
            Else
                ' Default ranges of days overdue. With periods 30/60/90 this gives "1 - 30 Over",
                ' "31 - 60 Over", "61 - 90 Over" and "91+ Over".
                strPeriod1 = "1 - " & intPeriod1DD & " Over"
                strPeriod2 = intPeriod1DD + 1 & " - " & intPeriod2DD & " Over"
                strPeriod3 = intPeriod2DD + 1 & " - " & intPeriod3DD & " Over"
                strPeriod4 = intPeriod3DD + 1 & "+ Over"
            End If

            ' The base path reports decAmount only. The Else path uses a different typed dataset
            ' and report classes that carry an extra currency column, so the two paths cannot
            ' share row code.
            If blnShowForeignDD = False Then

                ' Receipts dated up to intDaysDD days after the as-at date still count towards
                ' settling a transaction. With as-at 31 January and intDaysDD 10, this is 10
                ' February. With intDaysDD 0, only receipts up to the as-at date count.
                dtReceipt = DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD) 'dtReceipt is the last day on which a subsequent receipt has been made 

                ' Only one of the two report objects is created, chosen by blnSortNumberDD. The
                ' same flag decides which object is filled and loaded further down, so the object
                ' that was not created is never touched.
                If blnSortNumberDD Then aReportDTG = New arCustAgedRG()
                If Not blnSortNumberDD Then aReportDTGByName = New arCustAgedRGByName()
                Dim dsReport As New dsCustAgedRG
                Dim cmdCustomers As New SqlClient.SqlCommand
                Dim strSQL As String = ""

                ' The query holds several unions and nested NOT IN sub-queries, so it uses the
                ' report timeout instead of the default command timeout.
                cmdCustomers.CommandTimeout = PL_ReportTimeout
                cmdCustomers.Connection = cn

                ' this condition ensures that all credit notes in church date range are included regardless of the date on which they are applied to an invoice of course it is probably not possible to apply a credit note to an invoice which is in church
                'posteriori to the invoice (it should, I think be prevented in the credit note procedures) so we only need filter for those credit notes which have an unapplied portion and this tested by amount < 0 ie in tblCustTransDT (query below) MasterTable is referer to tbCustTrans and tblCustTransDT table is referred to by its actual name

                If blnNetValueDD = True Then
                    ' Net mode returns one row per ledger transaction. It sums all qualifying
                    ' detail amounts, fixes intTransType at 1 and repeats the master journal date
                    ' in both date columns. The reader reads the 13 columns by position: name,
                    ' description, term, document reference, due date, TransType, intTransType,
                    ' transaction ID, amount, two journal dates, an empty string and
                    ' strInvDepNumber. Every UNION branch appended later must keep this order and
                    ' count.
                    strSQL = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteDueDate, " & _
                         "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, MASTERTABLE.dteJournalDate, " & _
                         "MASTERTABLE.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                         "INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                Else
                    ' Detail mode returns each detail line separately, with its own intTransType,
                    ' amount and journal date. For a line linked to a receipt (lngCustPayID not
                    ' zero), the document reference comes from tblCustPay.strSource, and the last
                    ' column from the receipt comment instead of the transaction's
                    ' strInvDepNumber.
                    strSQL = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') " & _
                         "ELSE ISNULL(tblCustPay.strSource, '') END END, " & _
                         "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " & _
                         "MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                         "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                         "tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                End If

                strSQL &= " ("
                ' Both sides are trimmed before comparing. strCustomerDD therefore has to be
                ' passed without leading or trailing spaces, or no rows match. The same
                ' @SQCustomer parameter, added once here, is reused by every later UNION branch.
                strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "
                cmdCustomers.Parameters.AddWithValue("@SQCustomer", strCustomerDD)
                strSQL &= ") AND"

                ' This first branch keeps ordinary transactions and invoiced orders, while
                ' order-linked rows with no invoice are left to the next branch. The NOT IN clause
                ' drops every detail line dated on or before @SQPaidIn that belongs to a
                ' transaction whose non-reversed lines up to @SQPaidIn sum to zero in both
                ' decAmount and decAmountF. Example: an invoice of 100 on 10 January and a receipt
                ' of -100 on 5 February, with @SQPaidIn on 10 February, sum to 0, so the invoice
                ' line disappears. With @SQPaidIn on 31 January the sum is 100 and the invoice
                ' stays.
                strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                         " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                         " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                    " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                    " AND SUM(tblCustTransDT.decAmountF) = 0) AND CT.dteJournalDate <= @SQPaidIn))"


                ' "All" turns the term filter off. The parameter is added only here, and every
                ' later branch appends the same condition text without adding it again. This If
                ' must therefore stay ahead of the others, with the same test.
                If strTermDD <> "All" Then
                    strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    cmdCustomers.Parameters.AddWithValue("@SQstrTerm", strTermDD)
                End If

                If blnNetValueDD = True Then
                    ' Grouping by transaction collapses the detail lines into one net amount per
                    ' transaction. The CASE expression is repeated exactly as it appears in the
                    ' SELECT so that the grouped select list stays valid.
                    strSQL &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, " & _
                        "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate, strInvDepNumber "

                    ' UNION ALL keeps every row from each branch. Rows that happen to be identical
                    ' across branches are not merged into one.
                    strSQL &= " UNION ALL "

                    ' The second net branch covers transactions raised against a sales order that
                    ' has no invoice document yet. Its document reference falls back to
                    ' strOrdDocID instead of strInvDocID.
                    strSQL &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteDueDate, " & _
                         "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, MASTERTABLE.dteJournalDate, " & _
                         "MASTERTABLE.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                         "INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    strSQL &= " ("
                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "
                    strSQL &= ") AND"
                    ' The two order conditions are the exact complement of the first branch's
                    ' order test for rows with an order ID. As a result, a transaction lands in
                    ' one branch only. The settled-transaction exclusion is the same as in the
                    ' first branch.
                    strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                         " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                         " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                         " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                    " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                    " AND SUM(tblCustTransDT.decAmountF) = 0) AND CT.dteJournalDate <= @SQPaidIn))"


                    ' This only appends text; @SQstrTerm was already added to the command when the
                    ' first branch was built.
                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                    ' This grouping matches the second branch's select list, with strOrdDocID in
                    ' the CASE expression instead of strInvDocID.
                    strSQL &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, " & _
                        "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate, strInvDepNumber "

                    ' The third branch below reads tblOrderDoc directly, not the ledger.
                    strSQL &= " UNION ALL "

                    ' this query brings in all the sales order records that are not allocated to an invoice record
                    strSQL &= " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm,MASTERTABLE.strOrdDocID,MASTERTABLE.dteRequired,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal AS decAmount,MASTERTABLE.dteJournalDate,MASTERTABLE.dteJournalDate,'', MASTERTABLE.strReference AS strInvDepNumber FROM tblOrderDoc MASTERTABLE" & _
                              " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) WHERE  "

                    ' Uncleared sales orders are listed at their order total, with transaction ID
                    ' 0 and the order's required date in the due-date position. They are not
                    ' subject to the @SQPaidIn exclusion, because they have no ledger lines to
                    ' settle.
                    strSQL &= " ("
                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "
                    strSQL &= ") AND"
                    ' Only orders of type 1 that are not cleared count. An order whose ID appears
                    ' on any ledger transaction is excluded, so it is not counted twice with the
                    ' order-linked branch above. The order must also be dated on or before the
                    ' as-at date.
                    strSQL &= " intDocType = 1 AND bitCleared = 0" & _
                       " AND MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL)" & _
                       " AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                Else

                    ' Detail mode skips the GROUP BY. Each line of an unsettled transaction, such
                    ' as an invoice and a partial receipt against it, therefore shows as its own
                    ' row.
                    strSQL &= " UNION ALL "

                    ' This is the detail form of the order-linked branch. Receipt lines take their
                    ' reference from tblCustPay.strSource; other lines take the order document ID.
                    strSQL &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') " & _
                         "ELSE ISNULL(tblCustPay.strSource, '') END END, " & _
                         "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " & _
                         "MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                         "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                         "tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    strSQL &= " ("
                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "
                    strSQL &= ") AND"

                    ' The filter matches the net-mode order-linked branch, so the set of
                    ' transactions is the same and only the row granularity differs.
                    strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                         " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                         " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                         " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                    " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                    " AND SUM(tblCustTransDT.decAmountF) = 0) AND CT.dteJournalDate <= @SQPaidIn))"


                    ' The condition reuses the @SQstrTerm parameter already on the command.
                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                    ' The sales-order branch for detail mode follows.
                    strSQL &= " UNION ALL "

                    ' this query brings in all the sales order records that are not allocated to an invoice record
                    strSQL &= " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm,MASTERTABLE.strOrdDocID,MASTERTABLE.dteRequired AS dteDueDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal AS decAmount,MASTERTABLE.dteJournalDate,MASTERTABLE.dteJournalDate,'', MASTERTABLE.strReference AS strInvDepNumber FROM tblOrderDoc MASTERTABLE" & _
                              " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) WHERE "

                    ' This is the same sales-order branch as in net mode, except that the required
                    ' date gets a dteDueDate alias. The reader uses positions, so the alias does
                    ' not change what is read.
                    strSQL &= " ("
                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "
                    strSQL &= ") AND"
                    strSQL &= " intDocType = 1 AND bitCleared = 0" & _
                       " AND MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)" & _
                       " AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                End If

                ' The text is complete only at this point. The parameters can be added before or
                ' after it, since they are bound by name when the command executes.
                cmdCustomers.CommandText = strSQL


                ' @SQAsAt limits every branch to rows dated on or before the as-at date, and
                ' @SQPaidIn sets the settlement cut-off computed above.
                cmdCustomers.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
                cmdCustomers.Parameters.AddWithValue("@SQPaidIn", dtReceipt)

                ' Rows whose master type equals Journal show strJEDocID as their document
                ' reference. Every other type shows its invoice, order or receipt reference.
                cmdCustomers.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.Journal)


                ' The Using block disposes of the reader even when a conversion inside the loop
                ' throws. The exception then goes to the outer Catch.
                Using reader As SqlClient.SqlDataReader = cmdCustomers.ExecuteReader

                    Dim row1 As DataRow

                    Do While (reader.Read())

                        Dim nRow As Integer 'Row
                        Dim lngDaysOverdue As Long  'define days overdue
                        Dim dteActualDate As Date
                        Dim dteCompDate As Date

                        ' Rows.Add() with no arguments adds an empty row to the typed table
                        ' straight away and returns it. The numbered assignments below then fill
                        ' it by column position in that table.
                        row1 = dsReport.tblCustomerAged.Rows.Add()

                        ' Column 0 gets the term, capitalised; the report and the sort both treat
                        ' it as "Terms". Column 1 gets the customer name, and column 2 the
                        ' document reference.
                        row1(0) = CapitaliseString(reader.Item(2))
                        row1(1) = CStr(reader.Item(0))
                        row1(2) = CStr(reader.Item(3)) 'TransID
                        ' Document-date ageing measures the age from the master journal date. The
                        ' second journal date, which in detail mode is the line's own date, is
                        ' shown in the due-date column. Otherwise the age is measured from the due
                        ' date, which is also shown.
                        If blnShowDocDD = True Then ' IF Show 30/60/90 Document Date Selected
                            dteActualDate = reader.Item(9) 'Date Document sent out
                            ' A document counts as current until intPeriod1DD days have passed, so
                            ' the as-at date is moved back by that many days. Example: as-at 31
                            ' March with period 1 of 30 days gives 1 March. A document dated 10
                            ' March is then current, and one dated 1 February is 28 days past the
                            ' compare date.
                            dteCompDate = DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD) ' Calculates what the date for the last day would be before being counted as outstanding
                            row1(3) = CDate(reader.Item(10)) 'Date Due
                        Else
                            ' In due-date mode, the age is measured against the as-at date itself.
                            dteActualDate = reader.Item(4) 'Date Due
                            dteCompDate = dtAsAtDD
                            row1(3) = dteActualDate 'Date Due
                        End If

                        ' Columns 4 to 7 take the master type, the line type (or 1 in net mode),
                        ' the transaction ID (0 for sales orders) and the signed amount.
                        ' Conversions run on every row, so a NULL in any of these columns raises
                        ' an exception and cancels the whole report through the Catch.
                        row1(4) = CInt(reader.Item(5)) ' Type Amount
                        row1(5) = CInt(reader.Item(6)) ' Trans Type
                        row1(6) = CLng(reader.Item(7)) ' Trans ID
                        row1(7) = CDec(reader.Item(8)) ' Amount
                        ' The base table keeps the customer description in column 13, then the
                        ' empty placeholder and strInvDepNumber. The foreign table puts the
                        ' currency in column 13 and moves these one column to the right.
                        row1(13) = CStr(reader.Item(1)) ' Customer Description
                        row1(14) = CStr(reader.Item(11))
                        row1(15) = CStr(reader.Item(12))

                        If blnCalcAgeDD = True Then
                            ' DateDiff by month counts calendar-month boundaries between the as-at
                            ' date and the chosen date, ignoring the day of the month. With as-at
                            ' 31 March: any March or later date gives 0 or more and is current, 28
                            ' February gives -1 (Period 1), any December date gives -3 (Period 3),
                            ' and November or earlier goes to Period 4.
                            nRow = DateDiff(DateInterval.Month, dtAsAtDD, dteActualDate)
                            If nRow >= 0 Then
                                row1(8) = CDec(reader.Item(8)) 'Current
                                row1(9) = 0D 'Period 1
                                row1(10) = 0D 'Period 2
                                row1(11) = 0D 'Period 3
                                row1(12) = 0D 'Period 4
                            ElseIf nRow = -1 Then ' 1 Period Late etc
                                row1(8) = 0D 'Current
                                row1(9) = CDec(reader.Item(8)) 'Period 1
                                row1(10) = 0D 'Period 2
                                row1(11) = 0D 'Period 3
                                row1(12) = 0D 'Period 4
                            ElseIf nRow = -2 Then ' 1 Period Late etc
                                row1(8) = 0D 'Current
                                row1(9) = 0D 'Period 1
                                row1(10) = CDec(reader.Item(8)) 'Period 2
                                row1(11) = 0D 'Period 3
                                row1(12) = 0D 'Period 4
                            ElseIf nRow = -3 Then ' 1 Period Late etc
                                row1(8) = 0D 'Current
                                row1(9) = 0D 'Period 1
                                row1(10) = 0D 'Period 2
                                row1(11) = CDec(reader.Item(8)) 'Period 3
                                row1(12) = 0D 'Period 4
                            Else ' Period 4 older
                                row1(8) = 0D 'Current
                                row1(9) = 0D 'Period 1
                                row1(10) = 0D 'Period 2
                                row1(11) = 0D 'Period 3
                                row1(12) = CDec(reader.Item(8)) 'Period 4
                            End If
                        Else
                            ' Exactly one of columns 8 to 12 receives the amount and the rest get
                            ' 0. This keeps the report's column totals equal to the total of
                            ' column 7. Only a date strictly after the compare date counts as
                            ' current; a date equal to it falls through to the day count, which is
                            ' 0.
                            If dteActualDate > dteCompDate Then ' non overdue - so amount must be shown in current column
                                row1(8) = CDec(reader.Item(8)) 'Current
                                row1(9) = 0D 'Period 1
                                row1(10) = 0D 'Period 2
                                row1(11) = 0D 'Period 3
                                row1(12) = 0D 'Period 4
                            Else
                                ' The days are counted from the chosen date up to the compare
                                ' date, so the value is never negative here. With periods
                                ' 30/60/90: 0 to 29 days goes to column 9, 30 to 59 to column 10,
                                ' 60 to 89 to column 11, and 90 or more to column 12. Example: due
                                ' 15 February, as-at 31 March gives 44 days, which lands in column
                                ' 10.
                                lngDaysOverdue = DateDiff(DateInterval.Day, dteActualDate, dteCompDate)
                                If lngDaysOverdue < intPeriod1DD Then ' entries with over due days less than period 1 go to current
                                    row1(8) = 0D
                                    row1(9) = CDec(reader.Item(8))
                                    row1(10) = 0D
                                    row1(11) = 0D
                                    row1(12) = 0D
                                ElseIf lngDaysOverdue < intPeriod2DD Then ' entries with over due days less than period 2 go to period 1
                                    row1(8) = 0D
                                    row1(9) = 0D
                                    row1(10) = CDec(reader.Item(8))
                                    row1(11) = 0D
                                    row1(12) = 0D
                                ElseIf lngDaysOverdue < intPeriod3DD Then ' entries with over due days less than period 3 go to period 2
                                    row1(8) = 0D
                                    row1(9) = 0D
                                    row1(10) = 0D
                                    row1(11) = CDec(reader.Item(8))
                                    row1(12) = 0D
                                Else
                                    row1(8) = 0D
                                    row1(9) = 0D
                                    row1(10) = 0D
                                    row1(11) = 0D
                                    row1(12) = CDec(reader.Item(8))
                                End If
                            End If
                        End If

                    Loop
                    ' The explicit Close comes before End Using disposes of the reader. This frees
                    ' the connection for any later command before the sort and report work start.
                    reader.Close()
                End Using

                ' An empty result is treated as an error so that it takes the same Catch path as a
                ' failure. The message is shown and the redo button is clicked, so no blank report
                ' is ever loaded.
                If dsReport.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


                ' The sort keys are column names of the typed dataset's table, not SQL column
                ' names. Renaming those dataset columns breaks DefaultView.Sort at run time. Net
                ' mode has one row per transaction, so TransType is only needed as a tie-breaker
                ' in detail mode.
                Dim strOrderBy = String.Empty

                If blnNetValueDD = True Then
                    If blnSortNumberDD Then ' Order the records by Number and not Name
                        strOrderBy &= "Terms ASC, Name ASC, TransID ASC"
                    Else
                        ' Sorting by name instead of number adds Description ahead of Name, so
                        ' customers are grouped by description within each term.
                        strOrderBy &= "Terms ASC, Description ASC, Name ASC, TransID ASC"
                    End If
                Else
                    If blnSortNumberDD Then ' Order the records by Number and not Name
                        strOrderBy &= "Terms ASC, Name ASC, TransID ASC, TransType ASC"
                    Else
                        strOrderBy &= "Terms ASC, Description ASC, Name ASC, TransID ASC, TransType ASC"
                    End If
                End If

                ' Setting Sort only orders the view; the table's own rows stay in insertion order.
                ' ToTable below materialises the view in sorted order.
                dsReport.Tables(0).DefaultView.Sort = strOrderBy

                ' The sorted rows are copied one by one into a fresh typed dataset, so its table
                ' holds them physically in report order. The report then receives that order
                ' through Merge, which copies table rows rather than the view.
                Dim dsReportG As New dsCustAgedRG

                ' All 16 base columns (0 to 15) are copied by position. A new column added to the
                ' typed table must also be added to this copy.
                For Each dr As DataRow In dsReport.Tables(0).DefaultView.ToTable().Rows

                    Dim ro = dsReportG.tblCustomerAged.Rows.Add()

                    ro(0) = dr(0)
                    ro(1) = dr(1)
                    ro(2) = dr(2)
                    ro(3) = dr(3)
                    ro(4) = dr(4)
                    ro(5) = dr(5)
                    ro(6) = dr(6)
                    ro(7) = dr(7)
                    ro(8) = dr(8)
                    ro(9) = dr(9)
                    ro(10) = dr(10)
                    ro(11) = dr(11)
                    ro(12) = dr(12)
                    ro(13) = dr(13)
                    ro(14) = dr(14)
                    ro(15) = dr(15)
                Next

                ' From here on dsReport refers to the sorted copy, which feeds both the export and
                ' the report.
                dsReport = dsReportG
                LoadReportToExport(dsReport)

                ' The report object filled here is the one created earlier under the same flag.
                ' Period2 to Period5 receive the four headings in order, and DueDate and SubTotal
                ' pass the form's display flags through to the report.
                If blnSortNumberDD Then
                    aReportDTG.DsCustAgedRG1.Merge(dsReport)
                    aReportDTG.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTG.AsAt.Value = dtAsAtDD
                    aReportDTG.Period2.Value = strPeriod1
                    aReportDTG.Period3.Value = strPeriod2
                    aReportDTG.Period4.Value = strPeriod3
                    aReportDTG.Period5.Value = strPeriod4
                    aReportDTG.DueDate.Value = blnShowDueDD
                    aReportDTG.SubTotal.Value = blnAllocationDD
                    aReportDTG.ReportFooter.Value = PL_ReportFooter
                    aReportDTG.DecimalPlaces.Value = PL_CurrencyDecimal
                    ' Loading the document into Viewer1 is the last step. Every parameter and the
                    ' merged data must therefore be set before this call.
                    Viewer1.LoadDocument(aReportDTG)

                Else
                    ' The by-name report receives exactly the same data and parameters as the
                    ' by-number report; only its layout class differs.
                    aReportDTGByName.DsCustAgedRG1.Merge(dsReport)
                    aReportDTGByName.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGByName.AsAt.Value = dtAsAtDD
                    aReportDTGByName.Period2.Value = strPeriod1
                    aReportDTGByName.Period3.Value = strPeriod2
                    aReportDTGByName.Period4.Value = strPeriod3
                    aReportDTGByName.Period5.Value = strPeriod4
                    aReportDTGByName.DueDate.Value = blnShowDueDD
                    aReportDTGByName.Subtotal.Value = blnAllocationDD
                    aReportDTGByName.ReportFooter.Value = PL_ReportFooter
                    aReportDTGByName.DecimalPlaces.Value = PL_CurrencyDecimal
                    Viewer1.LoadDocument(aReportDTGByName)
                End If

            Else 'display the foreign amounts

                ' The foreign path repeats the base logic with a settlement cut-off computed the
                ' same way: the as-at date plus intDaysDD days.
                Dim dtReceiptF = DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD) 'dtReceipt is the last day on which a subsequent receipt has been made 

                ' As in the base path, only the report class matching blnSortNumberDD is created
                ' and later filled.
                If blnSortNumberDD Then aReportDTGF = New arCustAgedRGF()
                If Not blnSortNumberDD Then aReportDTGFByName = New arCustAgedRGFByName()
                Dim dsReportF As New dsCustAgedRGF
                Dim cmdCustomersF As New SqlClient.SqlCommand
                Dim strSQLF As String = ""

                cmdCustomersF.CommandTimeout = PL_ReportTimeout
                cmdCustomersF.Connection = cn

                ' this condition ensures that all credit notes in church date range are included regardless of the date on which they are applied to an invoice of course it is probably not possible to apply a credit note to an invoice which is in church
                'posteriori to the invoice (it should, I think be prevented in the credit note procedures) so we only need filter for those credit notes which have an unapplied portion and this tested by amount < 0 ie in tblCustTransDT (query below) MasterTable is referer to tbCustTrans and tblCustTransDT table is referred to by its actual name


                If blnNetValueDD = True Then
                    ' In foreign net mode, each detail line contributes decAmountF when
                    ' bitIsForeign is set and decAmount otherwise, and the results are summed per
                    ' transaction. The customer's currency code and currency name are inserted at
                    ' positions 9 and 10, which pushes the journal dates to 11 and 12, the
                    ' placeholder to 13 and strInvDepNumber to 14, for 15 columns in all.
                    strSQLF = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteDueDate, " & _
                         "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, tblCustTransDT.lngCustTrID, SUM(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END) AS decAmount, tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency), MASTERTABLE.dteJournalDate, " & _
                         "MASTERTABLE.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                         "INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                Else
                    ' Foreign detail mode picks the amount the same way, but line by line, with
                    ' the same receipt handling for the document reference and comment as the base
                    ' detail query.
                    strSQLF = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') " & _
                         "ELSE ISNULL(tblCustPay.strSource, '') END END, " & _
                         "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END, " & _
                         "tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency)," & _
                         "MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                         "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                         "tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                End If

                strSQLF &= " ("
                ' The customer filter and its single @SQCustomer parameter work as in the base
                ' path and are reused by every later branch.
                strSQLF &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"
                cmdCustomersF.Parameters.AddWithValue("@SQCustomer", strCustomerDD)
                strSQLF &= ") AND"

                ' The settlement test still requires both decAmount and decAmountF to sum to zero.
                ' A transaction therefore drops out only when it is settled in both amounts, even
                ' though this path displays only one of them per line.
                strSQLF &= " (tblCustTransDT.bitReversed = 0)" & _
                         " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                         " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                    " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                    " AND SUM(tblCustTransDT.decAmountF) = 0) AND CT.dteJournalDate <= @SQPaidIn))"

                ' As in the base path, @SQstrTerm is added once here, and the later branches only
                ' repeat the condition text.
                If strTermDD <> "All" Then
                    strSQLF &= " AND tblCustomers.strTerm = @SQstrTerm"
                    cmdCustomersF.Parameters.AddWithValue("@SQstrTerm", strTermDD)
                End If

                If blnNetValueDD = True Then
                    ' strCurrency is grouped because it is selected bare. The currency-name
                    ' sub-query depends only on that code, so it adds no extra rows.
                    strSQLF &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, " & _
                        "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, tblCustomers.strCurrency, MASTERTABLE.dteJournalDate, strInvDepNumber "


                    strSQLF &= " UNION ALL "

                    ' This is the foreign net version of the order-linked branch, with the
                    ' document reference taken from strOrdDocID.
                    strSQLF &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteDueDate, " & _
                         "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, tblCustTransDT.lngCustTrID, SUM(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END) AS decAmount, tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency), " & _
                         "MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                         "INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    strSQLF &= " ("
                    strSQLF &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"
                    strSQLF &= ") AND"

                    ' Its filter is the same as the base order-linked branch, so each transaction
                    ' still lands in exactly one branch.
                    strSQLF &= " (tblCustTransDT.bitReversed = 0)" & _
                         " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                         " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                         " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                    " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                    " AND SUM(tblCustTransDT.decAmountF) = 0) AND CT.dteJournalDate <= @SQPaidIn))"

                    ' The condition reuses the parameter already on the command.
                    If strTermDD <> "All" Then
                        strSQLF &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                    ' The grouping matches this branch's select list, including strCurrency.
                    strSQLF &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, " & _
                        "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, tblCustomers.strCurrency, MASTERTABLE.dteJournalDate, strInvDepNumber "

                    ' The foreign sales-order branch follows.
                    strSQLF &= " UNION ALL "

                    ' this query brings in all the sales order records that are not allocated to an invoice record
                    strSQLF &= " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm,MASTERTABLE.strOrdDocID,MASTERTABLE.dteRequired,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,CASE MASTERTABLE.bitIsForeign WHEN 0 THEN MASTERTABLE.decTotal ELSE MASTERTABLE.decTotalF END AS decAmount,tblCustomers.strCurrency,(SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency),MASTERTABLE.dteJournalDate,MASTERTABLE.dteJournalDate,'', MASTERTABLE.strReference AS strInvDepNumber FROM tblOrderDoc MASTERTABLE" & _
                              " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) WHERE "

                    strSQLF &= " ("
                    strSQLF &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"
                    strSQLF &= ") AND"

                    ' The order filter is the same as in the base path: type 1, not cleared, never
                    ' referenced by a ledger transaction, and dated on or before the as-at date.
                    strSQLF &= " intDocType = 1 AND bitCleared = 0" & _
                       " AND MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)" & _
                       " AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "
                    If strTermDD <> "All" Then
                        strSQLF &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If


                Else

                    ' Foreign detail mode, like base detail mode, has no GROUP BY in any branch.
                    strSQLF &= " UNION ALL "

                    ' This is the order-linked branch in foreign detail form, choosing the amount
                    ' line by line.
                    strSQLF &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, CASE WHEN MASTERTABLE.intTransType = @SQintTransType " & _
                         "THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') " & _
                         "ELSE ISNULL(tblCustPay.strSource, '') END END, " & _
                         "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END, " & _
                         "tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency)," & _
                         "MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate, '', " & _
                         "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID) ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber " & _
                         "FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                         "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                         "tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " & _
                         "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    strSQLF &= " ("
                    strSQLF &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"
                    strSQLF &= ") AND"

                    ' The filter is identical to the other order-linked branches.
                    strSQLF &= " (tblCustTransDT.bitReversed = 0)" & _
                         " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                         " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                         " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                    " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                    " AND SUM(tblCustTransDT.decAmountF) = 0) AND CT.dteJournalDate <= @SQPaidIn))"

                    ' The term condition text is repeated without adding the parameter again.
                    If strTermDD <> "All" Then
                        strSQLF &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                    ' The last branch lists uncleared sales orders for foreign detail mode.
                    strSQLF &= " UNION ALL "

                    ' this query brings in all the sales order records that are not allocated to an invoice record
                    strSQLF &= " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm,MASTERTABLE.strOrdDocID,MASTERTABLE.dteRequired,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,CASE MASTERTABLE.bitIsForeign WHEN 0 THEN MASTERTABLE.decTotal ELSE MASTERTABLE.decTotalF END ,tblCustomers.strCurrency,(SELECT strCurrName	FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency),MASTERTABLE.dteJournalDate,MASTERTABLE.dteJournalDate,'', MASTERTABLE.strReference AS strInvDepNumber FROM tblOrderDoc MASTERTABLE" & _
                              " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) WHERE  "

                    strSQLF &= " ("
                    strSQLF &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"
                    strSQLF &= ") AND"
                    ' The same sales-order filter is applied as in every other mode, so the set of
                    ' orders does not depend on net or detail mode.
                    strSQLF &= " intDocType = 1 AND bitCleared = 0" & _
                       " AND MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)" & _
                       " AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    If strTermDD <> "All" Then
                        strSQLF &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If
                End If

                ' As in the base path, the parameters below are bound by name, and each appears
                ' only once on the command.
                cmdCustomersF.CommandText = strSQLF


                ' These three values play the same roles as in the base path: as-at date,
                ' settlement cut-off and the Journal type code.
                cmdCustomersF.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
                cmdCustomersF.Parameters.AddWithValue("@SQPaidIn", dtReceiptF)

                cmdCustomersF.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.Journal)


                ' The reader is closed and disposed of before sorting, as in the base path.
                Using readerF As SqlClient.SqlDataReader = cmdCustomersF.ExecuteReader

                    Dim rowF As DataRow

                    Do While (readerF.Read())

                        Dim nRow As Integer 'Row
                        Dim lngDaysOverdue As Long  'define days overdue
                        Dim dteActualDate As Date
                        Dim dteCompDate As Date

                        ' Rows go into the foreign typed table, which has 17 columns (0 to 16) and
                        ' a layout of its own.
                        rowF = dsReportF.tblCustomerAged.Rows.Add()

                        ' Columns 0 to 2 match the base path: term, customer name and document
                        ' reference.
                        rowF(0) = CapitaliseString(readerF.Item(2))
                        rowF(1) = CStr(readerF.Item(0))
                        rowF(2) = CStr(readerF.Item(3)) 'TransID
                        If blnShowDocDD = True Then ' IF Show 30/60/90 Document Date Selected
                            ' The journal dates sit at positions 11 and 12 here, because the
                            ' currency code and name occupy 9 and 10. Reading 9 or 10 as a date in
                            ' this path would fail.
                            dteActualDate = readerF.Item(11) 'Date Document sent out
                            dteCompDate = DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD) ' Calculates what the date for the last day would be before being counted as outstanding
                            rowF(3) = CDate(readerF.Item(12)) 'Date Due
                        Else
                            ' As in the base path, the due date is both the ageing date and the
                            ' displayed date.
                            dteActualDate = readerF.Item(4) 'Date Due
                            dteCompDate = dtAsAtDD
                            rowF(3) = dteActualDate 'Date Due
                        End If

                        ' The amount in column 7 is already the chosen foreign or base figure, so
                        ' every aged column below holds that same figure.
                        rowF(4) = CInt(readerF.Item(5)) ' Type Amount
                        rowF(5) = CInt(readerF.Item(6)) ' Trans Type
                        rowF(6) = CLng(readerF.Item(7)) ' Trans ID
                        rowF(7) = CDec(readerF.Item(8)) ' Amount
                        ' Column 13 shows the currency as its code and name joined by a space. The
                        ' description moves to 14, and the placeholder and strInvDepNumber to 15
                        ' and 16.
                        rowF(13) = CStr(readerF.Item(9)) & " " & CStr(readerF.Item(10))
                        rowF(14) = CStr(readerF.Item(1)) ' Customer Description

                        rowF(15) = CStr(readerF.Item(13))
                        rowF(16) = CStr(readerF.Item(14))

                        ' Month ageing works as in the base path. For example, as-at 31 March and
                        ' a date on 15 January gives -2, which lands in Period 2.
                        If blnCalcAgeDD = True Then
                            nRow = DateDiff(DateInterval.Month, dtAsAtDD, dteActualDate)
                            If nRow >= 0 Then
                                rowF(8) = CDec(readerF.Item(8)) 'Current
                                rowF(9) = 0D 'Period 1
                                rowF(10) = 0D 'Period 2
                                rowF(11) = 0D 'Period 3
                                rowF(12) = 0D 'Period 4
                            ElseIf nRow = -1 Then ' 1 Period Late etc
                                rowF(8) = 0D 'Current
                                rowF(9) = CDec(readerF.Item(8)) 'Period 1
                                rowF(10) = 0D 'Period 2
                                rowF(11) = 0D 'Period 3
                                rowF(12) = 0D 'Period 4
                            ElseIf nRow = -2 Then ' 1 Period Late etc
                                rowF(8) = 0D 'Current
                                rowF(9) = 0D 'Period 1
                                rowF(10) = CDec(readerF.Item(8)) 'Period 2
                                rowF(11) = 0D 'Period 3
                                rowF(12) = 0D 'Period 4
                            ElseIf nRow = -3 Then ' 1 Period Late etc
                                rowF(8) = 0D 'Current
                                rowF(9) = 0D 'Period 1
                                rowF(10) = 0D 'Period 2
                                rowF(11) = CDec(readerF.Item(8)) 'Period 3
                                rowF(12) = 0D 'Period 4
                            Else ' Period 4 older
                                rowF(8) = 0D 'Current
                                rowF(9) = 0D 'Period 1
                                rowF(10) = 0D 'Period 2
                                rowF(11) = 0D 'Period 3
                                rowF(12) = CDec(readerF.Item(8)) 'Period 4
                            End If
                        Else
                            ' Day ageing also matches the base path. Only a date strictly after
                            ' the compare date counts as current.
                            If dteActualDate > dteCompDate Then ' non overdue - so amount must be shown in current column
                                rowF(8) = CDec(readerF.Item(8)) 'Current
                                rowF(9) = 0D 'Period 1
                                rowF(10) = 0D 'Period 2
                                rowF(11) = 0D 'Period 3
                                rowF(12) = 0D 'Period 4
                            Else
                                ' The day limits are compared with less-than, so a day count equal
                                ' to a limit moves to the next column. For example, exactly 60
                                ' days with periods 30/60/90 goes to column 11.
                                lngDaysOverdue = DateDiff(DateInterval.Day, dteActualDate, dteCompDate)
                                If lngDaysOverdue < intPeriod1DD Then ' entries with over due days less than period 1 go to current
                                    rowF(8) = 0D
                                    rowF(9) = CDec(readerF.Item(8))
                                    rowF(10) = 0D
                                    rowF(11) = 0D
                                    rowF(12) = 0D
                                ElseIf lngDaysOverdue < intPeriod2DD Then ' entries with over due days less than period 2 go to period 1
                                    rowF(8) = 0D
                                    rowF(9) = 0D
                                    rowF(10) = CDec(readerF.Item(8))
                                    rowF(11) = 0D
                                    rowF(12) = 0D
                                ElseIf lngDaysOverdue < intPeriod3DD Then ' entries with over due days less than period 3 go to period 2
                                    rowF(8) = 0D
                                    rowF(9) = 0D
                                    rowF(10) = 0D
                                    rowF(11) = CDec(readerF.Item(8))
                                    rowF(12) = 0D
                                Else
                                    rowF(8) = 0D
                                    rowF(9) = 0D
                                    rowF(10) = 0D
                                    rowF(11) = 0D
                                    rowF(12) = CDec(readerF.Item(8))
                                End If
                            End If
                        End If

                    Loop
                    ' The reader is closed before the sort and the copy, as in the base path.
                    readerF.Close()
                End Using

                ' An empty foreign result is cancelled the same way as an empty base result.
                If dsReportF.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


                ' Currency is the first sort key, so the report groups by currency before term.
                ' Amounts in different currencies are then never adjacent within one group.
                Dim strOrderBy = String.Empty

                If blnNetValueDD = True Then
                    If blnSortNumberDD Then ' Order the records by Number and not Name
                        strOrderBy &= "Currency ASC, Terms ASC, Name ASC, TransID ASC"
                    Else
                        strOrderBy &= "Currency ASC, Terms ASC, Description ASC, Name ASC, TransID ASC"
                    End If
                Else
                    If blnSortNumberDD Then ' Order the records by Number and not Name
                        strOrderBy &= "Currency ASC, Terms ASC, Name ASC, TransID ASC, TransType ASC"
                    Else
                        strOrderBy &= "Currency ASC, Terms ASC, Description ASC, Name ASC, TransID ASC, TransType ASC"
                    End If
                End If

                ' The sort names columns of the foreign typed table and applies only to the view.
                dsReportF.Tables(0).DefaultView.Sort = strOrderBy

                Dim dsReportFG As New dsCustAgedRGF

                ' All 17 foreign columns are copied by position into a fresh dataset in sorted
                ' order.
                For Each drF As DataRow In dsReportF.Tables(0).DefaultView.ToTable().Rows

                    Dim roF = dsReportFG.tblCustomerAged.Rows.Add()

                    roF(0) = drF(0)
                    roF(1) = drF(1)
                    roF(2) = drF(2)
                    roF(3) = drF(3)
                    roF(4) = drF(4)
                    roF(5) = drF(5)
                    roF(6) = drF(6)
                    roF(7) = drF(7)
                    roF(8) = drF(8)
                    roF(9) = drF(9)
                    roF(10) = drF(10)
                    roF(11) = drF(11)
                    roF(12) = drF(12)
                    roF(13) = drF(13)
                    roF(14) = drF(14)
                    roF(15) = drF(15)
                    roF(16) = drF(16)
                Next

                ' The sorted foreign copy replaces the unsorted one for both the export and the
                ' report.
                dsReportF = dsReportFG
                LoadReportToExport(dsReportF)

                ' The report parameters are the same as in the base path, using the foreign report
                ' classes and their dataset.
                If blnSortNumberDD Then
                    aReportDTGF.DsCustAgedRGF1.Merge(dsReportF)
                    aReportDTGF.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGF.AsAt.Value = dtAsAtDD
                    aReportDTGF.Period2.Value = strPeriod1
                    aReportDTGF.Period3.Value = strPeriod2
                    aReportDTGF.Period4.Value = strPeriod3
                    aReportDTGF.Period5.Value = strPeriod4
                    aReportDTGF.DueDate.Value = blnShowDueDD
                    aReportDTGF.Subtotal.Value = blnAllocationDD
                    aReportDTGF.ReportFooter.Value = PL_ReportFooter
                    aReportDTGF.DecimalPlaces.Value = PL_CurrencyDecimal
                    Viewer1.LoadDocument(aReportDTGF)

                Else
                    ' The by-name foreign report receives identical data and parameters and
                    ' differs only in layout.
                    aReportDTGFByName.DsCustAgedRGF1.Merge(dsReportF)
                    aReportDTGFByName.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGFByName.AsAt.Value = dtAsAtDD
                    aReportDTGFByName.Period2.Value = strPeriod1
                    aReportDTGFByName.Period3.Value = strPeriod2
                    aReportDTGFByName.Period4.Value = strPeriod3
                    aReportDTGFByName.Period5.Value = strPeriod4
                    aReportDTGFByName.DueDate.Value = blnShowDueDD
                    aReportDTGFByName.Subtotal.Value = blnAllocationDD
                    aReportDTGFByName.ReportFooter.Value = PL_ReportFooter
                    aReportDTGFByName.DecimalPlaces.Value = PL_CurrencyDecimal
                    Viewer1.LoadDocument(aReportDTGFByName)
                End If
            End If

        Catch ex As Exception

            ' The exception is shown without being rethrown, so the method always returns
            ' normally.
            ErrorDialog.Show(ex, Me, False)
            ' Clicking the redo button discards this report attempt. This also happens for the
            ' empty-result exception thrown above.
            btnRedo.PerformClick() 'if any error occurs then abandon this report and start again

        Finally
            ' The Close is wrapped in its own Try so that a failure while closing cannot replace
            ' or hide the outcome handled in the Catch.
            Try

                ' Checking the state avoids a redundant Close. The connection ends up closed after
                ' every call, whichever path was taken.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

End Class
End Namespace
