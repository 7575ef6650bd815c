' Builds an aged customer balance report from the choices on OptionsForm and shows it in Viewer1.
' RefreshForm runs two commands on the shared connection mSystemVariables.cn. The first wraps its
' SELECTs as derived table Z and sums each customer's open amounts, so the optional balance filter
' can choose which customer names qualify. The second reads the transaction rows for only those
' names, which are passed as one comma-joined @SQCriteria string. Each filter mode (customer,
' category, sales person, department) and value mode (net per transaction or per detail line)
' appends two SELECTs: invoiced or non-order transactions, and receipted orders not yet invoiced.
' Rows are then placed in ageing buckets by due date, copied into dsCustAgedCS and merged into
' arCustAgedCS.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole report from the current option values on every call; only the shared
    ''' connection carries over. The numbered DataRow slots filled near the end read reader columns
    ''' by position. Every master SELECT branch below must therefore list the same 25 columns in the
    ''' same order, or the UNIONs fail or the row copy reads the wrong values.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without an options form there are no filters or dates to read. Control goes to the
        ' btnRedo click handler instead, and no query is built.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        'Total Days sets----------------------------------------------------------------------------------------------
        Dim intPeriod1 As Integer = CInt(OptionsForm.nudPeriod1.Value)
        Dim intPeriod2 As Integer = CInt(OptionsForm.nudPeriod2.Value)
        Dim intPeriod3 As Integer = CInt(OptionsForm.nudPeriod3.Value)

        ' These are the headings of the four buckets after Current. They are filled in the Try
        ' block and copied to the report's Period2 to Period5 fields at the end.
        Dim strPeriod2 As String = ""
        Dim strPeriod3 As String = ""
        Dim strPeriod4 As String = ""
        Dim strPeriod5 As String = ""

        Try
            ' Both commands run on mSystemVariables.cn. It is opened here only when it is not
            ' already open, and the Finally block closes it again whether the report succeeds or
            ' fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Calendar ageing names each bucket after a month instead of a day range. The same
            ' checkbox later switches the row banding to month differences, so the labels and the
            ' bucketing stay in step.
            If OptionsForm.chkUseCalAge.Checked = True Then
                ' DateAdd with DateInterval.Month clamps the day to the target month's length, so
                ' as-at 31 March gives 28 or 29 February. The format MMMM turns that into the full
                ' month name in the current culture, here February; the next two lines give
                ' January and December.
                strPeriod2 = Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod3 = Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod4 = Format(DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod5 = "Older"
            Else
                ' Day-range labels come from the thresholds; with 30, 60 and 90 they read '1 - 30
                ' Over', '31 - 60 Over', '61 - 90 Over' and '91+ Over'. In VB, + binds tighter
                ' than &, so intPeriod1 + 1 yields 31 before it becomes text, not '301'.
                strPeriod2 = "1 - " & intPeriod1 & " Over"
                strPeriod3 = intPeriod1 + 1 & " - " & intPeriod2 & " Over"
                strPeriod4 = intPeriod2 + 1 & " - " & intPeriod3 & " Over"
                strPeriod5 = intPeriod3 + 1 & "+ Over"
            End If

            ' The first command only decides which customers qualify. It returns names, not
            ' transactions, and those names become @SQCriteria for the master query further down.
            Dim SQLcmdTrans As New SqlClient.SqlCommand
            Dim SQLTransSelected As String
            ' Both commands take their timeout from PL_ReportTimeout rather than the SqlCommand
            ' default of 30 seconds.
            SQLcmdTrans.CommandTimeout = mSystemVariables.PL_ReportTimeout
            SQLcmdTrans.Connection = mSystemVariables.cn

            ' The string grows by appending throughout. Each WHERE fragment ends in ' AND' or in a
            ' closing parenthesis so that the next appended piece continues it.
            SQLTransSelected = ""
            ' The outer SELECT reads from derived table Z. Every inner SELECT appended below must
            ' expose strCustName and decAmount, because the HAVING clause sums Z.decAmount. The
            ' closing ') Z GROUP BY Z.strCustName' is appended only after all mode branches, so
            ' each branch has to leave the string ready for that parenthesis.
            SQLTransSelected = "SELECT Z.strCustName FROM ( "

            ' In customer mode, the items selected in lvwNames are customer names and are compared
            ' with MASTERTABLE.strCustName.
            If OptionsForm.optFilterByCustomer.Checked = True Then
                ' Net value mode sums the detail lines in SQL, so the first part yields at most
                ' one row per customer. Detail mode yields one row per line instead. Either way
                ' the outer SUM over Z adds whatever rows come through.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLTransSelected &= "SELECT " &
                                    "MASTERTABLE.strCustName, " &
                                    "SUM(tblCustTransDT.decAmount) AS decAmount " &
                                "FROM " &
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                                "WHERE"
                Else
                    ' Detail mode keeps each tblCustTransDT line as its own row. The LEFT JOIN to
                    ' tblCustPay keeps lines whose lngCustPayID is NULL, so the join itself does
                    ' not drop any lines.
                    SQLTransSelected &= "SELECT " &
                                    "MASTERTABLE.strCustName, " &
                                    "tblCustTransDT.decAmount " &
                                "FROM " &
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                    "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                "WHERE"
                End If

                ' When specific names are chosen, each selected item adds one OR term. Its
                ' parameter name ends with the item's list index, so the names stay distinct.
                ' Items at indexes 2 and 5 produce ' ( MASTERTABLE.strCustName = @SQCustomer2 OR
                ' MASTERTABLE.strCustName = @SQCustomer5) AND'.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLTransSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            SQLTransSelected &= " MASTERTABLE.strCustName = @SQCustomer" & obj.Index & " OR "
                            ' Values are added only in this first part. The later parts of the
                            ' same command repeat the @SQCustomer names and rely on these values;
                            ' adding them again would give one command two parameters with the
                            ' same name. The item text travels as a parameter value and is never
                            ' spliced into the SQL.
                            SQLcmdTrans.Parameters.AddWithValue("@SQCustomer" & obj.Index, obj.Text)
                        Next
                        ' Mid keeps all but the last four characters, which removes the trailing '
                        ' OR ' left by the loop. This assumes the loop ran at least once.
                        SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                        ' Closing the parenthesis keeps the OR chain grouped. Without it, the AND
                        ' conditions appended next would bind only to the last name.
                        SQLTransSelected &= ") AND"
                    End With
                ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' A category passes when tblCustomerCatSec has no rows for it, or when it has
                    ' rows and one of them names the current user. So a category with no security
                    ' rows is visible to everyone. A category with rows for users A and B is
                    ' visible only to A and B. The trailing AND hands over to the common
                    ' conditions.
                    SQLTransSelected &= " strCustCategory IN" & _
                        " (SELECT tblCustomerCat.strCustCategory" & _
                        " FROM tblCustomerCat" & _
                        " LEFT JOIN tblCustomerCatSec" & _
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                        " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                        " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                        " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                     " AND"
                    ' @SQUserName is added once per command. The clause repeated in the second
                    ' part below reuses this value under the same name.
                    SQLcmdTrans.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' These conditions are shared by every first part. They keep non-reversed lines
                ' dated on or before @SQAsAt, from transactions that either have no order document
                ' or have both an order and an invoice document. Together with the second part's
                ' order and invoice tests, this stops a line from appearing in both parts.
                SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                               " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' In net mode the first part is closed with its own GROUP BY before the UNION ALL,
                ' because each SELECT in a union carries its own grouping.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Grouping by name alone means the first part gives one summed row per
                    ' customer. That is enough for the outer HAVING, which only needs totals.
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "

                    ' ONLY ORDERS THAT HAVE BEEN RECEIPTED (OR PART RECEIPTED) -------------------------------------------------------------------------------------------
                    SQLTransSelected &= " UNION ALL"

                    ' The second part covers order transactions with no invoice yet whose lines
                    ' link to a payment (lngCustPayID IS NOT NULL), which the section heading
                    ' calls receipted orders. UNION ALL keeps rows that happen to be identical, so
                    ' two equal amounts for one customer are both counted by the outer SUM.
                    SQLTransSelected &= " SELECT" & _
                                    " MASTERTABLE.strCustName," & _
                                    " SUM(tblCustTransDT.decAmount) AS decAmount" & _
                                    " FROM" & _
                                        " tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT" & _
                                        " ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers" & _
                                        " ON MASTERTABLE.strCustName = tblCustomers.strCustName" & _
                                        " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                    " WHERE"

                    ' This repeats the customer OR chain with the same @SQCustomer index names but
                    ' adds no parameters. The values added in the first part serve both parts of
                    ' the one command.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " MASTERTABLE.strCustName = @SQCustomer" & obj.Index & " OR "
                            Next
                            ' The trim works the same as in the first part: the last ' OR ' is cut
                            ' before the closing parenthesis.
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' This security clause is identical to the first part's and reuses the
                        ' @SQUserName value added there. It is appended only under the same
                        ' all-names condition.
                        SQLTransSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If
                    ' Receipted-order conditions: a non-reversed line with an order document and
                    ' no invoice document, a payment link, and a date on or before @SQAsAt. This
                    ' NOT IN subquery sums only transactions that have no order document or have
                    ' an invoiced order, so its settled-transaction list is built from that set
                    ' alone.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The second part is grouped per customer as well. In net mode, Z therefore
                    ' receives at most two rows per customer, one from each part.
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "
                Else
                    ' Detail mode joins the two parts with UNION ALL and no grouping, so Z gets
                    ' one row per qualifying detail line from both sets.
                    SQLTransSelected &= " UNION ALL "

                    ' This column list must match the first detail part, strCustName then
                    ' decAmount, in count and order for UNION ALL to accept it.
                    SQLTransSelected &= "SELECT " &
                                            "MASTERTABLE.strCustName, " &
                                            "tblCustTransDT.decAmount " &
                                        "FROM " &
                                            "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                            "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                            "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                        "WHERE"

                    ' The same name filter appears a third time. The @SQCustomer parameters added
                    ' in the first part still cover it.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " MASTERTABLE.strCustName = @SQCustomer" & obj.Index & " OR "
                            Next
                            ' The trailing ' OR ' is removed before the parenthesis is closed, as
                            ' in the earlier parts.
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If

                    ' These receipted-order conditions match the net-mode second part, but without
                    ' grouping, since each line is its own row.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"
                End If
            ElseIf OptionsForm.optFilterByCategory.Checked = True Then
                ' Category mode has the same shape as customer mode. The list items are categories
                ' compared with tblCustomers.strCustCategory, so one choice brings in every
                ' customer in that category.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLTransSelected &= "SELECT " &
                                    "MASTERTABLE.strCustName, " &
                                    "SUM(tblCustTransDT.decAmount) AS decAmount " &
                                "FROM " &
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                                "WHERE"
                Else
                    ' The detail variant again LEFT JOINs tblCustPay so lines without a payment
                    ' link are kept.
                    SQLTransSelected &= "SELECT " &
                                    "MASTERTABLE.strCustName, " &
                                    "tblCustTransDT.decAmount " &
                                "FROM " &
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                    "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                "WHERE"
                End If

                ' Each selected category adds an OR term and a parameter named from the list
                ' index. Categories at indexes 0 and 3 give ' ( tblCustomers.strCustCategory =
                ' @SQCat0 OR  tblCustomers.strCustCategory = @SQCat3) AND'.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLTransSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            SQLTransSelected &= " tblCustomers.strCustCategory = @SQCat" & obj.Index & " OR "
                            ' Like the customer parameters, the @SQCat values are added only here
                            ' and reused by the second part of this command.
                            SQLcmdTrans.Parameters.AddWithValue("@SQCat" & obj.Index, obj.Text)
                        Next
                        SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                        SQLTransSelected &= ") AND"
                    End With
                ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' With all categories listed, the same per-user category security as in
                    ' customer mode applies, unless blnBPToolsMode is set.
                    SQLTransSelected &= " strCustCategory IN" & _
                        " (SELECT tblCustomerCat.strCustCategory" & _
                        " FROM tblCustomerCat" & _
                        " LEFT JOIN tblCustomerCatSec" & _
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                        " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                        " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                        " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                     " AND"
                    ' @SQUserName is added once for this command; the security clause repeated in
                    ' the second part uses this value.
                    SQLcmdTrans.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' These common conditions are the same as in customer mode. The settlement
                ' subquery still matches on MASTERTABLE.strCustName, so a transaction is judged
                ' settled from that customer's lines even when filtering by category.
                SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                               " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' The net first part is grouped per customer before the receipted-order part is
                ' appended.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "

                    ' ONLY ORDERS THAT HAVE BEEN RECEIPTED (OR PART RECEIPTED) -------------------------------------------------------------------------------------------
                    SQLTransSelected &= " UNION ALL "

                    ' The second category part selects the same two columns as the first. It joins
                    ' tblCustPay even though only the detail link in tblCustTransDT is tested.
                    SQLTransSelected &= "SELECT" & _
                                    " MASTERTABLE.strCustName," & _
                                    " SUM(tblCustTransDT.decAmount) AS decAmount" & _
                                " FROM" & _
                                    " tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT" & _
                                    " ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers" & _
                                    " ON MASTERTABLE.strCustName = tblCustomers.strCustName" & _
                                    " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                " WHERE"

                    ' The category OR chain is rebuilt for the second part with the @SQCat names
                    ' already bound to values.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " tblCustomers.strCustCategory = @SQCat" & obj.Index & " OR "
                            Next
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If
                    ' These are the receipted-order conditions, identical to the customer-mode
                    ' second part.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The second part is grouped per customer so the union stays at most two rows
                    ' per customer in net mode.
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "
                Else
                    ' In detail mode the category parts are joined with UNION ALL and left
                    ' ungrouped.
                    SQLTransSelected &= " UNION ALL "

                    SQLTransSelected &= "SELECT " &
                                            "MASTERTABLE.strCustName, " &
                                            "tblCustTransDT.decAmount " &
                                        "FROM " &
                                            "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                            "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                            "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                        "WHERE"

                    ' The category chain is repeated a third time without new parameters.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " tblCustomers.strCustCategory = @SQCat" & obj.Index & " OR "
                            Next
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If

                    ' These receipted-order conditions for detail rows match the net-mode version
                    ' minus the GROUP BY.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"
                End If

            ElseIf OptionsForm.optFilterBySalesPersons.Checked = True Then

                ' Sales person mode adds LEFT JOINs to tblInvoiceDoc and tblCustomerSales.
                ' Customers with no tblCustomerSales row are kept, with a NULL sales name that the
                ' filter below maps to a fixed label.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLTransSelected &= "SELECT " & _
                                    "MASTERTABLE.strCustName, " & _
                                    "SUM(tblCustTransDT.decAmount) AS decAmount " & _
                                  "FROM " & _
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                    "tblInvoiceDoc ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID LEFT JOIN " & _
                                    "tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName " & _
                                  "WHERE"
                Else
                    ' The detail variant joins the same sales tables plus tblCustPay, so the sales
                    ' person filter works in both value modes.
                    SQLTransSelected &= "SELECT " & _
                                    "MASTERTABLE.strCustName, " & _
                                    "tblCustTransDT.decAmount " & _
                                  "FROM " & _
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                    "tblInvoiceDoc ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID LEFT JOIN " & _
                                    "tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName LEFT JOIN " & _
                                    "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " & _
                                  "WHERE"
                End If

                ' Each selected sales person adds an OR term on the ISNULL expression, with a
                ' parameter named @SQSalesPerson plus the list index.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLTransSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            ' ISNULL turns a missing sales person into the text '<<No Sales
                            ' Person>>'. Selecting a list item with exactly that text therefore
                            ' picks customers that have no sales name.
                            SQLTransSelected &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & obj.Index & " OR "
                            SQLcmdTrans.Parameters.AddWithValue("@SQSalesPerson" & obj.Index, obj.Text)
                        Next
                        SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                        SQLTransSelected &= ") AND"
                    End With
                ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' With all sales persons listed, the usual category security clause limits the
                    ' customers, unless blnBPToolsMode is set.
                    SQLTransSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory" & _
                        " FROM tblCustomerCat" & _
                        " LEFT JOIN tblCustomerCatSec" & _
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                        " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                        " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                        " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                     " AND"
                    ' The user name parameter is bound once and shared by the repeated clause in
                    ' the second part.
                    SQLcmdTrans.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' These common conditions are the same in every mode: non-reversed lines dated by
                ' @SQAsAt, from non-order or invoiced-order transactions, and not already settled
                ' by @SQPaidIn.
                SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                           " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' The net first part is grouped per customer before the union.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "

                    ' ONLY ORDERS THAT HAVE BEEN RECEIPTED (OR PART RECEIPTED) -------------------------------------------------------------------------------------------
                    SQLTransSelected &= " UNION ALL "

                    ' The receipted-order part joins tblOrderDoc instead of tblInvoiceDoc, because
                    ' these transactions carry an order document but no invoice document.
                    SQLTransSelected &= "SELECT" & _
                                    " MASTERTABLE.strCustName," & _
                                    " SUM(tblCustTransDT.decAmount) AS decAmount" & _
                                  " FROM" & _
                                    " tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT" & _
                                    " ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers" & _
                                    " ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblOrderDoc ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID" & _
                                    " LEFT JOIN tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName" & _
                                    " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                                " WHERE"

                    ' The sales person chain is repeated for the second part, relying on the
                    ' @SQSalesPerson values bound in the first.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & obj.Index & " OR "
                            Next
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If

                    ' These are the receipted-order conditions, the same as in the other modes.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The second part is grouped per customer so Z gets at most one row from it
                    ' per customer.
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "
                Else
                    ' Detail mode in sales person filtering joins the ungrouped parts with UNION
                    ' ALL.
                    SQLTransSelected &= " UNION ALL "

                    ' This column list matches the first detail part so the union lines up: name,
                    ' then amount.
                    SQLTransSelected &= "SELECT " & _
                                            "MASTERTABLE.strCustName, " & _
                                            "tblCustTransDT.decAmount " & _
                                         "FROM " & _
                                            "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                            "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                            "tblOrderDoc ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID LEFT JOIN " & _
                                            "tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName LEFT JOIN " & _
                                            "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " & _
                                         "WHERE"

                    ' The sales person chain is repeated a third time, again without adding
                    ' parameters.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & obj.Index & " OR "
                            Next
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If

                    ' These receipted-order conditions on individual lines close the derived
                    ' table's contents for this mode.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"
                End If

            ElseIf OptionsForm.optFilterByDept.Checked = True Then
                ' With all departments listed the category security clause is added, as in the other
                ' modes; @SQUserName is added once, in the first part.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Department mode joins only tblCustTrans, tblCustTransDT and tblCustomers,
                    ' since the department is a column of tblCustomers.
                    SQLTransSelected &= "SELECT " & _
                                    "MASTERTABLE.strCustName, " & _
                                    "SUM(tblCustTransDT.decAmount) AS decAmount " & _
                                  "FROM " & _
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " & _
                                  "WHERE"
                Else
                    ' The detail variant adds the usual LEFT JOIN to tblCustPay.
                    SQLTransSelected &= "SELECT " & _
                                    "MASTERTABLE.strCustName, " & _
                                    "tblCustTransDT.decAmount " & _
                                  "FROM " & _
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                    "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " & _
                                  "WHERE"
                End If

                ' Each selected department adds an OR term on ISNULL(tblCustomers.intDept,0) with
                ' a parameter named @SQDept plus the list index.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLTransSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            SQLTransSelected &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & obj.Index & " OR "
                            ' The item text is passed as a string. SQL Server converts it for the
                            ' comparison with the integer department column. Customers with no
                            ' department compare as 0, so a list item whose text is 0 would select
                            ' them.
                            SQLcmdTrans.Parameters.AddWithValue("@SQDept" & obj.Index, obj.Text)
                        Next
                        SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                        SQLTransSelected &= ") AND"
                    End With
                ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' This is the same category security clause as in the other modes, written on
                    ' fewer source lines.
                    SQLTransSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec" & _
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    ' The value is added once and reused by the two later parts of this command.
                    SQLcmdTrans.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' These common conditions are the same as in the other modes.
                SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                           " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' The net first part is closed with its own GROUP BY.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "

                    ' ONLY ORDERS THAT HAVE BEEN RECEIPTED (OR PART RECEIPTED) -------------------------------------------------------------------------------------------
                    SQLTransSelected &= " UNION ALL "

                    ' The receipted-order part for departments has no extra joins beyond
                    ' tblCustPay.
                    SQLTransSelected &= "SELECT" & _
                                    " MASTERTABLE.strCustName," & _
                                    " SUM(tblCustTransDT.decAmount) AS decAmount" & _
                              " FROM" & _
                                    " tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT" & _
                                    " ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers" & _
                                    " ON MASTERTABLE.strCustName = tblCustomers.strCustName" & _
                                    " LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID" & _
                              " WHERE"

                    ' The department chain is repeated for the second part; the @SQDept values
                    ' from the first part cover it.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & obj.Index & " OR "
                            Next
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If
                    ' These receipted-order conditions are the same as in the other modes.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The second net part is grouped per customer.
                    SQLTransSelected &= " GROUP BY MASTERTABLE.strCustName "
                Else
                    ' Detail mode for departments joins the parts with UNION ALL and no grouping.
                    SQLTransSelected &= " UNION ALL "

                    ' This column list matches the first detail part: name, then amount.
                    SQLTransSelected &= "SELECT " & _
                                            "MASTERTABLE.strCustName, " & _
                                            "tblCustTransDT.decAmount " & _
                                         "FROM " & _
                                            "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                            "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                            "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " & _
                                         "WHERE"

                    ' The department chain appears a third time without new parameters.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLTransSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLTransSelected &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & obj.Index & " OR "
                            Next
                            SQLTransSelected = Mid(SQLTransSelected, 1, Len(SQLTransSelected) - 4)
                            SQLTransSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLTransSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) AND"
                    End If
                    ' These receipted-order conditions close the last inner part before the
                    ' derived table is ended.
                    SQLTransSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"
                End If

            End If

            ' This closes derived table Z and groups it by customer. In net mode, a customer with
            ' 500 from the first part and -120 from the second forms one Z group with SUM 380.
            SQLTransSelected &= ") Z GROUP BY Z.strCustName "

            ' The balance options compare that sum strictly. With 'greater than 0', a customer
            ' totalling 380 is kept and one totalling exactly 0 is dropped. With neither option
            ' checked there is no HAVING, and every customer with any qualifying row is returned.
            If OptionsForm.optBalanceGreater.Checked = True Then
                SQLTransSelected &= " HAVING SUM(Z.decAmount) > @SQBalanceGreater "
                ' nudBalanceGreater.Value is a Decimal, so the parameter compares as a number
                ' against the summed amounts.
                SQLcmdTrans.Parameters.AddWithValue("@SQBalanceGreater", OptionsForm.nudBalanceGreater.Value)
            ElseIf OptionsForm.optBalanceLesser.Checked = True Then
                SQLTransSelected &= " HAVING SUM(Z.decAmount) < @SQBalanceLesser "
                ' The lesser filter works the same way with <, so a negative threshold keeps only
                ' customers in credit beyond it.
                SQLcmdTrans.Parameters.AddWithValue("@SQBalanceLesser", OptionsForm.nudBalanceLesser.Value)
            End If

            ' Parameters are added after the SQL text is set. SqlCommand binds them by name, so
            ' the order of adding does not matter.
            SQLcmdTrans.CommandText = SQLTransSelected
            SQLcmdTrans.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
            ' @SQPaidIn gets the same as-at date. A transaction counts as settled only if its
            ' lines net to zero by the as-at date itself.
            SQLcmdTrans.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)
            SQLcmdTrans.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.intSettlement)

            ' Collects the qualifying names in the order the server returns them. Later they are
            ' joined into one string for the master query.
            Dim lstCustCriteria As New List(Of String)
            ' Each row holds only Z.strCustName, read by position 0.
            Using SQLdrTrans As SqlClient.SqlDataReader = SQLcmdTrans.ExecuteReader
                Do While SQLdrTrans.Read
                    lstCustCriteria.Add(CStr(SQLdrTrans.Item(0)))
                Loop
                ' The first reader must be finished before the second command executes. Both use
                ' the same SqlConnection, and without MARS it allows only one open reader at a
                ' time.
                SQLdrTrans.Close()
            End Using

            ' A new report and a new dataset are made on every run and assigned to the form's
            ' aReportDT field, so rows from an earlier refresh are not mixed into this one.
            aReportDT = New arCustAgedCS
            Dim DS As New dsCustAgedCS
            ' The master command returns the rows that are printed. It shares the connection and
            ' timeout of the first command but has its own parameter collection.
            Dim SQLcmdQuery As New SqlClient.SqlCommand

            Dim SQLSelected As String

            SQLSelected = ""

            SQLcmdQuery.CommandTimeout = mSystemVariables.PL_ReportTimeout
            SQLcmdQuery.Connection = mSystemVariables.cn

            'MASTER OUTPUT LIST----------------------------------------------------------------------------------
            If OptionsForm.optFilterByCustomer.Checked = True Then
                ' In net mode each transaction becomes one row, with its lines summed and the
                ' header's journal date. Otherwise each detail line is a row with its own date and
                ' type, and its document number falls back to tblCustPay.strSource when the line
                ' is linked to a payment.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Customer-mode net SELECT. The document column shows strJEDocID for
                    ' settlement transactions (@SQintTransType) and strInvDocID otherwise. Column
                    ' 21 is an empty string here; other modes put a category, sales person or
                    ' department label in that position. The last-receipt columns read the
                    ' tblCustPay row with the highest lngCustPayID among the customer's positive
                    ' payments.
                    SQLSelected = "SELECT " &
                                  "MASTERTABLE.strCustName, " &
                                  "tblCustomers.strCustDesc, " &
                                  "tblCustomers.strTerm, " &
                                  "MASTERTABLE.strInvDepNumber, " &
                                  "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, " &
                                  "MASTERTABLE.dteJournalDate, " &
                                  "MASTERTABLE.intTransType AS TransType, " &
                                  "1 AS intTransType, " &
                                  "tblCustTransDT.lngCustTrID, " &
                                  "SUM(tblCustTransDT.decAmount) AS decAmount, " &
                                  "MASTERTABLE.dteDueDate, " &
                                  "tblCustomers.strPhone, " &
                                  "tblCustomers.strCellPhone, " &
                                  "tblCustomers.strFax, " &
                                  "tblCustomers.strEmail, " &
                                  "tblCustomers.strContact, " &
                                  "tblCustomers.bitCreditCtrl, " &
                                  "tblCustomers.decCreditLimit, " &
                                  "tblCustomers.bitCreditHold, " &
                                  "tblCustomers.decOpenOrders, " &
                                  "tblCustomers.decYTDPurch, " &
                                  "'', " &
                                  "(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                                  "," &
                                  "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                  "," &
                                  "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                              "FROM " &
                                  "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                  "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                  "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                              "WHERE"
                Else
                    'MASTER LIST
                    SQLSelected = "SELECT " &
                                  "MASTERTABLE.strCustName, " &
                                  "tblCustomers.strCustDesc, " &
                                  "tblCustomers.strTerm, " &
                                  "MASTERTABLE.strInvDepNumber, " &
                                  "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                  "tblCustTransDT.dteJournalDate, " &
                                  "MASTERTABLE.intTransType AS TransType, " &
                                  "tblCustTransDT.intTransType, " &
                                  "tblCustTransDT.lngCustTrID, " &
                                  "tblCustTransDT.decAmount, " &
                                  "MASTERTABLE.dteDueDate, " &
                                  "tblCustomers.strPhone, " &
                                  "tblCustomers.strCellPhone, " &
                                  "tblCustomers.strFax, " &
                                  "tblCustomers.strEmail, " &
                                  "tblCustomers.strContact, " &
                                  "tblCustomers.bitCreditCtrl, " &
                                  "tblCustomers.decCreditLimit, " &
                                  "tblCustomers.bitCreditHold, " &
                                  "tblCustomers.decOpenOrders, " &
                                  "tblCustomers.decYTDPurch, " &
                                  "'', " &
                                  "(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                                  "," &
                                  "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                  "," &
                                  "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                              "FROM " &
                                  "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                  "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                  "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                  "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                End If


                ' In customer mode the master query does not repeat the name OR chain. The chosen
                ' names already arrive through @SQCriteria from the first command, so only the
                ' all-names security clause is needed.
                If OptionsForm.optAll.Checked = True AndAlso mSystemVariables.MainForm.blnBPToolsMode = False Then
                    SQLSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    ' @SQUserName goes on SQLcmdQuery here; parameters belong to one command, so
                    ' the one added to SQLcmdTrans cannot serve this query.
                    SQLcmdQuery.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' These conditions are the same as the first part of the first command, so both
                ' queries see the same open transactions.
                SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                              " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                     " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' Restricts rows to customers returned by the first command. This is what carries
                ' the balance filter, and in customer mode the name selection, into the master
                ' list.
                SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                ' Only net mode needs a GROUP BY here, since the detail branch sums nothing.
                If OptionsForm.optNetValue.Checked = True Then
                    ' The GROUP BY lists strJEDocID and strInvDocID rather than the CASE
                    ' expression; that is allowed because the CASE reads only grouped columns and
                    ' intTransType. strCustName is listed twice, which does not change the groups.
                    ' The correlated subqueries refer only to grouped columns.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, MASTERTABLE.strCustName,tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, MASTERTABLE.strJEDocID, " &
                                   "MASTERTABLE.strInvDocID, MASTERTABLE.dteJournalDate, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, " &
                                   "MASTERTABLE.dteDueDate, tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail, " &
                                   "tblCustomers.strContact, tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " &
                                   "tblCustomers.decOpenOrders, tblCustomers.decYTDPurch"

                    ' UNION, unlike the first command's UNION ALL, returns rows that are identical
                    ' in every column only once. The following SELECT covers settled or
                    ' part-settled orders without an invoice, and uses strOrdDocID and tblOrderDoc
                    ' in place of the invoice fields.
                    SQLSelected &= " UNION"

                    'MASTER LIST
                    'ONLY SETTLED ORDERS (FULLY OR PARTLY) WITH PAYMENT AMOUNT
                    SQLSelected &= " SELECT " & _
                                   "MASTERTABLE.strCustName, " & _
                                   "tblCustomers.strCustDesc, " & _
                                   "tblCustomers.strTerm, " & _
                                   "MASTERTABLE.strInvDepNumber, " & _
                                   "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                                   "MASTERTABLE.dteJournalDate, " & _
                                   "MASTERTABLE.intTransType AS TransType, " & _
                                   "1 AS intTransType, " & _
                                   "tblCustTransDT.lngCustTrID, " & _
                                   "SUM(tblCustTransDT.decAmount) AS decAmount, " & _
                                   "MASTERTABLE.dteDueDate, " & _
                                   "tblCustomers.strPhone, " & _
                                   "tblCustomers.strCellPhone, " & _
                                   "tblCustomers.strFax, " & _
                                   "tblCustomers.strEmail, " & _
                                   "tblCustomers.strContact, " & _
                                   "tblCustomers.bitCreditCtrl, " & _
                                   "tblCustomers.decCreditLimit, " & _
                                   "tblCustomers.bitCreditHold, " & _
                                   "tblCustomers.decOpenOrders, " & _
                                   "tblCustomers.decYTDPurch, " & _
                                   "''," &
                                   "(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                                   "," &
                                   "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                   "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                   "," &
                                   "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                   "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                   " " &
                                   "FROM " & _
                                   "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                   "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                   "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                   "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                    ' The security clause for the second part uses the @SQUserName already added
                    ' at the first part. It appears under the same all-names condition.
                    If OptionsForm.optAll.Checked = True AndAlso mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLSelected &= " strCustCategory IN" & _
                               " (SELECT tblCustomerCat.strCustCategory" & _
                               " FROM tblCustomerCat" & _
                               " LEFT JOIN tblCustomerCatSec" & _
                               " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                               " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                               " FROM tblCustomerCatSec" & _
                               " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                               " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                               " FROM tblCustomerCatSec" & _
                               " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                               " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                            " AND"
                    End If
                    ' These are the receipted-order conditions, matching the first command's
                    ' second part so the same lines are listed here as were summed there.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                   " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                   " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                   " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                   " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                            " (SELECT tblCustTransDT.lngCustTrID" & _
                                            " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                            " AND tblCustTransDT.bitReversed = 0" & _
                                            " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                            " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                                  " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                            " GROUP BY tblCustTransDT.lngCustTrID" & _
                                                 " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                                 " AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' The same @SQCriteria limit applies to the second part; without it this part
                    ' would list every customer.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This GROUP BY repeats the CASE expression itself, because that expression
                    ' reads tblCustTransDT.lngCustPayID and tblCustPay.strSource, which are not
                    ' grouped. strOrdDocID is grouped so the reason-code subquery on tblOrderDoc
                    ' can refer to MASTERTABLE.strOrdDocID.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.strInvDepNumber, " &
                                   "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                   "MASTERTABLE.dteJournalDate, " &
                                   "MASTERTABLE.intTransType, " &
                                   "tblCustTransDT.lngCustTrID, " &
                                   "MASTERTABLE.dteDueDate, " &
                                   "tblCustomers.strPhone, " &
                                   "tblCustomers.strCellPhone, " &
                                   "tblCustomers.strFax, " &
                                   "tblCustomers.strEmail, " &
                                   "tblCustomers.strContact, " &
                                   "tblCustomers.bitCreditCtrl, " &
                                   "tblCustomers.decCreditLimit, " &
                                   "tblCustomers.bitCreditHold, " &
                                   "tblCustomers.decOpenOrders, " &
                                   "tblCustomers.decYTDPurch, " &
                                   "strOrdDocID"
                Else
                    ' Detail mode appends the receipted-order lines with UNION and then sorts the
                    ' combined result.
                    SQLSelected &= " UNION "

                    ' This detail SELECT has the same 25 columns as the first detail part, with
                    ' strOrdDocID and tblOrderDoc in place of the invoice fields.
                    SQLSelected &= "SELECT " & _
                                  "MASTERTABLE.strCustName, " & _
                                  "tblCustomers.strCustDesc, " & _
                                  "tblCustomers.strTerm, " & _
                                  "MASTERTABLE.strInvDepNumber, " & _
                                  "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                                  "tblCustTransDT.dteJournalDate, " & _
                                  "MASTERTABLE.intTransType AS TransType, " & _
                                  "tblCustTransDT.intTransType, " & _
                                  "tblCustTransDT.lngCustTrID, " & _
                                  "tblCustTransDT.decAmount, " & _
                                  "MASTERTABLE.dteDueDate, " & _
                                  "tblCustomers.strPhone, " & _
                                  "tblCustomers.strCellPhone, " & _
                                  "tblCustomers.strFax, " & _
                                  "tblCustomers.strEmail, " & _
                                  "tblCustomers.strContact, " & _
                                  "tblCustomers.bitCreditCtrl, " & _
                                  "tblCustomers.decCreditLimit, " & _
                                  "tblCustomers.bitCreditHold, " & _
                                  "tblCustomers.decOpenOrders, " & _
                                  "tblCustomers.decYTDPurch, " &
                                  "''," &
                                  "(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                                  "," &
                                  "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                  "," &
                                  "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                                "FROM " & _
                                  "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                  "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                  "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                  "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    ' The security clause is repeated under the same all-names condition, reusing
                    ' the @SQUserName bound earlier.
                    If OptionsForm.optAll.Checked = True AndAlso mSystemVariables.MainForm.blnBPToolsMode = False Then
                        SQLSelected &= " strCustCategory IN" & _
                                " (SELECT tblCustomerCat.strCustCategory" & _
                                " FROM tblCustomerCat" & _
                                " LEFT JOIN tblCustomerCatSec" & _
                                " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                                " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                                " FROM tblCustomerCatSec" & _
                                " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                                " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                                " FROM tblCustomerCatSec" & _
                                " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                                " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                             " AND"
                    End If
                    ' These receipted-order conditions apply to individual lines.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                            " (SELECT tblCustTransDT.lngCustTrID" & _
                                            " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                            " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                            " AND tblCustTransDT.bitReversed = 0" & _
                                            " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                            " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                                  " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                            " GROUP BY tblCustTransDT.lngCustTrID" & _
                                                 " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                                 " AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' @SQCriteria limits this part to the names from the first command as well.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' An ORDER BY after the last SELECT of a UNION sorts the whole result: by
                    ' customer, then transaction id, then line type, so a transaction's lines come
                    ' out together.
                    SQLSelected &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                End If

            ElseIf OptionsForm.optFilterByCategory.Checked = True Then

                ' Category mode fills column 21 with ISNULL(strCustCategory,''), so the report can
                ' group rows by category.
                If OptionsForm.optNetValue.Checked = True Then
                    ' A vbTab sits between tblInvoiceDoc and WHERE in the reason-code subquery;
                    ' SQL Server treats the tab as whitespace.
                    SQLSelected = "SELECT " & _
                                    "MASTERTABLE.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblCustomers.strTerm, " & _
                                    "MASTERTABLE.strInvDepNumber, " & _
                                    "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, " & _
                                    "MASTERTABLE.dteJournalDate, " & _
                                    "MASTERTABLE.intTransType AS TransType, " & _
                                    "1 AS intTransType, " & _
                                    "tblCustTransDT.lngCustTrID, " & _
                                    "SUM(tblCustTransDT.decAmount) AS decAmount, " & _
                                    "MASTERTABLE.dteDueDate, " & _
                                    "tblCustomers.strPhone, " & _
                                    "tblCustomers.strCellPhone, " & _
                                    "tblCustomers.strFax, " & _
                                    "tblCustomers.strEmail, " & _
                                    "tblCustomers.strContact, " & _
                                    "tblCustomers.bitCreditCtrl, " & _
                                    "tblCustomers.decCreditLimit, " & _
                                    "tblCustomers.bitCreditHold, " & _
                                    "tblCustomers.decOpenOrders, " & _
                                    "tblCustomers.decYTDPurch, " & _
                                    "ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory, " & _
                                    "(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc" & vbTab & "WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                                    "," &
                                    "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                    "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                    "," &
                                    "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                    "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                                  "FROM " & _
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                Else
                    'MASTER LIST
                    SQLSelected = "SELECT " & _
                                  "MASTERTABLE.strCustName, " & _
                                  "tblCustomers.strCustDesc, " & _
                                  "tblCustomers.strTerm, " & _
                                  "MASTERTABLE.strInvDepNumber, " &
                                  "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                                  "tblCustTransDT.dteJournalDate, " & _
                                  "MASTERTABLE.intTransType AS TransType, " & _
                                  "tblCustTransDT.intTransType, " & _
                                  "tblCustTransDT.lngCustTrID, " & _
                                  "tblCustTransDT.decAmount, " & _
                                  "MASTERTABLE.dteDueDate, " &
                                  "tblCustomers.strPhone, " & _
                                  "tblCustomers.strCellPhone, " & _
                                  "tblCustomers.strFax, " & _
                                  "tblCustomers.strEmail, " & _
                                  "tblCustomers.strContact, " & _
                                  "tblCustomers.bitCreditCtrl, " & _
                                  "tblCustomers.decCreditLimit, " & _
                                  "tblCustomers.bitCreditHold, " &
                                  "tblCustomers.decOpenOrders, " & _
                                  "tblCustomers.decYTDPurch, " & _
                                  "ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory, " & _
                                  "(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc" & vbTab & "WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                                  "," &
                                  "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                  "," &
                                  "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                              "FROM " & _
                                  "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                  "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                  "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                  "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                End If


                ' Unlike customer mode, the master query repeats the category OR chain. The first
                ' command's names came from all customers in those categories, and this chain
                ' applies the same category test again.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            SQLSelected &= " tblCustomers.strCustCategory = @SQCat" & obj.Index & " OR "
                            ' The @SQCat values are added again here because SQLcmdQuery is a
                            ' separate command from SQLcmdTrans.
                            SQLcmdQuery.Parameters.AddWithValue("@SQCat" & obj.Index, obj.Text)
                        Next
                        SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                        SQLSelected &= ") AND"
                    End With
                ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' With all categories listed, the category security clause applies to the
                    ' master rows as well.
                    SQLSelected &= " strCustCategory IN" & _
                        " (SELECT tblCustomerCat.strCustCategory" & _
                        " FROM tblCustomerCat" & _
                        " LEFT JOIN tblCustomerCatSec" & _
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                        " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                        " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                        " FROM tblCustomerCatSec" & _
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                        " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                     " AND"
                    ' The user name is bound once for this command and reused in the second part.
                    SQLcmdQuery.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' These are the common open-transaction conditions, as in the first command.
                SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                           " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' This restricts rows to names that passed the balance filter in the first
                ' command.
                SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                ' Category net mode groups by the same header and customer columns as customer
                ' mode.
                If OptionsForm.optNetValue.Checked = True Then
                    ' tblCustomers.strCustCategory is included because column 21 is built from it.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblCustomers.strTerm, " & _
                                    "MASTERTABLE.strInvDepNumber, " & _
                                    "MASTERTABLE.strJEDocID, " & _
                                    "MASTERTABLE.strInvDocID, " & _
                                    "MASTERTABLE.dteJournalDate, " & _
                                    "MASTERTABLE.intTransType, " & _
                                    "tblCustTransDT.lngCustTrID, " & _
                                    "MASTERTABLE.dteDueDate, " & _
                                    "tblCustomers.strPhone, " & _
                                    "tblCustomers.strCellPhone, " & _
                                    "tblCustomers.strFax, " & _
                                    "tblCustomers.strEmail, " & _
                                    "tblCustomers.strContact, " & _
                                    "tblCustomers.bitCreditCtrl, " & _
                                    "tblCustomers.decCreditLimit, " & _
                                    "tblCustomers.bitCreditHold, " & _
                                    "tblCustomers.decOpenOrders, " & _
                                    "tblCustomers.decYTDPurch, " & _
                                    "tblCustomers.strCustCategory"

                    ' UNION joins the receipted-order rows and drops rows identical in every
                    ' column.
                    SQLSelected &= " UNION "

                    'MASTER LIST
                    'ONLY SETTLED ORDERS (FULLY OR PARTLY) WITH PAYMENT AMOUNT
                    SQLSelected &= "SELECT " & _
                                    "MASTERTABLE.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblCustomers.strTerm, " & _
                                    "MASTERTABLE.strInvDepNumber, " & _
                                    "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                                    "MASTERTABLE.dteJournalDate, " & _
                                    "MASTERTABLE.intTransType AS TransType, " & _
                                    "1 AS intTransType, " & _
                                    "tblCustTransDT.lngCustTrID, " & _
                                    "SUM(tblCustTransDT.decAmount) AS decAmount, " & _
                                    "MASTERTABLE.dteDueDate, " & _
                                    "tblCustomers.strPhone, " &
                                    "tblCustomers.strCellPhone, " & _
                                    "tblCustomers.strFax, " & _
                                    "tblCustomers.strEmail, " & _
                                    "tblCustomers.strContact, " & _
                                    "tblCustomers.bitCreditCtrl, " & _
                                    "tblCustomers.decCreditLimit, " & _
                                    "tblCustomers.bitCreditHold, " & _
                                    "tblCustomers.decOpenOrders, " & _
                                    "tblCustomers.decYTDPurch, " & _
                                    "ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory," & _
                                    "(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                                    "," &
                                    "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                    "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                    "," &
                                    "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                    "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                                "FROM " & _
                                    "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                    "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                    ' The category chain is repeated for the second part without adding
                    ' parameters.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLSelected &= " tblCustomers.strCustCategory = @SQCat" & obj.Index & " OR "
                            Next
                            SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                            SQLSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' The same security clause appears for the second part when all categories
                        ' are listed.
                        SQLSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If
                    ' These receipted-order conditions for category mode match the other modes.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                                  " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                                  " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                                  " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                                  " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                                " (SELECT tblCustTransDT.lngCustTrID" & _
                                                " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                                " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                                " AND tblCustTransDT.bitReversed = 0" & _
                                                " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                                " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                                      " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                                " GROUP BY tblCustTransDT.lngCustTrID" & _
                                                     " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                                     " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The criteria limit is applied to the second part too.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This groups on the CASE expression and strOrdDocID for the same reasons as
                    ' customer mode, plus strCustCategory for column 21.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblCustomers.strTerm, " & _
                                    "MASTERTABLE.strInvDepNumber, " & _
                                    "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                                    "MASTERTABLE.dteJournalDate, " & _
                                    "MASTERTABLE.intTransType, " & _
                                    "tblCustTransDT.lngCustTrID, " & _
                                    "MASTERTABLE.dteDueDate, " & _
                                    "tblCustomers.strPhone, " & _
                                    "tblCustomers.strCellPhone, " & _
                                    "tblCustomers.strFax, " & _
                                    "tblCustomers.strEmail, " & _
                                    "tblCustomers.strContact, " & _
                                    "tblCustomers.bitCreditCtrl, " & _
                                    "tblCustomers.decCreditLimit, " & _
                                    "tblCustomers.bitCreditHold, " & _
                                    "tblCustomers.decOpenOrders, " & _
                                    "tblCustomers.decYTDPurch, " & _
                                    "tblCustomers.strCustCategory," &
                                    "strOrdDocID"

                Else
                    ' Category detail mode appends the receipted-order lines with UNION.
                    SQLSelected &= " UNION "
                    ' This detail SELECT has 25 columns in the same order as the first part, with
                    ' the category label in position 21.
                    SQLSelected &= "SELECT " & _
                                      "MASTERTABLE.strCustName, " & _
                                      "tblCustomers.strCustDesc, " & _
                                      "tblCustomers.strTerm, " & _
                                      "MASTERTABLE.strInvDepNumber, " & _
                                      "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                                      "tblCustTransDT.dteJournalDate, " & _
                                      "MASTERTABLE.intTransType AS TransType, " & _
                                      "tblCustTransDT.intTransType, " & _
                                      "tblCustTransDT.lngCustTrID, " & _
                                      "tblCustTransDT.decAmount, " & _
                                      "MASTERTABLE.dteDueDate, " & _
                                      "tblCustomers.strPhone, " & _
                                      "tblCustomers.strCellPhone, " & _
                                      "tblCustomers.strFax, " & _
                                      "tblCustomers.strEmail, " & _
                                      "tblCustomers.strContact, " & _
                                      "tblCustomers.bitCreditCtrl, " & _
                                      "tblCustomers.decCreditLimit, " & _
                                      "tblCustomers.bitCreditHold, " & _
                                      "tblCustomers.decOpenOrders, " & _
                                      "tblCustomers.decYTDPurch, " & _
                                      "ISNULL(tblCustomers.strCustCategory,'') AS strCustCategory, " & _
                                      "(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                                      "," &
                                      "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                      "," &
                                      "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                      " " &
                                    "FROM " & _
                                      "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                      "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                      "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                      "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    ' The category chain appears once more for the second detail part.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLSelected &= " tblCustomers.strCustCategory = @SQCat" & obj.Index & " OR "
                            Next
                            SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                            SQLSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' The security clause for the second detail part is appended under the
                        ' all-categories condition.
                        SQLSelected &= " strCustCategory IN" & _
                                " (SELECT tblCustomerCat.strCustCategory" & _
                                " FROM tblCustomerCat" & _
                                " LEFT JOIN tblCustomerCatSec" & _
                                " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                                " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                                " FROM tblCustomerCatSec" & _
                                " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                                " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                                " FROM tblCustomerCatSec" & _
                                " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                                " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                             " AND"
                    End If

                    ' These receipted-order conditions on individual lines match the net version
                    ' without grouping.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                        " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                        " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                        " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                        " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' The criteria limit applies to the last part as well.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This sorts the combined result by customer, transaction and line type.
                    SQLSelected &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                End If

            ElseIf OptionsForm.optFilterBySalesPersons.Checked = True Then

                ' Sales person mode reads the reason code straight from the joined tblInvoiceDoc
                ' rather than through a subquery. That is why tblInvoiceDoc.strCNReasonCode
                ' appears in the net GROUP BY further down.
                If OptionsForm.optNetValue.Checked = True Then
                    ' Column 21 is ISNULL(strSalesName, '<<No Sales Person>>'), so customers
                    ' without a sales person share one label in the report.
                    SQLSelected = "SELECT " &
                                      "MASTERTABLE.strCustName, " &
                                      "tblCustomers.strCustDesc, " &
                                      "tblCustomers.strTerm, " &
                                      "MASTERTABLE.strInvDepNumber, " &
                                      "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, " &
                                      "MASTERTABLE.dteJournalDate, " &
                                      "MASTERTABLE.intTransType AS TransType, " &
                                      "1 AS intTransType, " &
                                      "tblCustTransDT.lngCustTrID, " &
                                      "SUM(tblCustTransDT.decAmount) AS decAmount, " &
                                      "MASTERTABLE.dteDueDate, " &
                                      "tblCustomers.strPhone, " &
                                      "tblCustomers.strCellPhone, " &
                                      "tblCustomers.strFax, " &
                                      "tblCustomers.strEmail, " &
                                      "tblCustomers.strContact, " &
                                      "tblCustomers.bitCreditCtrl, " &
                                      "tblCustomers.decCreditLimit, " &
                                      "tblCustomers.bitCreditHold, " &
                                      "tblCustomers.decOpenOrders, " &
                                      "tblCustomers.decYTDPurch, " &
                                      "ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), " &
                                      "ISNULL(tblInvoiceDoc.strCNReasonCode, '') AS strCNReasonCode " &
                                      " " &
                                      "," &
                                      "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                      "," &
                                      "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                      " " &
                                      "FROM " &
                                      "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                      "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                      "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                      "tblInvoiceDoc ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID LEFT JOIN " &
                                      "tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                                  "WHERE"
                Else
                    'MASTER LIST
                    SQLSelected = "SELECT " &
                                  "MASTERTABLE.strCustName, " &
                                  "tblCustomers.strCustDesc, " &
                                  "tblCustomers.strTerm, " &
                                  "MASTERTABLE.strInvDepNumber, " &
                                  "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                  "tblCustTransDT.dteJournalDate, " &
                                  "MASTERTABLE.intTransType AS TransType, " &
                                  "tblCustTransDT.intTransType, " &
                                  "tblCustTransDT.lngCustTrID, " &
                                  "tblCustTransDT.decAmount, " &
                                  "MASTERTABLE.dteDueDate, " &
                                  "tblCustomers.strPhone, " &
                                  "tblCustomers.strCellPhone, " &
                                  "tblCustomers.strFax, " &
                                  "tblCustomers.strEmail, " &
                                  "tblCustomers.strContact, " &
                                  "tblCustomers.bitCreditCtrl, " &
                                  "tblCustomers.decCreditLimit, " &
                                  "tblCustomers.bitCreditHold, " &
                                  "tblCustomers.decOpenOrders, " &
                                  "tblCustomers.decYTDPurch, " &
                                  "ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), " &
                                  "ISNULL(tblInvoiceDoc.strCNReasonCode, '') AS strCNReasonCode " &
                                  "," &
                                  "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                  "," &
                                  "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                  "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                  " " &
                                  "FROM " &
                                  "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                  "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                  "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                  "tblInvoiceDoc ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID LEFT JOIN " &
                                  "tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName LEFT JOIN " &
                                  "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                End If


                ' Each selected sales person adds an OR term and a @SQSalesPerson parameter named
                ' from the list index.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            SQLSelected &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & obj.Index & " OR "
                            ' The values are added to SQLcmdQuery here and reused by the second
                            ' part of this command.
                            SQLcmdQuery.Parameters.AddWithValue("@SQSalesPerson" & obj.Index, obj.Text)
                        Next
                        SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                        SQLSelected &= ") AND"
                    End With
                ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' With all sales persons listed, category security applies, unless
                    ' blnBPToolsMode is set.
                    SQLSelected &= " strCustCategory IN" & _
                            " (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    ' The user name parameter is bound once for the master command.
                    SQLcmdQuery.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' These are the common open-transaction conditions.
                SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                     " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                     " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                                " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                     " (SELECT tblCustTransDT.lngCustTrID" & _
                                     " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                     " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                     " AND tblCustTransDT.bitReversed = 0" & _
                                     " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                     " GROUP BY tblCustTransDT.lngCustTrID" & _
                                          " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                          " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' This keeps only customers that passed the balance filter.
                SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                If OptionsForm.optNetValue.Checked = True Then
                    ' The net GROUP BY includes tblCustomerSales.strSalesName and
                    ' tblInvoiceDoc.strCNReasonCode, because both come from joined tables and
                    ' appear in the select list.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, " &
                                    "tblCustomers.strCustDesc, " &
                                    "tblCustomers.strTerm, " &
                                    "MASTERTABLE.strInvDepNumber, " &
                                    "MASTERTABLE.strJEDocID, " &
                                    "MASTERTABLE.strInvDocID, " &
                                    "MASTERTABLE.dteJournalDate, " &
                                    "MASTERTABLE.intTransType, " &
                                    "tblCustTransDT.lngCustTrID, " &
                                    "MASTERTABLE.dteDueDate, " &
                                    "tblCustomers.strPhone, " &
                                    "tblCustomers.strCellPhone, " &
                                    "tblCustomers.strFax, " &
                                    "tblCustomers.strEmail, " &
                                    "tblCustomers.strContact, " &
                                    "tblCustomers.bitCreditCtrl, " &
                                    "tblCustomers.decCreditLimit, " &
                                    "tblCustomers.bitCreditHold, " &
                                    "tblCustomers.decOpenOrders, " &
                                    "tblCustomers.decYTDPurch, " &
                                    "tblCustomerSales.strSalesName, " &
                                    "tblInvoiceDoc.strCNReasonCode"

                    ' UNION appends the receipted-order rows for sales person mode, joined through
                    ' tblOrderDoc.
                    SQLSelected &= " UNION "

                    'MASTER LIST
                    'ONLY SETTLED ORDERS (FULLY OR PARTLY) WITH PAYMENT AMOUNT
                    SQLSelected &= "SELECT " &
                                      "MASTERTABLE.strCustName, " &
                                      "tblCustomers.strCustDesc, " &
                                      "tblCustomers.strTerm, " &
                                      "MASTERTABLE.strInvDepNumber, " &
                                      "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                      "MASTERTABLE.dteJournalDate, " &
                                      "MASTERTABLE.intTransType AS TransType, " &
                                      "1 AS intTransType, " &
                                      "tblCustTransDT.lngCustTrID, " &
                                      "SUM(tblCustTransDT.decAmount) AS decAmount, " &
                                      "MASTERTABLE.dteDueDate, " &
                                      "tblCustomers.strPhone, " &
                                      "tblCustomers.strCellPhone, " &
                                      "tblCustomers.strFax, " &
                                      "tblCustomers.strEmail, " &
                                      "tblCustomers.strContact, " &
                                      "tblCustomers.bitCreditCtrl, " &
                                      "tblCustomers.decCreditLimit, " &
                                      "tblCustomers.bitCreditHold, " &
                                      "tblCustomers.decOpenOrders, " &
                                      "tblCustomers.decYTDPurch, " &
                                      "ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), " &
                                      "ISNULL(tblOrderDoc.strCNReasonCode, '') AS strCNReasonCode " &
                                      "," &
                                      "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                      "," &
                                      "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                      " " &
                                    "FROM " &
                                      "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                      "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                      "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                      "tblOrderDoc ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID " &
                                      "LEFT JOIN tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                                      "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                    ' The sales person chain is repeated for the second part, reusing the bound
                    ' values.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLSelected &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & obj.Index & " OR "
                            Next
                            SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                            SQLSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' The security clause for the second part, when all sales persons are
                        ' listed.
                        SQLSelected &= " strCustCategory IN (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat" & _
                            " LEFT JOIN tblCustomerCatSec" & _
                            " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                            " FROM tblCustomerCatSec" & _
                            " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                         " AND"
                    End If
                    ' These receipted-order conditions match the other modes.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                           " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                           " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                           " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                           " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                                " (SELECT tblCustTransDT.lngCustTrID" & _
                                                " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                                " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                                " AND tblCustTransDT.bitReversed = 0" & _
                                                " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                                " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                                      " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                                " GROUP BY tblCustTransDT.lngCustTrID" & _
                                                     " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                                     " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The criteria limit is applied to the second part.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This GROUP BY includes ISNULL(tblOrderDoc.strCNReasonCode, ''), the same
                    ' expression the select list uses, along with the CASE document expression.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, " &
                                   "tblCustomers.strCustDesc, " &
                                   "tblCustomers.strTerm, " &
                                   "MASTERTABLE.strInvDepNumber, " &
                                   "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                   "MASTERTABLE.dteJournalDate, " &
                                   "MASTERTABLE.intTransType, " &
                                   "tblCustTransDT.lngCustTrID, " &
                                   "MASTERTABLE.dteDueDate, " &
                                   "tblCustomers.strPhone, " &
                                   "tblCustomers.strCellPhone, " &
                                   "tblCustomers.strFax, " &
                                   "tblCustomers.strEmail, " &
                                   "tblCustomers.strContact, " &
                                   "tblCustomers.bitCreditCtrl, " &
                                   "tblCustomers.decCreditLimit, " &
                                   "tblCustomers.bitCreditHold, " &
                                   "tblCustomers.decOpenOrders, " &
                                   "tblCustomers.decYTDPurch, " &
                                   "tblCustomerSales.strSalesName, " &
                                   "ISNULL(tblOrderDoc.strCNReasonCode, '')"
                Else
                    ' Sales person detail mode appends receipted-order lines with UNION.
                    SQLSelected &= " UNION "

                    ' This detail SELECT keeps the 25-column order, with the sales label at 21 and
                    ' the order reason code at 22.
                    SQLSelected &= "SELECT " &
                                      "MASTERTABLE.strCustName, " &
                                      "tblCustomers.strCustDesc, " &
                                      "tblCustomers.strTerm, " &
                                      "MASTERTABLE.strInvDepNumber, " &
                                      "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                      "tblCustTransDT.dteJournalDate, " &
                                      "MASTERTABLE.intTransType AS TransType, " &
                                      "tblCustTransDT.intTransType, " &
                                      "tblCustTransDT.lngCustTrID, " &
                                      "tblCustTransDT.decAmount, " &
                                      "MASTERTABLE.dteDueDate, " &
                                      "tblCustomers.strPhone, " &
                                      "tblCustomers.strCellPhone, " &
                                      "tblCustomers.strFax, " &
                                      "tblCustomers.strEmail, " &
                                      "tblCustomers.strContact, " &
                                      "tblCustomers.bitCreditCtrl, " &
                                      "tblCustomers.decCreditLimit, " &
                                      "tblCustomers.bitCreditHold, " &
                                      "tblCustomers.decOpenOrders, " &
                                      "tblCustomers.decYTDPurch, " &
                                      "ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>'), " &
                                      "ISNULL(tblOrderDoc.strCNReasonCode, '') AS strCNReasonCode " &
                                      "," &
                                      "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                      "," &
                                      "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                      "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                      " " &
                                    "FROM " &
                                      "tblCustTrans AS MASTERTABLE INNER JOIN " &
                                      "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " &
                                      "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " &
                                      "tblOrderDoc ON tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID " &
                                      "LEFT JOIN tblCustomerSales ON tblCustomers.strCustName = tblCustomerSales.strCustName " &
                                      "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    ' The sales person chain is repeated for the last part without new parameters.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLSelected &= " ISNULL(tblCustomerSales.strSalesName, '<<No Sales Person>>') = @SQSalesPerson" & obj.Index & " OR "
                            Next
                            SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                            SQLSelected &= ") AND"
                        End With
                    ElseIf mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' The security clause for the last part, under the all-sales-persons
                        ' condition.
                        SQLSelected &= " strCustCategory IN" & _
                                " (SELECT tblCustomerCat.strCustCategory" & _
                                " FROM tblCustomerCat" & _
                                " LEFT JOIN tblCustomerCatSec" & _
                                " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                                " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                                " FROM tblCustomerCatSec" & _
                                " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                                " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory)" & _
                                " FROM tblCustomerCatSec" & _
                                " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                                " AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                             " AND"
                    End If

                    ' These receipted-order conditions apply to individual lines.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                   " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                   " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                   " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                   " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                             " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                        " (SELECT tblCustTransDT.lngCustTrID" & _
                                        " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                        " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                        " AND tblCustTransDT.bitReversed = 0" & _
                                        " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                        " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                              " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                        " GROUP BY tblCustTransDT.lngCustTrID" & _
                                             " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                             " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The criteria limit applies to the last part.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This sorts the combined rows by customer, transaction id and line type.
                    SQLSelected &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                End If

            ElseIf OptionsForm.optFilterByDept.Checked = True Then

                ' Department mode puts a label in column 21: the department number and
                ' description, such as '12 Sales' for department 12 described as Sales, or '<<No
                ' Department>>' when the customer's intDept matches no tblDepartments row.
                If OptionsForm.optNetValue.Checked = True Then
                    SQLSelected = "SELECT " & _
                            "MASTERTABLE.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblCustomers.strTerm, " & _
                            "MASTERTABLE.strInvDepNumber, " & _
                            "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END, " & _
                            "MASTERTABLE.dteJournalDate, " & _
                            "MASTERTABLE.intTransType AS TransType, " & _
                            "1 AS intTransType, " & _
                            "tblCustTransDT.lngCustTrID, " & _
                            "SUM(tblCustTransDT.decAmount) AS decAmount, " & _
                            "MASTERTABLE.dteDueDate, " & _
                            "tblCustomers.strPhone, " & _
                            "tblCustomers.strCellPhone, " & _
                            "tblCustomers.strFax, " & _
                            "tblCustomers.strEmail, " & _
                            "tblCustomers.strContact, " & _
                            "tblCustomers.bitCreditCtrl, " & _
                            "tblCustomers.decCreditLimit, " & _
                            "tblCustomers.bitCreditHold, " & _
                            "tblCustomers.decOpenOrders, " & _
                            "tblCustomers.decYTDPurch, " & _
                            "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, " & _
                            "(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                            "," &
                            "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                            "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                            "," &
                            "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                            "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                            " " &
                          "FROM " & _
                            "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                            "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                Else
                    'MASTER LIST
                    SQLSelected = "SELECT " & _
                          "MASTERTABLE.strCustName, " & _
                          "tblCustomers.strCustDesc, " & _
                          "tblCustomers.strTerm, " & _
                          "MASTERTABLE.strInvDepNumber, " & _
                          "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                          "tblCustTransDT.dteJournalDate, " & _
                          "MASTERTABLE.intTransType AS TransType, " & _
                          "tblCustTransDT.intTransType, " & _
                          "tblCustTransDT.lngCustTrID, " & _
                          "tblCustTransDT.decAmount, " & _
                          "MASTERTABLE.dteDueDate, " & _
                          "tblCustomers.strPhone, " & _
                          "tblCustomers.strCellPhone, " & _
                          "tblCustomers.strFax, " & _
                          "tblCustomers.strEmail, " & _
                          "tblCustomers.strContact, " & _
                          "tblCustomers.bitCreditCtrl, " & _
                          "tblCustomers.decCreditLimit, " & _
                          "tblCustomers.bitCreditHold, " & _
                          "tblCustomers.decOpenOrders, " & _
                          "tblCustomers.decYTDPurch, " & _
                          "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, " & _
                          "(SELECT ISNULL(strCNReasonCode, '') FROM tblInvoiceDoc WHERE strInvDocID = MASTERTABLE.strInvDocID) AS strCNReasonCode " &
                          "," &
                          "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                          "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                          "," &
                          "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                          "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                          " " &
                      "FROM " & _
                          "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                          "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                          "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                          "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                End If


                ' In department mode the master query adds no security clause when all departments
                ' are listed. The names in @SQCriteria already passed the first command's category
                ' security, which was added there in that case.
                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        SQLSelected &= " ("
                        For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            SQLSelected &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & obj.Index & " OR "
                            ' The @SQDept values are added to SQLcmdQuery here and reused by the
                            ' second part.
                            SQLcmdQuery.Parameters.AddWithValue("@SQDept" & obj.Index, obj.Text)
                        Next

                        ' The trailing ' OR ' is removed before the parenthesis is closed.
                        SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                        SQLSelected &= ") AND"
                    End With
                End If
                ' These are the common open-transaction conditions.
                SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))" & _
                          " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                ' This keeps only customers named by the first command.
                SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                If OptionsForm.optNetValue.Checked = True Then
                    ' tblCustomers.intDept is grouped because the department label subquery in
                    ' column 21 refers to it.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblCustomers.strTerm, " & _
                            "MASTERTABLE.strInvDepNumber, " & _
                            "MASTERTABLE.strJEDocID, " & _
                            "MASTERTABLE.strInvDocID, " & _
                            "MASTERTABLE.dteJournalDate, " & _
                            "MASTERTABLE.intTransType, " & _
                            "tblCustTransDT.lngCustTrID, " & _
                            "MASTERTABLE.dteDueDate, " & _
                            "tblCustomers.strPhone, " & _
                            "tblCustomers.strCellPhone, " & _
                            "tblCustomers.strFax, " & _
                            "tblCustomers.strEmail, " & _
                            "tblCustomers.strContact, " & _
                            "tblCustomers.bitCreditCtrl, " & _
                            "tblCustomers.decCreditLimit, " & _
                            "tblCustomers.bitCreditHold, " & _
                            "tblCustomers.decOpenOrders, " & _
                            "tblCustomers.decYTDPurch, " & _
                            "tblCustomers.intDept"

                    ' UNION appends the receipted-order rows for department mode.
                    SQLSelected &= " UNION "

                    'MASTER LIST
                    'ONLY SETTLED ORDERS (FULLY OR PARTLY) WITH PAYMENT AMOUNT
                    SQLSelected &= "SELECT " & _
                            "MASTERTABLE.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblCustomers.strTerm, " & _
                            "MASTERTABLE.strInvDepNumber, " & _
                            "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                            "MASTERTABLE.dteJournalDate, " & _
                            "MASTERTABLE.intTransType AS TransType, " & _
                            "1 AS intTransType, " & _
                            "tblCustTransDT.lngCustTrID, " & _
                            "SUM(tblCustTransDT.decAmount) AS decAmount, " & _
                            "MASTERTABLE.dteDueDate, " & _
                            "tblCustomers.strPhone, " & _
                            "tblCustomers.strCellPhone, " & _
                            "tblCustomers.strFax, " & _
                            "tblCustomers.strEmail, " & _
                            "tblCustomers.strContact, " & _
                            "tblCustomers.bitCreditCtrl, " & _
                            "tblCustomers.decCreditLimit, " & _
                            "tblCustomers.bitCreditHold, " & _
                            "tblCustomers.decOpenOrders, " & _
                            "tblCustomers.decYTDPurch, " & _
                            "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, " & _
                            "(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                            "," &
                            "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                            "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                            "," &
                            "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                            "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                            " " &
                          "FROM " & _
                            "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                            "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                            "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"
                    ' The department chain is repeated for the second part without adding
                    ' parameters.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLSelected &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & obj.Index & " OR "
                            Next
                            SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                            SQLSelected &= ") AND"
                        End With
                    End If
                    ' These receipted-order conditions match the other modes.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                    " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                    " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                          " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"

                    ' The criteria limit is applied to the second part.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This groups on the CASE document expression, strOrdDocID and intDept, for
                    ' the same reasons as the other second parts.
                    SQLSelected &= " GROUP BY MASTERTABLE.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblCustomers.strTerm, " & _
                            "MASTERTABLE.strInvDepNumber, " & _
                            "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " & _
                            "MASTERTABLE.dteJournalDate, " & _
                            "MASTERTABLE.intTransType, " & _
                            "tblCustTransDT.lngCustTrID, " & _
                            "MASTERTABLE.dteDueDate, " & _
                            "tblCustomers.strPhone, " & _
                            "tblCustomers.strCellPhone, " & _
                            "tblCustomers.strFax, " & _
                            "tblCustomers.strEmail, " & _
                            "tblCustomers.strContact, " & _
                            "tblCustomers.bitCreditCtrl, " & _
                            "tblCustomers.decCreditLimit, " & _
                            "tblCustomers.bitCreditHold, " & _
                            "tblCustomers.decOpenOrders, " & _
                            "tblCustomers.decYTDPurch, " & _
                            "tblCustomers.intDept, " &
                            "strOrdDocID"
                Else
                    ' Department detail mode appends receipted-order lines with UNION.
                    SQLSelected &= " UNION "

                    ' This detail SELECT keeps the 25-column order, with the department label at
                    ' position 21.
                    SQLSelected &= "SELECT " & _
                                "MASTERTABLE.strCustName, " &
                                "tblCustomers.strCustDesc, " &
                                "tblCustomers.strTerm, " &
                                "MASTERTABLE.strInvDepNumber, " &
                                "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN ISNULL(MASTERTABLE.strOrdDocID, '') ELSE ISNULL(tblCustPay.strSource,'') END END, " &
                                "tblCustTransDT.dteJournalDate, " &
                                "MASTERTABLE.intTransType AS TransType, " &
                                "tblCustTransDT.intTransType, " &
                                "tblCustTransDT.lngCustTrID, " &
                                "tblCustTransDT.decAmount, " &
                                "MASTERTABLE.dteDueDate, " &
                                "tblCustomers.strPhone, " &
                                "tblCustomers.strCellPhone, " &
                                "tblCustomers.strFax, " &
                                "tblCustomers.strEmail, " &
                                "tblCustomers.strContact, " &
                                "tblCustomers.bitCreditCtrl, " &
                                "tblCustomers.decCreditLimit, " &
                                "tblCustomers.bitCreditHold, " &
                                "tblCustomers.decOpenOrders, " &
                                "tblCustomers.decYTDPurch, " & _
                                "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = tblCustomers.intDept),'<<No Department>>') AS intDept, " & _
                                "(SELECT ISNULL(strCNReasonCode, '') FROM tblOrderDoc WHERE strOrdDocID = MASTERTABLE.strOrdDocID) AS strCNReasonCode " &
                                "," &
                                "(select ISNULL(dteSystemDate, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptDate " &
                                "," &
                                "(select ISNULL(decAmount, '') from tblCustPay where strCustName = MASTERTABLE.strCustName and lngCustPayID = " &
                                "(select max(lngCustPayID) from tblCustPay where strCustName = MASTERTABLE.strCustName and decAmount > 0)) AS LastReceiptAmount " &
                                " " &
                              "FROM " & _
                                "tblCustTrans AS MASTERTABLE INNER JOIN " & _
                                "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE"

                    ' The department chain appears for the last part.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            SQLSelected &= " ("
                            For Each obj As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                SQLSelected &= " ISNULL(tblCustomers.intDept,0) = @SQDept" & obj.Index & " OR "
                            Next
                            SQLSelected = Mid(SQLSelected, 1, Len(SQLSelected) - 4)
                            SQLSelected &= ") AND"
                        End With
                    End If

                    ' These receipted-order conditions on individual lines.
                    SQLSelected &= " (tblCustTransDT.bitReversed = 0)" & _
                                    " AND (MASTERTABLE.strOrdDocID IS NOT NULL)" & _
                                    " AND (MASTERTABLE.strInvDocID IS NULL)" & _
                                    " AND (tblCustTransDT.lngCustPayID IS NOT NULL)" & _
                                    " AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" & _
                            " AND (tblCustTransDT.lngCustTrID NOT IN" & _
                                    " (SELECT tblCustTransDT.lngCustTrID" & _
                                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
                                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName" & _
                                    " AND tblCustTransDT.bitReversed = 0" & _
                                    " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" & _
                                    " AND (tblCustTrans.strOrdDocID IS NULL OR" & _
                                          " (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
                                    " GROUP BY tblCustTransDT.lngCustTrID" & _
                                         " HAVING SUM(tblCustTransDT.decAmount) = 0" & _
                                         " AND SUM(tblCustTransDT.decAmountF) = 0))"


                    ' The criteria limit applies to the last part.
                    SQLSelected &= " AND (MASTERTABLE.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "

                    ' This sorts the final result by customer, transaction id and line type.
                    SQLSelected &= " ORDER BY MASTERTABLE.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                End If

            End If

            SQLcmdQuery.CommandText = SQLSelected
            ' @SQAsAt and @SQPaidIn get the same as-at value here, as they do in the first
            ' command.
            SQLcmdQuery.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
            SQLcmdQuery.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)
            ' PL_CustTransType.intSettlement is compared with MASTERTABLE.intTransType in every
            ' document-number CASE, so settlement rows show their journal document.
            SQLcmdQuery.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.intSettlement)
            ' The first command's names are joined with commas, for example 'CUST1,CUST2', and
            ' each SELECT passes this string to fnSplitStringAsTable with ',' as the second
            ' argument. If the first command returned no names, the string is empty.
            SQLcmdQuery.Parameters.AddWithValue("@SQCriteria", String.Join(",", lstCustCriteria.ToArray()))

            Using DR As SqlClient.SqlDataReader = SQLcmdQuery.ExecuteReader
                Do While DR.Read
                    ' Rows.Add() with no arguments appends a new row and returns it, so the slots
                    ' are filled in place after it joins the table.
                    Dim DtRw As DataRow = DS.tblCustomerAgedCS.Rows.Add()
                    ' The account label combines the code and description with a space, e.g. 'C001
                    ' Corner Shop'.
                    DtRw(0) = CStr(DR.Item(0)) & " " & CStr(DR.Item(1))
                    DtRw(1) = CStr(DR.Item(3))
                    DtRw(2) = CStr(DR.Item(4))   'DOC NO
                    ' Column 5 is the journal date: the header date in net mode, the line date in
                    ' detail mode.
                    DtRw(3) = CDate(DR.Item(5)) 'DTE
                    DtRw(4) = CInt(DR.Item(6)) 'TRANS TYPE
                    ' In net mode this is always 1, taken from the '1 AS intTransType' column.
                    DtRw(5) = CInt(DR.Item(7)) 'TRANS DT TYPE
                    DtRw(6) = CLng(DR.Item(8)) 'CUST TRANS DT ID
                    DtRw(7) = CDec(DR.Item(9)) ' DT AMOUNT
                    ' Ageing is measured from the due date in column 10, not from the journal date
                    ' in column 5.
                    Dim dtTransDt As Date = CDate(DR.Item(10))

                    ' Each row's amount goes into exactly one of slots 8 to 12, and the other four
                    ' get zero. That way the report's column sums equal the total balance.
                    If OptionsForm.chkUseCalAge.Checked = True Then
                        ' DateDiff by month counts calendar-month steps and ignores the day of the
                        ' month. With as-at 15 March, a due date of 28 February gives -1, 31
                        ' January gives -2, and any date in March or later gives 0 or more.
                        Dim intMonthDiff As Integer = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dtTransDt))
                        ' A due date in the as-at month or later is Current, slot 8.
                        If intMonthDiff >= 0 Then
                            DtRw(8) = CDec(DR.Item(9))  'DT AMOUNT
                            DtRw(9) = 0D 'Period 1
                            DtRw(10) = 0D 'Period 2
                            DtRw(11) = 0D 'Period 3
                            DtRw(12) = 0D 'Period 4
                        ElseIf intMonthDiff = -1 Then
                            DtRw(8) = 0D 'CURRENT
                            DtRw(9) = CDec(DR.Item(9)) 'DT AMOUNT
                            DtRw(10) = 0D 'Period 2
                            DtRw(11) = 0D 'Period 3
                            DtRw(12) = 0D 'Period 4
                        ElseIf intMonthDiff = -2 Then
                            DtRw(8) = 0D 'CURRENT
                            DtRw(9) = 0D ' Period 1
                            DtRw(10) = CDec(DR.Item(9))  'DT AMOUNT
                            DtRw(11) = 0D 'Period 3
                            DtRw(12) = 0D 'Period 4
                        ElseIf intMonthDiff = -3 Then
                            DtRw(8) = 0D 'CURRENT
                            DtRw(9) = 0D ' Period 1
                            DtRw(10) = 0D 'Period 2
                            DtRw(11) = CDec(DR.Item(9))  'DT AMOUNT
                            DtRw(12) = 0D 'Period 4
                        Else
                            DtRw(8) = 0D 'CURRENT
                            DtRw(9) = 0D ' Period 1
                            DtRw(10) = 0D 'Period 2
                            DtRw(11) = 0D 'Period 3
                            DtRw(12) = CDec(DR.Item(9))  'DT AMOUNT
                        End If
                    Else
                        ' In day mode, a due date on or after the as-at value is Current. If the
                        ' picker value carries a time of day, a due date at midnight on the as-at
                        ' day falls before it and reaches the day test with a difference of 0,
                        ' which is the first band.
                        If dtTransDt >= OptionsForm.dtpAsAt.Value Then
                            DtRw(8) = CDec(DR.Item(9))  'DT AMOUNT
                            DtRw(9) = 0D 'Period 1
                            DtRw(10) = 0D 'Period 2
                            DtRw(11) = 0D 'Period 3
                            DtRw(12) = 0D 'Period 4
                        Else
                            ' DateDiff by day counts midnight boundaries crossed, so the
                            ' difference is never negative here. With as-at 31 March and a due
                            ' date of 1 March it gives 30.
                            Dim intDayDiff As Long = DateDiff(DateInterval.Day, dtTransDt, OptionsForm.dtpAsAt.Value)
                            ' With thresholds 30, 60 and 90, that 30-day difference lands in slot
                            ' 9; the bands cover 0 to 30, 31 to 60 and 61 to 90 days.
                            If intDayDiff <= intPeriod1 Then
                                DtRw(8) = 0D 'CURRENT
                                DtRw(9) = CDec(DR.Item(9))  'DT AMOUNT
                                DtRw(10) = 0D 'Period 2
                                DtRw(11) = 0D 'Period 3
                                DtRw(12) = 0D 'Period 4
                            ElseIf intDayDiff <= intPeriod2 Then
                                DtRw(8) = 0D 'CURRENT
                                DtRw(9) = 0D 'PERIOD 1
                                DtRw(10) = CDec(DR.Item(9))  'DT AMOUNT
                                DtRw(11) = 0D 'Period 3
                                DtRw(12) = 0D 'Period 4
                            ElseIf intDayDiff <= intPeriod3 Then
                                DtRw(8) = 0D 'CURRENT
                                DtRw(9) = 0D 'PERIOD 1
                                DtRw(10) = 0D 'PERIOD 2
                                DtRw(11) = CDec(DR.Item(9))  'DT AMOUNT
                                DtRw(12) = 0D 'Period 4
                            Else
                                DtRw(8) = 0D 'CURRENT
                                DtRw(9) = 0D 'PERIOD 1
                                DtRw(10) = 0D 'PERIOD 2
                                DtRw(11) = 0D 'PERIOD 3
                                DtRw(12) = CDec(DR.Item(9))  'DT AMOUNT
                            End If
                        End If
                    End If
                    DtRw(13) = CStr(DR.Item(11)) 'strPhone
                    DtRw(14) = CStr(DR.Item(12)) 'strCellPhone
                    ' Slot 15 takes reader column 23, the last-receipt date subquery. It becomes
                    ' empty when that subquery finds no positive payment and returns NULL.
                    If DR.IsDBNull(23) Then DtRw(15) = "" Else DtRw(15) = CStr(DR.Item(23))
                    DtRw(16) = CStr(DR.Item(14)) 'strEmail
                    DtRw(17) = CStr(DR.Item(15)) 'strContact
                    ' The bit columns become 'Y' or 'N' text for the report.
                    If CBool(DR.Item(16)) = True Then DtRw(18) = "Y" Else DtRw(18) = "N" 'bitCreditCtrl
                    DtRw(19) = CDec(DR.Item(17)) 'decCreditLimit
                    If CBool(DR.Item(18)) = True Then DtRw(20) = "Y" Else DtRw(20) = "N" 'bitCreditHold
                    ' Slot 21 takes the terms from reader column 2, out of positional order with
                    ' its neighbours.
                    DtRw(21) = CStr(DR.Item(2)) 'strTerm
                    ' Slot 22 takes the last-receipt amount, reader column 24, and falls back to 0
                    ' when no positive payment exists.
                    If DR.IsDBNull(24) Then
                        DtRw(22) = 0
                    Else
                        DtRw(22) = CDec(DR.Item(24))
                    End If
                    ' Slot 23 is the year-to-date purchases figure from reader column 20.
                    DtRw(23) = CDec(DR.Item(20))
                    ' Slot 24 is the mode's grouping label from column 21: empty text in customer
                    ' mode, otherwise the category, sales person or department text.
                    DtRw(24) = CStr(DR.Item(21))
                    ' Slot 25 is the credit note reason code. It is NULL when no matching invoice
                    ' or order document exists for the subquery or join to read.
                    If DR.IsDBNull(22) Then DtRw(25) = "" Else DtRw(25) = CStr(DR.Item(22))
                Loop
                DR.Close()
            End Using

            ' An empty result is raised as an exception. The Catch below then shows the message
            ' and clicks btnRedo, the same path a database error takes.
            If DS.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                ' LoadReportToExport receives the filled dataset before it is merged into the
                ' report.
                LoadReportToExport(DS)

                ' Merge copies the rows into the report's own dataset instance, DsCustAgedCS1,
                ' which the report layout is bound to.
                aReportDT.DsCustAgedCS1.Merge(DS)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' These heading values must be the same labels as the bucket logic used, month
                ' names or day ranges, or the columns would be mislabelled.
                aReportDT.Period2.Value = strPeriod2
                aReportDT.Period3.Value = strPeriod3
                aReportDT.Period4.Value = strPeriod4
                aReportDT.Period5.Value = strPeriod5
                ' CStr on the Boolean gives the text 'True' or 'False' for the Subtotal field.
                aReportDT.Subtotal.Value = CStr(OptionsForm.optAllocation.Checked)
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                ' The decimal-place count is passed as text, as are the other report field values
                ' set here.
                aReportDT.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

                ' Loading the document into Viewer1 is the last step, after all data and field
                ' values are in place.
                Viewer1.LoadDocument(aReportDT)
            End If
        Catch ex As Exception
            ' Any failure, including the no-data case, is shown in the shared error dialog with
            ' this form as the owner.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' After an error, control returns to the btnRedo handler, as when no options form
            ' exists.
            btnRedo.PerformClick()
        Finally
            Try
                ' Close is skipped when the connection is already closed. Errors raised while
                ' closing are swallowed, so a failure here never escapes RefreshForm.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub
End Class
End Namespace
