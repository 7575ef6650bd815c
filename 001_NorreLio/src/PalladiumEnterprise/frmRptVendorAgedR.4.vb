' Builds a detailed aged-payables report for one vendor and lets the user email it as PDF or
' Excel. DrillDown reads the form's DD-suffixed fields and runs one of two SQL queries, local
' amounts or foreign-currency amounts, against the connection cn. It spreads each outstanding
' transaction line over five ageing columns and fills a typed dataset. It passes that dataset to
' LoadReportToExport, then merges it into one of four report objects chosen by the sort flag and
' shows it in Viewer1. The Excel handler picks one of eight export reports from the same summary,
' foreign and sort flags, so those flags must match the data that was last loaded.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Excel = Microsoft.Office.Interop.Excel '// add a reference to Microsoft Excel 12.0 Object Library from the 'COM' tab in the Add Reference DialogBox.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptVendorAgedR
    Inherits System.Windows.Forms.Form

#Region " Variable Declarations "
    'Form References

    ' active reports

    'Drill down variables

    'Export reports

#End Region

#Region " User Defined Functions "
    ''' <summary>
    ''' Reads vendor, as-at date, period lengths, term and display flags from form fields, so they
    ''' must be set before the call. Every failure, including an empty result, goes to the Catch
    ''' block. That block shows the error dialog and clicks btnRedo, and the Finally block always
    ''' closes the connection.
    ''' </summary>
    Public Sub DrillDown()
        ' Every branch below assigns all four labels, so these empty defaults never reach the
        ' report.
        Dim strPeriod1 As String = ""
        Dim strPeriod2 As String = ""
        Dim strPeriod3 As String = ""
        Dim strPeriod4 As String = ""

        Try
            ' Open connection if needed
            If cn.State <> ConnectionState.Open Then
                ' The connection is opened here and closed in Finally.
                cn.Open()
            End If

            ' Setting this to False makes the Excel export handler choose the detailed export
            ' reports. While blnDrillDown is True, that handler does not reload the flag from
            ' OptionsForm.
            blnSummaryDD = False

            'Set up column description strings
            If blnCalcAgeDD = True Then
                ' In calendar-month mode the labels are the names of the three previous months.
                ' For example, as at 15 March gives February, January and December, followed by
                ' Older.
                strPeriod1 = Format(DateAdd(DateInterval.Month, -1, dtAsAtDD), "MMMM")
                strPeriod2 = Format(DateAdd(DateInterval.Month, -2, dtAsAtDD), "MMMM")
                strPeriod3 = Format(DateAdd(DateInterval.Month, -3, dtAsAtDD), "MMMM")
                strPeriod4 = ("Older")
            ElseIf blnShowDocDD = True Then
                ' With periods 30, 60 and 90, the last label extends the final step: 90 + (90 -
                ' 60) gives "120 Days +".
                strPeriod1 = intPeriod1DD & " Days"
                strPeriod2 = intPeriod2DD & " Days"
                strPeriod3 = intPeriod3DD & " Days"
                strPeriod4 = (intPeriod3DD + (intPeriod3DD - intPeriod2DD)) & " Days +"
            Else
                ' Addition binds tighter than the & operator, so with periods 30, 60 and 90 the
                ' labels read "1 - 30 Over", "31 - 60 Over", "61 - 90 Over" and "91+ Over".
                strPeriod1 = "1 - " & intPeriod1DD & " Over"
                strPeriod2 = intPeriod1DD + 1 & " - " & intPeriod2DD & " Over"
                strPeriod3 = intPeriod2DD + 1 & " - " & intPeriod3DD & " Over"
                strPeriod4 = intPeriod3DD + 1 & "+ Over"
            End If


            'Get main data set
            If blnShowForeignDD = False Then
                'Calculate cutoff date
                Dim dtAged As Date

                ' The paid-in-full cutoff is intDaysDD days after the as-at date. With 0 it equals
                ' the as-at date. With 10, settlements journaled up to ten days later still count
                ' as paying a transaction off.
                dtAged = DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD)

                'Set up reports
                If blnSortNumberDD = True Then
                    ' Only the report matching the sort flag is created, and the code further down
                    ' tests the same flag before using it.
                    aReportDTG = New arVendAgedRG
                Else
                    aReportDTGByName = New arVendAgedRGByName
                End If

                ' The typed dataset is filled row by row here and merged into the report once the
                ' reader finishes.
                Dim dsMain As dsVendorAgedRG
                dsMain = New dsVendorAgedRG
                Dim cm As New SqlClient.SqlCommand

                Dim strSQL As String = ""
                cm.CommandTimeout = PL_ReportTimeout
                cm.Connection = cn

                ' The row-mapping loop reads these columns by position: 0 vendor name, 1
                ' description, 2 term, 3 document ID, 4 due date, 5 header type, 6 line type, 7
                ' transaction ID, 8 amount, 9 header journal date, 10 line journal date, 11 empty
                ' text, 12 deposit number. Inserting or reordering columns shifts every index
                ' below. The document ID comes from the JE column when the header type equals
                ' @SQintTransType, otherwise from the InvP column. Vendors are joined on trimmed
                ' names.
                strSQL = "SELECT " & _
                        "v.strVendName, " & _
                        "v.strVendDesc, " & _
                        "v.strTerm, " & _
                        "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvPDocID, '') END, " & _
                        "MASTERTABLE.dteDueDate, " & _
                        "MASTERTABLE.intTransType AS TransType, " & _
                        "vtdt.intTransType, " & _
                        "vtdt.lngVendTrID, " & _
                        "vtdt.decAmount, " & _
                        "MASTERTABLE.dteJournalDate, " & _
                        "vtdt.dteJournalDate, " & _
                        "'', " & _
                        "MASTERTABLE.strInvDepNumber " & _
                        "FROM tblVendTrans AS MASTERTABLE " & _
                        "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " & _
                        "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " & _
                        "WHERE"


                ' The vendor filter is wrapped in its own parentheses ahead of the ANDed
                ' conditions and passed as a parameter, not concatenated.
                strSQL = strSQL + " ("

                'Vendor Parameter
                strSQL = strSQL + " LTRIM(RTRIM(MASTERTABLE.strVendName)) = @SQVendor "
                cm.Parameters.AddWithValue("@SQVendor", strVendorDD)

                strSQL = strSQL + ") AND"

                ' exclude reversals
                strSQL = strSQL + " (vtdt.bitReversed = 0)"
                ' Only non-reversed lines journaled on or before the as-at date are read. The
                ' paid-in-full condition that follows drops a whole transaction ID when its
                ' non-reversed lines up to @SQPaidIn sum to zero in both local and foreign amount.
                ' For example, an invoice of 100 and a payment of -100 both journaled by the
                ' cutoff remove the transaction. If the payment falls after the cutoff, both lines
                ' stay.
                strSQL = strSQL + " AND (vtdt.dteJournalDate <= @SQAsAt)"

                'Paid In Full Condition
                strSQL = strSQL & " AND (vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0))"

                'Term Parameter
                If Not strTermDD = "All" Then
                    ' The literal "All" skips the term filter entirely; any other value filters on
                    ' an exact match of the vendor's term.
                    strSQL = strSQL & " AND v.strTerm = @SQstrTerm"
                    cm.Parameters.AddWithValue("@SQstrTerm", strTermDD)
                End If

                ' Rows are ordered by term first, then by vendor name or by description to match
                ' the sort option, then by transaction and line type.
                If blnSortNumberDD = True Then
                    'Order By
                    strSQL = strSQL & " ORDER BY v.strTerm, v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                Else
                    strSQL = strSQL & " ORDER BY v.strTerm, v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                End If

                'This is the Command Text of the Sql Command Object
                cm.CommandText = strSQL

                ' SqlClient binds parameters by name, so adding these after CommandText is set
                ' works.
                cm.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
                cm.Parameters.AddWithValue("@SQPaidIn", dtAged)
                cm.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.mpfVendTrans)

                ' The Using block disposes the reader even if a row conversion throws.
                Using _sdr As SqlDataReader = cm.ExecuteReader
                    Dim rowNew As DataRow

                    'Loop through the rows in the reader
                    While _sdr.Read

                        ' Rows.Add with no values appends a row of defaults, which the lines below
                        ' then fill in place.
                        rowNew = dsMain.tblVendorAged.Rows.Add()

                        'source table rows indexes are zero-offset, so a "2" indicates the third column in each row
                        'these indexes must match the column indexes that the data is being merged into in the data set
                        rowNew(0) = CapitaliseString(_sdr.Item(2))
                        ' A null in any column converted with CStr, CInt, CLng, CDec or CDate
                        ' raises an exception, which ends the report through the Catch block.
                        rowNew(1) = CStr(_sdr.Item(0))
                        rowNew(2) = CStr(_sdr.Item(3))

                        'now check if the date is older than the specified days
                        'or if dtAsAt is selected, use that date as the cutoff date
                        Dim dtDate As Date
                        Dim dtCompare As Date

                        ' In document mode, ageing uses the header journal date and compares it
                        ' against the as-at date minus the first period, and the displayed date is
                        ' the line's journal date. Otherwise ageing and display both use the due
                        ' date against the as-at date.
                        If blnShowDocDD = True Then
                            dtDate = _sdr.Item(9)
                            ' Example: as at 31 March with a first period of 30 gives a comparison
                            ' date of 1 March.
                            dtCompare = DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD) ' all trans before 'as at' date, minus the first period
                            rowNew(3) = CDate(_sdr.Item(10))
                        Else
                            dtDate = _sdr.Item(4)
                            dtCompare = dtAsAtDD
                            rowNew(3) = dtDate
                        End If

                        ' Column 7 always holds the raw amount, and columns 8 to 12 are the five
                        ' ageing buckets. Exactly one bucket receives the amount and the rest are
                        ' zero.
                        rowNew(4) = CInt(_sdr.Item(5))
                        rowNew(5) = CInt(_sdr.Item(6))
                        rowNew(6) = CLng(_sdr.Item(7))
                        rowNew(7) = CDec(_sdr.Item(8))
                        rowNew(13) = CStr(_sdr.Item(1))
                        rowNew(14) = CStr(_sdr.Item(11))
                        rowNew(15) = CStr(_sdr.Item(12))

                        ' DateDiff by month counts month boundaries from the as-at date to dtDate,
                        ' so earlier dates give negative values. As at 15 March, a date of 28
                        ' February gives -1 and goes to column 9. Any date in March or later gives
                        ' 0 or more and goes to column 8. Anything before December gives less than
                        ' -3 and goes to column 12.
                        If blnCalcAgeDD = True Then
                            Dim intAge As Integer
                            intAge = DateDiff(DateInterval.Month, dtAsAtDD, dtDate)
                            If intAge >= 0 Then
                                rowNew(8) = CDec(_sdr.Item(8))
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            ElseIf intAge = -1 Then
                                rowNew(8) = 0D
                                rowNew(9) = CDec(_sdr.Item(8))
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            ElseIf intAge = -2 Then
                                rowNew(8) = 0D
                                rowNew(9) = 0D
                                rowNew(10) = CDec(_sdr.Item(8))
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            ElseIf intAge = -3 Then
                                rowNew(8) = 0D
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = CDec(_sdr.Item(8))
                                rowNew(12) = 0D
                            Else
                                rowNew(8) = 0D
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = CDec(_sdr.Item(8))
                            End If
                        Else
                            ' A date after the comparison date, such as a due date not yet
                            ' reached, puts the full amount in the first bucket, column 8.
                            If dtDate > dtCompare Then
                                'Transaction isn't old enough - add value to shortest period
                                rowNew(8) = CDec(_sdr.Item(8))
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            Else
                                Dim intAge As Long

                                ' The age is counted in whole days from dtDate up to dtCompare, so
                                ' it is never negative here. Thresholds are inclusive and checked
                                ' in order, so the periods must ascend or later buckets cannot be
                                ' reached. Example in due-date mode with periods 30, 60 and 90, as
                                ' at 31 March and due 15 February: age 44, so column 10. In
                                ' document mode with the same dates, the comparison date is 1
                                ' March, the age is 14, so column 9.
                                intAge = DateDiff(DateInterval.Day, dtDate, dtCompare)

                                If intAge <= intPeriod1DD Then
                                    rowNew(8) = 0D
                                    rowNew(9) = CDec(_sdr.Item(8))
                                    rowNew(10) = 0D
                                    rowNew(11) = 0D
                                    rowNew(12) = 0D
                                ElseIf intAge <= intPeriod2DD Then
                                    rowNew(8) = 0D
                                    rowNew(9) = 0D
                                    rowNew(10) = CDec(_sdr.Item(8))
                                    rowNew(11) = 0D
                                    rowNew(12) = 0D
                                ElseIf intAge <= intPeriod3DD Then
                                    rowNew(8) = 0D
                                    rowNew(9) = 0D
                                    rowNew(10) = 0D
                                    rowNew(11) = CDec(_sdr.Item(8))
                                    rowNew(12) = 0D
                                Else
                                    rowNew(8) = 0D
                                    rowNew(9) = 0D
                                    rowNew(10) = 0D
                                    rowNew(11) = 0D
                                    rowNew(12) = CDec(_sdr.Item(8))
                                End If
                            End If
                        End If
                    End While

                    'Close reader
                    _sdr.Close()
                End Using

                ' An empty dataset is treated as an error, so the user gets the error dialog and
                ' the redo action rather than a blank report.
                If dsMain.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export side receives the same dataset before the on-screen report is loaded.
                LoadReportToExport(dsMain)

                If blnSortNumberDD = True Then
                    'new shared data set
                    aReportDTG.DsVendorAgedRG1.Merge(dsMain)
                    aReportDTG.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTG.AsAt.Value = dtAsAtDD
                    aReportDTG.Period2.Value = strPeriod1
                    aReportDTG.Period3.Value = strPeriod2
                    aReportDTG.Period4.Value = strPeriod3
                    aReportDTG.Period5.Value = strPeriod4
                    aReportDTG.DueDate.Value = blnShowDueDD
                    aReportDTG.ReportFooter.Value = PL_ReportFooter
                    aReportDTG.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTG.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTG.GroupByTerms.Value = blnGroupByTermsDD
                    ' Viewer1 now holds this report, and the PDF email handler exports whatever
                    ' document Viewer1 has loaded.
                    Me.Viewer1.LoadDocument(aReportDTG)
                Else
                    'new shared data set
                    aReportDTGByName.DsVendorAgedRG1.Merge(dsMain)
                    aReportDTGByName.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGByName.AsAt.Value = dtAsAtDD
                    aReportDTGByName.Period2.Value = strPeriod1
                    aReportDTGByName.Period3.Value = strPeriod2
                    aReportDTGByName.Period4.Value = strPeriod3
                    aReportDTGByName.Period5.Value = strPeriod4
                    aReportDTGByName.DueDate.Value = blnShowDueDD
                    aReportDTGByName.ReportFooter.Value = PL_ReportFooter
                    aReportDTGByName.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGByName.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGByName.GroupByTerms.Value = blnGroupByTermsDD
                    Me.Viewer1.LoadDocument(aReportDTGByName)
                End If
            Else
                'Foreign currency version

                'Calculate cutoff date
                Dim dtAged As Date

                ' The foreign branch uses the same paid-in-full cutoff rule as the local branch.
                dtAged = DateAdd(DateInterval.Day, intDaysDD, dtAsAtDD)

                'Set up reports
                If blnSortNumberDD = True Then
                    ' As in the local branch, only the report for the selected sort order is
                    ' created.
                    aReportDTGF = New arVendAgedRGF
                Else
                    aReportDTGFByName = New arVendAgedRGFByName
                End If

                Dim dsMain As dsVendAgedRGF
                dsMain = New dsVendAgedRGF
                Dim cm As New SqlClient.SqlCommand

                Dim strSQL As String = ""
                cm.CommandTimeout = PL_ReportTimeout
                cm.Connection = cn

                ' This column layout differs from the local query, and the indexes below follow
                ' it. Column 8 is the local amount unless the line is foreign, in which case it is
                ' the foreign amount. Column 9 is the currency code, 10 the currency name, 11 the
                ' header journal date, 12 the line journal date, 13 empty text and 14 the deposit
                ' number.
                strSQL = "SELECT v.strVendName, " & _
                    "v.strVendDesc, " & _
                    "v.strTerm, " & _
                    "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvPDocID, '') END, " & _
                    "MASTERTABLE.dteDueDate, " & _
                    "MASTERTABLE.intTransType AS TransType, " & _
                    "vtdt.intTransType, " & _
                    "vtdt.lngVendTrID, " & _
                    "CASE vtdt.bitIsForeign WHEN 0 THEN vtdt.decAmount ELSE vtdt.decAmountF END, " & _
                    "v.strCurrency, " & _
                    "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency)," & _
                    "MASTERTABLE.dteJournalDate, " & _
                    "vtdt.dteJournalDate, " & _
                    "'', " & _
                    "MASTERTABLE.strInvDepNumber " & _
                    "FROM tblVendTrans AS MASTERTABLE " & _
                    "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " & _
                    "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " & _
                    "WHERE"

                strSQL = strSQL + " ("

                'Vendor Code Parameter
                strSQL = strSQL + " LTRIM(RTRIM(MASTERTABLE.strVendName)) = @SQVendor"
                ' The vendor filter, reversal exclusion, as-at limit, paid-in-full test and term
                ' filter are the same as in the local query.
                cm.Parameters.AddWithValue("@SQVendor", strVendorDD)

                strSQL = strSQL + ") AND"

                ' exclude reversals
                strSQL = strSQL + " (vtdt.bitReversed = 0)"
                strSQL = strSQL + " AND (vtdt.dteJournalDate <= @SQAsAt)"

                'Paid In Full Condition
                strSQL = strSQL & " AND (vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0))"

                'Term Parameter
                If Not strTermDD = "All" Then
                    strSQL = strSQL & " AND v.strTerm = @SQstrTerm"
                    cm.Parameters.AddWithValue("@SQstrTerm", strTermDD)
                End If

                ' Currency comes first in the ordering, so each currency's lines stay together
                ' ahead of term and vendor.
                If blnSortNumberDD = True Then
                    'Order By
                    strSQL = strSQL & " ORDER BY v.strCurrency, v.strTerm, v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                Else
                    strSQL = strSQL & " ORDER BY v.strCurrency, v.strTerm, v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                End If

                'This is the Command Text of the Sql Command Object
                cm.CommandText = strSQL

                cm.Parameters.AddWithValue("@SQAsAt", dtAsAtDD)
                cm.Parameters.AddWithValue("@SQPaidIn", dtAged)
                cm.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.mpfVendTrans)

                Using _sdr As SqlDataReader = cm.ExecuteReader
                    Dim rowNew As DataRow

                    'Loop through the rows in the reader
                    While _sdr.Read

                        rowNew = dsMain.tblVendorAged.Rows.Add()

                        'source table rows indexes are zero-offset, so a "2" indicates the third column in each row
                        'these indexes must match the column indexes that the data is being merged into in the data set
                        rowNew(0) = CapitaliseString(_sdr.Item(2))
                        rowNew(1) = CStr(_sdr.Item(0))
                        rowNew(2) = CStr(_sdr.Item(3))

                        'now check if the date is older than the specified days
                        'or if dtAsAt is selected, use that date as the cutoff date
                        Dim dtDate As Date
                        Dim dtCompare As Date

                        If blnShowDocDD = True Then
                            ' The journal dates are read from 11 and 12 here because the currency
                            ' columns push them two places later than in the local query.
                            dtDate = _sdr.Item(11)
                            dtCompare = DateAdd(DateInterval.Day, intPeriod1DD * -1, dtAsAtDD) ' all trans before 'as at' date, minus the first period
                            rowNew(3) = CDate(_sdr.Item(12))
                        Else
                            dtDate = _sdr.Item(4)
                            dtCompare = dtAsAtDD
                            rowNew(3) = dtDate
                        End If

                        rowNew(4) = CInt(_sdr.Item(5))
                        rowNew(5) = CInt(_sdr.Item(6))
                        rowNew(6) = CLng(_sdr.Item(7))
                        rowNew(7) = CDec(_sdr.Item(8))
                        ' Target column 13 joins currency code and name with a space, and the
                        ' description, empty text and deposit number move up to columns 14 to 16.
                        rowNew(13) = (CStr(_sdr.Item(9)) & " " & CStr(_sdr.Item(10)))
                        rowNew(14) = CStr(_sdr.Item(1))
                        rowNew(15) = CStr(_sdr.Item(13))
                        rowNew(16) = CStr(_sdr.Item(14))

                        ' The bucketing rules are the same as in the local branch, applied to the
                        ' amount in the vendor's currency when the line is foreign.
                        If blnCalcAgeDD = True Then
                            Dim intAge As Integer
                            intAge = DateDiff(DateInterval.Month, dtAsAtDD, dtDate)
                            If intAge >= 0 Then
                                rowNew(8) = CDec(_sdr.Item(8))
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            ElseIf intAge = -1 Then
                                rowNew(8) = 0D
                                rowNew(9) = CDec(_sdr.Item(8))
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            ElseIf intAge = -2 Then
                                rowNew(8) = 0D
                                rowNew(9) = 0D
                                rowNew(10) = CDec(_sdr.Item(8))
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            ElseIf intAge = -3 Then
                                rowNew(8) = 0D
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = CDec(_sdr.Item(8))
                                rowNew(12) = 0D
                            Else
                                rowNew(8) = 0D
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = CDec(_sdr.Item(8))
                            End If
                        Else
                            If dtDate > dtCompare Then
                                'Transaction isn't old enough - add value to shortest period
                                rowNew(8) = CDec(_sdr.Item(8))
                                rowNew(9) = 0D
                                rowNew(10) = 0D
                                rowNew(11) = 0D
                                rowNew(12) = 0D
                            Else
                                Dim intAge As Long

                                intAge = DateDiff(DateInterval.Day, dtDate, dtCompare)

                                If intAge <= intPeriod1DD Then
                                    rowNew(8) = 0D
                                    rowNew(9) = CDec(_sdr.Item(8))
                                    rowNew(10) = 0D
                                    rowNew(11) = 0D
                                    rowNew(12) = 0D
                                ElseIf intAge <= intPeriod2DD Then
                                    rowNew(8) = 0D
                                    rowNew(9) = 0D
                                    rowNew(10) = CDec(_sdr.Item(8))
                                    rowNew(11) = 0D
                                    rowNew(12) = 0D
                                ElseIf intAge <= intPeriod3DD Then
                                    rowNew(8) = 0D
                                    rowNew(9) = 0D
                                    rowNew(10) = 0D
                                    rowNew(11) = CDec(_sdr.Item(8))
                                    rowNew(12) = 0D
                                Else
                                    rowNew(8) = 0D
                                    rowNew(9) = 0D
                                    rowNew(10) = 0D
                                    rowNew(11) = 0D
                                    rowNew(12) = CDec(_sdr.Item(8))
                                End If
                            End If
                        End If
                    End While

                    'Close reader
                    _sdr.Close()
                End Using

                ' An empty result here also ends in the Catch block.
                If dsMain.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                LoadReportToExport(dsMain)

                If blnSortNumberDD = True Then
                    'new shared data set
                    aReportDTGF.DsVendAgedRGF1.Merge(dsMain)
                    aReportDTGF.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGF.AsAt.Value = dtAsAtDD
                    aReportDTGF.Period2.Value = strPeriod1
                    aReportDTGF.Period3.Value = strPeriod2
                    aReportDTGF.Period4.Value = strPeriod3
                    aReportDTGF.Period5.Value = strPeriod4
                    aReportDTGF.DueDate.Value = blnShowDueDD
                    aReportDTGF.ReportFooter.Value = PL_ReportFooter
                    aReportDTGF.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGF.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGF.GroupByTerms.Value = blnGroupByTermsDD
                    Me.Viewer1.LoadDocument(aReportDTGF)
                Else
                    'new shared data set
                    aReportDTGFByName.DsVendAgedRGF1.Merge(dsMain)
                    aReportDTGFByName.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGFByName.AsAt.Value = dtAsAtDD
                    aReportDTGFByName.Period2.Value = strPeriod1
                    aReportDTGFByName.Period3.Value = strPeriod2
                    aReportDTGFByName.Period4.Value = strPeriod3
                    aReportDTGFByName.Period5.Value = strPeriod4
                    aReportDTGFByName.DueDate.Value = blnShowDueDD
                    aReportDTGFByName.ReportFooter.Value = PL_ReportFooter
                    aReportDTGFByName.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGFByName.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGFByName.GroupByTerms.Value = blnGroupByTermsDD
                    Me.Viewer1.LoadDocument(aReportDTGFByName)
                End If
            End If

        Catch ex As Exception
            ' Any failure, including no data, is shown to the user, and then btnRedo is clicked
            ' programmatically.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace the error already
                ' reported.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region " Control Events "
    ''' <summary>
    ''' Exports the document currently shown in Viewer1 to PDF, titled with the company name and the
    ''' form caption, with no password.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Chooses one of eight prebuilt export reports rather than the viewer's document, so the
    ''' chosen export report must already hold a generated document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strReportName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Outside drill-down the flags are refreshed from the options form. In drill-down,
        ' DrillDown has already set them, and blnSummaryDD is False there.
        If blnDrillDown = False Then
            blnSummaryDD = OptionsForm.optSummary.Checked
            blnShowForeignDD = OptionsForm.chkShowForeign.Checked
            blnSortNumberDD = OptionsForm.optSortNumber.Checked
        End If

        ' Three yes/no flags pick the export: local or foreign, summary or detailed, and sorted by
        ' number or by name.
        If blnShowForeignDD = False Then
            If blnSummaryDD Then
                If blnSortNumberDD = True Then
                    arSectionExportToExcel(strReportName, aReportGExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    arSectionExportToExcel(strReportName, aReportGByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                If blnSortNumberDD = True Then
                    arSectionExportToExcel(strReportName, aReportDTGExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    arSectionExportToExcel(strReportName, aReportDTGByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Else
            ' The foreign set mirrors the local one, with summary reports chosen first and
            ' detailed reports otherwise.
            If blnSummaryDD Then
                If blnSortNumberDD = True Then
                    arSectionExportToExcel(strReportName, aReportGFExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    arSectionExportToExcel(strReportName, aReportGFByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                If blnSortNumberDD = True Then
                    arSectionExportToExcel(strReportName, aReportDTGFExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    arSectionExportToExcel(strReportName, aReportDTGFByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
