' Refreshes an aged-payables report for vendors. It reads the choices on OptionsForm, builds one
' parameterised SQL query against the vendor transaction tables, sorts each returned amount into a
' current column plus four ageing columns, and loads the filled typed dataset into a report that
' Viewer1 displays. Two switches pick one of four paths: local versus foreign currency
' (chkShowForeign), and per-vendor summary versus per-line detail (optSummary). Within each path,
' the filter mode (vendor, category, department) shapes the SQL text, and optSortNumber decides
' which of two report classes is built and filled. The shared connection cn is opened at the start
' and closed in Finally; every failure, including an empty result, goes through ErrorDialog
' followed by a click on btnRedo, and the Shown* fields change only after a report has loaded.
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptVendorAgedR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs OptionsForm to exist, because every step reads its controls. Beyond the viewer, it
    ''' writes the report fields (aReportG, aReportDTG and their ByName and foreign variants) and
    ''' the Shown* fields. Exactly one report field is rebuilt per call, chosen by the same options
    ''' that later decide which one is filled.
    ''' </summary>
    Sub RefreshForm()

        'this form redo
        If (OptionsForm Is Nothing) Then
            ' With no options form to read, control passes to btnRedo's click handler. The early
            ' exit keeps every OptionsForm access below from running against Nothing.
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' The three period boundaries are day counts from the options form, read in rising order
        ' (for example 30, 60, 90). The non-calendar ageing below tests them in that order, so
        ' each band catches the days up to its own boundary that an earlier band did not take.
        Dim intPeriod1 As Integer = Convert.ToInt32(OptionsForm.nudPeriod1.Value)
        Dim intPeriod2 As Integer = Convert.ToInt32(OptionsForm.nudPeriod2.Value)
        Dim intPeriod3 As Integer = Convert.ToInt32(OptionsForm.nudPeriod3.Value)

        ' Captions for the four ageing columns that follow the current column. One of three
        ' schemes below fills them, and they are passed unchanged to whichever report is built.
        Dim strPeriod2 As String = ""
        Dim strPeriod3 As String = ""
        Dim strPeriod4 As String = ""
        Dim strPeriod5 As String = ""

        Try
            ' cn is form-level state shared with other code. Opening it only when it is not
            ' already open lets a refresh reuse a live connection, and the Finally block at the
            ' end closes it on every outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'set the period colums using month names if 'use calendar ageing'
            'is selected
            If OptionsForm.chkUseCalAge.Checked Then
                ' Calendar ageing names whole months counted back from the as-at date. With an
                ' as-at date in month M, the captions are the full names of M-1, M-2 and M-3, then
                ' Older, which matches the month-difference buckets used further down. "MMMM"
                ' gives the full month name in the current culture.
                strPeriod2 = Format$(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod3 = Format$(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod4 = Format$(DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod5 = "Older"

            ElseIf OptionsForm.optShowDoc.Checked Then
                ' Document-date captions. With periods 30, 60 and 90 they read "30 Days", "60
                ' Days", "90 Days" and "120 Days +". The last one is intPeriod3 plus the width of
                ' the previous band: 90 + (90 - 60) = 120.
                strPeriod2 = intPeriod1 & " Days"
                strPeriod3 = intPeriod2 & " Days"
                strPeriod4 = intPeriod3 & " Days"
                strPeriod5 = intPeriod3 + (intPeriod3 - intPeriod2) & " Days +"

            Else
                ' Due-date captions count days past due. With periods 30, 60 and 90 they read "1 -
                ' 30 Over", "31 - 60 Over", "61 - 90 Over" and "91+ Over", matching the inclusive
                ' upper limits tested in the ageing code.
                strPeriod2 = "1 - " & intPeriod1 & " Over"
                strPeriod3 = (intPeriod1 + 1) & " - " & intPeriod2 & " Over"
                strPeriod4 = (intPeriod2 + 1) & " - " & intPeriod3 & " Over"
                strPeriod5 = (intPeriod3 + 1) & "+ Over"

            End If

            'get totals for AsAt/PaidAsAt dates only else details for AsAt/PaidAsAt dates only
            If OptionsForm.chkShowForeign.Checked = False Then
                ' Summary path in local currency. The query returns amounts already summed per
                ' vendor, due date and journal date, and the reader loop folds consecutive rows of
                ' one vendor into a single table row.
                If OptionsForm.optSummary.Checked Then
                    'get totals for AsAt/PaidAsAt dates only
                    Dim lngDays As Integer
                    ' nudDays is negated so that DateAdd moves backwards. For example, 7 days
                    ' gives a paid-as-at date one week before the as-at date, and 0 days leaves it
                    ' equal to the as-at date.
                    lngDays = Convert.ToInt32(OptionsForm.nudDays.Value * -1)
                    Dim dtmPaidAsAt As DateTime
                    dtmPaidAsAt = DateAdd(DateInterval.Day, lngDays, OptionsForm.dtpAsAt.Value)

                    ' The report object is created here but filled only after the data is read.
                    ' The same optSortNumber test further down chooses which field to merge into,
                    ' so the two tests must stay in step, or the later branch would use an object
                    ' not created on this refresh.
                    If OptionsForm.optSortNumber.Checked Then
                        aReportG = New arVendAgedRGSum
                    Else
                        aReportGByName = New arVendAgedRGSumByName
                    End If

                    ' Typed dataset whose tblVendorAged gets one row per vendor: column 0 term, 1
                    ' vendor name, 2 total, 3 current, 4 to 7 the four ageing bands, 8 vendor
                    ' description, 9 the group text (category, department text or empty).
                    Dim sdsVendorAgedRGSum As New dsVendorAgedRGSum
                    Dim cmd As New SqlCommand
                    ' PL_ReportTimeout lets long ageing queries run past the default command
                    ' timeout. The command is bound to the shared connection opened above.
                    cmd.CommandTimeout = PL_ReportTimeout
                    cmd.Connection = cn

                    'build command based on 'filter by'
                    Dim strSelect As String
                    ' The query text is built in fragments, and each fragment must leave the
                    ' string ending where the next one expects, either right after WHERE or after
                    ' a trailing AND.
                    strSelect = ""

                    ' Filter by vendor: column 6 of the result is an empty string because no
                    ' grouping text is needed. The reader loop reads the SELECT columns by
                    ' position (0 name, 1 description, 2 term, 3 due date, 4 summed amount, 5
                    ' journal date, 6 group text), so their order must not change.
                    If OptionsForm.optFilterByVendor.Checked Then
                        ' Vendor names are trimmed on both sides of the join and in the filters,
                        ' so names stored with stray leading or trailing spaces still match
                        ' tblVendors and the selected list items.
                        strSelect = "SELECT LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, "

                        ' With grouping by terms, the real term code fills column 2, which becomes
                        ' table column 0 and the first sort key. Otherwise an empty string is
                        ' selected, so every vendor shares one blank term.
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If

                        ' Joining the header rows (MASTERTABLE) to their detail lines and summing
                        ' decAmount gives the net amount per vendor, due date and journal date.
                        ' The WHERE clause is left open here and completed by the fragments below.
                        strSelect = strSelect & " MASTERTABLE.dteDueDate, " &
                                    "SUM(vtdt.decAmount), " &
                                    "MASTERTABLE.dteJournalDate, " &
                                    "'' " &
                                    "FROM tblVendTrans AS MASTERTABLE " &
                                    "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                    "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                    "WHERE"

                        ' Specific vendors are selected. Each selected list item becomes one OR
                        ' term with its own parameter, named by the item's list index so names
                        ' cannot collide; for example, items 2 and 5 give @SQVendor2 and
                        ' @SQVendor5.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " LTRIM(RTRIM(MASTERTABLE.strVendName)) = @SQVendor" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQVendor" & nItem.Index, nItem.Text)
                                Next
                            End With

                            ' Mid$ drops the last four characters, the trailing " OR " left by the
                            ' loop. The group is then closed and joined to the rest of the clause
                            ' with AND.
                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            ' Runs when all vendors are requested and MainForm.blnBPToolsMode is
                            ' off. Only vendors whose category either has no rows in
                            ' tblVendorCatSec or lists the current user there are kept. A category
                            ' without security rows is open to every user; one with rows is
                            ' limited to the users named. Choosing specific vendors skips this
                            ' clause.
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            ' The parameter is added only together with the clause above, so
                            ' @SQUserName exists in the command exactly when the SQL refers to it.
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        ' Index 0 of cboTerms means no term filter. Any later entry restricts
                        ' vendors to that term, using the box's displayed text as the value.
                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " v.strTerm = @SQstrTerm AND"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' Fixed conditions: reversed lines are ignored, and only lines journaled
                        ' on or before the as-at date count. A transaction whose non-reversed
                        ' lines up to @SQPaidIn net to zero in both local and foreign amounts is
                        ' left out as settled. The subquery is correlated on the outer row's
                        ' trimmed vendor name, so it only inspects that vendor's transactions.
                        ' GROUP BY always lists v.strTerm, even when a blank literal is selected
                        ' instead.
                        strSelect = strSelect & " vtdt.bitReversed = 0 AND " &
                                                "vtdt.dteJournalDate <= @SQAsAt AND " &
                                                "vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0) " &
                                                "GROUP BY LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, v.strTerm, MASTERTABLE.dteDueDate, MASTERTABLE.dteJournalDate "

                        ' The folding loop starts a new table row whenever the vendor name
                        ' changes, so each vendor's rows must arrive together. Sorting by trimmed
                        ' name ensures this, and with term grouping the term comes first so each
                        ' term's vendors stay together.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " LTRIM(RTRIM(MASTERTABLE.strVendName))"

                        Else
                            ' Name order sorts on the vendor description. The folding loop still
                            ' keys on the vendor name in column 0, so it relies on a vendor's rows
                            ' staying consecutive under this order as well.
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendDesc"

                        End If

                    ElseIf OptionsForm.optFilterByCategory.Checked Then
                        ' Filter by category has the same shape as the vendor query, except that
                        ' column 6 carries the vendor category (an empty string when NULL) and
                        ' category comes before the name in the sort.
                        strSelect = "SELECT LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, "

                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " MASTERTABLE.dteDueDate, " &
                                    "SUM(vtdt.decAmount), " &
                                    "MASTERTABLE.dteJournalDate, " &
                                    "ISNULL(v.strVendCategory,'') " &
                                    "FROM tblVendTrans AS MASTERTABLE " &
                                    "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                    "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                    "WHERE"

                        ' Selected categories are matched exactly on v.strVendCategory, with one
                        ' parameter per list item named @SQCat followed by the item index, and the
                        ' trailing " OR " is trimmed the same way.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " v.strVendCategory = @SQCat" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQCat" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            ' The category security clause applies here too when every category is
                            ' requested outside BPTools mode.
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " v.strTerm = @SQstrTerm AND"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If
                        ' v.strVendCategory joins the GROUP BY because it is now selected outside
                        ' an aggregate; SQL Server rejects a non-aggregated column that is missing
                        ' from GROUP BY.
                        strSelect = strSelect & " vtdt.bitReversed = 0 AND " &
                                                "vtdt.dteJournalDate <= @SQAsAt AND " &
                                                "vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0) " &
                                                "GROUP BY LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, v.strTerm, MASTERTABLE.dteDueDate, MASTERTABLE.dteJournalDate, v.strVendCategory "

                        ' Category leads the sort, after the optional term, so both the folding
                        ' loop and the report see the vendors of each category together.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, LTRIM(RTRIM(MASTERTABLE.strVendName))"
                        Else
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, v.strVendDesc"

                        End If

                    ElseIf OptionsForm.optFilterByDept.Checked Then
                        ' Filter by department: column 6 is a correlated lookup giving the
                        ' department number, cast to nvarchar(4), and its description joined by a
                        ' space. It is '<<No Department>>' when the vendor has no matching
                        ' department row.
                        strSelect = "SELECT LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, "

                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If

                        strSelect = strSelect & " MASTERTABLE.dteDueDate, " &
                                    "SUM(vtdt.decAmount), " &
                                    "MASTERTABLE.dteJournalDate, " &
                                    "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = v.intDept),'<<No Department>>') " &
                                    "FROM tblVendTrans AS MASTERTABLE " &
                                    "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                    "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                    "WHERE"

                        ' Selected departments are compared with ISNULL(v.intDept, 0), so a vendor
                        ' without a department matches an item whose text is 0. The item text is
                        ' the parameter value, and SQL Server converts it for the integer
                        ' comparison.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " ISNULL(v.intDept, 0) = @SQDept" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQDept" & nItem.Index, nItem.Text)
                                Next
                            End With

                            ' This path adds no category security clause, so when every department
                            ' is requested, vendors of all categories are read.
                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        End If

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " v.strTerm = @SQstrTerm AND"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If
                        ' v.intDept joins the GROUP BY so that the correlated department lookup in
                        ' the select list is valid per group.
                        strSelect = strSelect & " vtdt.bitReversed = 0 AND " &
                                                "vtdt.dteJournalDate <= @SQAsAt AND " &
                                                "vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0) " &
                                                "GROUP BY LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, v.strTerm, MASTERTABLE.dteDueDate, MASTERTABLE.dteJournalDate, v.intDept "

                        ' Department order uses ISNULL(v.intDept, 0), so vendors without a
                        ' department sort as department 0, and within a department the name keeps
                        ' each vendor's rows consecutive.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), LTRIM(RTRIM(MASTERTABLE.strVendName))"

                        Else
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), v.strVendDesc"

                        End If

                    End If

                    ' The parameters are added after the text is complete. Their names only have
                    ' to match the placeholders, so the order of additions does not matter.
                    cmd.CommandText = strSelect
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    ' In this summary path @SQPaidIn receives the as-at date itself, so a document
                    ' drops out as settled only if it nets to zero by the as-at date.
                    cmd.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)

                    ' strLastVendor and the current DataRow carry over from one reader row to the
                    ' next. Together they implement the per-vendor folding, which is why they are
                    ' declared outside the loop.
                    Dim strLastVendor As String
                    strLastVendor = ""
                    Dim sdrVendorAgedRGSum As DataRow
                    sdrVendorAgedRGSum = Nothing

                    Using SDR As SqlDataReader = cmd.ExecuteReader
                        Dim iCnt As Integer

                        Do While SDR.Read
                            ' StrComp in text mode ignores case, so names that differ only in case
                            ' count as one vendor. A change of vendor closes the previous row and
                            ' opens a new one.
                            If StrComp(strLastVendor, SDR.Item(0), CompareMethod.Text) <> 0 Then

                                If Not sdrVendorAgedRGSum Is Nothing Then
                                    ' The previous vendor's row is dropped when its total and all
                                    ' five band columns are zero. The last vendor never reaches
                                    ' this test and is handled by the pass after the loop.
                                    If sdrVendorAgedRGSum.Item(2) = 0@ And sdrVendorAgedRGSum.Item(3) = 0@ And sdrVendorAgedRGSum.Item(4) = 0@ And _
                                        sdrVendorAgedRGSum.Item(5) = 0@ And sdrVendorAgedRGSum.Item(6) = 0@ And sdrVendorAgedRGSum.Item(7) = 0@ Then _
                                        sdsVendorAgedRGSum.tblVendorAged.Rows.Remove(sdrVendorAgedRGSum)
                                End If

                                ' Rows.Add() with no arguments appends a fresh row and returns it.
                                ' Columns 2 to 7 are then set to zero so the += additions below
                                ' start from 0.
                                sdrVendorAgedRGSum = sdsVendorAgedRGSum.tblVendorAged.Rows.Add()

                                ' CapitaliseString formats the term code, which is blank when
                                ' terms are not grouped, into column 0.
                                sdrVendorAgedRGSum(0) = CapitaliseString(CStr(SDR.Item(2)))
                                sdrVendorAgedRGSum(1) = CStr(SDR.Item(0)) 'vendor name
                                For iCnt = 2 To 7
                                    sdrVendorAgedRGSum(iCnt) = 0@ 'the date bands
                                Next

                                sdrVendorAgedRGSum(8) = CStr(SDR.Item(1)) 'vend description for sorting
                                ' Reader column 6 is the category, the department text or an empty
                                ' string, depending on the filter mode.
                                sdrVendorAgedRGSum(9) = CStr(SDR.Item(6)) 'category
                            End If

                            Dim dtmDueDate As DateTime
                            Dim dtmPaidDueDate As DateTime
                            ' Stored trimmed for the next row's comparison; the SQL already trims
                            ' the names it returns.
                            strLastVendor = CStr(SDR.Item(0)).Trim

                            ' Document-date ageing measures the journal date (column 5) against a
                            ' point moved back by intPeriod1 days; due-date ageing measures the
                            ' due date (column 3) against the as-at date. With periods 30/60/90, a
                            ' document dated 45 days before the as-at date is 15 days past that
                            ' point and lands in the first ageing band. A due date 45 days back is
                            ' 45 days past and lands in the second band.
                            If OptionsForm.optShowDoc.Checked Then
                                dtmDueDate = SDR.Item(5) 'get docid date
                                dtmPaidDueDate = DateAdd(DateInterval.Day, intPeriod1 * -1, OptionsForm.dtpAsAt.Value)

                            Else
                                dtmDueDate = SDR.Item(3)
                                dtmPaidDueDate = OptionsForm.dtpAsAt.Value

                            End If

                            Dim sdrTemp As DataRow = sdrVendorAgedRGSum
                            ' Every amount is added to the total in column 2 and to exactly one of
                            ' columns 3 to 7, so the total always equals the sum of the bands.
                            ' sdrTemp is simply another reference to the current vendor row.
                            sdrTemp.Item(2) += CDec(SDR.Item(4)) 'amount

                            If OptionsForm.chkUseCalAge.Checked Then
                                'use calendar aging
                                Dim intDiff As Integer
                                ' DateDiff by month counts calendar-month boundaries crossed and
                                ' ignores the day. A due date anywhere in the month before the
                                ' as-at month gives -1, and one in the as-at month or later gives
                                ' 0 or more. The week arguments have no effect on month intervals.
                                intDiff = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, _
                                    dtmDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), Integer)

                                ' Example: as-at date in month M. A due date in M-2 gives -2, and
                                ' the amount goes to column 5, captioned with that month's name;
                                ' dates four or more months back all collect in column 7 (Older).
                                If intDiff >= 0 Then
                                    sdrTemp.Item(3) += CDec(SDR.Item(4)) '0
                                ElseIf intDiff = -1 Then
                                    sdrTemp.Item(4) += CDec(SDR.Item(4)) '1 month
                                ElseIf intDiff = -2 Then
                                    sdrTemp.Item(5) += CDec(SDR.Item(4)) '2 months
                                ElseIf intDiff = -3 Then
                                    sdrTemp.Item(6) += CDec(SDR.Item(4)) '3 months
                                Else
                                    sdrTemp.Item(7) += CDec(SDR.Item(4)) 'older
                                End If

                            Else
                                'use developing aging
                                'get totals for due/paid AsAt date for this document only
                                'criterias may also be set to paid date and optsummary
                                If dtmDueDate > dtmPaidDueDate Then
                                    ' A date after the reference point counts as current in column
                                    ' 3. A date equal to the reference falls to the Else branch
                                    ' with a difference of 0 and lands in the first ageing band.
                                    sdrTemp.Item(3) += CDec(SDR.Item(4)) '1 - intPeriod1
                                Else
                                    Dim aDiff As Long
                                    ' Whole days from the due or document date to the reference
                                    ' point. The result is zero or more here because later dates
                                    ' were handled above.
                                    aDiff = DateDiff(DateInterval.Day, dtmDueDate, _
                                        dtmPaidDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                                    ' Bands are inclusive at the top. With 30/60/90: 0 to 30 days
                                    ' goes to column 4, 31 to 60 to column 5, 61 to 90 to column
                                    ' 6, and 91 or more to column 7.
                                    If aDiff <= intPeriod1 Then
                                        sdrTemp.item(4) += CDec(SDR.Item(4)) 'intPeriod1 + 1 - intPeriod2
                                    ElseIf aDiff <= intPeriod2 Then
                                        sdrTemp.item(5) += CDec(SDR.Item(4)) 'intPeriod2 + 1 - intPeriod3
                                    ElseIf aDiff <= intPeriod3 Then
                                        sdrTemp.item(6) += CDec(SDR.Item(4)) 'intPeriod3 + 1 - intPeriod3+((intPeriod3 - intPeriod2))
                                    Else
                                        sdrTemp.item(7) += CDec(SDR.Item(4)) 'intPeriod3+((intPeriod3 - intPeriod2))+ +
                                    End If
                                End If
                            End If

                        Loop
                        ' The reader is closed before End Using; disposal would also close it.
                        SDR.Close()
                    End Using

                    ' A second pruning pass runs backwards so that RemoveAt does not shift rows
                    ' not yet visited. Any vendor whose total nets to zero is dropped. This covers
                    ' the last vendor and vendors whose non-zero bands cancel each other out.
                    For iCnt As Integer = sdsVendorAgedRGSum.tblVendorAged.Rows.Count - 1 To 0 Step -1
                        If CDec(sdsVendorAgedRGSum.tblVendorAged.Rows(iCnt).Item(2)) = 0 Then sdsVendorAgedRGSum.tblVendorAged.Rows.RemoveAt(iCnt)

                    Next

                    'check if report is blank and if so, raise a flag and stop the report from showing
                    If sdsVendorAgedRGSum.Tables(0).Rows.Count = 0 Then

                        ' An empty table is signalled by throwing NoDataFoundException. The Catch
                        ' below shows it and clicks btnRedo, and no Shown* field is updated.
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    ' Every path passes its filled dataset to LoadReportToExport before the report
                    ' gets its copy.
                    LoadReportToExport(sdsVendorAgedRGSum)

                    'if yes then load the report and display it
                    If OptionsForm.optSortNumber.Checked Then
                        'Sorted By Number
                        aReportG.DsVendorAgedRGSum1.Merge(sdsVendorAgedRGSum)

                        ' Merge copies the rows into the report's own dataset instance. The values
                        ' that follow set the company name, as-at date, captions, footer, decimal
                        ' places and term grouping, and LoadDocument comes last so the viewer
                        ' receives a fully configured report.
                        aReportG.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportG.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportG.Period2.Value = strPeriod2
                        aReportG.Period3.Value = strPeriod3
                        aReportG.Period4.Value = strPeriod4
                        aReportG.Period5.Value = strPeriod5

                        aReportG.ReportFooter.Value = PL_ReportFooter
                        aReportG.DecimalPlaces.Value = PL_CurrencyDecimal
                        ' GroupByTerms mirrors the same check box that decided whether table
                        ' column 0 holds real terms or blanks.
                        aReportG.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportG)
                    Else
                        'Sorted by Name
                        aReportGByName.DsVendorAgedRGSum1.Merge(sdsVendorAgedRGSum)

                        ' The by-name report class gets the same configuration, so a parameter
                        ' added to one block needs adding to the other.
                        aReportGByName.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportGByName.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportGByName.Period2.Value = strPeriod2
                        aReportGByName.Period3.Value = strPeriod3
                        aReportGByName.Period4.Value = strPeriod4
                        aReportGByName.Period5.Value = strPeriod5

                        aReportGByName.ReportFooter.Value = PL_ReportFooter
                        aReportGByName.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportGByName.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportGByName)
                    End If
                Else
                    'get details for AsAt/PaidAsAt dates only
                    Dim lngDays As Integer
                    ' In the detail path @SQPaidIn takes this earlier date. With nudDays 7, a
                    ' document that netted to zero only three days before the as-at date is not
                    ' yet settled by the paid-as-at date, so its lines are still listed. With
                    ' nudDays 0 the two dates coincide.
                    lngDays = Convert.ToInt32(OptionsForm.nudDays.Value * -1)
                    Dim dtmPaidAsAt As DateTime
                    dtmPaidAsAt = DateAdd(DateInterval.Day, lngDays, OptionsForm.dtpAsAt.Value)

                    ' As in the summary path, the report created here must match the one chosen by
                    ' the same test after the data is read.
                    If OptionsForm.optSortNumber.Checked Then
                        aReportDTG = New arVendAgedRG
                    Else
                        aReportDTGByName = New arVendAgedRGByName
                    End If

                    ' One table row per transaction line: 0 term, 1 name, 2 document reference, 3
                    ' date shown, 4 header type, 5 line type, 6 transaction id, 7 amount, 8
                    ' current, 9 to 12 ageing bands, 13 description, 14 group text, 15 invoice
                    ' number or payment comment.
                    Dim sdsVendorAgedRG As New dsVendorAgedRG
                    Dim cmd As New SqlCommand
                    cmd.CommandTimeout = PL_ReportTimeout
                    cmd.Connection = cn

                    'build command based on 'filter by'
                    Dim strSelect As String = ""

                    ' Detail lines are not aggregated. Reader columns, read by position: 0 name, 1
                    ' description, 2 term, 3 document reference, 4 due date, 5 header type, 6 line
                    ' type, 7 transaction id, 8 amount, 9 header journal date, 10 line journal
                    ' date, 11 group text, 12 reference number.
                    If OptionsForm.optFilterByVendor.Checked Then
                        strSelect = "SELECT v.strVendName, v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        ' The document reference depends on the line's origin. A header of the
                        ' payment type shows its journal document id; a line with no linked
                        ' payment shows the invoice document id; a line linked through
                        ' lngVendPayID shows that payment's source. The last column uses the same
                        ' payment test to pick the invoice number or the payment comment. The LEFT
                        ' JOIN keeps lines that have no payment.
                        strSelect = strSelect & " " &
                                                " CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvPDocID, '') ELSE ISNULL(vp.strSource,'') END END, " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "MASTERTABLE.intTransType AS TransType, " &
                                                "vtdt.intTransType, " &
                                                "vtdt.lngVendTrID, " &
                                                "vtdt.decAmount, " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "vtdt.dteJournalDate, " &
                                                "'', " &
                                                "CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(vp.strComment,'') END AS strInvDepNumber " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "LEFT JOIN tblVendPay vp ON vtdt.lngVendPayID = vp.lngVendPayID " &
                                                "WHERE"

                        ' Vendor selection works as in the summary query, with one @SQVendor
                        ' parameter per selected item index.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " LTRIM(RTRIM(MASTERTABLE.strVendName)) = @SQVendor" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQVendor" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            ' Category security clause for unrestricted runs outside BPTools mode.
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        ' Here the fixed conditions come first in parentheses, and the term filter
                        ' is appended after them with a leading AND. This is the reverse of the
                        ' summary query, so the fragment order matters when either is edited.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0))"

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " AND v.strTerm = @SQstrTerm"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' Sorting by transaction id and then line type keeps each document's lines
                        ' together, after the optional term and the vendor key.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                        Else
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                        End If

                    ElseIf OptionsForm.optFilterByCategory.Checked Then
                        ' Category detail query: same columns as the vendor detail query, except
                        ' that column 11 is the vendor category, or empty when NULL.
                        strSelect = "SELECT v.strVendName, v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " " &
                                                " CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvPDocID, '') ELSE ISNULL(vp.strSource,'') END END, " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "MASTERTABLE.intTransType AS TransType, " &
                                                "vtdt.intTransType, " &
                                                "vtdt.lngVendTrID, " &
                                                "vtdt.decAmount, " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "vtdt.dteJournalDate, " &
                                                "ISNULL(v.strVendCategory, ''), " &
                                                "CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(vp.strComment,'') END AS strInvDepNumber " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "LEFT JOIN tblVendPay vp ON vtdt.lngVendPayID = vp.lngVendPayID " &
                                                "WHERE"

                        ' Categories are matched exactly, one @SQCat parameter per selected item
                        ' index.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " v.strVendCategory = @SQCat" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQCat" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        ' In this variant the settled-document subquery compares vendor names
                        ' untrimmed and reuses the alias vtdt for its own detail rows. Inside the
                        ' subquery vtdt therefore refers to the inner rows, and a name matches
                        ' only when it is stored identically.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt.lngVendTrID FROM tblVendTrans INNER JOIN tblVendTransDT vtdt ON tblVendTrans.lngVendTrID = vtdt.lngVendTrID WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND vtdt.bitReversed = 0 AND vtdt.dteJournalDate <= @SQPaidIn GROUP BY vtdt.lngVendTrID HAVING SUM(vtdt.decAmount) = 0 AND SUM(vtdt.decAmountF) = 0))"

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " AND v.strTerm = @SQstrTerm"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' Category follows the optional term, ahead of the vendor key, and then
                        ' transaction id and line type keep each document's lines together.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                        Else
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                        End If

                    ElseIf OptionsForm.optFilterByDept.Checked Then
                        ' Department detail query: column 11 is the department number and
                        ' description, or '<<No Department>>'.
                        strSelect = "SELECT v.strVendName, v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " " &
                                                " CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvPDocID, '') ELSE ISNULL(vp.strSource,'') END END, " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "MASTERTABLE.intTransType AS TransType, " &
                                                "vtdt.intTransType, " &
                                                "vtdt.lngVendTrID, " &
                                                "vtdt.decAmount, " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "vtdt.dteJournalDate, " &
                                                "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = v.intDept),'<<No Department>>'), " &
                                                "CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(vp.strComment,'') END AS strInvDepNumber " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "LEFT JOIN tblVendPay vp ON vtdt.lngVendPayID = vp.lngVendPayID " &
                                                "WHERE"

                        ' Department selection compares with ISNULL(v.intDept, 0), and this path
                        ' has no category security clause.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " ISNULL(v.intDept, 0) = @SQDept" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQDept" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        End If

                        ' Same untrimmed settled-document subquery as the category detail query.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt.lngVendTrID FROM tblVendTrans INNER JOIN tblVendTransDT vtdt ON tblVendTrans.lngVendTrID = vtdt.lngVendTrID WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND vtdt.bitReversed = 0 AND vtdt.dteJournalDate <= @SQPaidIn GROUP BY vtdt.lngVendTrID HAVING SUM(vtdt.decAmount) = 0 AND SUM(vtdt.decAmountF) = 0))"

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " AND v.strTerm = @SQstrTerm"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' ISNULL(v.intDept, 0) puts vendors without a department under department
                        ' 0 in the sort.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                        Else
                            strSelect = strSelect & " ORDER BY "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                        End If
                    End If

                    ' @SQAsAt and @SQPaidIn differ here by nudDays days, unlike the summary path.
                    cmd.CommandText = strSelect
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    cmd.Parameters.AddWithValue("@SQPaidIn", dtmPaidAsAt)
                    ' The payment transaction type lets the CASE in the select list tell payment
                    ' headers apart when choosing the document reference.
                    cmd.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.Payment)

                    Using SDR As SqlDataReader = cmd.ExecuteReader
                        ' Declared once outside the loop and overwritten on every row.
                        Dim dtmDueDate As Date
                        Dim dtmPaidDueDate As Date
                        Do While SDR.Read
                            ' Each reader row becomes exactly one table row. No pruning happens in
                            ' the detail path, so lines with a zero amount are listed.
                            Dim sdrVendorAgedRG As DataRow = sdsVendorAgedRG.tblVendorAged.Rows.Add()

                            ' Column 0 gets the capitalised term, or a blank when terms are not
                            ' grouped.
                            sdrVendorAgedRG.Item(0) = CapitaliseString(CStr(SDR.Item(2)))
                            sdrVendorAgedRG.Item(1) = CStr(SDR.Item(0)) 'vendor name
                            sdrVendorAgedRG.Item(2) = CStr(SDR.Item(3))
                            ' Document-date mode ages on the header journal date (column 9) and
                            ' displays the line's own journal date (column 10); due-date mode ages
                            ' on and displays the due date (column 4).
                            If OptionsForm.optShowDoc.Checked Then
                                dtmDueDate = SDR.Item(9) 'get docid date
                                dtmPaidDueDate = DateAdd(DateInterval.Day, intPeriod1 * -1, OptionsForm.dtpAsAt.Value)
                                sdrVendorAgedRG.item(3) = CDate(SDR.Item(10))

                            Else
                                dtmDueDate = SDR.Item(4)
                                dtmPaidDueDate = OptionsForm.dtpAsAt.Value
                                sdrVendorAgedRG.item(3) = dtmDueDate

                            End If
                            ' Header type, line type, transaction id and amount are copied as they
                            ' come, with explicit conversions to the table's types.
                            sdrVendorAgedRG.Item(4) = CInt(SDR.Item(5)) 'trans type
                            sdrVendorAgedRG.Item(5) = CInt(SDR.Item(6))
                            sdrVendorAgedRG.Item(6) = CLng(SDR.Item(7))
                            sdrVendorAgedRG.Item(7) = CDec(SDR.Item(8))
                            sdrVendorAgedRG.Item(13) = CStr(SDR.Item(1)) 'vend description for sorting
                            sdrVendorAgedRG.Item(14) = CStr(SDR.Item(11)) 'category
                            sdrVendorAgedRG.Item(15) = CStr(SDR.Item(12))

                            ' Calendar ageing per line: the amount goes into exactly one of
                            ' columns 8 to 12, and the others are set to zero explicitly so none
                            ' is left unset.
                            If OptionsForm.chkUseCalAge.Checked Then
                                'Using Calendar Ageing
                                Dim intDiff As Integer
                                ' The same month-boundary count as in the summary: zero or more is
                                ' current, -1 to -3 are the named months, and anything earlier is
                                ' the last band.
                                intDiff = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dtmDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), Integer)

                                If intDiff >= 0 Then
                                    sdrVendorAgedRG.Item(8) = CDec(SDR.Item(8)) '0
                                    sdrVendorAgedRG.Item(9) = 0@
                                    sdrVendorAgedRG.Item(10) = 0@
                                    sdrVendorAgedRG.Item(11) = 0@
                                    sdrVendorAgedRG.Item(12) = 0@
                                ElseIf intDiff = -1 Then
                                    sdrVendorAgedRG.Item(8) = 0@
                                    sdrVendorAgedRG.Item(9) = CDec(SDR.Item(8))  '1 month
                                    sdrVendorAgedRG.Item(10) = 0@
                                    sdrVendorAgedRG.Item(11) = 0@
                                    sdrVendorAgedRG.Item(12) = 0@
                                ElseIf intDiff = -2 Then
                                    sdrVendorAgedRG.Item(8) = 0@
                                    sdrVendorAgedRG.Item(9) = 0@
                                    sdrVendorAgedRG.Item(10) = CDec(SDR.Item(8))  '2 months
                                    sdrVendorAgedRG.Item(11) = 0@
                                    sdrVendorAgedRG.Item(12) = 0@
                                ElseIf intDiff = -3 Then
                                    sdrVendorAgedRG.Item(8) = 0@
                                    sdrVendorAgedRG.Item(9) = 0@
                                    sdrVendorAgedRG.Item(10) = 0@
                                    sdrVendorAgedRG.Item(11) = CDec(SDR.Item(8))  '3 months
                                    sdrVendorAgedRG.Item(12) = 0@
                                Else
                                    sdrVendorAgedRG.Item(8) = 0@
                                    sdrVendorAgedRG.Item(9) = 0@
                                    sdrVendorAgedRG.Item(10) = 0@
                                    sdrVendorAgedRG.Item(11) = 0@
                                    sdrVendorAgedRG.Item(12) = CDec(SDR.Item(8))  '3+ months
                                End If

                            Else
                                'use developing aging
                                'get totals for due/paid AsAt date for this document only
                                'criterias may also be set to paid date and optsummary
                                If dtmDueDate > dtmPaidDueDate Then
                                    ' Developing ageing per line uses the summary's thresholds.
                                    ' With periods 30/60/90 in due-date mode, a line due 75 days
                                    ' before the as-at date has aDiff 75 and goes to column 11.
                                    sdrVendorAgedRG.Item(8) = CDec(SDR.Item(8)) '1 - intPeriod1
                                    sdrVendorAgedRG.Item(9) = 0@
                                    sdrVendorAgedRG.Item(10) = 0@
                                    sdrVendorAgedRG.Item(11) = 0@
                                    sdrVendorAgedRG.Item(12) = 0@
                                Else
                                    Dim aDiff As Long
                                    ' Non-negative here, because dates after the reference point
                                    ' were taken by the current branch.
                                    aDiff = DateDiff(DateInterval.Day, dtmDueDate, dtmPaidDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                                    If aDiff <= intPeriod1 Then
                                        sdrVendorAgedRG.Item(8) = 0@
                                        sdrVendorAgedRG.Item(9) = CDec(SDR.Item(8)) 'intPeriod1 + 1 - intPeriod2
                                        sdrVendorAgedRG.Item(10) = 0@
                                        sdrVendorAgedRG.Item(11) = 0@
                                        sdrVendorAgedRG.Item(12) = 0@
                                    ElseIf aDiff <= intPeriod2 Then
                                        sdrVendorAgedRG.Item(8) = 0@
                                        sdrVendorAgedRG.Item(9) = 0@
                                        sdrVendorAgedRG.Item(10) = CDec(SDR.Item(8)) 'intPeriod2 + 1 - intPeriod3
                                        sdrVendorAgedRG.Item(11) = 0@
                                        sdrVendorAgedRG.Item(12) = 0@
                                    ElseIf aDiff <= intPeriod3 Then
                                        sdrVendorAgedRG.Item(8) = 0@
                                        sdrVendorAgedRG.Item(9) = 0@
                                        sdrVendorAgedRG.Item(10) = 0@
                                        sdrVendorAgedRG.Item(11) = CDec(SDR.Item(8)) 'intPeriod3 + 1 - intPeriod3+((intPeriod3 - intPeriod2))
                                        sdrVendorAgedRG.Item(12) = 0@
                                    Else
                                        sdrVendorAgedRG.Item(8) = 0@
                                        sdrVendorAgedRG.Item(9) = 0@
                                        sdrVendorAgedRG.Item(10) = 0@
                                        sdrVendorAgedRG.Item(11) = 0@
                                        sdrVendorAgedRG.Item(12) = CDec(SDR.Item(8)) 'intPeriod3+((intPeriod3 - intPeriod2))+ +
                                    End If
                                End If
                            End If
                        Loop
                        SDR.Close()
                    End Using

                    'check if report is blank and if so, raise a flag and stop the report from showing
                    If sdsVendorAgedRG.Tables(0).Rows.Count = 0 Then
                        ' The detail table is not pruned, so this only fires when the query
                        ' returned no lines at all.
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    ' The export copy receives every line, including lines with zero amounts.
                    LoadReportToExport(sdsVendorAgedRG)

                    'if yes then load the report and display it
                    If OptionsForm.optSortNumber.Checked Then
                        'Sorted By Number
                        aReportDTG.DsVendorAgedRG1.Merge(sdsVendorAgedRG)

                        ' Header values match the summary reports, so the captions built at the
                        ' top appear on every report kind.
                        aReportDTG.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportDTG.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportDTG.Period2.Value = strPeriod2
                        aReportDTG.Period3.Value = strPeriod3
                        aReportDTG.Period4.Value = strPeriod4
                        aReportDTG.Period5.Value = strPeriod5

                        ' DueDate tells the report whether due-date mode was chosen, matching what
                        ' column 3 holds. NewPagePerVendor is passed only to the detail reports.
                        aReportDTG.DueDate.Value = OptionsForm.optShowDue.Checked
                        aReportDTG.ReportFooter.Value = PL_ReportFooter
                        aReportDTG.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportDTG.NewPagePerVendor.Value = OptionsForm.chkNewPagePerVendor.Checked
                        aReportDTG.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportDTG)
                    Else
                        'Sorted by Name
                        aReportDTGByName.DsVendorAgedRG1.Merge(sdsVendorAgedRG)

                        ' The by-name detail report gets the same settings as the by-number one.
                        aReportDTGByName.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportDTGByName.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportDTGByName.Period2.Value = strPeriod2
                        aReportDTGByName.Period3.Value = strPeriod3
                        aReportDTGByName.Period4.Value = strPeriod4
                        aReportDTGByName.Period5.Value = strPeriod5

                        aReportDTGByName.DueDate.Value = OptionsForm.optShowDue.Checked
                        aReportDTGByName.ReportFooter.Value = PL_ReportFooter
                        aReportDTGByName.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportDTGByName.NewPagePerVendor.Value = OptionsForm.chkNewPagePerVendor.Checked
                        aReportDTGByName.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportDTGByName)
                    End If
                End If
            Else
                'report based on foreign currency
                If OptionsForm.optSummary.Checked Then
                    'get totals for AsAt/PaidAsAt dates only
                    Dim lngDays As Integer
                    ' Foreign-currency summary: amounts fold by vendor as in the local summary,
                    ' but foreign lines contribute their foreign amounts, and currency leads every
                    ' sort.
                    lngDays = Convert.ToInt32(OptionsForm.nudDays.Value * -1)
                    Dim dtmPaidAsAt As DateTime
                    dtmPaidAsAt = DateAdd(DateInterval.Day, lngDays, OptionsForm.dtpAsAt.Value)

                    If OptionsForm.optSortNumber.Checked Then
                        ' The report field chosen here must match the later optSortNumber branch,
                        ' as in the other paths.
                        aReportGF = New arVendAgedRGSumF
                    Else
                        aReportGFByName = New arVendAgedRGSumFByName
                    End If

                    ' Table columns in this path: 0 term, 1 name, 2 total, 3 current, 4 to 7
                    ' bands, 8 currency code and name, 9 description, 10 the group text from
                    ' reader column 8.
                    Dim sdsVendorAgedRGSumF As New dsVendAgedRGSumF
                    Dim cmd As New SqlCommand
                    cmd.CommandTimeout = PL_ReportTimeout
                    cmd.Connection = cn

                    'build command based on 'filter by'
                    Dim strSelect As String = ""

                    If OptionsForm.optFilterByVendor.Checked Then
                        ' Reader columns: 0 name, 1 description, 2 term, 3 due date, 4 amount, 5
                        ' currency code, 6 currency name, 7 journal date, 8 group text.
                        strSelect = "SELECT LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        ' The CASE returns the summed foreign amount for foreign lines and the
                        ' summed local amount otherwise. Because bitIsForeign is in the GROUP BY,
                        ' one due-date group can yield two rows, one per flag, and both are added
                        ' to the same vendor row.
                        strSelect = strSelect & " " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "CASE vtdt.bitIsForeign WHEN 0 THEN SUM(vtdt.decAmount) ELSE SUM(vtdt.decAmountF) END, " &
                                                "v.strCurrency, " &
                                                "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency), " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "'' " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "WHERE"

                        ' Vendor selection builds the same OR group with one parameter per
                        ' selected index.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " LTRIM(RTRIM(MASTERTABLE.strVendName)) = @SQVendor" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQVendor" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            ' Category security clause, added only for unrestricted runs outside
                            ' BPTools mode.
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        ' In the summary queries the term filter goes before the fixed conditions
                        ' and ends with AND.
                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " v.strTerm = @SQstrTerm AND"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' The GROUP BY adds v.strCurrency and vtdt.bitIsForeign: the currency is
                        ' selected, and the flag decides which sum the CASE returns.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0)) " &
                                                "GROUP BY LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, v.strTerm, MASTERTABLE.dteDueDate, v.strCurrency, vtdt.bitIsForeign, MASTERTABLE.dteJournalDate"
                        If OptionsForm.optSortNumber.Checked Then
                            ' Currency is the first sort key, ahead of the optional term, so each
                            ' currency's vendors arrive together; the trimmed name then keeps each
                            ' vendor's rows consecutive for the folding loop.
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " LTRIM(RTRIM(MASTERTABLE.strVendName))"
                        Else
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendDesc"
                        End If

                    ElseIf OptionsForm.optFilterByCategory.Checked Then
                        ' Category variant: column 8 is the vendor category, or empty when NULL.
                        strSelect = "SELECT LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "CASE vtdt.bitIsForeign WHEN 0 THEN SUM(vtdt.decAmount) ELSE SUM(vtdt.decAmountF) END, " &
                                                "v.strCurrency, " &
                                                "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency), " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "ISNULL(v.strVendCategory, '') " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "WHERE"

                        ' Categories are matched exactly, one @SQCat parameter per selected item
                        ' index.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " v.strVendCategory = @SQCat" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQCat" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " v.strTerm = @SQstrTerm AND"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' v.strVendCategory is added to the GROUP BY because it is selected
                        ' outside an aggregate.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0)) " &
                                                "GROUP BY LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, v.strTerm, MASTERTABLE.dteDueDate, v.strCurrency, vtdt.bitIsForeign, MASTERTABLE.dteJournalDate, v.strVendCategory"
                        ' Sort order is currency, optional term, category, then vendor key.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, LTRIM(RTRIM(MASTERTABLE.strVendName))"
                        Else
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, v.strVendDesc"
                        End If

                    ElseIf OptionsForm.optFilterByDept.Checked Then
                        ' Department variant: column 8 is the department number and description,
                        ' or '<<No Department>>'.
                        strSelect = "SELECT LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "CASE vtdt.bitIsForeign WHEN 0 THEN SUM(vtdt.decAmount) ELSE SUM(vtdt.decAmountF) END, " &
                                                "v.strCurrency, " &
                                                "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency), " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = v.intDept),'<<No Department>>') " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "WHERE"

                        ' Department selection uses ISNULL(v.intDept, 0), and this path has no
                        ' category security clause.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " ISNULL(v.intDept, 0) = @SQDept" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQDept" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        End If

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " v.strTerm = @SQstrTerm AND"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' v.intDept is added to the GROUP BY for the correlated department lookup.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0)) " &
                                                "GROUP BY LTRIM(RTRIM(MASTERTABLE.strVendName)), v.strVendDesc, v.strTerm, MASTERTABLE.dteDueDate, v.strCurrency, vtdt.bitIsForeign, MASTERTABLE.dteJournalDate, v.intDept"

                        ' Sort order is currency, optional term, department (NULL as 0), then
                        ' vendor key.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), LTRIM(RTRIM(MASTERTABLE.strVendName))"

                        Else
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), v.strVendDesc"

                        End If

                    End If

                    cmd.CommandText = strSelect
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    ' As in the local summary, the settled test uses the as-at date itself.
                    cmd.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)

                    ' Folding state lives outside the loop; sdrTemp is declared here rather than
                    ' per row.
                    Dim strLastVendor As String = ""
                    Dim sdrTemp As DataRow = Nothing
                    Dim sdrVendorAgedRGSumF As DataRow = Nothing

                    Using SDR As SqlDataReader = cmd.ExecuteReader
                        Do While SDR.Read
                            ' The reader's name is trimmed before the case-insensitive comparison,
                            ' so trailing spaces never start a new vendor row.
                            If StrComp(strLastVendor, CStr(SDR.Item(0)).Trim, CompareMethod.Text) <> 0 Then

                                If Not sdrVendorAgedRGSumF Is Nothing Then
                                    ' The previous vendor's row is removed when its total and all
                                    ' bands are zero; the final pass handles the last vendor and
                                    ' totals that cancel out.
                                    If sdrVendorAgedRGSumF.Item(2) = 0@ And sdrVendorAgedRGSumF.Item(3) = 0@ And sdrVendorAgedRGSumF.Item(4) = 0@ And _
                                        sdrVendorAgedRGSumF.Item(5) = 0@ And sdrVendorAgedRGSumF.Item(6) = 0@ And sdrVendorAgedRGSumF.Item(7) = 0@ Then _
                                        sdsVendorAgedRGSumF.tblVendorAged.Rows.Remove(sdrVendorAgedRGSumF)
                                End If

                                ' A fresh row per vendor, with columns 2 to 7 zeroed before any
                                ' amount is added.
                                sdrVendorAgedRGSumF = sdsVendorAgedRGSumF.tblVendorAged.Rows.Add()

                                sdrVendorAgedRGSumF(0) = CapitaliseString(CStr(SDR.Item(2)))
                                sdrVendorAgedRGSumF(1) = CStr(SDR.Item(0)) 'vendor name
                                For iCnt As Integer = 2 To 7
                                    sdrVendorAgedRGSumF.Item(iCnt) = 0@ 'the date bands
                                Next

                                ' Currency code and currency name joined by a space, taken once
                                ' from the vendor's first row. The currency comes from tblVendors,
                                ' so it is the same on all of that vendor's rows.
                                sdrVendorAgedRGSumF(8) = CStr(SDR.Item(5)) & " " & CStr(SDR.Item(6)) 'currency description
                                sdrVendorAgedRGSumF.Item(9) = CStr(SDR.Item(1)) 'vend description for sorting
                                ' Reader column 8 is the group text: category, department text or
                                ' an empty string, depending on the filter mode.
                                sdrVendorAgedRGSumF.Item(10) = CStr(SDR.Item(8)) 'currency for sorting
                            End If

                            Dim dtmDueDate As Date
                            Dim dtmPaidDueDate As DateTime
                            ' Kept as returned; the comparison above trims the reader value, and
                            ' the SQL already trims names.
                            strLastVendor = CStr(SDR.Item(0))

                            ' Document-date mode ages on the journal date, which is reader column
                            ' 7 in this query because of the two currency columns.
                            If OptionsForm.optShowDoc.Checked Then
                                dtmDueDate = SDR.Item(7) 'get docid date
                                dtmPaidDueDate = DateAdd(DateInterval.Day, intPeriod1 * -1, OptionsForm.dtpAsAt.Value)

                            Else
                                dtmDueDate = SDR.Item(3)
                                dtmPaidDueDate = OptionsForm.dtpAsAt.Value

                            End If

                            sdrTemp = sdrVendorAgedRGSumF
                            ' The amount is in whichever currency the CASE chose, and the total
                            ' stays equal to the sum of the bands.
                            sdrTemp.Item(2) += CDec(SDR.Item(4)) 'amount

                            If OptionsForm.chkUseCalAge.Checked Then
                                Dim intDiff As Integer
                                ' Calendar ageing by month boundaries, with the same five buckets
                                ' as the local summary.
                                intDiff = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dtmDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), Integer)

                                If intDiff >= 0 Then
                                    sdrTemp.Item(3) += CDec(SDR.Item(4)) '0
                                ElseIf intDiff = -1 Then
                                    sdrTemp.Item(4) += CDec(SDR.Item(4)) '1 month
                                ElseIf intDiff = -2 Then
                                    sdrTemp.Item(5) += CDec(SDR.Item(4)) '2 months
                                ElseIf intDiff = -3 Then
                                    sdrTemp.Item(6) += CDec(SDR.Item(4)) '3 months
                                Else
                                    sdrTemp.Item(7) += CDec(SDR.Item(4)) 'older
                                End If

                            Else
                                'use developing aging
                                If dtmDueDate > dtmPaidDueDate Then
                                    ' Dates after the reference point are current; the rest are
                                    ' bucketed by whole days.
                                    sdrTemp.Item(3) += CDec(SDR.Item(4)) '1 - intPeriod1
                                Else
                                    Dim aDiff As Long
                                    aDiff = DateDiff(DateInterval.Day, dtmDueDate, _
                                        dtmPaidDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                                    ' Inclusive upper limits intPeriod1, intPeriod2 and
                                    ' intPeriod3, as in the other paths.
                                    If aDiff <= intPeriod1 Then
                                        sdrTemp.item(4) += CDec(SDR.Item(4)) 'intPeriod1 + 1 - intPeriod2
                                    ElseIf aDiff <= intPeriod2 Then
                                        sdrTemp.item(5) += CDec(SDR.Item(4)) 'intPeriod2 + 1 - intPeriod3
                                    ElseIf aDiff <= intPeriod3 Then
                                        sdrTemp.item(6) += CDec(SDR.Item(4)) 'intPeriod3 + 1 - intPeriod3+((intPeriod3 - intPeriod2))
                                    Else
                                        sdrTemp.item(7) += CDec(SDR.Item(4)) 'intPeriod3+((intPeriod3 - intPeriod2))+ +
                                    End If
                                End If
                            End If
                        Loop
                        SDR.Close()
                    End Using

                    ' The backward pass drops zero-total vendors, including the last one, which
                    ' the in-loop test never reached.
                    For iCnt As Integer = sdsVendorAgedRGSumF.tblVendorAged.Rows.Count - 1 To 0 Step -1
                        If CDec(sdsVendorAgedRGSumF.tblVendorAged.Rows(iCnt).Item(2)) = 0 Then sdsVendorAgedRGSumF.tblVendorAged.Rows.RemoveAt(iCnt)
                    Next

                    'check if report is blank and if so, raise a flag and stop the report from showing
                    If sdsVendorAgedRGSumF.Tables(0).Rows.Count = 0 Then

                        ' An empty result goes to the Catch as NoDataFoundException, so nothing is
                        ' loaded and no Shown* field changes.
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    'if yes then load the report and display it

                    LoadReportToExport(sdsVendorAgedRGSumF)

                    ' Same report configuration as the local summary, applied to the
                    ' foreign-currency report classes.
                    If OptionsForm.optSortNumber.Checked Then
                        'Sorted By Number
                        aReportGF.DsVendAgedRGSumF1.Merge(sdsVendorAgedRGSumF)

                        aReportGF.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportGF.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportGF.Period2.Value = strPeriod2
                        aReportGF.Period3.Value = strPeriod3
                        aReportGF.Period4.Value = strPeriod4
                        aReportGF.Period5.Value = strPeriod5

                        aReportGF.ReportFooter.Value = PL_ReportFooter
                        aReportGF.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportGF.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportGF)
                    Else
                        'Sorted by Name
                        aReportGFByName.DsVendAgedRGSumF1.Merge(sdsVendorAgedRGSumF)

                        aReportGFByName.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportGFByName.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportGFByName.Period2.Value = strPeriod2
                        aReportGFByName.Period3.Value = strPeriod3
                        aReportGFByName.Period4.Value = strPeriod4
                        aReportGFByName.Period5.Value = strPeriod5

                        aReportGFByName.ReportFooter.Value = PL_ReportFooter
                        aReportGFByName.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportGFByName.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportGFByName)
                    End If
                Else
                    Dim lngDays As Integer
                    ' Foreign-currency detail: one row per transaction line, with @SQPaidIn set to
                    ' the as-at date less nudDays, as in the local detail path.
                    lngDays = Convert.ToInt32(OptionsForm.nudDays.Value * -1)
                    Dim dtmPaidAsAt As DateTime
                    dtmPaidAsAt = DateAdd(DateInterval.Day, lngDays, OptionsForm.dtpAsAt.Value)

                    If OptionsForm.optSortNumber.Checked Then
                        ' As in the other paths, the report field chosen here must match the later
                        ' optSortNumber branch.
                        aReportDTGF = New arVendAgedRGF
                    Else
                        aReportDTGFByName = New arVendAgedRGFByName
                    End If

                    ' Table columns: 0 term, 1 name, 2 document reference, 3 date shown, 4 header
                    ' type, 5 line type, 6 transaction id, 7 amount, 8 current, 9 to 12 bands, 13
                    ' currency code and name, 14 description, 15 group text, 16 reference number.
                    Dim sdsVendorAgedRGF As New dsVendAgedRGF
                    Dim cmd As New SqlCommand
                    cmd.CommandTimeout = PL_ReportTimeout
                    cmd.Connection = cn

                    'build command based on 'filter by'
                    Dim strSelect As String = ""

                    If OptionsForm.optFilterByVendor.Checked Then
                        ' Reader columns: 0 name, 1 description, 2 term, 3 document reference, 4
                        ' due date, 5 header type, 6 line type, 7 transaction id, 8 amount, 9
                        ' currency, 10 currency name, 11 header journal date, 12 line journal
                        ' date, 13 group text, 14 reference number.
                        strSelect = "SELECT v.strVendName, v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        ' The amount CASE applies per line here: the foreign amount for foreign
                        ' lines, the local amount otherwise. The document reference and reference
                        ' number follow the same payment tests as the local detail query.
                        strSelect = strSelect & " " &
                                                "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvPDocID, '') ELSE ISNULL(vp.strSource,'') END END, " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "MASTERTABLE.intTransType AS TransType, " &
                                                "vtdt.intTransType, " &
                                                "vtdt.lngVendTrID, " &
                                                "CASE vtdt.bitIsForeign WHEN 0 THEN vtdt.decAmount ELSE vtdt.decAmountF END, " &
                                                "v.strCurrency, " &
                                                "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency), " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "vtdt.dteJournalDate, " &
                                                "'', " &
                                                "CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(vp.strComment,'') END AS strInvDepNumber " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "LEFT JOIN tblVendPay vp ON vtdt.lngVendPayID = vp.lngVendPayID " &
                                                "WHERE"

                        ' Vendor selection with one @SQVendor parameter per selected item index.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " LTRIM(RTRIM(MASTERTABLE.strVendName)) = @SQVendor" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQVendor" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            ' Category security clause for unrestricted runs outside BPTools mode.
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        ' Fixed conditions in parentheses, with the term filter appended
                        ' afterwards with a leading AND, as in the local detail queries.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0))"

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " AND v.strTerm = @SQstrTerm"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' Currency first, then the optional term, the vendor key, transaction id
                        ' and line type.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                        Else
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                        End If

                    ElseIf OptionsForm.optFilterByCategory.Checked Then
                        ' Category variant: column 13 is the vendor category, or empty when NULL.
                        strSelect = "SELECT v.strVendName, v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " " &
                                                "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvPDocID, '') ELSE ISNULL(vp.strSource,'') END END, " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "MASTERTABLE.intTransType AS TransType, " &
                                                "vtdt.intTransType, " &
                                                "vtdt.lngVendTrID, " &
                                                "CASE vtdt.bitIsForeign WHEN 0 THEN vtdt.decAmount ELSE vtdt.decAmountF END, " &
                                                "v.strCurrency, " &
                                                "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency), " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "vtdt.dteJournalDate, " &
                                                "ISNULL(v.strVendCategory,''), " &
                                                "CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(vp.strComment,'') END AS strInvDepNumber " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "LEFT JOIN tblVendPay vp ON vtdt.lngVendPayID = vp.lngVendPayID " &
                                                "WHERE"

                        ' Categories are matched exactly, one @SQCat parameter per selected item
                        ' index.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " v.strVendCategory = @SQCat" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQCat" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        ElseIf MainForm.blnBPToolsMode = False Then
                            strSelect = strSelect & " v.strVendCategory IN (SELECT vc.strVendCategory FROM tblVendorCat vc LEFT JOIN tblVendorCatSec vcs ON vc.strVendCategory = vcs.strVendCategory " &
                                        "WHERE ISNULL((SELECT COUNT(vcs1.strVendCategory) FROM tblVendorCatSec vcs1 WHERE vcs1.strVendCategory = vc.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(vcs2.strVendCategory) FROM tblVendorCatSec vcs2 WHERE vcs2.strVendCategory = vc.strVendCategory), 0) > 0 AND vcs.strUserName = @SQUserName)) AND "
                            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                        End If

                        ' Unlike the local category detail query, this subquery compares trimmed
                        ' names through its own aliases.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0))"

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " AND v.strTerm = @SQstrTerm"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' Sort order is currency, optional term, category, vendor key, then
                        ' transaction id and line type.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"
                        Else
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " v.strVendCategory, v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"
                        End If

                    ElseIf OptionsForm.optFilterByDept.Checked Then
                        ' Department variant: column 13 is the department number and description,
                        ' or '<<No Department>>'.
                        strSelect = "SELECT v.strVendName, v.strVendDesc, "
                        If OptionsForm.chkGroupByTerms.Checked Then
                            strSelect = strSelect & "v.strTerm,"
                        Else
                            strSelect = strSelect & "'',"
                        End If
                        strSelect = strSelect & " " &
                                                "CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN ISNULL(MASTERTABLE.strInvPDocID, '') ELSE ISNULL(vp.strSource,'') END END, " &
                                                "MASTERTABLE.dteDueDate, " &
                                                "MASTERTABLE.intTransType AS TransType, " &
                                                "vtdt.intTransType, " &
                                                "vtdt.lngVendTrID, " &
                                                "CASE vtdt.bitIsForeign WHEN 0 THEN vtdt.decAmount ELSE vtdt.decAmountF END, " &
                                                "v.strCurrency, " &
                                                "(SELECT strCurrName FROM tblCurrency WHERE strCurrency = v.strCurrency), " &
                                                "MASTERTABLE.dteJournalDate, " &
                                                "vtdt.dteJournalDate, " &
                                                "ISNULL((SELECT CAST(tblDepartments.intDept AS nVarchar(4)) + ' ' + tblDepartments.strDesc FROM tblDepartments WHERE tblDepartments.intDept = v.intDept),'<<No Department>>'), " &
                                                "CASE WHEN ISNULL(vtdt.lngVendPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(vp.strComment,'') END AS strInvDepNumber " &
                                                "FROM tblVendTrans AS MASTERTABLE " &
                                                "INNER JOIN tblVendTransDT vtdt ON MASTERTABLE.lngVendTrID = vtdt.lngVendTrID " &
                                                "INNER JOIN tblVendors v ON LTRIM(RTRIM(MASTERTABLE.strVendName)) = LTRIM(RTRIM(v.strVendName)) " &
                                                "LEFT JOIN tblVendPay vp ON vtdt.lngVendPayID = vp.lngVendPayID " &
                                                "WHERE"

                        ' Department selection via ISNULL(v.intDept, 0), with no category security
                        ' clause in this path.
                        If OptionsForm.optAll.Checked = False Then
                            With OptionsForm
                                strSelect = strSelect & " ("
                                For Each nItem As ListViewItem In .lvwNames.SelectedItems
                                    strSelect = strSelect & " ISNULL(v.intDept, 0) = @SQDept" & nItem.Index & " OR "
                                    cmd.Parameters.AddWithValue("@SQDept" & nItem.Index, nItem.Text)
                                Next
                            End With

                            strSelect = Mid$(strSelect, 1, Len(strSelect) - 4)
                            strSelect = strSelect & ") AND"

                        End If

                        ' Trimmed-name settled subquery, as in the vendor and category foreign
                        ' detail queries.
                        strSelect = strSelect & " " &
                                                "(vtdt.bitReversed = 0) AND " &
                                                "(vtdt.dteJournalDate <= @SQAsAt) AND " &
                                                "(vtdt.lngVendTrID NOT IN (SELECT vtdt1.lngVendTrID FROM tblVendTrans vt1 INNER JOIN tblVendTransDT vtdt1 ON vt1.lngVendTrID = vtdt1.lngVendTrID WHERE LTRIM(RTRIM(vt1.strVendName)) = LTRIM(RTRIM(MASTERTABLE.strVendName)) AND vtdt1.bitReversed = 0 AND vtdt1.dteJournalDate <= @SQPaidIn GROUP BY vtdt1.lngVendTrID HAVING SUM(vtdt1.decAmount) = 0 AND SUM(vtdt1.decAmountF) = 0))"

                        If OptionsForm.cboTerms.SelectedIndex > 0 Then
                            strSelect = strSelect & " AND v.strTerm = @SQstrTerm"
                            cmd.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                        End If

                        ' Sort order is currency, optional term, department (NULL as 0), vendor
                        ' key, then transaction id and line type.
                        If OptionsForm.optSortNumber.Checked Then
                            strSelect = strSelect & " ORDER BY v.strCurrency, "
                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), v.strVendName, vtdt.lngVendTrID, vtdt.intTransType"

                        Else
                            strSelect = strSelect & " ORDER BY v.strCurrency, "

                            If OptionsForm.chkGroupByTerms.Checked Then
                                strSelect = strSelect & "v.strTerm,"
                            End If
                            strSelect = strSelect & " ISNULL(v.intDept, 0), v.strVendDesc, vtdt.lngVendTrID, vtdt.intTransType"

                        End If

                    End If

                    cmd.CommandText = strSelect
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    ' The detail paths bind @SQPaidIn to the earlier paid-as-at date.
                    cmd.Parameters.AddWithValue("@SQPaidIn", dtmPaidAsAt)
                    ' The payment type feeds the document-reference CASE.
                    cmd.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.Payment)

                    Using SDR As SqlDataReader = cmd.ExecuteReader
                        Do While SDR.Read
                            ' One table row per line with no pruning, so zero-amount lines appear.
                            Dim sdrVendorAgedRGF As DataRow = sdsVendorAgedRGF.tblVendorAged.Rows.Add()

                            sdrVendorAgedRGF.Item(0) = CapitaliseString(CStr(SDR.Item(2)))
                            sdrVendorAgedRGF.Item(1) = CStr(SDR.Item(0)) 'vendor name
                            sdrVendorAgedRGF.Item(2) = CStr(SDR.Item(3))
                            Dim dtmDueDate As Date
                            Dim dtmPaidDueDate As Date

                            ' Document-date mode ages on the header journal date (column 11) and
                            ' displays the line journal date (column 12); due-date mode uses the
                            ' due date (column 4) for both.
                            If OptionsForm.optShowDoc.Checked Then
                                dtmDueDate = SDR.Item(11) 'get docid date
                                dtmPaidDueDate = DateAdd(DateInterval.Day, intPeriod1 * -1, OptionsForm.dtpAsAt.Value)
                                sdrVendorAgedRGF.item(3) = CDate(SDR.Item(12))

                            Else
                                dtmDueDate = SDR.Item(4)
                                dtmPaidDueDate = OptionsForm.dtpAsAt.Value
                                sdrVendorAgedRGF.item(3) = dtmDueDate

                            End If
                            sdrVendorAgedRGF.Item(4) = CInt(SDR.Item(5)) 'trans type
                            sdrVendorAgedRGF.Item(5) = CInt(SDR.Item(6))
                            sdrVendorAgedRGF.Item(6) = CLng(SDR.Item(7))
                            sdrVendorAgedRGF.Item(7) = CDec(SDR.Item(8))
                            ' Currency code and name joined by a space, stored on every line.
                            sdrVendorAgedRGF.Item(13) = CStr(SDR.Item(9)) & " " & CStr(SDR.Item(10)) 'currency description
                            sdrVendorAgedRGF.Item(14) = CStr(SDR.Item(1)) 'vend description for sorting
                            sdrVendorAgedRGF.Item(15) = CStr(SDR.Item(13)) 'category
                            ' Reader column 14 is the invoice number or the payment comment,
                            ' chosen in SQL.
                            sdrVendorAgedRGF.Item(16) = CStr(SDR.Item(14))

                            If OptionsForm.chkUseCalAge.Checked Then
                                Dim intDiff As Integer
                                ' Month-boundary count from the as-at date to the ageing date,
                                ' giving the same five buckets as the other calendar paths.
                                intDiff = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dtmDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), Integer)

                                If intDiff >= 0 Then
                                    sdrVendorAgedRGF.Item(8) = CDec(SDR.Item(8)) '0
                                    sdrVendorAgedRGF.Item(9) = 0@
                                    sdrVendorAgedRGF.Item(10) = 0@
                                    sdrVendorAgedRGF.Item(11) = 0@
                                    sdrVendorAgedRGF.Item(12) = 0@
                                ElseIf intDiff = -1 Then
                                    sdrVendorAgedRGF.Item(8) = 0@
                                    sdrVendorAgedRGF.Item(9) = CDec(SDR.Item(8))  '1 month
                                    sdrVendorAgedRGF.Item(10) = 0@
                                    sdrVendorAgedRGF.Item(11) = 0@
                                    sdrVendorAgedRGF.Item(12) = 0@
                                ElseIf intDiff = -2 Then
                                    sdrVendorAgedRGF.Item(8) = 0@
                                    sdrVendorAgedRGF.Item(9) = 0@
                                    sdrVendorAgedRGF.Item(10) = CDec(SDR.Item(8))  '2 months
                                    sdrVendorAgedRGF.Item(11) = 0@
                                    sdrVendorAgedRGF.Item(12) = 0@
                                ElseIf intDiff = -3 Then
                                    sdrVendorAgedRGF.Item(8) = 0@
                                    sdrVendorAgedRGF.Item(9) = 0@
                                    sdrVendorAgedRGF.Item(10) = 0@
                                    sdrVendorAgedRGF.Item(11) = CDec(SDR.Item(8))  '3 months
                                    sdrVendorAgedRGF.Item(12) = 0@
                                Else
                                    sdrVendorAgedRGF.Item(8) = 0@
                                    sdrVendorAgedRGF.Item(9) = 0@
                                    sdrVendorAgedRGF.Item(10) = 0@
                                    sdrVendorAgedRGF.Item(11) = 0@
                                    sdrVendorAgedRGF.Item(12) = CDec(SDR.Item(8))  '3+ months
                                End If
                            Else
                                'use developing aging
                                If dtmDueDate > dtmPaidDueDate Then
                                    ' A date after the reference point is current; every other
                                    ' band is zeroed so each line carries its amount in one band
                                    ' only.
                                    sdrVendorAgedRGF.Item(8) = CDec(SDR.Item(8)) '1 - intPeriod1
                                    sdrVendorAgedRGF.Item(9) = 0@
                                    sdrVendorAgedRGF.Item(10) = 0@
                                    sdrVendorAgedRGF.Item(11) = 0@
                                    sdrVendorAgedRGF.Item(12) = 0@
                                Else
                                    Dim aDiff As Long
                                    ' Day count from the ageing date to the reference point,
                                    ' non-negative on this branch.
                                    aDiff = DateDiff(DateInterval.Day, dtmDueDate, dtmPaidDueDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                                    ' With periods 30/60/90: up to 30 days goes to column 9, up to
                                    ' 60 to column 10, up to 90 to column 11, and anything longer
                                    ' to column 12.
                                    If aDiff <= intPeriod1 Then
                                        sdrVendorAgedRGF.Item(8) = 0@
                                        sdrVendorAgedRGF.Item(9) = CDec(SDR.Item(8)) 'intPeriod1 + 1 - intPeriod2
                                        sdrVendorAgedRGF.Item(10) = 0@
                                        sdrVendorAgedRGF.Item(11) = 0@
                                        sdrVendorAgedRGF.Item(12) = 0@
                                    ElseIf aDiff <= intPeriod2 Then
                                        sdrVendorAgedRGF.Item(8) = 0@
                                        sdrVendorAgedRGF.Item(9) = 0@
                                        sdrVendorAgedRGF.Item(10) = CDec(SDR.Item(8)) 'intPeriod2 + 1 - intPeriod3
                                        sdrVendorAgedRGF.Item(11) = 0@
                                        sdrVendorAgedRGF.Item(12) = 0@
                                    ElseIf aDiff <= intPeriod3 Then
                                        sdrVendorAgedRGF.Item(8) = 0@
                                        sdrVendorAgedRGF.Item(9) = 0@
                                        sdrVendorAgedRGF.Item(10) = 0@
                                        sdrVendorAgedRGF.Item(11) = CDec(SDR.Item(8)) 'intPeriod3 + 1 - intPeriod3+((intPeriod3 - intPeriod2))
                                        sdrVendorAgedRGF.Item(12) = 0@
                                    Else
                                        sdrVendorAgedRGF.Item(8) = 0@
                                        sdrVendorAgedRGF.Item(9) = 0@
                                        sdrVendorAgedRGF.Item(10) = 0@
                                        sdrVendorAgedRGF.Item(11) = 0@
                                        sdrVendorAgedRGF.Item(12) = CDec(SDR.Item(8)) 'intPeriod3+((intPeriod3 - intPeriod2))+ +
                                    End If
                                End If
                            End If
                        Loop
                        SDR.Close()
                    End Using

                    'check if report is blank and if so, raise a flag and stop the report from showing
                    If sdsVendorAgedRGF.Tables(0).Rows.Count = 0 Then
                        ' Only a query that returns no lines reaches this, because detail rows are
                        ' never pruned.
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    'if yes then load the report and display it

                    LoadReportToExport(sdsVendorAgedRGF)

                    ' Loads the foreign detail report selected by optSortNumber, which matches the
                    ' field created before the query.
                    If OptionsForm.optSortNumber.Checked Then
                        'Sorted By Number
                        aReportDTGF.DsVendAgedRGF1.Merge(sdsVendorAgedRGF)

                        aReportDTGF.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportDTGF.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportDTGF.Period2.Value = strPeriod2
                        aReportDTGF.Period3.Value = strPeriod3
                        aReportDTGF.Period4.Value = strPeriod4
                        aReportDTGF.Period5.Value = strPeriod5

                        ' DueDate and NewPagePerVendor are set as for the local detail reports.
                        aReportDTGF.DueDate.Value = OptionsForm.optShowDue.Checked
                        aReportDTGF.ReportFooter.Value = PL_ReportFooter
                        aReportDTGF.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportDTGF.NewPagePerVendor.Value = OptionsForm.chkNewPagePerVendor.Checked
                        aReportDTGF.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        Viewer1.LoadDocument(aReportDTGF)
                    Else
                        'Sorted by Name
                        aReportDTGFByName.DsVendAgedRGF1.Merge(sdsVendorAgedRGF)

                        aReportDTGFByName.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                        aReportDTGFByName.AsAt.Value = OptionsForm.dtpAsAt.Value
                        aReportDTGFByName.Period2.Value = strPeriod2
                        aReportDTGFByName.Period3.Value = strPeriod3
                        aReportDTGFByName.Period4.Value = strPeriod4
                        aReportDTGFByName.Period5.Value = strPeriod5

                        aReportDTGFByName.DueDate.Value = OptionsForm.optShowDue.Checked
                        aReportDTGFByName.ReportFooter.Value = PL_ReportFooter
                        aReportDTGFByName.DecimalPlaces.Value = PL_CurrencyDecimal
                        aReportDTGFByName.NewPagePerVendor.Value = OptionsForm.chkNewPagePerVendor.Checked
                        aReportDTGFByName.GroupByTerms.Value = OptionsForm.chkGroupByTerms.Checked

                        ' The viewer is loaded only after all values are set.
                        Viewer1.LoadDocument(aReportDTGFByName)
                    End If
                End If
            End If
            ' Reached only after a report has loaded; an exception skips these lines, so a failed
            ' run leaves the Shown* fields untouched. They store the raw option values, not the
            ' captions.
            ShownPeriod1 = CInt(OptionsForm.nudPeriod1.Value)
            ShownPeriod2 = CInt(OptionsForm.nudPeriod2.Value)
            ShownPeriod3 = CInt(OptionsForm.nudPeriod3.Value)
            ShownDays = CInt(OptionsForm.nudDays.Value)
            ShownCalcAge = OptionsForm.chkUseCalAge.Checked
            ShownAsAt = OptionsForm.dtpAsAt.Value
            ShownSummary = OptionsForm.optSummary.Checked
            ShownShowDoc = OptionsForm.optShowDoc.Checked
            ShownShowForeign = OptionsForm.chkShowForeign.Checked
            ShownSortNumber = OptionsForm.optSortNumber.Checked
            ShownTerm = OptionsForm.cboTerms.Text
            ShownGroupByTerms = OptionsForm.chkGroupByTerms.Checked

        Catch ex As Exception
            ' Every error, including the empty-report exception and SQL failures, is shown with
            ' this form as owner, and then btnRedo is clicked.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()

        Finally
            Try
                ' The connection is closed on every outcome, and any error while closing is
                ' swallowed so that it cannot replace the outcome already handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class

End Namespace
