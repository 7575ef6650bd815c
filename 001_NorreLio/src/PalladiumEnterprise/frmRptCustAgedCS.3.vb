' Builds an aged customer-balance report from OptionsForm's settings, running two queries in turn
' on the shared connection cn. The first query totals three UNION ALL sources per customer and
' keeps the names that pass the balance limit. The sources are transactions with no order or an
' invoiced one, transactions on uninvoiced orders, and open orders. Those names travel as one
' comma-joined @SQCriteria value into a second, 25-column UNION query that uses the same date,
' reversal and settlement rules. Each detail row becomes a dsCustAgedCS row with its amount placed
' in one of five ageing columns, and the dataset is exported and loaded into a new arCustAgedCS
' shown in Viewer1.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds two queries from the options form. The first picks the qualifying customers; the
    ''' second fetches their transactions or transaction lines. Each amount is spread into one
    ''' ageing column, the rows are handed to the export, and the report is loaded into the viewer.
    ''' Every failure is caught inside this method.
    ''' </summary>
    Public Sub RefreshForm(ByVal blnAllowReceiptsToSalesOrders As Boolean)
        ' Every filter, date and period below is read from OptionsForm. Without it, the redo
        ' action runs in its place and nothing else here executes.
        If OptionsForm Is Nothing Then
            ' PerformClick raises the redo button's Click event from code, so its handler runs
            ' before the Exit Sub below. The Catch at the end makes the same call, which gives the
            ' missing-options exit and every failure one shared follow-up.
            btnRedo.PerformClick()
            ' This exit comes before the Try, so neither the error dialog nor the Finally block
            ' runs. cn is left in whatever state it had on entry, and no dataset or report object
            ' is created.
            Exit Sub
        End If

        ' Read once here so that the column headings and the ageing of every row use the same
        ' limits. They are whole days, and the Select Case further down relies on their ascending
        ' order.
        Dim sngOption As Integer = CInt(OptionsForm.nudPeriod1.Value)
        ' CInt rounds the control's Decimal value with halves going to the even number, so 60.5
        ' would become 60. Whole-number settings pass through unchanged, which is what the band
        ' tests below expect.
        Dim sngOption2 As Integer = CInt(OptionsForm.nudPeriod2.Value)
        ' Upper limit of the third overdue band. Any row overdue by more days than this value
        ' reaches Case Else and is placed in column 12 under the open-ended heading.
        Dim sngOption3 As Integer = CInt(OptionsForm.nudPeriod3.Value)

        ' Headings for the four overdue columns, matched to row columns 9 to 12. The current
        ' column (8) gets no heading from this method.
        Dim strPeriod2 As String = ""
        ' The four headings start empty and are each assigned in both arms of the chkUseCalAge
        ' test below, so all four hold text before any report field receives them.
        Dim strPeriod3 As String = ""
        Dim strPeriod4 As String = ""
        Dim strPeriod5 As String = ""
        ' Every step that touches the database, the dataset or the report sits in this Try. SQL
        ' errors, conversion errors in the row loop and the deliberate empty-report exception
        ' therefore all end in the same Catch and the same Finally.
        Try
            ' The connection is opened only when it is not already open. Finally closes it in
            ' every case, including when it was open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The same checkbox chooses the bucket logic in the row loop. Month-name headings pair
            ' with month counting there, day-range headings with day counting. Changing one side
            ' without the other mislabels every column.
            If OptionsForm.chkUseCalAge.Checked Then
                ' Example: as at 15 March the headings are February, January, December and Older.
                ' DateAdd keeps the month correct at month ends: 31 March minus one month is the
                ' last day of February. "MMMM" gives the full month name in the current culture.
                strPeriod2 = Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM")
                ' Two months back. The row loop sends a month difference of -2 to column 10, which
                ' this heading labels; as at 15 March that is January.
                strPeriod3 = Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM")
                ' Three months back, paired with a month difference of -3 and column 11 in the row
                ' loop.
                strPeriod4 = Format(DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value), "MMMM")
                ' Fixed text for column 12, which receives every amount whose due date lies four
                ' or more month boundaries before the as-at month.
                strPeriod5 = "Older"
            Else
                ' With limits 30, 60 and 90 this gives "1 - 30 Over", "31 - 60 Over", "61 - 90
                ' Over" and "91+ Over". In VB, + binds tighter than &, so sngOption + 1 is added
                ' as a number before it is joined to the text. These ranges match the Select Case
                ' bands used when the rows are aged.
                strPeriod2 = "1 - " & sngOption & " Over"
                ' Labels column 10, the Case Is <= sngOption2 band. With limits 30 and 60, a due
                ' date 45 days before the as-at date lands here.
                strPeriod3 = sngOption + 1 & " - " & sngOption2 & " Over"
                ' Labels column 11, the Case Is <= sngOption3 band. With limits 60 and 90, a row
                ' 75 days overdue falls here.
                strPeriod4 = sngOption2 + 1 & " - " & sngOption3 & " Over"
                ' Open-ended heading for Case Else and column 12. With a third limit of 90, every
                ' row 91 or more days overdue is counted here.
                strPeriod5 = sngOption3 + 1 & "+ Over"
            End If
            ' First-pass command. Each placeholder the selection SQL writes gets its value added
            ' to this command by the branch that writes it, and all of them are in place before
            ' ExecuteReader runs further down.
            Dim oRptCommand As New SqlCommand

            ' Both commands use the same timeout setting. The first pass runs correlated
            ' subqueries for every candidate customer before any row reaches the report.
            oRptCommand.CommandTimeout = PL_ReportTimeout
            ' cn is a form-level connection opened just above. This command and oCommand both use
            ' it, and they run strictly one after the other, never with two readers open at once.
            oRptCommand.Connection = cn

            ' Filled in three stages. The derived-table opening comes next, then the UNION parts
            ' of whichever filter branch is chosen, then the closing ') Z' with its GROUP BY after
            ' the If chain.
            Dim strOpSearch As String = ""

            ' First pass: picks the customer names whose combined balance passes the chosen
            ' filter, the access rules and the balance limit. Every part inside Z returns
            ' (strCustName, decAmount). The outer GROUP BY folds them into one row per customer so
            ' HAVING can test the total. The names found here are the only customers the detail
            ' query may return.
            strOpSearch = "SELECT Z.strCustName " &
                        "FROM ( "

            ' Each filter mode builds the same three sources: transactions not on an uninvoiced
            ' order, transactions on orders with no invoice yet, and open orders with no
            ' transaction at all. Only the condition on the selected list items differs between
            ' the modes.
            If OptionsForm.optFilterByCustomer.Checked = True Then
                ' Net value sums each customer's amounts inside every part before the UNION.
                ' Otherwise single line amounts are returned, and only the outer GROUP BY adds
                ' them up.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Net first part for the customer filter. The text stops at WHERE. An optional
                    ' bracketed list or access clause ending in AND may follow; otherwise the
                    ' fixed conditions, which begin with a space, follow directly and still form
                    ' valid SQL.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"
                Else
                    ' Row-level variant: one row per transaction line. The outer GROUP BY on Z
                    ' produces the customer total.
                    strOpSearch &=
                    "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                         "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                         "LEFT JOIN tblCustPay " &
                         "ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                    "WHERE"
                End If

                ' With specific names chosen, the name list is the only extra filter. The category
                ' access clause is added only when all customers are taken and blnBPToolsMode is
                ' False.
                If OptionsForm.optAll.Checked = False Then
                    ' The With block lets the loop below reach the options form's list view as
                    ' .lvwNames, and it lets the parameter values come from the same items that
                    ' produce the SQL names.
                    With OptionsForm
                        ' The bracket keeps the ORed names together. Without it, 'name = A OR name
                        ' = B AND cond' would tie cond to B only, because SQL applies AND before
                        ' OR, and customer A would escape the date and settlement rules.
                        strOpSearch &= " ("
                        ' Parameter names carry the item's index in the whole list, not its
                        ' position in the selection. They stay unique when the selection has gaps:
                        ' items 0, 3 and 7 give @SQCustomer0, @SQCustomer3 and @SQCustomer7.
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            ' For the item at index 3 this appends ' MASTERTABLE.strCustName =
                            ' @SQCustomer3 OR '. The item's text reaches the server only as a
                            ' parameter value and is never written into the SQL itself.
                            strOpSearch &= " MASTERTABLE.strCustName = @SQCustomer" & lviwItem.Index & " OR "
                            ' Values are bound only in this first loop. The later UNION parts
                            ' write the same names into the SQL without binding them again,
                            ' because the whole UNION runs as one statement with one parameter
                            ' set. Their loops must therefore keep exactly this index-based
                            ' naming.
                            oRptCommand.Parameters.AddWithValue("@SQCustomer" & lviwItem.Index, lviwItem.Text)
                        Next
                        ' Len - 4 removes the trailing " OR " (four characters) left by the last
                        ' item, before the bracket is closed. This needs at least one selected
                        ' item. With none, the four characters removed would come from the text
                        ' before the open bracket.
                        strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                        ' With items 0 and 3 selected, the clause now reads ' (
                        ' MASTERTABLE.strCustName = @SQCustomer0 OR  MASTERTABLE.strCustName =
                        ' @SQCustomer3) AND'. It is ready for the fixed conditions that follow,
                        ' which start with a space.
                        strOpSearch &= ") AND"
                    End With

                ElseIf MainForm.blnBPToolsMode = False Then
                    ' Category access: a customer's category passes when tblCustomerCatSec has no
                    ' rows for it, which makes it visible to every user. It also passes when the
                    ' category has rows and one of them names the current user. The LEFT JOIN
                    ' keeps categories with no access rows so that the first test can see them.
                    ' The clause ends in AND, like every optional clause, and is closed by the
                    ' fixed conditions that follow.
                    strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' Bound once for this command. Each later part adds the identical clause under
                    ' the same condition and reuses @SQUserName without binding it again.
                    oRptCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' Keeps lines that are not reversed and are dated on or before the as-at date. The
                ' line must also belong to a transaction with no order, or to one whose order
                ' already has an invoice. The NOT IN subquery drops a whole transaction when its
                ' unreversed lines up to @SQPaidIn sum to zero in both decAmount and decAmountF.
                ' Both sums must be zero. Example: an invoice of 500 and a receipt of -500 dated
                ' 10 April. As at 31 March the sum is 500, so the transaction is kept. As at 30
                ' April the sum is 0, so it is dropped.
                strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                    "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                    "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                    "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                        "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                        "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                        "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                        "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' In net mode each part is grouped by customer before the UNION. The outer query
                ' then sums the per-part totals.
                If OptionsForm.optNetValue.Checked = True Then
                    ' strCustName is the only column outside SUM in this part's SELECT, so
                    ' grouping by it alone satisfies SQL Server and yields one subtotal per
                    ' customer for this part.
                    strOpSearch &=
                        " GROUP BY MASTERTABLE.strCustName "
                    ' ALL matters here. Plain UNION would merge identical rows: a customer with
                    ' 200 from this part and 200 from the next would keep a single ('X', 200) row,
                    ' and the outer SUM would give 200 instead of 400.
                    strOpSearch &=
                         " UNION ALL "
                    ' Second net part, with the same tables and joins as the first. Only its
                    ' document conditions differ, and that difference keeps a transaction from
                    ' being counted in both parts.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    ' The name loop repeats here without AddWithValue. The names were bound in the
                    ' first part's loop and the conditions must generate the same parameter names.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " MASTERTABLE.strCustName = @SQCustomer" & lviwItem.Index & " OR "
                            Next
                            ' Trims the trailing ' OR ' left by this loop, exactly as in the first
                            ' part. The open bracket added before the loop and the ') AND' after
                            ' it must stay paired with this cut.
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the second part, reusing the @SQUserName bound with
                        ' the first part's copy under the same condition. The subquery reads from
                        ' tblCustomerCat, so a customer whose category has no row there never
                        ' passes.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Second part: lines on transactions that carry an order but no invoice yet.
                    ' Its document test is the exact complement of the first part's test
                    ' (strOrdDocID IS NULL OR both IDs present). So a transaction falls into one
                    ' part or the other, never both. It uses the same reversal, date and
                    ' settlement rules as the first part.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                    "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Closes the second part with its own grouping before the open-order part.
                    ' That part sums nothing and so carries no GROUP BY of its own.
                    strOpSearch &= " GROUP BY MASTERTABLE.strCustName "

                    ' ALL again, so an open-order row that happens to match a grouped row in both
                    ' name and amount is still added to the customer's total.
                    strOpSearch &=
                    " UNION ALL "

                    ' Open orders contribute their document total. There are no detail lines to
                    ' sum, so this part has no GROUP BY and the outer query adds it to the
                    ' customer's balance.
                    strOpSearch &=
                    " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                    "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "WHERE "

                    ' Open-order name test. MASTERTABLE now stands for tblOrderDoc, and its
                    ' strCustName is compared with the same @SQCustomer values that were bound
                    ' during the first part's loop.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " MASTERTABLE.strCustName = @SQCustomer" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' strCustCategory carries no table prefix here. SQL Server resolves it
                        ' against every table in the FROM clause and rejects the statement if more
                        ' than one of them has a column of that name.
                        strOpSearch &=
                            " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Third part: order documents with no transaction at all, counted at decTotal.
                    ' The subquery filters out NULL strOrdDocID values because NOT IN against a
                    ' list that holds a NULL matches no row, which would drop every open order.
                    ' Orders that already appear in tblCustTrans are covered by the first two
                    ' parts, so each amount is counted in exactly one part.
                    strOpSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                      "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID " &
                      "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) " &
                      "AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                Else
                    ' Row-level mode: the first part was already appended before the shared
                    ' conditions, so this branch starts directly with the UNION of the remaining
                    ' two parts.
                    strOpSearch &= " UNION ALL "
                    ' Row-level second part. It returns single line amounts without SUM, so no
                    ' GROUP BY follows it, and the outer GROUP BY on Z does all the totalling.
                    strOpSearch &=
                    "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                         "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " MASTERTABLE.strCustName = @SQCustomer" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Same access rule. A customer whose strCustCategory is NULL never
                        ' satisfies IN, so such customers drop out of every part where this clause
                        ' is written.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If
                    ' Same rules as the net-mode second part, but without grouping: lines on
                    ' transactions with an order and no invoice, unreversed, dated by the as-at
                    ' date and not yet settled by it.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' Line amounts and order totals stay as separate rows in Z until the outer
                    ' GROUP BY adds them per customer.
                    strOpSearch &=
                        " UNION ALL "

                    ' Open orders with no transaction, counted at decTotal. Their rows sit
                    ' alongside the single lines above and are summed with them by the outer GROUP
                    ' BY.
                    strOpSearch &=
                        " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                         "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                              "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                         "WHERE"

                    ' Open-order name test for the row-level variant, written with the same
                    ' index-based @SQCustomer names as the first loop.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " MASTERTABLE.strCustName = @SQCustomer" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' The LEFT JOIN inside the subquery can list one category several times,
                        ' once per matching access row. IN only tests membership, though, so no
                        ' outer row is repeated and no amount is counted twice.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open orders: only tblOrderDoc rows with intDocType 1 and bitCleared 0 that
                    ' no tblCustTrans row references, dated on or before the as-at date. The tab
                    ' characters inside the text count as SQL whitespace.
                    strOpSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                          "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID " &
                          "FROM tblCustTrans " &
                          "WHERE strOrdDocID IS NOT NULL)	" &
                          "AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                End If
            ElseIf OptionsForm.optFilterByCategory.Checked = True Then
                ' Category filter: the same three parts as the customer filter, but the selected
                ' list items are category names compared with tblCustomers.strCustCategory.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Category filter, net first part. It is the same query as for the customer
                    ' filter, because the category test below reads tblCustomers, which this join
                    ' already supplies.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"
                Else
                    ' Row-level first part for the category filter, returning one row per
                    ' transaction line. The outer GROUP BY on Z adds these lines up.
                    strOpSearch &=
                                        "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                                   "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                                         "LEFT JOIN tblCustPay " &
                        "ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                   "WHERE"
                End If

                ' Selected categories take the place of the access clause. The access clause
                ' applies only when all categories are taken and blnBPToolsMode is False.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        strOpSearch &= " ("
                        ' Selecting categories at indexes 1 and 4 produces @SQCat1 and @SQCat4.
                        ' Each is compared with the customer's own strCustCategory, so a customer
                        ' counts when its category matches any selected item.
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            strOpSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            ' Bound only in this first loop. The later parts reuse the @SQCat
                            ' names, which depend on the item indexes staying the same between the
                            ' loops.
                            oRptCommand.Parameters.AddWithValue("@SQCat" & lviwItem.Index, lviwItem.Text)
                        Next
                        strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                        strOpSearch &= ") AND"
                    End With
                ElseIf MainForm.blnBPToolsMode = False Then
                    ' Applies when all categories are taken. A category with no access rows passes
                    ' for everyone. One with rows for users U1 and U2 passes only when the current
                    ' user is U1 or U2, and hides its customers from everybody else.
                    strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' Bound once. The later parts of this branch add the same clause under the
                    ' same condition and reuse this parameter.
                    oRptCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' The same conditions as in the customer filter: unreversed lines up to the as-at
                ' date, not on an uninvoiced order, and not part of a transaction settled by
                ' @SQPaidIn.
                strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                    "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                     "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                            "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                                "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                                "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' In net mode the first part is closed with its own GROUP BY before the second
                ' part is appended. In row-level mode it stays open and the branch below adds the
                ' UNION.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Groups the first category part by customer before the UNION, so each part
                    ' contributes at most one subtotal per customer to Z.
                    strOpSearch &=
                    " GROUP BY MASTERTABLE.strCustName "

                    ' ALL keeps duplicate (name, amount) rows, so the outer SUM sees the subtotal
                    ' of every part even when two parts give the same figure.
                    strOpSearch &=
                    " UNION ALL "

                    ' Second category part in net mode: transactions whose order has no invoice
                    ' yet, summed per customer.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    ' Category list for the second part, written with the @SQCat names whose
                    ' values were bound in the first loop.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the second category part. @SQUserName was bound with
                        ' the first part's copy of this clause, which is written under the same
                        ' condition.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' A transaction of 300 carrying an order ID but no invoice ID, dated before
                    ' the as-at date, is counted here. Once a line of -300 in the same
                    ' transaction, dated by @SQPaidIn, nets it to zero in both amount columns, the
                    ' whole transaction is excluded.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    strOpSearch &=
                    " GROUP BY MASTERTABLE.strCustName "

                    strOpSearch &=
                    " UNION ALL "

                    ' Open orders are matched on the customer's category through the join to
                    ' tblCustomers; the order document itself carries no category here.
                    strOpSearch &=
                    " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                    "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                    "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "WHERE "

                    ' Same index-based names as the first loop, so the @SQCat values bound there
                    ' apply to this part too.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Sits between WHERE and the open-order conditions. Like every optional
                        ' clause it ends in AND, which those conditions complete.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' The fragments are joined without added spaces, so each one must begin or end
                    ' with whitespace. A tab counts, as before FROM here. Dropping it would fuse
                    ' two keywords into one token.
                    strOpSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                            "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID" &
                            "	FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "
                Else

                    ' Row-level branch: the UNION is added here because the first part was built
                    ' by the shared code above.
                    strOpSearch &= " UNION ALL "

                    ' Row-level second category part: plain line amounts for transactions on
                    ' uninvoiced orders, left ungrouped for the outer query.
                    strOpSearch &=
                    "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                         "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Written only when all categories are taken and blnBPToolsMode is False.
                        ' That is the same pairing under which @SQUserName was bound, so the
                        ' placeholder never appears without a value.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Conditions for the second row-level part: order ID present, invoice ID
                    ' absent, line not reversed, dated by @SQAsAt, and the transaction not netted
                    ' to zero by @SQPaidIn.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' ALL again, so an order total is never merged with a line row of the same
                    ' customer and amount.
                    strOpSearch &=
                    " UNION ALL "

                    ' Open-order category part. WHERE is followed by the category list or the
                    ' access clause, or directly by the open-order conditions when neither is
                    ' written.
                    strOpSearch &=
                    " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                    "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                    "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "WHERE "

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Same access rule for open orders. The current user sees only orders of
                        ' customers whose category passes the rule for that user.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' A tblOrderDoc row dated after the as-at date is left out even if it is still
                    ' open. A report run for an earlier date therefore shows only orders dated by
                    ' then.
                    strOpSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID " &
                        "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)	AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "
                End If

            ElseIf OptionsForm.optFilterBySalesPersons.Checked = True Then
                ' Salesperson filter: the salesperson comes from tblCustomerSales, joined through
                ' the customer, not from the document.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Salesperson filter, net first part. The LEFT JOIN to tblCustomerSales keeps
                    ' customers with no salesperson row. Their strSalesName is then NULL and
                    ' compares as '<<No Sales Person>>'.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                             "LEFT JOIN tblInvoiceDoc " &
                             "ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID " &
                             "LEFT JOIN tblCustomerSales " &
                             "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                        "WHERE"
                Else
                    ' Row-level first part for the salesperson filter, with the same joins as the
                    ' net version plus tblCustPay.
                    strOpSearch &=
                                        "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                                   "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                                        "LEFT JOIN tblInvoiceDoc " &
                                        "ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID " &
                                        "LEFT JOIN tblCustomerSales " &
                                        "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                        "LEFT JOIN tblCustPay " &
                        "ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                   "WHERE"
                End If

                ' Selected salespeople take the place of the access clause. The access clause
                ' applies only when all are taken and blnBPToolsMode is False.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        strOpSearch &= " ("
                        ' Each selected salesperson at index N adds one ISNULL comparison against
                        ' @SQSalesPersonN. Picking two salespeople therefore keeps customers
                        ' linked to either one.
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            ' Customers with no tblCustomerSales row compare as '<<No Sales
                            ' Person>>', so a list item with exactly that text selects them. The
                            ' same literal appears in every part and in the detail query's output
                            ' column, and all of them must stay identical.
                            strOpSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            ' Bound only here. The later parts in this branch repeat the
                            ' @SQSalesPerson names without binding them.
                            oRptCommand.Parameters.AddWithValue("@SQSalesPerson" & lviwItem.Index, lviwItem.Text)
                        Next
                        strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                        strOpSearch &= ") AND"
                    End With

                ElseIf MainForm.blnBPToolsMode = False Then
                    ' Access clause when all salespeople are taken. It filters on the customer's
                    ' category, not on the salesperson, so the category rules still decide
                    ' visibility here.
                    strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' Bound once for this command. The later salesperson parts reuse @SQUserName
                    ' under the same condition.
                    oRptCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' Same transaction rules as the other filters: unreversed lines dated by the as-at
                ' date, outside uninvoiced orders, and not yet settled.
                strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                    "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                    "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                            "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                                "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                                "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' Net mode: groups the invoiced part by customer before the order-only part is
                ' appended.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Groups the first salesperson part by customer. The joined salesperson
                    ' columns appear only in WHERE, not in the SELECT, so they need no grouping.
                    strOpSearch &= " GROUP BY MASTERTABLE.strCustName "

                    strOpSearch &= " UNION ALL "

                    ' Second salesperson net part. tblOrderDoc is LEFT JOINed on the transaction's
                    ' order ID, so a transaction keeps its lines even when no matching order row
                    ' exists.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                             "LEFT JOIN tblOrderDoc " &
                             "ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID " &
                             "LEFT JOIN tblCustomerSales " &
                             "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                        "WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the second salesperson part. @SQUserName comes from
                        ' the first part's binding in this branch.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Second-part conditions, identical to those of the other filters. Only the
                    ' salesperson list in front of them differs.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Grouping for the second salesperson part, before the open-order part that
                    ' needs none.
                    strOpSearch &= " GROUP BY MASTERTABLE.strCustName "

                    strOpSearch &= " UNION ALL "

                    ' Open orders joined to tblCustomerSales through the customer, so the same
                    ' salesperson test applies to them.
                    strOpSearch &= " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                    "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                              "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                              "LEFT JOIN tblCustomerSales " &
                              "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                    "WHERE "

                    ' Same salesperson condition and parameter names as in the first part.
                    If OptionsForm.optAll.Checked = False Then
                        ' Open-order salesperson test. The ISNULL default lets a selected '<<No
                        ' Sales Person>>' item pick up the orders of customers without a
                        ' salesperson row.
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for open orders under the salesperson filter, written with
                        ' the same condition as its binding.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open-order conditions. A tab follows 'SELECT strOrdDocID' in the string,
                    ' which keeps that word apart from the FROM on the next fragment.
                    strOpSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                          "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                          "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                Else
                    ' Row-level salesperson branch: the remaining two parts are appended to the
                    ' first one built above.
                    strOpSearch &= " UNION ALL "

                    ' Row-level second salesperson part: line amounts on transactions that have an
                    ' order and no invoice.
                    strOpSearch &=
                    "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                         "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                         "LEFT JOIN tblOrderDoc " &
                         "ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID " &
                         "LEFT JOIN tblCustomerSales " &
                         "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                    "WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' With blnBPToolsMode True, no access clause is written in any part of
                        ' either query, so customers of every category are included.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' The same reversal, date and settlement test as in the net version, without
                    ' grouping, so each line stays its own row in Z.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                          "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                               "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                               "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                               "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                               "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    strOpSearch &=
                        " UNION ALL "

                    ' Open-order part for the row-level salesperson filter. It is joined to
                    ' tblCustomerSales through the customer so the salesperson list can apply to
                    ' it.
                    strOpSearch &=
                        " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                         "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                             "LEFT JOIN tblCustomerSales " &
                             "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                         "WHERE  "

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With

                    ElseIf MainForm.blnBPToolsMode = False Then
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' These are the same open-order conditions as in the other seven first-pass
                    ' open-order parts, so every filter counts the same set of orders.
                    strOpSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                        "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                End If

            ElseIf OptionsForm.optFilterByDept.Checked = True Then
                ' Department filter: the same three parts, with the selected items compared to the
                ' customer's intDept.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Department filter, net first part. The department test reads
                    ' tblCustomers.intDept, which this join supplies.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"
                Else
                    ' Row-level first part for the department filter, one row per line.
                    strOpSearch &=
                                        "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                                   "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                                         "LEFT JOIN tblCustPay " &
                        "ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                   "WHERE"
                End If

                ' Department numbers chosen in the list become OR-ed conditions on
                ' ISNULL(tblCustomers.intDept, 0).
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        strOpSearch &= " ("
                        ' An item at index 2 with text '12' produces '
                        ' ISNULL(tblCustomers.intDept,0) = @SQDept2 OR ' bound to '12'. Selecting
                        ' an item with text '0' picks customers with no department.
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            ' Customers with no department compare as 0. The list item text is
                            ' bound as a string and compared with an integer expression, so SQL
                            ' Server converts it to a number. The item text must therefore be a
                            ' plain department number.
                            strOpSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            ' Bound only here; every later part of the department branch repeats
                            ' the @SQDept names.
                            oRptCommand.Parameters.AddWithValue("@SQDept" & lviwItem.Index, lviwItem.Text)
                        Next
                        strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                        strOpSearch &= ") AND"
                    End With
                ElseIf MainForm.blnBPToolsMode = False Then
                    ' Access clause when all departments are taken and blnBPToolsMode is False.
                    strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' Added after the clause text. The position does not matter, because the whole
                    ' command text and all its parameters are sent together when ExecuteReader
                    ' runs.
                    oRptCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' Same transaction rules as the other filters.
                strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                    "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                    "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                            "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                                "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                                "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' Net mode: the first part is grouped by customer before the UNION.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Groups the first department part by customer before the UNION.
                    strOpSearch &=
                      " GROUP BY MASTERTABLE.strCustName "

                    strOpSearch &=
                        " UNION ALL "

                    ' Second department part in net mode: transactions on orders not yet invoiced.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, SUM(tblCustTransDT.decAmount) AS decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the second department part, reusing @SQUserName.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Second-part conditions for the department filter, word for word those of the
                    ' other filters.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    strOpSearch &=
                      " GROUP BY MASTERTABLE.strCustName "

                    strOpSearch &=
                      " UNION ALL "

                    ' Open orders are tested against the customer's department through
                    ' tblCustomers.
                    strOpSearch &=
                      " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                      "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                           "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                      "WHERE "

                    ' Open orders are tested against the customer's department with the same
                    ' @SQDept names as the transaction parts.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for department open orders.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open-order conditions for the department net branch.
                    strOpSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                        "FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                Else
                    ' Row-level department branch: the remaining two parts follow the first part
                    ' built above.
                    strOpSearch &= " UNION ALL "

                    ' Row-level second department part, returning single line amounts.
                    strOpSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustTransDT.decAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the row-level second department part.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Conditions for the row-level second department part.
                    strOpSearch &= " (tblCustTransDT.bitReversed = 0) AND " &
                        "(MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND " &
                        "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    strOpSearch &=
                        " UNION ALL "

                    ' Open-order part of the row-level department branch.
                    strOpSearch &=
                        " SELECT MASTERTABLE.strCustName, MASTERTABLE.decTotal AS decAmount " &
                        "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE "

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strOpSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strOpSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strOpSearch = Mid(strOpSearch, 1, Len(strOpSearch) - 4)
                            strOpSearch &= ") AND"
                        End With
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the last first-pass part.
                        strOpSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Conditions of the last part inside the derived table, which is closed right
                    ' after the If chain.
                    strOpSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                        "FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                End If

            End If

            ' Closes the derived table Z. Every part above must return exactly two columns,
            ' strCustName and decAmount, in that order, for the UNION to line up. The outer GROUP
            ' BY gives one row per customer no matter how many parts matched.
            strOpSearch &=
                ") Z " &
                "GROUP BY Z.strCustName "

            ' The balance limits test each customer's total across all three parts. That is why
            ' this pass groups by name instead of filtering single lines. Example with a limit of
            ' 1000: invoices of 1500 and a receipt of -700 total 800, so the customer is left out.
            ' Both comparisons are strict, so a total equal to the limit never passes.
            If OptionsForm.optBalanceGreater.Checked = True Then
                ' Greater-than keeps customers whose total is above the limit. A limit of 0 keeps
                ' only positive totals, and a total of exactly 0 is left out.
                strOpSearch &= " HAVING SUM(Z.decAmount) > @SQBalanceGreater "
                ' The NumericUpDown's Decimal value is bound as a decimal parameter and compared
                ' with SUM(Z.decAmount) on the server.
                oRptCommand.Parameters.AddWithValue("@SQBalanceGreater", OptionsForm.nudBalanceGreater.Value)
            ElseIf OptionsForm.optBalanceLesser.Checked = True Then
                ' Less-than keeps customers below the limit; a limit of 0 keeps only credit
                ' balances. With neither option checked, no HAVING is written and every customer
                ' with at least one row in Z is returned, whatever its total.
                strOpSearch &= " HAVING SUM(Z.decAmount) < @SQBalanceLesser "
                ' Bound only in this arm, matching the placeholder written just above it.
                oRptCommand.Parameters.AddWithValue("@SQBalanceLesser", OptionsForm.nudBalanceLesser.Value)
            End If

            ' From here on the selection text is fixed. The date and type values added below are
            ' the last parameters put in place before the reader runs.
            oRptCommand.CommandText = strOpSearch

            ' @SQAsAt bounds every line and document date in the first pass. The detail command
            ' binds the same value below, so both passes share one date cut-off.
            oRptCommand.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
            ' @SQPaidIn is the settlement cut-off used inside every NOT IN subquery. It is bound
            ' to the as-at date, so a transaction counts as settled only by lines dated on or
            ' before the report date. A receipt posted after that date leaves the invoice open on
            ' the report.
            oRptCommand.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)
            ' Added to the first command alongside the dates. AddWithValue infers the parameter's
            ' type from the enum's underlying type.
            oRptCommand.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.xInvoice)

            ' Holds the names of the qualifying customers, one per row of the first pass.
            Dim ListOfCustomers As New List(Of String)
            ' The reader runs the whole first-pass statement. A SQL error here reaches the Catch
            ' before any dataset or report object has been created.
            Using oRptDr As SqlDataReader = oRptCommand.ExecuteReader
                ' With no qualifying customer, the loop never runs and ListOfCustomers stays
                ' empty.
                While oRptDr.Read()
                    ' Ordinal 0 is the only column the first pass returns.
                    ListOfCustomers.Add(CStr(oRptDr(0)))
                End While
                ' The first reader must be fully read and closed before the detail command runs on
                ' the same connection. Without MARS, a SqlConnection allows only one open reader
                ' at a time.
                oRptDr.Close()
            End Using
            ' A new report and dataset are created on every refresh, so rows from an earlier run
            ' are never carried over.
            aReportDT = New arCustAgedCS
            ' Typed dataset. Its tblCustomerAgedCS table gets one row per row of the detail
            ' reader.
            Dim dsPrint As New dsCustAgedCS
            ' Detail command. It starts with no parameters; the filter values and @SQUserName are
            ' added while its text is built, and the four shared values after the text is
            ' complete.
            Dim oCommand As New SqlCommand
            ' Each filter branch below starts it with '=' on its first SELECT and then extends it
            ' with '&='.
            Dim strSearch As String = ""

            ' CommandTimeout is measured in seconds. The same setting governs both passes.
            oCommand.CommandTimeout = PL_ReportTimeout

            ' Reusing cn works here only because the first reader was closed above.
            oCommand.Connection = cn

            ' Second pass: fetch the report rows for the names chosen above. Every UNION part here
            ' must return the same 25 columns in the same order, because the row loop reads them
            ' by position.
            If OptionsForm.optFilterByCustomer.Checked = True Then
                ' Net or line mode follows the same radio button as the first pass, so grouped
                ' detail rows pair with grouped selection parts.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Net value: one row per transaction, with its lines summed into decAmount and
                    ' intTransType fixed at 1. The header journal date is shown. For xInvoice
                    ' transactions the reference is strJEDocID, otherwise strInvDocID. The
                    ' last-receipt subqueries depend only on the customer, so every row of a
                    ' customer carries the same values.
                    strSearch =
                    "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, '',(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc 	WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"
                Else
                    ' Line mode: one row per transaction line, with the line's own journal date
                    ' and type. A line linked to a receipt (lngCustPayID not 0) shows that
                    ' receipt's strSource as its reference instead of the invoice number. The LEFT
                    ' JOIN to tblCustPay keeps lines that have no receipt.
                    strSearch =
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                             " tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, '' ,(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc 	WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON " &
                        "		tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                        "WHERE"
                End If
                'apply user criteria
                If OptionsForm.optAll.Checked = True Then
                    ' In the customer filter the detail query adds no name list of its own.
                    ' @SQCriteria already holds only the customers that passed the first pass,
                    ' including those picked by name. The category access clause is added only
                    ' when all customers are taken, the same condition as in the first pass.
                    If MainForm.blnBPToolsMode = False Then
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"

                        ' Bound on oCommand because this command does not share parameters with
                        ' the first one.
                        oCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                    End If
                End If

                ' The same transaction rules as in the first pass, so the detail rows add up to
                ' the balance that passed the limits.
                strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                   "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                   "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                   "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                       "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                       "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                       "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                       "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' Limits the detail rows to the names collected by the first pass. This is how the
                ' balance limits decided there carry over, since this query has no HAVING of its
                ' own. Every UNION part of the detail query carries the same clause.
                strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                ' Net mode closes the first part with a GROUP BY and builds the two remaining
                ' parts. Line mode takes the Else, where the first part stays ungrouped and a
                ' UNION comes next.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Net value groups by transaction, so every non-aggregated column in the
                    ' SELECT must appear here. The CASE must match the SELECT text exactly,
                    ' including the parameter. strInvDocID is listed because the strCNReasonCode
                    ' subquery reads MASTERTABLE.strInvDocID. Adding a column to the SELECT
                    ' without adding it here makes the statement fail.
                    strSearch &=
                        " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch,strInvDocID"

                    ' Plain UNION here, unlike the first pass: rows equal in all 25 columns are
                    ' merged into one.
                    strSearch &=
                        " UNION "

                    ' Net-value part for transactions on uninvoiced orders. The reference falls
                    ' back to strOrdDocID and the reason code comes from tblOrderDoc.
                    strSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, '',(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    'apply user criteria
                    If OptionsForm.optAll.Checked = True Then
                        If MainForm.blnBPToolsMode = False Then
                            ' Second net part's access clause. It resolves with the @SQUserName
                            ' already bound on oCommand.
                            strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                        End If
                    End If

                    ' Mirrors the first pass's second part word for word, so this part selects the
                    ' same transaction lines that part counted.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                    "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Each SELECT in a UNION has its own WHERE, so the name restriction must be
                    ' repeated in every part. IN requires a one-column subquery, so SELECT * here
                    ' depends on fnSplitStringAsTable returning a single column.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' Grouped by strOrdDocID because this part's reason-code subquery reads
                    ' MASTERTABLE.strOrdDocID instead of the invoice ID. The CASE falls back to
                    ' strOrdDocID, as in the SELECT.
                    strSearch &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, strOrdDocID"

                    ' UNION before the open-order part.
                    strSearch &=
                        " UNION "


                    ' Open orders have no transaction, so fixed values fill the transaction
                    ' columns. TransType and intTransType are 1, lngCustTrID is 0, and
                    ' strReference stands in as strInvDepNumber. dteRequired sits in the due-date
                    ' slot, so the order's required date drives its ageing. The two trailing ''
                    ' fill the last-receipt columns so the column count matches the other parts.
                    strSearch &= " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch,'',ISNULL(MASTERTABLE.strCNReasonCode, ''),'','' " &
                        " FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                        "	ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE "

                    'apply user criteria
                    If OptionsForm.optAll.Checked = True Then
                        If MainForm.blnBPToolsMode = False Then
                            ' Open-order access clause for the customer filter. Like the others in
                            ' this branch, it is present only with optAll.
                            strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                        End If
                    End If

                    ' The same open-order rules as in the first pass.
                    strSearch &=
                                " intDocType = 1 AND bitCleared = 0 AND " &
                                "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID " &
                                "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) " &
                                "AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "


                    ' Limits open orders to the first-pass names. MASTERTABLE.strCustName here is
                    ' the order's customer.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                Else

                    ' Line mode: the ungrouped first part above is followed directly by the two
                    ' remaining parts.
                    strSearch &=
                        " UNION "

                    ' Line-mode part for transactions on uninvoiced orders. The reference is
                    ' strOrdDocID unless the transaction is xInvoice.
                    strSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, '',(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode  " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    'apply user criteria
                    If OptionsForm.optAll.Checked = True Then
                        If MainForm.blnBPToolsMode = False Then
                            ' Access clause for the line-mode second part, the same text and
                            ' parameter as in the first part.
                            strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                        End If
                    End If

                    ' Same second-part rules. No GROUP BY follows, so each line stays its own row.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                        "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                           "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                           "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                           "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                           "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Name restriction for the line-mode second part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    strSearch &=
                        " UNION "

                    ' Line-mode open-order row, with the same 25 columns as the net version. ''
                    ' fills ordinal 21 because the customer filter has no group value.
                    strSearch &=
                        " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch,'',ISNULL(MASTERTABLE.strCNReasonCode, ''),'','' " &
                        " FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                              "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    'apply user criteria
                    If OptionsForm.optAll.Checked = True Then
                        If MainForm.blnBPToolsMode = False Then
                            ' Access clause for line-mode open orders.
                            strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                        End If
                    End If

                    ' Open-order conditions identical to the first pass, so the detail picks the
                    ' same orders that counted toward the balance.
                    strSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID " &
                        "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)	AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    ' Name restriction for the last line-mode part. The ORDER BY below sorts the
                    ' whole UNION.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' The ORDER BY sorts the whole UNION, so it must stay the last clause, and it
                    ' names columns of the first SELECT. Open-order rows carry lngCustTrID 0 and
                    ' intTransType 1, so they sort first within their customer. Net mode has no
                    ' ORDER BY.
                    strSearch &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"

                End If

            ElseIf OptionsForm.optFilterByCategory.Checked = True Then
                ' Category detail, net mode: one row per transaction, with ordinal 21 carrying the
                ' category.
                If OptionsForm.optNetValue.Checked = True Then
                    ' The reason-code subquery must find at most one tblInvoiceDoc row per
                    ' strInvDocID; SQL Server raises an error when a scalar subquery returns more
                    ' than one value.
                    strSearch =
                    "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory, (SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc 	WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                         "  ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"
                Else
                    ' Line mode for the category filter: one row per line. A line linked to a
                    ' tblCustPay row uses the receipt's source as its reference.
                    strSearch =
                            "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                             " tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory, (SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc 	WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON " &
                        "		tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" &
                        "	WHERE"
                End If
                ' Unlike the customer filter, the category filter repeats its condition in the
                ' detail query as well as restricting by @SQCriteria.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        strSearch &= " ("
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            ' Same text as the first-pass category list, so the detail rows follow
                            ' the same category choice as the names in @SQCriteria.
                            strSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            ' oRptCommand and oCommand each carry their own parameter collection.
                            ' So every value the detail SQL uses is bound again on oCommand, once,
                            ' in this first loop.
                            oCommand.Parameters.AddWithValue("@SQCat" & lviwItem.Index, lviwItem.Text)
                        Next
                        ' Removes the last ' OR ' before the bracket is closed.
                        strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                        strSearch &= ") AND"
                    End With

                    'apply user criteria
                ElseIf MainForm.blnBPToolsMode = False Then
                    ' Detail access clause for the category filter. It is written in exactly the
                    ' cases where the first pass wrote it.
                    strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                                                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                                                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                                                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' Bound on oCommand; the same binding on oRptCommand does not reach this
                    ' command.
                    oCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' The same transaction rules as in the first pass.
                strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
               "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
               "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
               "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                   "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                   "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                   "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                   "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' First-pass names, combined here with the category test above.
                strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                ' Net mode adds the GROUP BY and the two remaining net parts; line mode goes to
                ' the Else.
                If OptionsForm.optNetValue.Checked = True Then
                    ' tblCustomers.strCustCategory is grouped because the SELECT shows it through
                    ' ISNULL. strInvDocID is grouped because the reason-code subquery reads it.
                    strSearch &=
                        " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, tblCustomers.strCustCategory,strInvDocID"

                    ' Plain UNION, which merges rows equal in all 25 columns.
                    strSearch &=
                        " UNION "

                    ' Second net category part: transactions on uninvoiced orders, with the order
                    ' ID as reference and the order's reason code.
                    strSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory,(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"


                    ' Category list for the second detail part, reusing the @SQCat values already
                    ' bound on oCommand.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the second net category part.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Second-part conditions, as in the first pass.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                    "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                          "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' Name restriction for the second net category part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' Groups the second part per transaction. strOrdDocID is listed because this
                    ' part's reason-code subquery reads it.
                    strSearch &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, tblCustomers.strCustCategory,strOrdDocID"

                    ' UNION before the category open-order part.
                    strSearch &=
                    " UNION "

                    ' Open-order row for the category filter. Column 21 carries the category so
                    ' the report can group these rows with the customer's transactions.
                    strSearch &=
                        " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch," &
                        "ISNULL(tblCustomers.strCustCategory, '') AS strCustCategory,ISNULL(MASTERTABLE.strCNReasonCode, '') AS strCNReasonCode " &
                        ",'' ,'' " &
                        "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                              "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE "

                    ' Category list for open orders in the detail query.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for category open orders.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open-order conditions, unchanged from the first pass.
                    strSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                        "FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    ' Name restriction for open orders. Net mode ends here without an ORDER BY.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                Else

                    ' Line mode: the ungrouped first part above is followed by the UNION.
                    strSearch &=
                        " UNION "

                    ' Line-mode second category part. It has no tblCustPay join, so a receipt line
                    ' on such a transaction shows the order ID rather than a receipt source.
                    strSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory, (SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    ' Category list, with the same @SQCat names.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the line-mode second category part.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Conditions for the line-mode second category part.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                        "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                           "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                           "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                           "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                           "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Name restriction for the line-mode second category part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' UNION before the line-mode open orders.
                    strSearch &=
                      " UNION "

                    ' Open-order row for the line-mode category filter, carrying the customer's
                    ' category at ordinal 21.
                    strSearch &=
                      " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch," &
                      "ISNULL(tblCustomers.strCustCategory, '') AS strCustCategory, ISNULL(MASTERTABLE.strCNReasonCode, '') AS strCNReasonCode " &
                      ",'' ,'' " &
                      "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                            "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                      "WHERE "

                    'apply user criteria
                    If OptionsForm.optAll.Checked = False Then
                        ' Category list for these open orders.
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " tblCustomers.strCustCategory = @SQCat" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for line-mode category open orders.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open-order conditions for the line-mode category branch.
                    strSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                              "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID " &
                              "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)	" &
                              "AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    ' Name restriction, the last clause before the sort.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' Closes the row-level category UNION. Like the other filters, only line mode
                    ' sorts.
                    strSearch &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                End If

            ElseIf OptionsForm.optFilterBySalesPersons.Checked = True Then
                ' Salesperson detail, net mode. Ordinal 21 is the salesperson name, or '<<No Sales
                ' Person>>' through ISNULL.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Salesperson net mode reads strCNReasonCode from the joined tblInvoiceDoc
                    ' instead of a subquery. The GROUP BY below must therefore list
                    ' tblInvoiceDoc.strCNReasonCode.
                    strSearch =
                    "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), ISNULL(tblInvoiceDoc.strCNReasonCode, '') AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "LEFT JOIN tblInvoiceDoc " &
                        "ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID " &
                        "LEFT JOIN tblCustomerSales " &
                        "ON tblCustomers.strCustName = tblCustomerSales.strCustName WHERE"
                Else
                    ' Line mode for the salesperson filter. The reason code comes from the joined
                    ' tblInvoiceDoc here as well.
                    strSearch =
                            "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                             " tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), ISNULL(tblInvoiceDoc.strCNReasonCode, '') AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblInvoiceDoc " &
                        "ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID LEFT JOIN tblCustomerSales " &
                        "	ON tblCustomers.strCustName = tblCustomerSales.strCustName LEFT JOIN tblCustPay ON " &
                        "		tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" &
                        "	WHERE"
                End If
                ' The salesperson condition is repeated here, with the values bound on oCommand in
                ' this loop.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        strSearch &= " ("
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            ' Writes the salesperson comparison for the first detail part. Its
                            ' values are bound on oCommand on the next line.
                            strSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            ' Bound once on oCommand. The later detail parts in this branch repeat
                            ' these names without binding them.
                            oCommand.Parameters.AddWithValue("@SQSalesPerson" & lviwItem.Index, lviwItem.Text)
                        Next
                        strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                        strSearch &= ") AND"
                    End With

                    'apply user criteria
                ElseIf MainForm.blnBPToolsMode = False Then
                    ' Access clause for the salesperson detail query.
                    strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                        "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' Without this binding, the access clause in every later salesperson detail
                    ' part would refer to an undeclared variable, and SQL Server would reject the
                    ' statement.
                    oCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' The same transaction rules as in the first pass.
                strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                       "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                       "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                   "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                       "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                       "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                       "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                       "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' Name restriction for the first salesperson detail part.
                strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                ' Net mode groups and adds the two remaining parts; line mode goes to the Else.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Lists the salesperson and the joined reason code, since both are
                    ' non-aggregated in the SELECT.
                    strSearch &=
                        " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, tblCustomerSales.strSalesName, tblInvoiceDoc.strCNReasonCode"

                    ' The ISNULL in the first part's SELECT is allowed because its argument,
                    ' tblCustomerSales.strSalesName, is in that GROUP BY. SQL Server accepts
                    ' expressions built from grouped columns.
                    strSearch &=
                        " UNION "

                    ' Second salesperson net part. tblOrderDoc is LEFT JOINed so its reason code
                    ' can be read directly.
                    strSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), ISNULL(tblOrderDoc.strCNReasonCode, '') AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "LEFT JOIN tblOrderDoc " &
                        "ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID " &
                        "LEFT JOIN tblCustomerSales " &
                        "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                        "WHERE"

                    ' Salesperson list for the second detail part.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the second salesperson detail part.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Conditions for the second salesperson detail part.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                        "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                          "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Name restriction for the second salesperson detail part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' The reason code is grouped through the same ISNULL expression the SELECT
                    ' uses.
                    strSearch &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, tblCustomerSales.strSalesName, ISNULL(tblOrderDoc.strCNReasonCode, '')"

                    ' UNION before the open-order part.
                    strSearch &=
                        " UNION "

                    ' Open-order row for the salesperson filter. The salesperson comes from the
                    ' customer, with '<<No Sales Person>>' when there is none.
                    strSearch &=
                      " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch,ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), ISNULL(MASTERTABLE.strCNReasonCode, '') AS strCNReasonCode " &
                      ",'' ,'' " &
                      "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                           "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                            "LEFT JOIN tblCustomerSales " &
                           "ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                      "WHERE "

                    ' Salesperson list for open orders.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for salesperson open orders.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open-order conditions for the salesperson branch.
                    strSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                              "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                              "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "


                    ' Name restriction. Net mode has no ORDER BY.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                Else

                    ' Line mode: the UNION follows the ungrouped first part.
                    strSearch &=
                    " UNION "

                    ' Line-mode second salesperson part, with the order's reason code from the
                    ' joined tblOrderDoc.
                    strSearch &=
                    "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), ISNULL(tblOrderDoc.strCNReasonCode, '') AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                         "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                          "LEFT JOIN tblOrderDoc " &
                         "	ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID " &
                         "	LEFT JOIN tblCustomerSales " &
                         "	ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                         "WHERE"

                    ' Salesperson list for the line-mode second part.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for the line-mode second salesperson part.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Conditions for the line-mode second salesperson part.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                    "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' Name restriction for the line-mode second salesperson part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "


                    ' UNION before the line-mode open orders.
                    strSearch &=
                    " UNION "


                    ' Open-order row for the line-mode salesperson filter.
                    strSearch &=
                    " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch,ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), ISNULL(MASTERTABLE.strCNReasonCode, '') AS strCNReasonCode " &
                        ",'' ,'' " &
                        "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                        "	ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                            "LEFT JOIN tblCustomerSales " &
                         "	ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                        "WHERE  "

                    ' Salesperson list for line-mode open orders.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                        'apply user criteria
                    ElseIf MainForm.blnBPToolsMode = False Then
                        ' Access clause for line-mode salesperson open orders.
                        strSearch &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " &
                            "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If

                    ' Open-order conditions.
                    strSearch &= " intDocType = 1	AND bitCleared = 0	AND " &
                              "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                              "FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)	AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "


                    ' Name restriction, the last clause before the sort.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' Sorts the line-mode salesperson UNION by customer, transaction and line
                    ' type.
                    strSearch &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"


                End If

            ElseIf OptionsForm.optFilterByDept.Checked = True Then
                ' Department detail, net mode. Ordinal 21 is the department text built by the
                ' subquery.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Column 21 shows the department as its number and description, or '<<No
                    ' Department>>' when no tblDepartments row matches.
                    strSearch =
                    "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc" &
                             " FROM tblDepartments" &
                             " WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, " &
                             " (SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                         "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                         "ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                Else
                    ' For department 12 described as 'Sales', the group text is '12 Sales'. With
                    ' no matching tblDepartments row it is '<<No Department>>'.
                    strSearch =
                            "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                             " tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc" &
                             " FROM tblDepartments" &
                             " WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, " &
                             " (SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON " &
                        "		tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                End If
                ' The department condition is repeated in the detail query, with values bound on
                ' oCommand.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        strSearch &= " ("
                        For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                            ' Writes the department comparison. The next line binds its value on
                            ' oCommand.
                            strSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            ' Bound once. The later department detail parts repeat these names
                            ' without binding them.
                            oCommand.Parameters.AddWithValue("@SQDept" & lviwItem.Index, lviwItem.Text)
                        Next
                        strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                        strSearch &= ") AND"
                    End With
                End If

                ' The same transaction rules as in the first pass.
                strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR " &
                       "(MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND " &
                       "(tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                   "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                       "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                       "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                       "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                       "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' Name restriction for the first department detail part.
                strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                ' Net mode groups and continues with two more parts; line mode goes to the Else.
                If OptionsForm.optNetValue.Checked = True Then
                    ' tblCustomers.intDept is grouped because the department subquery in the
                    ' SELECT reads it.
                    strSearch &=
                        " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, tblCustomers.intDept, strInvDocID"

                    ' UNION before the second department net part.
                    strSearch &=
                        " UNION "

                    ' Second department net part, with the order ID as reference and the order's
                    ' reason code.
                    strSearch &=
                        "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, 1 AS intTransType, " &
                             "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc" &
                             " FROM tblDepartments" &
                             " WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, (SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                         " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                             "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                             "ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                        "WHERE"

                    ' Department list for the second detail part.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                    End If

                    ' Conditions for the second department net part.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                        "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                          "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                             "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                             "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                             "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                             "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Name restriction for the second department net part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' Groups the second part per transaction. intDept and strOrdDocID are listed
                    ' because the SELECT's subqueries read them.
                    strSearch &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, MASTERTABLE.dteJournalDate, " &
                             "MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteDueDate, " &
                             "tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, " &
                             "tblCustomers.strEmail, tblCustomers.strContact, tblCustomers.bitCreditCtrl, " &
                             "tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                             "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch, tblCustomers.intDept, strOrdDocID"

                    ' UNION before the department open-order part.
                    strSearch &=
                        " UNION "

                    ' Open-order row for the department filter, with the same department text as
                    ' the transaction rows.
                    strSearch &=
                    " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm, MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch," &
                    "ISNULL((SELECT CAST(tblDepartments.intDept AS NVARCHAR(4)) + ' ' + tblDepartments.strDesc" &
                    "	FROM tblDepartments" &
                    "	WHERE tblDepartments.intDept = tblCustomers.intDept" &
                    "	), '<<No Department>>') AS intDept, ISNULL(strCNReasonCode, '') AS strCNReasonCode " &
                    ",'' ,'' " &
                    "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                    "	ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "WHERE "

                    ' Department list for open orders.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                    End If

                    ' Open-order conditions for the department net branch.
                    strSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                        "FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "

                    ' Name restriction. Net mode ends here.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                Else
                    ' Line mode: the UNION comes after the first part.
                    strSearch &=
                    " UNION "

                    ' Line-mode second department part.
                    strSearch &=
                    "SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                             "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') " &
                             "ELSE ISNULL(MASTERTABLE.strOrdDocID, '') END, tblCustTransDT.dteJournalDate, " &
                             "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " &
                             "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, " &
                             "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, " &
                             "tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " &
                             "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, " &
                             "tblCustomers.bitCreditHold, tblCustomers.decOpenOrders, " &
                             "tblCustomers.decYTDPurch, ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc" &
                             " FROM tblDepartments" &
                             " WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, (SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                         " ,(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                         " ,(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = (select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT " &
                        "ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers " &
                        "ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                    ' Department list for the line-mode second part.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                    End If

                    ' Conditions for the line-mode second department part.
                    strSearch &= " (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND " &
                    "(MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) " &
                      "AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans " &
                           "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                           "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " &
                           "tblCustTransDT.dteJournalDate <= @SQPaidIn " &
                           "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' Name restriction for the line-mode second department part.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' UNION before the line-mode department open orders.
                    strSearch &=
                    " UNION "

                    ' Open-order row with the department text at ordinal 21.
                    strSearch &=
                    " SELECT MASTERTABLE.strCustName,tblCustomers.strCustDesc,tblCustomers.strTerm,MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID,MASTERTABLE.dteJournalDate,1 AS TransType,1 AS intTransType,0 AS lngCustTrID,MASTERTABLE.decTotal,MASTERTABLE.dteRequired,tblCustomers.strPhone,tblCustomers.strCellPhone,tblCustomers.strFax,tblCustomers.strEmail,tblCustomers.strContact,tblCustomers.bitCreditCtrl,tblCustomers.decCreditLimit,tblCustomers.bitCreditHold,tblCustomers.decOpenOrders,tblCustomers.decYTDPurch," &
                    "ISNULL((SELECT CAST(tblDepartments.intDept AS NVARCHAR(4)) + ' ' + tblDepartments.strDesc" &
                    "	FROM tblDepartments" &
                    "	WHERE tblDepartments.intDept = tblCustomers.intDept), '<<No Department>>') AS intDept, ISNULL(MASTERTABLE.strCNReasonCode, '') AS strCNReasonCode " &
                    ",'' ,'' " &
                    "FROM tblOrderDoc MASTERTABLE INNER JOIN tblCustomers " &
                    "	ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE "

                    ' Department list for line-mode open orders.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSearch &= " ("
                            For Each lviwItem As ListViewItem In .lvwNames.SelectedItems
                                strSearch &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & lviwItem.Index & " OR "
                            Next
                            strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                            strSearch &= ") AND"
                        End With

                    End If

                    ' Open-order conditions for the line-mode department branch.
                    strSearch &= " intDocType = 1 AND bitCleared = 0 AND " &
                        "MASTERTABLE.strOrdDocID NOT IN (SELECT strOrdDocID	" &
                        "FROM tblCustTrans	WHERE strOrdDocID IS NOT NULL) AND (MASTERTABLE.dteJournalDate <= @SQAsAt) "


                    ' Name restriction, the last clause before the sort.
                    strSearch &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' Closes the row-level department UNION with the same sort as the other
                    ' filters.
                    strSearch &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"

                End If

            End If

            ' The detail text is complete. The four shared parameters follow, after any filter
            ' values bound above.
            oCommand.CommandText = strSearch

            ' ADO.NET matches parameters by name, so binding them after CommandText is set works.
            oCommand.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
            ' Mirrors the first-pass binding, so a transaction excluded there as settled is
            ' excluded from the detail too.
            oCommand.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)
            ' Used by every CASE that picks strJEDocID as the reference for xInvoice transactions.
            oCommand.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.xInvoice)
            ' All names from the first pass travel as one comma-joined string, e.g. "A,B,C" for
            ' three customers. fnSplitStringAsTable is called with ',' as its separator in every
            ' part, so the separator here must stay the same. When no customer passed the first
            ' pass, the string is empty and the row check further down ends the run.
            oCommand.Parameters.AddWithValue("@SQCriteria", String.Join(",", ListOfCustomers.ToArray()))

            ' The detail reader runs on cn after the first reader has closed.
            Using oDr As SqlDataReader = oCommand.ExecuteReader
                ' Adds one dataset row per detail row, in the order returned. Only line mode
                ' sorts.
                While oDr.Read()
                    ' Reader ordinals follow the SELECT lists: 0 name, 1 description, 2 terms, 3
                    ' strInvDepNumber, 4 reference, 5 journal date, 6 TransType, 7 intTransType, 8
                    ' lngCustTrID, 9 amount, 10 due date, 11 phone, 12 cell phone, 13 fax, 14
                    ' email, 15 contact, 16 credit control, 17 credit limit, 18 credit hold, 19
                    ' open orders, 20 YTD purchases, 21 group value, 22 reason code, 23 last
                    ' receipt date, 24 last receipt amount. Any change to a SELECT list must be
                    ' matched here and in every other UNION part.
                    Dim oRow As DataRow = dsPrint.tblCustomerAgedCS.Rows.Add()

                    ' Name and description share one field, e.g. "X100 Hardware".
                    oRow(0) = CStr(oDr(0)) & " " & CStr(oDr(1))
                    ' Column 1 takes strInvDepNumber. For open orders the query puts the order's
                    ' strReference in this slot.
                    oRow(1) = CStr(oDr(3))
                    ' Reference: strJEDocID for xInvoice transactions, otherwise an invoice ID,
                    ' order ID or receipt source, depending on the part.
                    oRow(2) = CStr(oDr(4))
                    ' Net mode gives the transaction header date, line mode the line's own date.
                    oRow(3) = CDate(oDr(5))
                    ' TransType from the header. Open-order rows carry 1.
                    oRow(4) = CInt(oDr(6))
                    ' The line's own type in line mode. Net mode and open orders give 1.
                    oRow(5) = CInt(oDr(7))
                    ' lngCustTrID, which is 0 for open orders. CLng turns the value into a Long.
                    oRow(6) = CLng(oDr(8))
                    ' The signed amount. Credits are negative and are aged into the same columns
                    ' as debits.
                    oRow(7) = CDec(oDr(9))

                    ' Every ageing choice below uses this date. For open orders it is dteRequired.
                    Dim dteDueDate As Date = CDate(oDr(10))

                    ' The checkbox that chose month-name headings above also chooses this branch.
                    ' CDate above throws on a NULL due date, which sends the run to the Catch.
                    If OptionsForm.chkUseCalAge.Checked Then
                        ' Calendar ageing counts month boundaries crossed, not elapsed days. As at
                        ' 15 March, a due date of 2 February gives -1, so the amount goes to
                        ' column 9 under the "February" heading. 31 December gives -3, column 11,
                        ' "December". 28 November gives -4, column 12, "Older". A due date of 28
                        ' February as at 1 March is also -1, even though only a day has passed.
                        Dim intMonth As Integer = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dteDueDate))

                        ' Zero or more means the due date falls in the as-at month or later, so
                        ' the whole amount is current.
                        If intMonth >= 0 Then
                            ' Current column: the due date falls in the as-at month or later.
                            oRow(8) = CDec(oDr(9))
                            oRow(9) = 0D
                            oRow(10) = 0D
                            oRow(11) = 0D
                            oRow(12) = 0D
                        ElseIf intMonth = -1 Then
                            oRow(8) = 0D
                            ' One month boundary back, under the first month heading.
                            oRow(9) = CDec(oDr(9))
                            oRow(10) = 0D
                            oRow(11) = 0D
                            oRow(12) = 0D
                        ElseIf intMonth = -2 Then
                            oRow(8) = 0D
                            oRow(9) = 0D
                            ' Two month boundaries back.
                            oRow(10) = CDec(oDr(9))
                            oRow(11) = 0D
                            oRow(12) = 0D
                        ElseIf intMonth = -3 Then
                            oRow(8) = 0D
                            oRow(9) = 0D
                            oRow(10) = 0D
                            ' Three month boundaries back.
                            oRow(11) = CDec(oDr(9))
                            oRow(12) = 0D
                        Else
                            oRow(8) = 0D
                            oRow(9) = 0D
                            oRow(10) = 0D
                            oRow(11) = 0D
                            ' Four or more month boundaries back, under Older.
                            oRow(12) = CDec(oDr(9))
                        End If
                    Else
                        ' A due date on or after the as-at date is not overdue, so the whole
                        ' amount is current (column 8). In every branch exactly one of columns 8
                        ' to 12 receives the amount and the rest are zero, so they always add up
                        ' to column 7.
                        If dteDueDate >= OptionsForm.dtpAsAt.Value Then
                            ' Not overdue, so the amount goes to column 8.
                            oRow(8) = CDec(oDr(9))
                            oRow(9) = 0D
                            oRow(10) = 0D
                            oRow(11) = 0D
                            oRow(12) = 0D
                        Else
                            ' Days overdue, counted in calendar days. With limits 30, 60 and 90, a
                            ' due date of 10 January as at 20 February is 41 days and goes to
                            ' column 10, under "31 - 60 Over". The Case arms are tried in order,
                            ' so the limits must satisfy Period1 <= Period2 <= Period3. Otherwise
                            ' a later band can never receive an amount.
                            Select Case DateDiff(DateInterval.Day, dteDueDate, OptionsForm.dtpAsAt.Value)
                                ' With a first limit of 30, a row 30 days overdue still lands here
                                ' because the test is <=. At 31 days it goes on to the next Case.
                                Case Is <= sngOption
                                    oRow(8) = 0D
                                    oRow(9) = CDec(oDr(9))
                                    oRow(10) = 0D
                                    oRow(11) = 0D
                                    oRow(12) = 0D
                                ' Rows more than sngOption and at most sngOption2 days overdue,
                                ' such as 45 days with limits 30 and 60.
                                Case Is <= sngOption2
                                    oRow(8) = 0D
                                    oRow(9) = 0D
                                    oRow(10) = CDec(oDr(9))
                                    oRow(11) = 0D
                                    oRow(12) = 0D
                                ' Rows at most sngOption3 days overdue, such as 75 days with
                                ' limits 60 and 90.
                                Case Is <= sngOption3
                                    oRow(8) = 0D
                                    oRow(9) = 0D
                                    oRow(10) = 0D
                                    oRow(11) = CDec(oDr(9))
                                    oRow(12) = 0D
                                ' Everything past the third limit, such as 120 days with a limit
                                ' of 90.
                                Case Else
                                    oRow(8) = 0D
                                    oRow(9) = 0D
                                    oRow(10) = 0D
                                    oRow(11) = 0D
                                    oRow(12) = CDec(oDr(9))
                            End Select
                        End If
                    End If

                    ' Ordinal 13 (fax) is not copied to the row.
                    oRow(13) = CStr(oDr(11))
                    ' Cell phone from ordinal 12.
                    oRow(14) = CStr(oDr(12))
                    ' Column 23 is the date of the customer's receipt with the highest
                    ' lngCustPayID and a positive amount. "Last" therefore means last by ID, not
                    ' by date. A customer with no such receipt yields NULL here, shown as an empty
                    ' string.
                    If (oDr.IsDBNull(23)) Then
                        ' Empty text for a customer without a positive receipt.
                        oRow(15) = ""
                    Else
                        oRow(15) = CStr(oDr(23))
                    End If
                    ' Email into column 16.
                    oRow(16) = CStr(oDr(14))

                    ' Contact into column 17.
                    oRow(17) = CStr(oDr(15))

                    ' Bit columns become "Y" or "N" text for the report.
                    If CBool(oDr(16)) = True Then
                        ' CBool of the bit column, where True becomes "Y". A NULL value would make
                        ' CBool throw.
                        oRow(18) = "Y"
                    Else
                        oRow(18) = "N"
                    End If

                    ' Credit limit as a Decimal.
                    oRow(19) = CDec(oDr(17))

                    ' Credit hold as "Y" or "N", like credit control.
                    If CBool(oDr(18)) = True Then
                        oRow(20) = "Y"
                    Else
                        oRow(20) = "N"
                    End If

                    ' Column 21 holds the customer's terms, read from ordinal 2.
                    oRow(21) = CStr(oDr(2))
                    ' Column 24 is that receipt's amount. A customer with no positive receipt
                    ' yields NULL, which is stored as 0.
                    If oDr.IsDBNull(24) Then
                        ' 0 when the customer has no positive receipt.
                        oRow(22) = 0
                    Else
                        oRow(22) = CDec(oDr(24))
                    End If
                    ' Ordinal 19 (open orders) is not copied to the row.
                    oRow(23) = CDec(oDr(20))
                    ' Column 24 is the group value: empty for the customer filter, otherwise the
                    ' category, salesperson or department text from ordinal 21.
                    oRow(24) = CStr(oDr(21))
                    ' Reason code, empty when the document has none.
                    If (oDr.IsDBNull(22)) Then
                        ' Empty reason code when the document has none.
                        oRow(25) = ""
                    Else
                        oRow(25) = CStr(oDr(22))
                    End If
                End While

                ' Closing the reader here frees cn again before the empty check and the report
                ' steps.
                oDr.Close()
            End Using

            ' An empty dataset is raised as an exception so that it takes the same path as any
            ' failure: the error dialog and the redo action in the Catch below. Throwing it here
            ' also keeps an empty dataset from reaching the export and the viewer.
            If dsPrint.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The export receives the same rows as the report, and only after the empty check has
            ' passed.
            LoadReportToExport(dsPrint)

            ' Merge copies the rows into the report's own dataset instance.
            aReportDT.DsCustAgedCS1.Merge(dsPrint)

            ' Company name from the shared system variables.
            aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' Headings follow the mode chosen above: month names or day ranges.
            aReportDT.Period2.Value = strPeriod2
            aReportDT.Period3.Value = strPeriod3
            aReportDT.Period4.Value = strPeriod4
            aReportDT.Period5.Value = strPeriod5
            ' Passed as the text "True" or "False", because report fields take strings.
            aReportDT.Subtotal.Value = CStr(OptionsForm.optAllocation.Checked)
            ' Footer text from the shared setting.
            aReportDT.ReportFooter.Value = PL_ReportFooter
            ' Passed as text for the report's number formatting.
            aReportDT.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            ' Viewer1 shows the report only after every field above has been set.
            Me.Viewer1.LoadDocument(aReportDT)
        Catch ex As Exception
            ' Also reached by the empty-report exception thrown above, so the user sees its
            ' message.
            ErrorDialog.Show(ex, Me, False)
            ' The same redo action as when no options form exists.
            btnRedo.PerformClick()
        Finally
            ' Close failures are swallowed so that the Finally block never raises a second
            ' exception after the Catch has already reported the first.
            Try
                ' Closes cn whether it was open on entry or opened above, so the connection is
                ' closed after every run that reached the Try.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
