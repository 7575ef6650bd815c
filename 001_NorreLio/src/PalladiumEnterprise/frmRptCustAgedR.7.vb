' Builds and shows the detailed aged-receivables drill-down for one customer, in home currency or
' in foreign currency. DrillDown reads its inputs from form fields set before the call: the
' customer, the as-at date, the period lengths, the term and the display flags. It builds a
' two-part UNION ALL query over customer transactions and their detail lines, then ages each
' returned amount into exactly one of five bucket columns of a typed dataset. The rows are sorted
' through the table's default view and copied into a new dataset in that order. That dataset goes
' to LoadReportToExport and is merged into one of four report objects, chosen by the currency and
' sort flags, which is then loaded into Viewer1. The shared connection cn is opened here when
' needed and closed in Finally, and any exception, including an empty result, is reported through
' the error dialog before btnRedo is clicked.
Imports System.Data
Imports System.Data.SqlClient

Imports GrapeCity.ActiveReports.Document.Section

Imports Palladium.Constants
Imports NorreLio.Palladium.Enums

Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DataAccess.Constants.Common.Settings
Imports NorreLio.Palladium.Common.Settings.Constants

Imports Palladium.DataAccess.Constants.Sales
Imports Palladium.DataAccess.Constants.Finance
Imports Palladium.DataAccess.Constants.Settings.Accounting
Imports Palladium.DataAccess.Constants.Settings.Security

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing, so every input must already be in the form fields:
    ''' strCustomerDD, dtAsAtDD, intDaysDD, strTermDD, intPeriod1DD to intPeriod3DD and the bln
    ''' flags. The day-bucket chains below test intPeriod1DD, then intPeriod2DD, then intPeriod3DD
    ''' in turn, so they assume the three periods are in ascending order. The result is only visible
    ''' through Viewer1 and LoadReportToExport.
    ''' </summary>
    Public Sub DrillDown()

        ' These four labels head buckets two to five (row columns 9 to 12). The first bucket,
        ' column 8, gets no label here.
        Dim Period2 As String = ""
        Dim Period3 As String = ""
        Dim Period4 As String = ""
        Dim Period5 As String = ""

        ' Only the home-currency branch uses this value. The foreign branch computes its own copy,
        ' dtPaidInFDD, with the same formula.
        Dim dtPaidInDD As Date

        Try
            ' The connection is opened only if it is not already open, but Finally closes it in
            ' every case. A connection that was open before the call is therefore closed when the
            ' method returns.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Cleared before any other work, so it stays False even when the method leaves through
            ' Catch.
            blnSummaryDD = False

            ' blnCalcAgeDD takes precedence over blnShowDocDD for the labels, and the row loop
            ' checks the flags in the same order. blnShowDocDD still chooses which date is aged
            ' even in month mode.
            If blnCalcAgeDD Then
                ' Format with "MMMM" gives the full month name in the current culture. For an
                ' as-at date of 15 March the labels become February, January, December and then
                ' Older, one for each month step back that the month bucket chain below uses.
                Period2 = Format(DateAdd(DateInterval.Month, -1, dtAsAtDD), "MMMM")
                Period3 = Format(DateAdd(DateInterval.Month, -2, dtAsAtDD), "MMMM")
                Period4 = Format(DateAdd(DateInterval.Month, -3, dtAsAtDD), "MMMM")
                Period5 = "Older"
            Else
                If blnShowDocDD Then
                    ' With periods 30, 60 and 90 the labels read "30 Days", "60 Days" and "90
                    ' Days". This label mode goes with the document-date ageing at 285, which
                    ' counts from the as-at date moved back by intPeriod1DD.
                    Period2 = CStr(intPeriod1DD) & " Days"
                    Period3 = CStr(intPeriod2DD) & " Days"
                    Period4 = CStr(intPeriod3DD) & " Days"
                    ' The last label extends period three by the gap between periods two and
                    ' three. For 30, 60 and 90 that is 90 + (90 - 60) = 120, shown as "120 Days
                    ' +".
                    Period5 = CStr(intPeriod3DD + (intPeriod3DD - intPeriod2DD)) & " Days +"
                Else
                    ' With periods 30, 60 and 90 the labels are "1 - 30 Over", "31 - 60 Over", "61
                    ' - 90 Over" and "91+ Over". Each range starts one day after the previous
                    ' period ends.
                    Period2 = "1 - " & CStr(intPeriod1DD) & " Over"
                    Period3 = CStr(intPeriod1DD + 1) & " - " & CStr(intPeriod2DD) & " Over"
                    Period4 = CStr(intPeriod2DD + 1) & " - " & CStr(intPeriod3DD) & " Over"
                    Period5 = CStr(intPeriod3DD + 1) & "+ Over"
                End If
            End If

            ' The home and foreign branches build the same two-part query and the same bucket
            ' logic. They differ in the amount expression, the extra currency columns, the reader
            ' column offsets, the row width, and whether the day-bucket comparisons use < or <=.
            If Not blnShowForeignDD Then 'Home Currency
                'Pay date for the transaction to show in which column
                'Normally it is <as at> if the age line is true, but if age line is false, it will be according to the value of Pay Date.
                dtPaidInDD = DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD)

                ' Only one of the two report fields is replaced. The same flag is tested again at
                ' 433 to pick which object to fill, so both tests must stay in step or a stale or
                ' null report would be used.
                If blnSortNumberDD Then
                    aReportDTG = New arCustAgedRG
                Else
                    aReportDTGByName = New arCustAgedRGByName
                End If

                ' The reader loop fills columns 0 to 15 of tblCustomerAged by position, so the
                ' typed table's column order must match these indexes.
                Dim dsMaster As New dsCustAgedRG
                Dim cmdDetails As New SqlCommand
                Dim strSQL As String = ""

                ' The command uses the shared connection opened at 34 and the report timeout,
                ' because the query's nested NOT IN subqueries can run long on large ledgers.
                cmdDetails.CommandTimeout = PL_ReportTimeout
                cmdDetails.Connection = cn

                If blnNetValueDD = True Then
                    ' Net mode returns one row per transaction. Its detail lines are summed into
                    ' decAmount, intTransType is fixed at 1, and the master journal date fills
                    ' both date columns. The document column shows the journal document ID when
                    ' the master type equals @SQintTransType and the invoice document ID
                    ' otherwise.
                    strSQL = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                                            " tblCustomers.strTerm," & _
                                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                                            " ELSE ISNULL(MASTERTABLE.strInvDocID, '') END," & _
                                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                                            " 1 AS intTransType," & _
                                            " tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount," & _
                                            " MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate," & _
                                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                                            " FROM tblCustTrans AS MASTERTABLE" & _
                                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                            " WHERE"
                Else 'blnNetValueDD = False
                    ' Gross mode returns one row per detail line, with that line's own type,
                    ' amount and journal date. For a non-journal line tied to a payment, the
                    ' document column shows the payment source instead of the invoice document ID.
                    ' The column order matches the net query, so the same reader indexes work for
                    ' both.
                    strSQL = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                            " tblCustomers.strTerm," & _
                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                            " ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                            " THEN ISNULL(MASTERTABLE.strInvDocID, '')" & _
                            " ELSE ISNULL(tblCustPay.strSource, '') END END," & _
                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                            " tblCustTransDT.intTransType," & _
                            " tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount," & _
                            " MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate," & _
                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                            " FROM tblCustTrans AS MASTERTABLE" & _
                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                            " WHERE"
                End If

                strSQL &= " ("

                ' Both sides are trimmed, as in the join to tblCustomers, so a name stored with
                ' extra leading or trailing spaces still matches the selected customer.
                strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "

                ' Added once, yet it serves the @SQCustomer reference in both UNION halves,
                ' because SqlCommand binds parameters by name across the whole command text.
                cmdDetails.Parameters.AddWithValue("@SQCustomer", strCustomerDD)

                ' After this, the filter drops reversed lines and lines dated after @SQAsAt, and
                ' keeps masters that have no order document or that have both an invoice and an
                ' order document. The NOT IN subquery removes lines dated up to @SQPaidIn of any
                ' transaction whose non-reversed lines up to @SQPaidIn sum to zero in both
                ' decAmount and decAmountF. For example, an invoice of 100 and a payment of -100
                ' both dated before @SQPaidIn drop out, but if the payment is dated later the sum
                ' is 100 and the invoice stays.
                strSQL &= ") AND"

                'if blnNetValueDD = false will only take the normal Inv, DN and CN from the Tables. Means original value.
                'if blnNetValueDD=true  includes Allocs of these normal Inv, DN and CN, already knocking off.

                'DAL REPLACEMENT
                'Only Show full invoice including DN for CN Originated after this point (Previously placed here as a temp solution)
                strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                    " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID" & _
                    " IN (" & _
                     "SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" & _
                      " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                       " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                       " GROUP BY tblCustTransDT.lngCustTrID" & _
                       " HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0" & _
                       ") AND CT.dteJournalDate <= @SQPaidIn))"


                ' "All" means no term filter. The parameter is added only when the clause is used,
                ' and the second half's term clause is guarded by the same test, so @SQstrTerm is
                ' always bound whenever it appears in the text.
                If strTermDD <> "All" Then
                    strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    cmdDetails.Parameters.AddWithValue("@SQstrTerm", strTermDD)
                End If

                If blnNetValueDD = True Then
                    ' The document-ID CASE is repeated exactly as in the SELECT. SQL Server
                    ' requires grouped expressions to match, so editing one copy without the other
                    ' makes the query fail.
                    strSQL &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                            " tblCustomers.strTerm," & _
                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                            " ELSE ISNULL(MASTERTABLE.strInvDocID, '') END," & _
                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID," & _
                            " MASTERTABLE.dteJournalDate, strInvDepNumber "

                    ' UNION ALL keeps every row from both halves. The second SELECT must keep the
                    ' same column count and order as the first, because the reader reads both by
                    ' position.
                    strSQL &= " UNION ALL "

                    'This Part Answers Requirement No. (ii) eventhough this query was not tested and there is no data withno Invoice ID. 

                    strSQL &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                                            " tblCustomers.strTerm," & _
                                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                                            " ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END," & _
                                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                                            " 1 AS intTransType," & _
                                            " tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount," & _
                                            " MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate," & _
                                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                                            " FROM tblCustTrans AS MASTERTABLE" & _
                                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                            " WHERE"

                    ' This half serves order-only transactions, so the non-journal document column
                    ' falls back to the order document ID instead of the invoice document ID.
                    strSQL &= " ("

                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "

                    ' This half needs an order document with no invoice document, while the first
                    ' half needs no order document or an invoice document. No master can satisfy
                    ' both, so no transaction is counted twice. It also keeps only lines linked to
                    ' a payment and applies the same reversal, as-at and settled-transaction
                    ' rules.
                    strSQL &= ") AND"

                    'if blnNetValueDD = false will only take the normal Inv, DN and CN from the Tables. Means original value.
                    'if blnNetValueDD=true  includes Allocs of these normal Inv, DN and CN, already knocking off.

                    strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                     " AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL)" & _
                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                         " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID" & _
                        " IN (" & _
                         "SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" & _
                          " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                           " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                           " GROUP BY tblCustTransDT.lngCustTrID" & _
                           " HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0" & _
                           ") AND CT.dteJournalDate <= @SQPaidIn))"       'DAL REPLACEMENT

                    ' No AddWithValue call here: the @SQstrTerm parameter added at 145 under the
                    ' same condition is reused.
                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                    'GROUP BY Counter Point
                    strSQL = strSQL & " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                            " tblCustomers.strTerm," & _
                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                            " ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END," & _
                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID," & _
                            " MASTERTABLE.dteJournalDate, strInvDepNumber "

                Else 'blnNetValueDD = False

                    ' In gross mode neither half is grouped, so each detail line passing the
                    ' filters becomes its own report row.
                    strSQL &= " UNION ALL "

                    'This Part Answers Requirement No. (ii) eventhough this query was not tested and there is no data withno Invoice ID. 

                    strSQL &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                                            " tblCustomers.strTerm," & _
                                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                                            " ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN ISNULL(MASTERTABLE.strOrdDocID, '')" & _
                                            " ELSE ISNULL(tblCustPay.strSource, '') END END," & _
                                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                                            " tblCustTransDT.intTransType," & _
                                            " tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount," & _
                                            " MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate," & _
                                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                                            " FROM tblCustTrans AS MASTERTABLE" & _
                                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                            " WHERE"

                    ' The opening parenthesis and the customer clause repeat the first half's
                    ' structure, so both halves are limited to the same customer through the one
                    ' @SQCustomer parameter.
                    strSQL &= " ("

                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer "

                    ' The filter after this line matches the net-mode second half (order document
                    ' only, payment-linked lines) but returns lines ungrouped.
                    strSQL &= ") AND"

                    'if blnNetValueDD = false will only take the normal Inv, DN and CN from the Tables. Means original value.
                    'if blnNetValueDD=true  includes Allocs of these normal Inv, DN and CN, already knocking off.

                    strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                     " AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL)" & _
                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                        " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID" & _
                        " IN (" & _
                         "SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" & _
                          " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                           " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                           " GROUP BY tblCustTransDT.lngCustTrID" & _
                           " HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0" & _
                           ") AND CT.dteJournalDate <= @SQPaidIn))"     'DAL REPLACEMENT

                    ' This relies again on the parameter added at 145.
                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If
                End If 'End blnNetValueDD

                ' The remaining parameters are added after the text is complete, which is fine
                ' because they are bound by name. @SQAsAt caps line dates, and @SQPaidIn, the
                ' as-at date plus intDaysDD days, is the cut-off for the settled-transaction test.
                cmdDetails.CommandText = strSQL
                cmdDetails.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
                cmdDetails.Parameters.AddWithValue("@SQPaidIn", dtPaidInDD)

                ' Compared with the master intTransType in every CASE and GROUP BY, so journal
                ' transactions show their journal document ID.
                cmdDetails.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.Jrn)

                ' Using disposes the reader even if a conversion in the loop throws. In that case
                ' control goes to Catch with the partly filled dataset left unused.
                Using myReader As SqlDataReader = cmdDetails.ExecuteReader
                    While myReader.Read
                        ' Rows.Add() with no arguments appends a row with default values, which is
                        ' then filled by column position.
                        Dim row As DataRow = dsMaster.tblCustomerAged.Rows.Add()
                        'Single day invoice row to hold outstanding amount for the day
                        row(0) = CapitaliseString(CStr(myReader.Item(2))) 'Terms
                        row(1) = CStr(myReader.Item(0)) 'Name of Customer
                        ' The ISNULL wrappers in the SQL keep column 3 from being NULL, so CStr
                        ' here does not fail on DBNull.
                        row(2) = CStr(myReader.Item(3)) 'Invoice No

                        ' dtInvoice is the date being aged and dtMainAsAt is the reference it is
                        ' measured against. Both depend on blnShowDocDD.
                        Dim dtInvoice, dtMainAsAt As Date

                        If blnShowDocDD Then
                            ' Document mode ages the master journal date (reader column 9). The
                            ' displayed date comes from column 10, which is the line's journal
                            ' date in gross mode and the master journal date again in net mode.
                            dtInvoice = CDate(myReader.Item(9))
                            ' The reference date is moved back by the first period. For an as-at
                            ' date of 31 March and intPeriod1DD of 30 it becomes 1 March. A
                            ' document dated 15 March is then Current, while one dated 10 February
                            ' is 19 days old and lands in column 9.
                            dtMainAsAt = DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD)

                            row(3) = CDate(myReader.Item(10)) 'Pay Date - for showing purposes only 
                        Else
                            ' In due-date mode the due date is both aged and displayed, against
                            ' the unchanged as-at date.
                            dtInvoice = CDate(myReader.Item(4)) 'Due Date
                            dtMainAsAt = dtAsAtDD

                            row(3) = dtInvoice
                        End If

                        ' Columns 4 to 7 keep the master type, the line or fixed type, the
                        ' transaction ID and the amount. The TransType and TransID sort keys at
                        ' 388 are expected to point at these columns.
                        row(4) = CInt(myReader.Item(5)) 'Type of Trans - Journal
                        row(5) = CInt(myReader.Item(6)) 'InvCrd or PayAdv
                        row(6) = CLng(myReader.Item(7)) 'ID Number 
                        ' The amount is kept in column 7, and exactly one of columns 8 to 12
                        ' receives the same amount while the rest get 0. The bucket columns of a
                        ' row therefore always sum to column 7.
                        row(7) = CDec(myReader.Item(8)) 'Amount
                        row(13) = CStr(myReader.Item(1)) 'Description
                        ' Column 11 of the reader is the empty string literal in the SELECT, so
                        ' this column is always filled with an empty string.
                        row(14) = CStr(myReader.Item(11))
                        ' The bill number comes from the payment comment or from the transaction's
                        ' strInvDepNumber. If that subquery yields NULL, CStr on DBNull throws and
                        ' the report is abandoned through Catch.
                        row(15) = CStr(myReader.Item(12)) 'Bill Number

                        If blnCalcAgeDD Then
                            ' DateDiff in months counts calendar month boundaries crossed and
                            ' ignores the day. With an as-at date of 1 March, a due date of 28
                            ' February gives -1 even though only one day has passed, while a due
                            ' date of 1 March gives 0. Dates after the as-at date give positive
                            ' values.
                            Dim diff As Integer = CInt(DateDiff(DateInterval.Month, dtAsAtDD, dtInvoice))

                            ' Zero or positive means the same month as the as-at date or later, so
                            ' the amount is Current. Minus one, two and three match the month
                            ' labels from 39, and anything earlier goes to Older.
                            If diff >= 0 Then
                                row(8) = CDec(myReader.Item(8)) 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            ElseIf diff = -1 Then
                                row(8) = 0D 'Current
                                row(9) = CDec(myReader.Item(8)) '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            ElseIf diff = -2 Then
                                row(8) = 0D 'Current
                                row(9) = 0D '30 Days
                                row(10) = CDec(myReader.Item(8)) '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            ElseIf diff = -3 Then
                                row(8) = 0D 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = CDec(myReader.Item(8)) '90 Days
                                row(12) = 0D '90+ Days
                            Else
                                row(8) = 0D 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = CDec(myReader.Item(8)) '90+ Days
                            End If
                        Else
                            ' Only a date strictly after the reference is Current. A date equal to
                            ' the reference gives diffDays 0 and falls into column 9.
                            If dtInvoice > dtMainAsAt Then
                                row(8) = CDec(myReader.Item(8)) 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            Else
                                ' Whole days elapsed. With strict < tests and periods 30, 60 and
                                ' 90, ages 0 to 29 go to column 9, 30 to 59 to column 10, 60 to 89
                                ' to column 11, and 90 or more to column 12.
                                Dim diffDays As Long = DateDiff(DateInterval.Day, dtInvoice, dtMainAsAt)

                                If diffDays < intPeriod1DD Then
                                    row(8) = 0D 'Current
                                    row(9) = CDec(myReader.Item(8)) '30 Days
                                    row(10) = 0D '60 Days
                                    row(11) = 0D '90 Days
                                    row(12) = 0D '90+ Days
                                ElseIf diffDays < intPeriod2DD Then
                                    row(8) = 0D 'Current
                                    row(9) = 0D '30 Days
                                    row(10) = CDec(myReader.Item(8)) '60 Days
                                    row(11) = 0D '90 Days
                                    row(12) = 0D '90+ Days
                                ElseIf diffDays < intPeriod3DD Then
                                    row(8) = 0D 'Current
                                    row(9) = 0D '30 Days
                                    row(10) = 0D '60 Days
                                    row(11) = CDec(myReader.Item(8)) '90 Days
                                    row(12) = 0D '90+ Days
                                Else
                                    row(8) = 0D 'Current
                                    row(9) = 0D '30 Days
                                    row(10) = 0D '60 Days
                                    row(11) = 0D '90 Days
                                    row(12) = CDec(myReader.Item(8)) '90+ Days
                                End If
                            End If
                        End If
                    End While

                    ' A table with no rows at this point raises NoDataFoundException on the next
                    ' line. Catch handles it like any other error, with the dialog and the btnRedo
                    ' click.
                    myReader.Close()
                End Using

                'If No Data in the below table , throw error and return to parameters form
                If dsMaster.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                'Sort the Records as per the needs *********************************************

                Dim strFilter As String = String.Empty

                ' The by-name layout adds Description after Terms. Gross mode appends TransType so
                ' the several lines of one transaction keep a fixed order. Net mode already has
                ' one row per transaction and needs no such key.
                If blnNetValueDD = True Then
                    If blnSortNumberDD Then
                        strFilter &= "Terms ASC, Name ASC, TransID ASC"
                    Else
                        strFilter &= "Terms ASC, Description ASC, Name ASC, TransID ASC"
                    End If
                Else
                    If blnSortNumberDD Then
                        strFilter &= "Terms ASC, Name ASC, TransID ASC, TransType ASC"
                    Else
                        strFilter &= "Terms ASC, Description ASC, Name ASC, TransID ASC, TransType ASC"
                    End If

                End If

                ' The sort string refers to column names of the typed table. A misspelled or
                ' renamed column makes this assignment throw.
                dsMaster.Tables(0).DefaultView.Sort = strFilter

                ''Take the Sorted Dataset into a new Dataset
                Dim dsSortedSet As New dsCustAgedRG

                ' ToTable produces the rows in view order. Copying them into a new typed dataset
                ' fixes that order for the report, which reads rows in table order rather than
                ' through the view. The copy must cover every column index used above.
                For Each row As DataRow In dsMaster.Tables(0).DefaultView.ToTable.Rows
                    Dim rowNew As DataRow = dsSortedSet.tblCustomerAged.Rows.Add()
                    rowNew(0) = row(0)
                    rowNew(1) = row(1)
                    rowNew(2) = row(2)
                    rowNew(3) = row(3)
                    rowNew(4) = row(4)
                    rowNew(5) = row(5)
                    rowNew(6) = row(6)
                    rowNew(7) = row(7)
                    rowNew(8) = row(8)
                    rowNew(9) = row(9)
                    rowNew(10) = row(10)
                    rowNew(11) = row(11)
                    rowNew(12) = row(12)
                    rowNew(13) = row(13)
                    rowNew(14) = row(14)
                    rowNew(15) = row(15)
                Next

                ' From here on dsMaster refers to the sorted copy, and the unsorted one is no
                ' longer referenced.
                dsMaster = dsSortedSet

                'Load the Master Report
                Call LoadReportToExport(dsMaster)

                ' The same flag as at 62 decides which report gets the data. Merge adds the sorted
                ' rows to the report's own dataset. The period labels, as-at date, due-date and
                ' subtotal flags, footer and decimal places are passed as report values.
                If blnSortNumberDD Then
                    aReportDTG.DsCustAgedRG1.Merge(dsMaster)
                    aReportDTG.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTG.AsAt.Value = dtAsAtDD
                    aReportDTG.Period2.Value = Period2
                    aReportDTG.Period3.Value = Period3
                    aReportDTG.Period4.Value = Period4
                    aReportDTG.Period5.Value = Period5
                    aReportDTG.DueDate.Value = blnShowDueDD
                    aReportDTG.SubTotal.Value = blnAllocationDD
                    aReportDTG.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTG.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

                    ' Loading the document hands the report to the viewer for display.
                    Viewer1.LoadDocument(aReportDTG)
                Else
                    aReportDTGByName.DsCustAgedRG1.Merge(dsMaster)
                    aReportDTGByName.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGByName.AsAt.Value = dtAsAtDD
                    aReportDTGByName.Period2.Value = Period2
                    aReportDTGByName.Period3.Value = Period3
                    aReportDTGByName.Period4.Value = Period4
                    aReportDTGByName.Period5.Value = Period5
                    aReportDTGByName.DueDate.Value = blnShowDueDD
                    aReportDTGByName.Subtotal.Value = blnAllocationDD
                    aReportDTGByName.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGByName.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

                    Viewer1.LoadDocument(aReportDTGByName)
                End If
                'Foreign
            Else
                ' The foreign branch uses the same paid-in rule: as-at date plus intDaysDD days is
                ' the cut-off for the settled-transaction subquery.
                Dim dtPaidInFDD As Date

                dtPaidInFDD = DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD)

                ' The foreign report classes take the wider dsCustAgedRGF dataset. As in the home
                ' branch, only the object chosen by blnSortNumberDD is recreated and later filled.
                If blnSortNumberDD Then
                    aReportDTGF = New arCustAgedRGF
                Else
                    aReportDTGFByName = New arCustAgedRGFByName
                End If

                ' This typed table has one more column than the home one (indexes 0 to 16),
                ' because a currency column is inserted at 13 and the later fields shift.
                Dim dsMaster As New dsCustAgedRGF
                Dim cmdDetails As New SqlCommand
                Dim strSQL As String = ""

                cmdDetails.CommandTimeout = PL_ReportTimeout
                cmdDetails.Connection = cn

                If blnNetValueDD = True Then
                    ' Each detail line contributes decAmount when bitIsForeign is 0 and decAmountF
                    ' otherwise, before the lines are summed. The customer's currency code and its
                    ' name from tblCurrency are added at positions 9 and 10, which moves the
                    ' journal dates to 11 and 12 and the bill number to 14.
                    strSQL = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                                            " tblCustomers.strTerm," & _
                                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                                            " ELSE ISNULL(MASTERTABLE.strInvDocID, '') END," & _
                                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                                            " 1 AS intTransType," & _
                                            " tblCustTransDT.lngCustTrID, SUM(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END) AS decAmount," & _
                                            " tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency), MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate," & _
                                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                                            " FROM tblCustTrans AS MASTERTABLE" & _
                                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                            " WHERE"
                Else 'blnNetValueDD = False
                    ' Gross mode applies the same per-line choice between decAmount and
                    ' decAmountF, with no summing, and the same shifted column order as the net
                    ' query.
                    strSQL = "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                           " tblCustomers.strTerm," & _
                           " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                           " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                           " ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                           " THEN ISNULL(MASTERTABLE.strInvDocID, '')" & _
                           " ELSE ISNULL(tblCustPay.strSource, '') END END," & _
                           " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                           " tblCustTransDT.intTransType," & _
                           " tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END," & _
                           " tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency),MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate," & _
                           " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                           " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                           " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                           " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                           " FROM tblCustTrans AS MASTERTABLE" & _
                           " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                           " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                           " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                           " WHERE"
                End If

                strSQL &= " ("

                strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"

                ' As in the home branch, this one parameter is shared by the customer clauses of
                ' both UNION halves.
                cmdDetails.Parameters.AddWithValue("@SQCustomer", strCustomerDD)

                strSQL &= ") AND"

                ' The settled-transaction test still needs both decAmount and decAmountF to sum to
                ' zero, whatever the currency flag on the lines.
                strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                     " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                     " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                     " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID" & _
                     " IN (" & _
                      "SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" & _
                       " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                        " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                        " HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0" & _
                        ") AND CT.dteJournalDate <= @SQPaidIn))"     'DAL REPLACEMENT

                ' The guard is the same as in the second half at 602 and 663, so @SQstrTerm is
                ' bound whenever the clause is present.
                If strTermDD <> "All" Then
                    strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    cmdDetails.Parameters.AddWithValue("@SQstrTerm", strTermDD)
                End If

                ' strCurrency is selected without aggregation, so it joins the GROUP BY list here.
                ' The document-ID CASE must match the SELECT text exactly.
                If blnNetValueDD = True Then
                    strSQL &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                            " tblCustomers.strTerm," & _
                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                            " ELSE ISNULL(MASTERTABLE.strInvDocID, '') END," & _
                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, tblCustomers.strCurrency," & _
                            " MASTERTABLE.dteJournalDate, strInvDepNumber "

                    ' The second SELECT keeps the foreign column layout, including the currency
                    ' code and name, so the reader indexes used below hold for rows from both
                    ' halves.
                    strSQL &= " UNION ALL "

                    'This Part Answers Requirement No. (ii) eventhough this query was not tested and there is no data withno Invoice ID. 

                    strSQL &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                                            " tblCustomers.strTerm," & _
                                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                                            " ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END," & _
                                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                                            " 1 AS intTransType," & _
                                            " tblCustTransDT.lngCustTrID, SUM(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END) AS decAmount," & _
                                            " tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency), MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate," & _
                                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                                            " FROM tblCustTrans AS MASTERTABLE" & _
                                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                            " WHERE"

                    ' This half is again limited to order-only transactions with payment-linked
                    ' lines, so its rows do not overlap the first half.
                    strSQL &= " ("

                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"

                    ' The conditions after this line are identical to the net-mode second half of
                    ' the home branch. Only the amount expression above differs.
                    strSQL &= ") AND"

                    'if blnNetValueDD = false will only take the normal Inv, DN and CN from the Tables. Means original value.
                    'if blnNetValueDD=true  includes Allocs of these normal Inv, DN and CN, already knocking off.

                    strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                     " AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL)" & _
                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                       " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID" & _
                        " IN (" & _
                         "SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" & _
                          " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                           " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                           " GROUP BY tblCustTransDT.lngCustTrID" & _
                           " HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0" & _
                           ") AND CT.dteJournalDate <= @SQPaidIn))"    'DAL REPLACEMENT

                    ' This reuses the parameter added at 545.
                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If

                    'GROUP BY Counter Point
                    strSQL &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                            " tblCustomers.strTerm," & _
                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                            " ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END," & _
                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, tblCustomers.strCurrency," & _
                            " MASTERTABLE.dteJournalDate, strInvDepNumber "
                Else 'blnNetValueDD = False

                    ' The gross foreign second half returns ungrouped lines, with the document
                    ' column falling back to the order document ID or the payment source.
                    strSQL &= " UNION ALL "

                    'This Part Answers Requirement No. (ii) eventhough this query was not tested and there is no data withno Invoice ID. 

                    strSQL &= "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc," & _
                                            " tblCustomers.strTerm," & _
                                            " CASE WHEN MASTERTABLE.intTransType = @SQintTransType" & _
                                            " THEN ISNULL(MASTERTABLE.strJEDocID, '')" & _
                                            " ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN ISNULL(MASTERTABLE.strOrdDocID, '')" & _
                                            " ELSE ISNULL(tblCustPay.strSource, '') END END," & _
                                            " MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType," & _
                                            " tblCustTransDT.intTransType," & _
                                            " tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END," & _
                                            " tblCustomers.strCurrency, (SELECT strCurrName FROM tblCurrency WHERE strCurrency = tblCustomers.strCurrency),MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate," & _
                                            " '', CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0" & _
                                            " THEN (SELECT CT.strInvDepNumber FROM tblCustTrans CT" & _
                                            " WHERE CT.lngCustTrID = tblCustTransDT.lngCustTrID)" & _
                                            " ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber" & _
                                            " FROM tblCustTrans AS MASTERTABLE" & _
                                            " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName))" & _
                                            " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                            " WHERE"

                    ' Same customer restriction as the first half, bound through the shared
                    ' @SQCustomer parameter.
                    strSQL &= " ("

                    strSQL &= " LTRIM(RTRIM(MASTERTABLE.strCustName)) = @SQCustomer"

                    ' The order-only, payment-linked line filter that follows matches the other
                    ' second halves, so all four query variants split transactions between their
                    ' halves in the same way.
                    strSQL &= ") AND"

                    'if blnNetValueDD = false will only take the normal Inv, DN and CN from the Tables. Means original value.
                    'if blnNetValueDD=true  includes Allocs of these normal Inv, DN and CN, already knocking off.

                    strSQL &= " (tblCustTransDT.bitReversed = 0)" & _
                     " AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL)" & _
                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                       " AND (tblCustTransDT.lngID NOT IN (SELECT CT.lngID FROM tblCustTransDT CT WHERE CT.lngCustTrID" & _
                        " IN (" & _
                         "SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" & _
                          " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                           " WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                           " GROUP BY tblCustTransDT.lngCustTrID" & _
                           " HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0" & _
                           ") AND CT.dteJournalDate <= @SQPaidIn))"     'DAL REPLACEMENT

                    ' This relies on the parameter added at 545.
                    If strTermDD <> "All" Then
                        strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                    End If
                End If 'End blnNetValueDD

                ' Parameters are bound by name, so adding them after the text is set is enough.
                ' @SQPaidIn takes the foreign branch's own paid-in date.
                cmdDetails.CommandText = strSQL
                cmdDetails.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
                cmdDetails.Parameters.AddWithValue("@SQPaidIn", dtPaidInFDD)
                cmdDetails.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.Jrn)

                ' Reader columns here follow the foreign SELECT order: 9 and 10 are the currency
                ' code and name, 11 and 12 the journal dates, 13 the empty literal and 14 the bill
                ' number.
                Using myReader As SqlDataReader = cmdDetails.ExecuteReader
                    While myReader.Read
                        Dim row As DataRow = dsMaster.tblCustomerAged.Rows.Add()
                        'Single day invoice row to hold outstanding amount for the day
                        row(0) = CapitaliseString(CStr(myReader.Item(2))) 'Terms
                        row(1) = CStr(myReader.Item(0)) 'CUstomer Name
                        row(2) = CStr(myReader.Item(3)) 'Invoice no

                        Dim dtInvoice, dtMainAsAt As Date

                        If blnShowDocDD Then
                            ' Document-date ageing reads the master journal date from column 11
                            ' here, not 9, because of the two currency columns.
                            dtInvoice = CDate(myReader.Item(11))
                            ' The reference date moves back by the first period, exactly as in the
                            ' home branch.
                            dtMainAsAt = DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD)

                            row(3) = CDate(myReader.Item(12)) 'Pay Date - for showing purposes only 
                        Else
                            dtInvoice = CDate(myReader.Item(4)) 'Due Date
                            dtMainAsAt = dtAsAtDD

                            row(3) = dtInvoice
                        End If

                        row(4) = CInt(myReader.Item(5)) 'Type of Trans - Invoice
                        row(5) = CInt(myReader.Item(6)) 'InvCrd or PayAdv
                        row(6) = CLng(myReader.Item(7)) 'ID Number
                        row(7) = CDec(myReader.Item(8)) 'Amount
                        ' Code and name are joined with a space, so code "EUR" and name "Euro"
                        ' give "EUR Euro". A customer currency missing from tblCurrency makes the
                        ' subquery NULL, and CStr on DBNull then throws into Catch.
                        row(13) = CStr(myReader.Item(9)) & " " & CStr(myReader.Item(10)) 'Currency
                        ' Description is at column 14 here, one place later than in the home
                        ' table, because column 13 now holds the currency.
                        row(14) = CStr(myReader.Item(1)) 'Description
                        row(15) = CStr(myReader.Item(13))
                        ' The bill number comes from reader column 14. A NULL from its subquery
                        ' throws on conversion, as in the home branch.
                        row(16) = CStr(myReader.Item(14)) 'Bill Number

                        ' Month ageing works as in the home branch: calendar month boundaries
                        ' between the as-at date and dtInvoice choose the bucket.
                        If blnCalcAgeDD Then
                            Dim diff As Integer = CInt(DateDiff(DateInterval.Month, dtAsAtDD, dtInvoice))

                            If diff >= 0 Then
                                row(8) = CDec(myReader.Item(8)) 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            ElseIf diff = -1 Then
                                row(8) = 0D 'Current
                                row(9) = CDec(myReader.Item(8)) '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            ElseIf diff = -2 Then
                                row(8) = 0D 'Current
                                row(9) = 0D '30 Days
                                row(10) = CDec(myReader.Item(8)) '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            ElseIf diff = -3 Then
                                row(8) = 0D 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = CDec(myReader.Item(8)) '90 Days
                                row(12) = 0D '90+ Days
                            Else
                                row(8) = 0D 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = CDec(myReader.Item(8)) '90+ Days
                            End If
                        Else
                            ' Strictly later than the reference is Current, and an equal date
                            ' falls through with diffDays 0.
                            If dtInvoice > dtMainAsAt Then
                                row(8) = CDec(myReader.Item(8)) 'Current
                                row(9) = 0D '30 Days
                                row(10) = 0D '60 Days
                                row(11) = 0D '90 Days
                                row(12) = 0D '90+ Days
                            Else
                                Dim diffDays As Long = DateDiff(DateInterval.Day, dtInvoice, dtMainAsAt)

                                ' This branch uses <=. With periods 30, 60 and 90, ages 0 to 30 go
                                ' to column 9, 31 to 60 to column 10, 61 to 90 to column 11, and
                                ' 91 or more to column 12. A 30-day age lands in column 9 here but
                                ' in column 10 in the home branch.
                                If diffDays <= intPeriod1DD Then
                                    row(8) = 0D 'Current
                                    row(9) = CDec(myReader.Item(8)) '30 Days
                                    row(10) = 0D '60 Days
                                    row(11) = 0D '90 Days
                                    row(12) = 0D '90+ Days
                                ElseIf diffDays <= intPeriod2DD Then
                                    row(8) = 0D 'Current
                                    row(9) = 0D '30 Days
                                    row(10) = CDec(myReader.Item(8)) '60 Days
                                    row(11) = 0D '90 Days
                                    row(12) = 0D '90+ Days
                                ElseIf diffDays <= intPeriod3DD Then
                                    row(8) = 0D 'Current
                                    row(9) = 0D '30 Days
                                    row(10) = 0D '60 Days
                                    row(11) = CDec(myReader.Item(8)) '90 Days
                                    row(12) = 0D '90+ Days
                                Else
                                    row(8) = 0D 'Current
                                    row(9) = 0D '30 Days
                                    row(10) = 0D '60 Days
                                    row(11) = 0D '90 Days
                                    row(12) = CDec(myReader.Item(8)) '90+ Days
                                End If
                            End If
                        End If
                    End While

                    ' The empty-result check after the loop throws NoDataFoundException into the
                    ' same Catch path as in the home branch.
                    myReader.Close()
                End Using

                'If No Data in the below table , throw error and return to parameters form
                If dsMaster.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


                'Sort the Records as per the needs *********************************************

                Dim strFilter As String = String.Empty

                ' Currency is the first sort key, so rows are grouped by the combined
                ' code-and-name string from 699 before terms and names.
                If blnNetValueDD = True Then
                    If blnSortNumberDD Then
                        strFilter &= "Currency ASC, Terms ASC, Name ASC, TransID ASC"
                    Else
                        strFilter &= "Currency ASC, Terms ASC, Description ASC, Name ASC, TransID ASC"
                    End If
                Else
                    If blnSortNumberDD Then
                        strFilter &= "Currency ASC, Terms ASC, Name ASC, TransID ASC, TransType ASC"
                    Else
                        strFilter &= "Currency ASC, Terms ASC, Description ASC, Name ASC, TransID ASC, TransType ASC"
                    End If

                End If

                ' The column names in this sort string must exist in dsCustAgedRGF's table, or the
                ' assignment throws.
                dsMaster.Tables(0).DefaultView.Sort = strFilter

                ''Take the Sorted Dataset into a new Dataset
                Dim dsSortedSet As New dsCustAgedRGF

                ' The copy covers columns 0 to 16, one more than the home copy, and keeps the
                ' sorted order for the report.
                For Each row As DataRow In dsMaster.Tables(0).DefaultView.ToTable.Rows
                    Dim rowNew As DataRow = dsSortedSet.tblCustomerAged.Rows.Add()
                    rowNew(0) = row(0)
                    rowNew(1) = row(1)
                    rowNew(2) = row(2)
                    rowNew(3) = row(3)
                    rowNew(4) = row(4)
                    rowNew(5) = row(5)
                    rowNew(6) = row(6)
                    rowNew(7) = row(7)
                    rowNew(8) = row(8)
                    rowNew(9) = row(9)
                    rowNew(10) = row(10)
                    rowNew(11) = row(11)
                    rowNew(12) = row(12)
                    rowNew(13) = row(13)
                    rowNew(14) = row(14)
                    rowNew(15) = row(15)
                    rowNew(16) = row(16)
                Next

                ' dsMaster now holds the sorted foreign rows passed to export and to the report.
                dsMaster = dsSortedSet


                'Load the Master Report
                Call LoadReportToExport(dsMaster)

                ' The same flag as at 468 selects the foreign report object. It receives the same
                ' set of values as in the home branch.
                If blnSortNumberDD Then
                    aReportDTGF.DsCustAgedRGF1.Merge(dsMaster)
                    aReportDTGF.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGF.AsAt.Value = dtAsAtDD
                    aReportDTGF.Period2.Value = Period2
                    aReportDTGF.Period3.Value = Period3
                    aReportDTGF.Period4.Value = Period4
                    aReportDTGF.Period5.Value = Period5
                    aReportDTGF.DueDate.Value = blnShowDueDD
                    aReportDTGF.Subtotal.Value = blnAllocationDD
                    aReportDTGF.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGF.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

                    Viewer1.LoadDocument(aReportDTGF)
                Else
                    aReportDTGFByName.DsCustAgedRGF1.Merge(dsMaster)
                    aReportDTGFByName.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGFByName.AsAt.Value = dtAsAtDD
                    aReportDTGFByName.Period2.Value = Period2
                    aReportDTGFByName.Period3.Value = Period3
                    aReportDTGFByName.Period4.Value = Period4
                    aReportDTGFByName.Period5.Value = Period5
                    aReportDTGFByName.DueDate.Value = blnShowDueDD
                    aReportDTGFByName.Subtotal.Value = blnAllocationDD
                    aReportDTGFByName.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGFByName.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

                    ' The by-name foreign report is shown only when blnSortNumberDD is False,
                    ' which matches the object created at 471.
                    Viewer1.LoadDocument(aReportDTGFByName)
                End If
            End If

        Catch ex As Exception
            ' Every exception in the method, including SQL errors, conversion failures and
            ' NoDataFoundException, is shown through the shared error dialog with this form as
            ' owner.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' PerformClick runs btnRedo's Click handler as if the user had clicked the button.
            btnRedo.PerformClick()
        Finally
            Try
                ' State 0 is ConnectionState.Closed, so any other state is closed. The empty Catch
                ' keeps a failure while closing from replacing the error already reported.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
