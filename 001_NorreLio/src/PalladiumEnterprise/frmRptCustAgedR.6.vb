' Turns the options form's choices into one aged-receivables query, reads each returned line into
' a typed detail table with its amount placed in one of five age bands, then either copies the
' sorted rows or rolls them up per customer before binding them to one of eight report layouts.
' The options are first copied into the form's shared DD fields, which the heading text, the
' query, the banding and the layout choice all read afterwards, and which DrillDown reads as well.
' The connection is opened on entry if needed and closed in the Finally.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the aged report the options form asks for and shows it in Viewer1: local or foreign
    ''' amounts, summary (one row per customer) or detail (one row per open transaction, or per
    ''' allocation line), sorted by number or by name, for the chosen customers, categories, sales
    ''' persons or departments and term. Open items are those DrillDown reads: lines not reversed,
    ''' dated up to the as-at date, of transactions not settled by the as-at date plus the days
    ''' allowed for late receipts; each amount is aged into the current and the four overdue bands
    ''' as DrillDown ages it. Any failure, a blank report too, is shown and sends the user back to
    ''' the options through btnRedo.
    ''' </summary>
    Sub RefreshForm(Optional ByVal blnAllowReceiptsToSalesOrders As Boolean = False)

        ' Without an options form there are no choices to read, so control goes straight back to
        ' the options step and nothing is queried.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' Every option is copied once into the shared DD fields. Everything below reads only these
        ' copies, not the form's controls, except the grouping, name and balance filters.
        With OptionsForm
            intPeriod1DD = .nudPeriod1.Value
            intPeriod2DD = .nudPeriod2.Value
            intPeriod3DD = .nudPeriod3.Value
            intDaysDD = .nudDays.Value
            blnCalcAgeDD = .chkUseCalAge.Checked
            dtAsAtDD = .dtpAsAt.Value
            blnSummaryDD = .optSummary.Checked
            blnShowDocDD = .optShowDoc.Checked
            blnShowForeignDD = .chkShowForeign.Checked
            blnSortNumberDD = .optSortNumber.Checked
            blnAllocationDD = .optAllocation.Checked
            blnNetValueDD = .optNetValue.Checked
            blnShowDueDD = .optShowDue.Checked
            ' Index 0 of the terms list means no term filter. The text "All" is the value the term
            ' filter below checks for.
            strTermDD = If(.cboTerms.SelectedIndex > 0, .cboTerms.Text, "All")
            blnAllowReceiptsToSalesOrdersDD = blnAllowReceiptsToSalesOrders
            blnGroupByTermsDD = .chkGroupByTerms.Checked
            blnActiveWrapDD = .chkActivateWrap.Checked
        End With

        ' Four headings for the overdue bands 2 to 5, passed to the layouts as Period2 to Period5.
        ' Current needs no heading here.
        Dim strPeriod(3) As String
        If blnCalcAgeDD Then
            ' With as-at 10 January the headings are December, November and October, then Older.
            strPeriod = {Format(DateAdd(DateInterval.Month, -1, dtAsAtDD), "MMMM"), Format(DateAdd(DateInterval.Month, -2, dtAsAtDD), "MMMM"), Format(DateAdd(DateInterval.Month, -3, dtAsAtDD), "MMMM"), "Older"}
        ElseIf blnShowDocDD Then
            ' With periods 15, 45 and 75 the last heading reads "105 Days +", the third period
            ' plus the gap between the second and third.
            strPeriod = {intPeriod1DD & " Days", intPeriod2DD & " Days", intPeriod3DD & " Days", intPeriod3DD + (intPeriod3DD - intPeriod2DD) & " Days +"}
        Else
            ' With 15, 45 and 75 these read "1 - 15 Over", "16 - 45 Over", "46 - 75 Over" and "76+
            ' Over".
            strPeriod = {"1 - " & intPeriod1DD & " Over", intPeriod1DD + 1 & " - " & intPeriod2DD & " Over", intPeriod2DD + 1 & " - " & intPeriod3DD & " Over", intPeriod3DD + 1 & "+ Over"}
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand With {.Connection = cn, .CommandTimeout = PL_ReportTimeout}
            ' Foreign mode reports each line's foreign amount, but the settlement test in the
            ' query still needs both the home and the foreign sums at zero.
            Dim strAmount As String = If(blnShowForeignDD, "tblCustTransDT.decAmountF", "tblCustTransDT.decAmount")
            Dim strSalesPerson As String = "ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID), '<<No Sales Person>>')"
            Dim strGrouping As String = "''"
            ' With no grouping option, every row gets an empty grouping and the name list filters
            ' on the trimmed customer name.
            Dim strFilterBy As String = "LTRIM(RTRIM(MASTERTABLE.strCustName))"
            If OptionsForm.optFilterByCategory.Checked Then
                strGrouping = "ISNULL(tblCustomers.strCustCategory, '')"
                strFilterBy = strGrouping
            ElseIf OptionsForm.optFilterBySalesPersons.Checked Then
                strGrouping = strSalesPerson
                strFilterBy = strGrouping
            ElseIf OptionsForm.optFilterByDept.Checked Then
                strGrouping = "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = tblCustomers.intDept), '<<No Department>>')"
                ' Department rows show number and description, but the selection filter compares
                ' only the number as text, so a customer without a department matches "0".
                strFilterBy = "CAST(ISNULL(tblCustomers.intDept, 0) AS nVarchar(4))"
            End If

            ' Columns: 0 name, 1 description, 2 term, 3 document, 4 due date, 5 transaction type,
            ' 6 line type, 7 transaction ID, 8 amount, 9 document date, 10 line date, 11 grouping,
            ' 12 reference, 13 currency. Net value sums a transaction's lines into one row.
            Dim strSQL As String = "SELECT LTRIM(RTRIM(MASTERTABLE.strCustName)), tblCustomers.strCustDesc, ISNULL(tblCustomers.strTerm, ''), " &
                "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE " &
                If(blnNetValueDD, "ISNULL(MASTERTABLE.strInvDocID, '') END", "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0 THEN ISNULL(MASTERTABLE.strInvDocID, '') ELSE ISNULL(tblCustPay.strSource, '') END END") & ", " &
                "MASTERTABLE.dteDueDate, MASTERTABLE.intTransType, " & If(blnNetValueDD, "1", "tblCustTransDT.intTransType") & ", tblCustTransDT.lngCustTrID, " &
                If(blnNetValueDD, "SUM(" & strAmount & ")", strAmount) & ", MASTERTABLE.dteJournalDate, " & If(blnNetValueDD, "MASTERTABLE.dteJournalDate", "tblCustTransDT.dteJournalDate") & ", " &
                strGrouping & ", " & If(blnNetValueDD, "ISNULL(MASTERTABLE.strInvDepNumber, '')", "CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0 THEN ISNULL(MASTERTABLE.strInvDepNumber, '') ELSE ISNULL(tblCustPay.strComment, '') END") & ", " &
                "ISNULL(tblCustomers.strCurrency, '') " &
                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " &
                "INNER JOIN tblCustomers ON LTRIM(RTRIM(MASTERTABLE.strCustName)) = LTRIM(RTRIM(tblCustomers.strCustName)) " &
                "LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                "WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt" &
                If(blnAllowReceiptsToSalesOrders, "", " AND (MASTERTABLE.strOrdDocID IS NULL OR MASTERTABLE.strInvDocID IS NOT NULL)") &
                " AND tblCustTransDT.lngCustTrID NOT IN (SELECT CT.lngCustTrID FROM tblCustTransDT CT WHERE CT.bitReversed = 0 AND CT.dteJournalDate <= @SQPaidIn" &
                " GROUP BY CT.lngCustTrID HAVING SUM(CT.decAmount) = 0 AND SUM(CT.decAmountF) = 0)"

            If OptionsForm.optAll.Checked = False Then
                Dim lstNames As New List(Of String)
                For Each nItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Parameter names come from the item's list index, so they are unique within
                    ' the selection and each text reaches SQL only as a value.
                    lstNames.Add("@SQName" & nItem.Index)
                    cmd.Parameters.AddWithValue("@SQName" & nItem.Index, nItem.Text)
                Next
                ' One IN clause is built against whichever expression the grouping option chose
                ' above.
                strSQL &= " AND " & strFilterBy & " IN (" & String.Join(", ", lstNames) & ")"
            End If
            If strTermDD <> "All" Then
                strSQL &= " AND tblCustomers.strTerm = @SQstrTerm"
                cmd.Parameters.AddWithValue("@SQstrTerm", strTermDD)
            End If
            ' Net value sums a transaction's lines, so every plain column in the select, including
            ' the one inside strGrouping, must be covered here. Category and department are listed
            ' for that reason.
            If blnNetValueDD Then
                strSQL &= " GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc, tblCustomers.strTerm, MASTERTABLE.intTransType, MASTERTABLE.strJEDocID, MASTERTABLE.strInvDocID, " &
                          "MASTERTABLE.dteDueDate, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate, MASTERTABLE.strInvDepNumber, tblCustomers.strCurrency, tblCustomers.strCustCategory, tblCustomers.intDept"
            End If
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
            ' Settlement is judged up to as-at plus intDaysDD days. With as-at 31 May and 7 days,
            ' a receipt dated 6 June still removes a fully paid invoice, while lines after 31 May
            ' are never shown.
            cmd.Parameters.AddWithValue("@SQPaidIn", DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD))
            cmd.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.Journal)

            ' The foreign typed dataset is chosen whenever foreign amounts are shown, since only
            ' it has the Currency column filled below.
            Dim dsDetail As DataSet = If(blnShowForeignDD, CType(New dsCustAgedRGF, DataSet), New dsCustAgedRG)
            Dim tblDetail As DataTable = dsDetail.Tables("tblCustomerAged")
            Using reader As SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    ' Rows.Add() appends an empty row that is then filled by column name from the
                    ' reader's fixed ordinals.
                    Dim row As DataRow = tblDetail.Rows.Add()
                    ' When terms are not grouped, every row gets an empty term, so the sort and
                    ' summary below treat all customers as one term.
                    row("Terms") = If(blnGroupByTermsDD, CapitaliseString(CStr(reader(2))), "")
                    row("Name") = CStr(reader(0))
                    row("DocNumber") = CStr(reader(3))
                    row("TransType") = CInt(reader(5))
                    row("TransTypeDT") = CInt(reader(6))
                    row("TransID") = CLng(reader(7))
                    row("AmountTotal") = CDec(reader(8))
                    row("Description") = CStr(If(IsDBNull(reader(1)), "", reader(1)))
                    row("Grouping") = CStr(reader(11))
                    row("Reference") = CStr(reader(12))
                    If blnShowForeignDD Then row("Currency") = CStr(reader(13))

                    ' By document date an item is overdue once older than the first period; by
                    ' due date once its due date has passed.
                    Dim dteActualDate As Date = If(blnShowDocDD, CDate(reader(9)), CDate(reader(4)))
                    ' By due date the reference is the as-at date itself. By document date it
                    ' moves back by the first period, so a document younger than that period is
                    ' Current.
                    Dim dteCompDate As Date = If(blnShowDocDD, DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD), dtAsAtDD)
                    row("DueDate") = If(blnShowDocDD, CDate(reader(10)), dteActualDate)
                    Dim intBand As Integer
                    If blnCalcAgeDD Then
                        ' The negated month difference is clamped to 0 to 4, so a later month
                        ' counts as Current and four or more months back lands in band 5. With
                        ' as-at 15 March and a date of 20 December, DateDiff gives -3, so band 4.
                        intBand = Math.Min(Math.Max(-CInt(DateDiff(DateInterval.Month, dtAsAtDD, dteActualDate)), 0), 4) + 1
                    ElseIf dteActualDate > dteCompDate Then
                        intBand = 1
                    Else
                        Dim lngDaysOverdue As Long = DateDiff(DateInterval.Day, dteActualDate, dteCompDate)
                        ' With periods 30, 60 and 90, a date 45 days before the reference is not
                        ' below 30 but is below 60, so it goes to band 3. A date equal to the
                        ' reference gives 0 and goes to band 2.
                        intBand = If(lngDaysOverdue < intPeriod1DD, 2, If(lngDaysOverdue < intPeriod2DD, 3, If(lngDaysOverdue < intPeriod3DD, 4, 5)))
                    End If
                    ' Exactly one of Amount1 to Amount5 receives the amount, so the five bands of
                    ' a row add up to AmountTotal.
                    For intCol As Integer = 1 To 5
                        row("Amount" & intCol) = If(intCol = intBand, CDec(reader(8)), 0D)
                    Next
                End While
                reader.Close()
            End Using

            ' Detail rows in the order the reports group them; a summary takes one row per
            ' customer (and currency) with its totals, filtered by the balance options.
            Dim strOrder As String = If(blnSortNumberDD, "Terms ASC, Grouping ASC, Name ASC, TransID ASC", "Terms ASC, Grouping ASC, Description ASC, Name ASC, TransID ASC")
            ' Gross mode returns several lines per transaction, so TransType fixes their order
            ' within one TransID.
            If Not blnNetValueDD Then strOrder &= ", TransType ASC"
            tblDetail.DefaultView.Sort = strOrder
            Dim dsReport As DataSet
            If blnSummaryDD Then
                dsReport = If(blnShowForeignDD, CType(New dsCustAgedRGSumF, DataSet), New dsCustAgedRGSum)
                Dim tblSum As DataTable = dsReport.Tables("tblCustomerAged")
                Dim rowSum As DataRow = Nothing
                For Each dr As DataRowView In tblDetail.DefaultView
                    ' A new summary row starts whenever the name or, in foreign mode, the currency
                    ' changes from the previous sorted row. Because Terms and Grouping sort first,
                    ' one customer can yield more than one summary row.
                    If rowSum Is Nothing OrElse CStr(rowSum("Name")) <> CStr(dr("Name")) OrElse (blnShowForeignDD AndAlso CStr(rowSum("Currency")) <> CStr(dr("Currency"))) Then
                        rowSum = tblSum.Rows.Add()
                        For Each strCol As String In {"Terms", "Name", "Description", "Grouping"}
                            rowSum(strCol) = dr(strCol)
                        Next
                        If blnShowForeignDD Then rowSum("Currency") = dr("Currency") : rowSum("CurrencyCode") = dr("Currency")
                        For Each strCol As String In {"AmountTotal", "Amount1", "Amount2", "Amount3", "Amount4", "Amount5"}
                            rowSum(strCol) = 0D
                        Next
                    End If
                    For Each strCol As String In {"AmountTotal", "Amount1", "Amount2", "Amount3", "Amount4", "Amount5"}
                        rowSum(strCol) = CDec(rowSum(strCol)) + CDec(dr(strCol))
                    Next
                Next
                ' Rows are removed from the end, so RemoveAt does not shift rows still to be
                ' checked. Zero totals are always dropped, and the balance options keep only
                ' totals strictly above or below their limit.
                For i As Integer = tblSum.Rows.Count - 1 To 0 Step -1
                    Dim decTotal As Decimal = CDec(tblSum.Rows(i)("AmountTotal"))
                    If decTotal = 0D OrElse (OptionsForm.optBalanceGreater.Checked AndAlso decTotal <= OptionsForm.nudBalanceGreater.Value) OrElse
                       (OptionsForm.optBalanceLesser.Checked AndAlso decTotal >= OptionsForm.nudBalanceLesser.Value) Then tblSum.Rows.RemoveAt(i)
                Next
            Else
                dsReport = If(blnShowForeignDD, CType(New dsCustAgedRGF, DataSet), New dsCustAgedRG)
                For Each dr As DataRowView In tblDetail.DefaultView
                    ' ImportRow copies each row in view order, so the report receives the detail
                    ' already sorted.
                    dsReport.Tables(0).ImportRow(dr.Row)
                Next
            End If
            ' This check runs after the summary filter, so a summary whose every customer was
            ' filtered out also counts as blank.
            If dsReport.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            LoadReportToExport(dsReport)

            Dim aReport As GrapeCity.ActiveReports.SectionReport
            If blnSummaryDD Then
                If blnShowForeignDD Then
                    ' Summary or detail, foreign or local, and number or name pick one of eight
                    ' layouts. The chosen one is kept in its own form field and also in aReport
                    ' for the shared parameter step.
                    If blnSortNumberDD Then aReportGF = New arCustAgedRGSumF : aReportGF.DsCustAgedRGSumF1.Merge(dsReport) : aReport = aReportGF Else aReportGFByName = New arCustAgedRGSumFByName : aReportGFByName.DsCustAgedRGSumF1.Merge(dsReport) : aReport = aReportGFByName
                Else
                    If blnSortNumberDD Then aReportG = New arCustAgedRGSum : aReportG.DsCustAgedRGSum1.Merge(dsReport) : aReport = aReportG Else aReportGByName = New arCustAgedRGSumByName : aReportGByName.DsCustAgedRGSum1.Merge(dsReport) : aReport = aReportGByName
                End If
            ElseIf blnShowForeignDD Then
                If blnSortNumberDD Then aReportDTGF = New arCustAgedRGF : aReportDTGF.DsCustAgedRGF1.Merge(dsReport) : aReport = aReportDTGF Else aReportDTGFByName = New arCustAgedRGFByName : aReportDTGFByName.DsCustAgedRGF1.Merge(dsReport) : aReport = aReportDTGFByName
            Else
                If blnSortNumberDD Then aReportDTG = New arCustAgedRG : aReportDTG.DsCustAgedRG1.Merge(dsReport) : aReport = aReportDTG Else aReportDTGByName = New arCustAgedRGByName : aReportDTGByName.DsCustAgedRG1.Merge(dsReport) : aReport = aReportDTGByName
            End If

            ' The layouts share their parameters by name; each takes those it declares.
            Dim dicValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                {"CoName", mSysVariables.PL_CurrentCompanyName}, {"AsAt", dtAsAtDD}, {"Period2", strPeriod(0)}, {"Period3", strPeriod(1)},
                {"Period4", strPeriod(2)}, {"Period5", strPeriod(3)}, {"DueDate", blnShowDueDD}, {"SubTotal", blnAllocationDD},
                {"ReportFooter", PL_ReportFooter}, {"DecimalPlaces", PL_CurrencyDecimal}, {"GroupByTerms", blnGroupByTermsDD}, {"ActivateWrap", blnActiveWrapDD}}
            For Each prm As GrapeCity.ActiveReports.SectionReportModel.Parameter In aReport.Parameters
                If dicValues.ContainsKey(prm.Key) Then prm.Value = dicValues(prm.Key)
            Next
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' The blank-report exception and any SQL or cast error end here. The message is shown
            ' and the options step is re-run.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' The connection is closed whenever it is not already closed, including when it was
            ' open on entry.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

    End Sub

End Class
End Namespace
