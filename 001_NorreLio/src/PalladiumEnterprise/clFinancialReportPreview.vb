' Loads the account data behind three financial previews (balance sheet, trial balance and income
' statement) and, when asked, shows the chosen one in a report viewer. Each constructor sorts its
' date into one of three period flags, then runs one loader that fills myDataSet's preview table
' in two steps: first a base list of accounts, then journal and adjustment lines from a second
' query, matched to rows by the account key in column 0. LoadQuerySegmentsData must run after the
' loader, because every loader replaces myDataSet with a new instance and would drop any segment
' rows added earlier. The filter control is then pointed at the filled set. When IsReport is set,
' an empty table cancels the run with NoDataFoundException; otherwise the data is merged into the
' report object the loader created, and the viewer is shown.
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Public Class clFinancialReportPreview
    Private _strRptName As String = ""
    ''' <summary>
    ''' Constructor arguments kept for the loaders; the GL number and RE name strings are passed
    ''' straight to the journal queries.
    ''' </summary>
    Private _strGLNumber As String = ""
    Private _strREName As String = ""

    ''' <summary>
    ''' dteStart and dteEnd are set only by the period constructor, and dteAsAt only by the as-at
    ''' constructor, so each loader reads the date fields that its own constructor filled.
    ''' </summary>
    Private dteStart As Date
    Private dteEnd As Date
    Private dteAsAt As Date
    Private dteJournalDate As Date


    ''' <summary>
    ''' Created on first use by whichever loader runs first, then reused by LoadQuerySegmentsData in
    ''' the same constructor.
    ''' </summary>
    Private objDal As Global.Palladium.DAL.DAL
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Only the report object for the requested kind is created by its loader; the other two stay
    ''' Nothing for the life of the instance.
    ''' </summary>
    Public aReport As arFinancialPreview
    Public aReportBal As arFinancialPreviewBalsheet
    Public aReportTri As arFinancialPreviewTrialBal
    ''' <summary>
    ''' Each loader replaces this instance, so it holds only the rows of the most recent load plus
    ''' the segment rows added after it.
    ''' </summary>
    Dim myDataSet As New dsFinancialReportPreview
    Dim parentForm As Form = Nothing
    Friend uidYearID As Guid
    Dim myDataSet1 As New dsBalSheet
    Dim blnAdjusting As Boolean = False
    ''' <summary>
    ''' Journal id passed to every journal query; it defaults to 0 when the caller gives none.
    ''' </summary>
    Private lngJourId As Long = 0
    Dim IsReport As Boolean = False
    ''' <summary>
    ''' Exactly one of the three period flags is True after either constructor runs, and all three
    ''' are passed to the DAL queries to pick the period's data.
    ''' </summary>
    Dim IsCurrentYear As Boolean = True
    Dim IsPreviousYear As Boolean = False
    Dim IsHistoryYear As Boolean = False
    ''' <summary>
    ''' As-at constructor used for the balance sheet and the trial balance. It classifies
    ''' dteAsAtDate, loads the matching data, and shows the report only when IsReport is True.
    ''' </summary>
    Public Sub New(ByVal strRptName As String, ByVal strGLNumber As String, ByVal strREName As String,
                   ByVal dteAsAtDate As Date, ByVal ucSegmentFilterCtrl As ucRptSegmentFilter, Optional IsReport As Boolean = True, Optional blnAdjustingEnt As Boolean = False, Optional lngJournalId As Long = 0)

        _strRptName = strRptName
        _strGLNumber = strGLNumber
        _strREName = strREName
        dteAsAt = dteAsAtDate
        blnAdjusting = blnAdjustingEnt
        lngJourId = lngJournalId
        Me.IsReport = IsReport
        ' A date before the start of the current year but not before the earliest allowed date
        ' counts as previous year, an earlier date counts as history, and any date from the
        ' current year's start onward counts as current. For example, a date one month before the
        ' year began sets IsPreviousYear, as long as the earliest allowed date lies further back.
        If dteAsAt < mSysVariables.dteCurrentYearBegan And dteAsAtDate >= mSysVariables.dteEarliestAllowed Then
            IsCurrentYear = False
            IsPreviousYear = True
            IsHistoryYear = False
        ElseIf dteAsAt < mSysVariables.dteCurrentYearBegan And dteAsAtDate < mSysVariables.dteEarliestAllowed Then
            IsCurrentYear = False
            IsPreviousYear = False
            IsHistoryYear = True
        Else
            IsCurrentYear = True
            IsPreviousYear = False
            IsHistoryYear = False
        End If

        ' The match is an exact, case-sensitive string compare, so any other report name,
        ' including a differently cased one, loads the trial balance.
        If strRptName = "Balancesheet" Then
            LoadQueryBalanceSheet()
        Else
            LoadQueryTrialBal()
        End If
        ' Segment rows go into the dataset that the loader just created; called before the loader,
        ' they would be lost when the loader replaced myDataSet.
        LoadQuerySegmentsData()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ' The control gets the whole dataset and the column name it should use for GL numbers.
        ucSegmentFilterCtrl.strGLNumber = "intGlNumber"
        If IsReport Then
            Try
                ' Loaders catch their own errors and only show a dialog, so a failed query usually
                ' arrives here as an empty first table; this check turns that into a cancelled
                ' report.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
            Catch ex As Exception
                Throw ex
            End Try
            With ucSegmentFilterCtrl
                ' The control receives the first table and then the whole set before the merge
                ' below, so anything it changes in them is what the report receives.
                .DataTableFilterData(CType(myDataSet, DataSet).Tables(0))
            End With
            ucSegmentFilterCtrl.DatesetFilterData(myDataSet)
            If strRptName = "Balancesheet" Then


                ' The report object was created by LoadQueryBalanceSheet; Merge copies the
                ' prepared rows into the report's own dataset.
                aReportBal.DsFinancialReportPreview1.Merge(myDataSet)
                aReportBal.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportBal.DecimalSpaces.Value = PL_CurrencyDecimal
                aReportBal.Footer.Value = PL_ReportFooter
                ' "d" is the short date pattern of the current culture.
                aReportBal.AsAt.Value = dteAsAtDate.ToString("d")
            Else

                aReportTri.DsFinancialReportPreview.Merge(myDataSet)
                aReportTri.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportTri.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportTri.ReportFooter.Value = PL_ReportFooter
                aReportTri.Title.Value = "Trial Balance As At: " & (dteAsAtDate.ToString("d"))
            End If
            ' Both report kinds use strIncomeStatement as the viewer's filter name, and the redo
            ' button is hidden.
            Dim obj As New RptReportViewer(Nothing)
            obj.objUserControl = Me
            obj.objParentForm = parentForm
            obj.strReportFilterName = strIncomeStatement
            obj.btnRedo.Visibility = System.Windows.Visibility.Hidden
            obj.Title = IIf(strRptName = "Balancesheet", "Balance Sheet", "Trial Balance")
            ' IIf evaluates both branches, which only reads the two fields here; the selected
            ' object is the one the loader created, because the same name test chose the loader.
            obj.vvReport.LoadDocument(IIf(strRptName = "Balancesheet", aReportBal, aReportTri))

            SetWPFScreenOwnerAsWindowsForm(MainForm, obj)
            obj.Show()
        End If
    End Sub

    ''' <summary>
    ''' Period constructor for the income statement. The period flags come from dteStart alone, so a
    ''' range that starts before the current year began counts as previous or history even when
    ''' dteEndDate lies inside the current year.
    ''' </summary>
    Public Sub New(ByVal strRptName As String, ByVal strGLNumber As String, ByVal strREName As String,
                   ByVal dteStartDate As Date, dteEndDate As Date, ByVal ucSegmentFilterCtrl As ucRptSegmentFilter,
                   Optional IsReport As Boolean = True, Optional blnAdjustingEnt As Boolean = False, Optional lngJournalId As Long = 0)
        _strRptName = strRptName
        _strGLNumber = strGLNumber
        _strREName = strREName
        dteStart = dteStartDate
        dteEnd = dteEndDate
        If dteStart < mSysVariables.dteCurrentYearBegan And dteStart >= mSysVariables.dteEarliestAllowed Then
            IsCurrentYear = False
            IsPreviousYear = True
            IsHistoryYear = False
        ElseIf dteStart < mSysVariables.dteCurrentYearBegan And dteStart < mSysVariables.dteEarliestAllowed Then
            IsCurrentYear = False
            IsPreviousYear = False
            IsHistoryYear = True
        Else
            IsCurrentYear = True
            IsPreviousYear = False
            IsHistoryYear = False
        End If
        blnAdjusting = blnAdjustingEnt
        lngJourId = lngJournalId
        Me.IsReport = IsReport


        ' Unlike the as-at constructor, this one always loads income data, whatever strRptName
        ' holds.
        LoadQueryIncome()

        LoadQuerySegmentsData()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "intGlNumber"
        If IsReport Then
            Try
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
            Catch ex As Exception
                Throw ex
            End Try
            With ucSegmentFilterCtrl
                .DataTableFilterData(CType(myDataSet, DataSet).Tables(0))
            End With
            ' This path calls DataSetReportFilterData, where the as-at constructor calls
            ' DatesetFilterData.
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            aReport.DsFinancialReportPreview1.Merge(myDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter
            ' Start and finish dates are shown in the current culture's short date format.
            aReport.StartDate.Value = dteStartDate.ToString("d")
            aReport.FinishDate.Value = dteEndDate.ToString("d")
            Dim obj As New RptReportViewer(Nothing)
            obj.objUserControl = Me
            obj.objParentForm = parentForm
            obj.strReportFilterName = strIncomeStatement

            obj.btnRedo.Visibility = System.Windows.Visibility.Hidden
            obj.Title = "Income Statement"
            obj.vvReport.LoadDocument(aReport)
            SetWPFScreenOwnerAsWindowsForm(MainForm, obj)
            obj.Show()
        Else
            ucSegmentFilterCtrl.myDataSet = myDataSet
        End If

    End Sub
    ''' <summary>
    ''' Builds the income statement rows in four passes. It adds the base account rows, folds in the
    ''' journal lines while it totals each class, prunes zero rows so that at most one zero row per
    ''' empty class survives, and writes group subtotals. When IsReport is set it then sorts the
    ''' rows. Any error is shown in a dialog rather than raised.
    ''' </summary>
    Private Sub LoadQueryIncome()
        Try
            Dim arPreview As New arFinancialPreview
            If objDal Is Nothing Then objDal = New DAL(PL_CurrentConnectionString)

            ' New report and datasets on every call, so nothing from an earlier load carries over.
            aReport = New arFinancialPreview
            myDataSet = New dsFinancialReportPreview
            myDataSet1 = New dsBalSheet

            Dim decNetSurPlus As Integer = 0

            ' Base rows carry: column 0, the account key matched by later journal lines; column 1,
            ' text; columns 2 and 3, integers that drive grouping and subtotals; column 4, the
            ' opening amount; column 5, the account class.
            Dim tbl As DataTable = objDal.ucRptIncomeLoadQuery_1_1(IsCurrentYear, IsPreviousYear, IsHistoryYear, AccountClassIncome, AccountClassCostofSales,
                                                             AccountClassExpense, 4, AccountClassEquity, decNetSurPlus, 5, Guid.Empty)
            For i As Integer = 0 To tbl.Rows.Count - 1
                With myDataSet.dtFinancialReportPreview.Rows.Add
                    .Item(0) = CStr(tbl.Rows(i)(0))
                    .Item(1) = CStr(tbl.Rows(i)(1))
                    .Item(2) = CInt(tbl.Rows(i)(2))
                    .Item(3) = CInt(tbl.Rows(i)(3))
                    ' The opening amount is kept only when the range starts at PL_MinDate; any
                    ' later start begins each account at zero, so only the journal lines read
                    ' below count toward the total.
                    If dteStart = mSystemVariables.PL_MinDate Then
                        .Item(4) = CDec(tbl.Rows(i)(4))
                    Else
                        .Item(4) = 0.0
                    End If
                    .Item(5) = 0.0
                    .Item(6) = 0.0
                    ' Column 7 holds the class name returned by AccountClass, and column 8 keeps
                    ' the numeric class for the comparisons further down.
                    .Item(7) = mSysFunctions.AccountClass(CInt(tbl.Rows(i)(5)))
                    .Item(8) = CInt(tbl.Rows(i)(5))
                    .Item(9) = 0
                    .Item(10) = 0.0
                    ' Column 11 is a sort value: Income 1, Cost of Sales 4, Expense 5. For other
                    ' classes it depends on column 2: 4 gives 0 for Equity and 2 for the rest, 5
                    ' gives 3, and any other value leaves column 11 unset.
                    Select Case CInt(tbl.Rows(i)(5))
                        Case AccountClassIncome
                            .Item(11) = 1
                        Case AccountClassCostofSales
                            .Item(11) = 4
                        Case AccountClassExpense
                            .Item(11) = 5
                        Case Else
                            If CInt(tbl.Rows(i)(2)) = 4 Then
                                'Merge retained earning with current earning
                                If CInt(tbl.Rows(i)(5)) = AccountClassEquity Then
                                    .Item(11) = 0
                                Else
                                    .Item(11) = 2
                                End If
                            ElseIf CInt(tbl.Rows(i)(2)) = 5 Then
                                .Item(11) = 3
                            End If
                    End Select
                End With
            Next

            ' The flags record whether each class received any amount. Together with the totals,
            ' they decide later which zero-amount rows are kept.
            Dim blnNewIncome As Boolean = False
            Dim blnNewCost As Boolean = False
            Dim blnNewExpense As Boolean = False
            Dim blnNewNonOp As Boolean = False
            Dim blnNewOther As Boolean = False
            Dim blnNewTax As Boolean = False

            Dim decIncome As Decimal = 0.0
            Dim decCost As Decimal = 0.0
            Dim decExpense As Decimal = 0.0
            Dim decNonOp As Decimal = 0.0
            Dim decOther As Decimal = 0.0
            Dim decTaxations As Decimal = 0.0

            Dim strCheckAccClassName As String
            Dim lngJournalType As Integer
            Dim decAmount As Decimal
            Dim decJDebit As Decimal
            Dim decJCredit As Decimal
            Dim clAcctLegend As New clAcctLegend(False, Nothing)
            Dim blnIsCreditAccountType As Boolean
            ' Journal rows carry: column 0, the account key; 1, debit; 2, credit; 3, amount; 4,
            ' journal type. A null amount, debit or credit reads as 0.
            Dim tbl1 As DataTable = objDal.ucRptFPIncomeLoadQuery_1_2(IsCurrentYear, IsPreviousYear, IsHistoryYear, _strGLNumber,
                                                                dteStart, dteEnd, _strREName, lngJourId)
            For i As Integer = 0 To tbl1.Rows.Count - 1
                strCheckAccClassName = CStr(tbl1.Rows(i)(0))
                decAmount = CDec(IIf(IsDBNull(tbl1.Rows(i)(3)), 0, tbl1.Rows(i)(3)))
                decJDebit = CDec(IIf(IsDBNull(tbl1.Rows(i)(1)), 0, tbl1.Rows(i)(1)))
                decJCredit = CDec(IIf(IsDBNull(tbl1.Rows(i)(2)), 0, tbl1.Rows(i)(2)))
                lngJournalType = CInt(tbl1.Rows(i)(4))


                ' Every journal line scans all preview rows, and each row whose key matches is
                ' updated.
                For Each j As DataRow In myDataSet.dtFinancialReportPreview.Rows
                    If CStr(j(0)) = strCheckAccClassName Then
                        ' Type 1 lines add their amount into column 4, and column 5 is set to the
                        ' new signed total whatever the account type, with column 6 set to 0. For
                        ' example, an opening 0 plus -30 gives -30 in both column 4 and column 5.
                        If lngJournalType = 1 Then
                            '	'Eliminating UFE
                            j(4) = CDec(CDec(j(4)) + CDec(decAmount))
                            blnIsCreditAccountType = clAcctLegend.IsCreditAccountType(CStr(tbl1.Rows(i)(0)))
                            If blnIsCreditAccountType Then
                                'no changes
                                If CDec(j(4)) > 0 Then
                                    j(5) = j(4)
                                    j(6) = 0
                                ElseIf CDec(j(4)) < 0 Then
                                    j(5) = j(4)

                                    j(6) = 0
                                Else
                                    j(5) = 0
                                    j(6) = 0
                                End If
                            Else
                                If CDec(j(4)) > 0 Then
                                    j(5) = j(4)
                                    j(6) = 0
                                ElseIf CDec(j(4)) < 0 Then
                                    j(5) = j(4)
                                    j(6) = 0
                                Else
                                    j(5) = 0
                                    j(6) = 0
                                End If
                            End If

                        Else
                            ' Other journal types put debit minus credit, signed, into column 12
                            ' and zero into column 13. A later matching line replaces the value
                            ' instead of adding to it: debit 50 and credit 80 give -30.
                            If CDec(decJDebit - decJCredit) > 0 Then
                                j(12) = CDec(decJDebit - decJCredit)
                                j(13) = 0
                            Else
                                j(12) = CDec(decJDebit - decJCredit)
                                j(13) = 0
                            End If
                        End If
                        ' Class totals take each matching line's amount whatever its journal type,
                        ' using the same class and column 2 split as the column 11 sort value.
                        Select Case CInt(j(8))
                            Case AccountClassIncome
                                decIncome = decIncome + decAmount
                                If blnNewIncome = False Then blnNewIncome = True
                            Case AccountClassCostofSales
                                decCost = decCost + decAmount
                                If blnNewCost = False Then blnNewCost = True
                            Case AccountClassExpense
                                decExpense = decExpense + decAmount
                                If blnNewExpense = False Then blnNewExpense = True
                            Case Else
                                If CInt(j(2)) = 4 Then
                                    If CInt(j(8)) = AccountClassEquity Then
                                        decTaxations = decTaxations + decAmount
                                        If blnNewTax = False Then blnNewTax = True
                                    Else
                                        decNonOp = decNonOp + decAmount
                                        If blnNewNonOp = False Then blnNewNonOp = True
                                    End If
                                ElseIf CInt(j(2)) = 5 Then
                                    decOther = decOther + decAmount
                                    If blnNewOther = False Then blnNewOther = True
                                End If

                        End Select
                    End If
                Next
            Next
            ' A class whose lines net to exactly zero is treated as having no activity, so the
            ' pruning pass below can still keep one zero row for it.
            If decIncome = 0.0 Then blnNewIncome = False
            If decCost = 0.0 Then blnNewCost = False
            If decExpense = 0.0 Then blnNewExpense = False
            If decNonOp = 0.0 Then blnNewNonOp = False
            If decOther = 0.0 Then blnNewOther = False
            If decTaxations = 0.0 Then blnNewTax = False

            ' The loop runs backwards, so RemoveAt only shifts rows that have already been
            ' visited.
            For intRow As Integer = myDataSet.dtFinancialReportPreview.Rows.Count - 1 To 0 Step -1
                Dim blnBreak As Boolean = False
                Dim k As DataRow = myDataSet.dtFinancialReportPreview.Rows.Item(intRow)
                ' A row whose amount is zero is marked for removal unless it is the first zero row
                ' met in a class with no activity, which is kept as that class's single row. For
                ' example, three zero Income rows with a zero income total leave only the last of
                ' them. Rows whose column 2 is neither 4 nor 5 outside the three main classes are
                ' always marked.
                If CDec(k(4)) = 0.0 Then
                    Select Case CInt(k(8))
                        Case AccountClassIncome
                            If blnNewIncome = False Then
                                blnNewIncome = True
                                blnBreak = False
                            Else
                                blnBreak = True
                            End If
                        Case AccountClassCostofSales
                            If blnNewCost = False Then
                                blnNewCost = True
                                blnBreak = False
                            Else
                                blnBreak = True
                            End If
                        Case AccountClassExpense
                            If blnNewExpense = False Then
                                blnNewExpense = True
                                blnBreak = False
                            Else
                                blnBreak = True
                            End If
                        Case Else
                            If CInt(k(2)) = 4 Then
                                If CInt(k(8)) = AccountClassEquity Then
                                    If blnNewTax = False Then
                                        blnNewTax = True
                                        blnBreak = False
                                    Else
                                        blnBreak = True
                                    End If
                                Else
                                    If blnNewNonOp = False Then
                                        blnNewNonOp = True
                                        blnBreak = False
                                    Else
                                        blnBreak = True
                                    End If
                                End If
                            ElseIf CInt(k(2)) = 5 Then
                                If blnNewOther = False Then
                                    blnNewOther = True
                                    blnBreak = False
                                Else
                                    blnBreak = True
                                End If
                            Else
                                blnBreak = True
                            End If
                    End Select
                    ' A marked row is removed only if no adjustment line touched it, which leaves
                    ' both column 12 and column 13 null; an adjusted row stays even at zero.
                    If blnBreak = True And (IsDBNull(k(12)) = True And IsDBNull(k(13)) = True) Then
                        myDataSet.dtFinancialReportPreview.Rows.RemoveAt(intRow)
                    End If
                End If
                ' After a removal, the index points to the row that followed, which is simply
                ' recomputed. When the last row was removed, the index is out of range, and the
                ' empty Catch skips the step.
                Try
                    k = myDataSet.dtFinancialReportPreview.Rows.Item(intRow)
                    ' Column 14 is column 5 plus the adjustment in column 12, and a null reads as
                    ' 0: 70 and -30 give 40. Column 15 is set to 0 for income rows.
                    k(14) = CDec(IIf(IsDBNull(k(5)), 0, k(5))) + CDec(IIf(IsDBNull(k(12)), 0, k(12)))
                    k(15) = 0.0
                Catch
                End Try
            Next
            ' Subtotal pass in table order. Type 2 rows (column 3) add column 4 to a running
            ' total, and column 4 plus column 12 minus column 13 to a year-to-date total. When the
            ' next row is not type 2, or its class changes, the last row of the run gets column 9
            ' set to 1, column 10 set to the total, and column 16 set to the year-to-date total.
            Dim blnNextGroup As Boolean = False
            Dim intCurrentGroup As Integer = -1
            Dim decTotal As Decimal = 0.0
            Dim decTotalYTD As Decimal = 0.0
            For intRow As Integer = 0 To myDataSet.dtFinancialReportPreview.Rows.Count - 1
                Dim k As DataRow = myDataSet.dtFinancialReportPreview.Rows(intRow)
                If intRow = 0 Then
                    intCurrentGroup = CInt(k(8))
                End If
                If blnNextGroup = True And (CInt(k(3)) <> 2 Or intCurrentGroup <> CInt(k(8))) Then
                    Dim l As DataRow
                    l = myDataSet.dtFinancialReportPreview.Rows(intRow - 1)
                    l.Item(9) = 1
                    l.Item(10) = decTotal
                    l.Item(16) = decTotalYTD
                    blnNextGroup = False
                    decTotal = 0.0
                    decTotalYTD = 0.0
                ElseIf CInt(k(3)) = 1 Then
                    Dim l As DataRow
                    l = myDataSet.dtFinancialReportPreview.Rows(IIf(intRow = 0, 0, intRow - 1))
                    l.Item(10) = CDec(k(4))
                    l.Item(16) = CDec(k(4)) + CDec(IIf(IsDBNull(k(12)), 0, k(12))) + (CDec(IIf(IsDBNull(k(13)), 0, k(13))) * -1)
                End If
                If CInt(k(3)) = 2 Then
                    blnNextGroup = True
                    decTotal = decTotal + CDec(k(4))

                    decTotalYTD = decTotalYTD + CDec(k(4)) + CDec(IIf(IsDBNull(k(12)), 0, k(12))) + (CDec(IIf(IsDBNull(k(13)), 0, k(13))) * -1)
                End If
                intCurrentGroup = CInt(k(8))


            Next

            ' A run that reaches the end of the table is closed on the last row, unless that row
            ' was already flagged.
            If blnNextGroup = True Then
                Dim l As DataRow
                l = myDataSet.dtFinancialReportPreview.Rows(myDataSet.dtFinancialReportPreview.Rows.Count - 1)
                If CInt(l(9)) = 0 Then
                    l.Item(9) = 1
                    l.Item(10) = decTotal
                    l.Item(16) = decTotalYTD
                End If

            End If
            ' Subtotals were placed before this sort, so they stay on the rows they were written
            ' to in query order.
            If IsReport Then


                Dim dt As DataTable = myDataSet.dtFinancialReportPreview
                ' CopyToDataTable fails on an empty array, hence the Clear branch. Clear and then
                ' Merge put the sorted rows back into the typed table.
                Dim arrRows() As DataRow = dt.Select("", _
                "GroupSeq, Type, intAccClass, intGLNumber")
                If arrRows.Length > 0 Then
                    dt = arrRows.CopyToDataTable()
                Else
                    dt.Rows.Clear()
                End If
                myDataSet.dtFinancialReportPreview.Clear()
                myDataSet.dtFinancialReportPreview.Merge(dt)
            End If

        Catch ex As Exception
            ' The error is shown but not raised, so the caller continues with whatever rows were
            ' added before the failure.
            Dim obj As New DXChildErrorDialog
            obj.Show(ex, False)
            obj.ShowDialog()
        Finally
            Try
                ' The shared connection is closed if it is open, and errors raised while closing
                ' are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Builds the balance sheet rows. It splits each base balance into debit and credit columns,
    ''' computes current earnings from a separate query and writes them to the earnings account row,
    ''' folds in the journal lines, and nets each row to one side. When reporting, it then filters
    ''' and sorts the rows and writes group subtotals.
    ''' </summary>
    Private Sub LoadQueryBalanceSheet()
        Try
            If objDal Is Nothing Then objDal = New DAL(PL_CurrentConnectionString)


            aReportBal = New arFinancialPreviewBalsheet
            myDataSet = New dsFinancialReportPreview

            Dim clAcctLegend As New clAcctLegend(False, Nothing)

            Dim tbl As DataTable = objDal.ucRptBalSheetLoadQuery_1_1(IsCurrentYear, IsPreviousYear, IsHistoryYear, Guid.Empty)
            For i As Integer = 0 To tbl.Rows.Count - 1
                With myDataSet.dtFinancialReportPreview.Rows.Add
                    .Item(0) = CStr(tbl.Rows(i)(0))
                    .Item(1) = CStr(tbl.Rows(i)(1))
                    .Item(2) = CInt(tbl.Rows(i)(2))
                    .Item(3) = CInt(tbl.Rows(i)(3))
                    .Item(4) = CDec(tbl.Rows(i)(4))
                    ' A positive balance goes to column 5. Any other balance goes to column 6 with
                    ' its sign flipped, so -250 gives 0 and 250, and zero gives 0 in both.
                    If CDec(tbl.Rows(i)(4)) > 0.0 Then
                        .Item(5) = CDec(tbl.Rows(i)(4))
                        .Item(6) = 0.0
                    Else
                        .Item(6) = CDec(tbl.Rows(i)(4)) * -1
                        .Item(5) = 0.0
                    End If
                    .Item(7) = mSysFunctions.AccountClass(CInt(tbl.Rows(i)(5)))
                    .Item(8) = CInt(tbl.Rows(i)(5))
                    .Item(9) = 0
                    .Item(10) = 0.0
                End With
            Next
            ' Raised inside this Try, so it is caught below and shown in the error dialog. The
            ' constructor's own empty check then throws to the caller.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            Dim objAccLg = New clAcctLegend(False, Nothing)
            ' Whatever the variable names say, the two ranges passed on are those of the Revenue
            ' class and the Expense class.
            Dim liabilities = objAccLg.GetGLNumberFromTo(clAcctLegend.AccountClassIndexs.Revenue)

            Dim objAccLg2 = New clAcctLegend(False, Nothing)
            Dim Equity = objAccLg2.GetGLNumberFromTo(clAcctLegend.AccountClassIndexs.Expense)
            Dim tbl1 As DataTable = objDal.ucRptFPBalSheetLoadQuery_1_2(PL_MaxDate, liabilities.GLNumberFrom, _
                                        liabilities.GLNumberTo, Equity.GLNumberFrom, Equity.GLNumberTo, IsCurrentYear, IsPreviousYear)


            Dim decCreditBal As Decimal
            Dim decDebitBal As Decimal
            Dim decCreditIncome As Decimal
            Dim decDebitIncome As Decimal
            Dim decCurrentEarn As Decimal
            Dim strCurrentEarn As String

            ' Only the values of the last row are kept. Earnings are credits minus debits: credit
            ' balance 1000 plus credit income 500, minus debit balance 300 plus debit income 200,
            ' gives 1000, a net credit. For history years neither branch runs, so earnings stay 0.
            If IsCurrentYear Then
                For i As Integer = 0 To tbl1.Rows.Count - 1
                    decCreditBal = CDec(tbl1.Rows(i)(1))
                    decDebitBal = CDec(tbl1.Rows(i)(2))
                    decCreditIncome = CDec(tbl1.Rows(i)(3))
                    decDebitIncome = CDec(tbl1.Rows(i)(4))
                    strCurrentEarn = CStr(tbl1.Rows(i)(0))
                Next
                decCurrentEarn = decCreditBal + decCreditIncome - (decDebitBal + decDebitIncome) '(+) credit ; (-) debit 
            ElseIf IsPreviousYear Then
                Dim decCreditBal1 As Decimal
                Dim decDebitBal1 As Decimal
                Dim decCreditIncome1 As Decimal
                Dim decDebitIncome1 As Decimal
                For i As Integer = 0 To tbl1.Rows.Count - 1
                    decCreditBal1 = CDec(tbl1.Rows(i)(1))
                    decDebitBal1 = CDec(tbl1.Rows(i)(2))
                    decCreditIncome1 = CDec(tbl1.Rows(i)(3))
                    decDebitIncome1 = CDec(tbl1.Rows(i)(4))
                    strCurrentEarn = CStr(tbl1.Rows(i)(0))
                Next
                decCurrentEarn = decCreditBal1 + decCreditIncome1 - (decDebitBal1 + decDebitIncome1) '(+) credit ; (-) debit 
            End If

            ' Journal rows use the same column layout as in the income loader: key, debit, credit,
            ' amount, type.
            Dim tbl2 As DataTable = objDal.ucRptFPBalSheetLoadQuery_1_3(dteAsAt, _strGLNumber, _strREName, IsCurrentYear, IsPreviousYear, lngJourId)

            Dim dblAmount As Decimal
            Dim dblJournalDebit As Decimal
            Dim dblJournalCredit As Decimal

            Dim strFindAccountType As String
            Dim intType As Integer
            Dim blnIsCreditAccountType1 As Boolean
            For i As Integer = 0 To tbl2.Rows.Count - 1

                strFindAccountType = CStr(tbl2.Rows(i)(0))
                dblAmount = CDec(tbl2.Rows(i)(3))
                dblJournalDebit = CDec(tbl2.Rows(i)(1))
                dblJournalCredit = CDec(tbl2.Rows(i)(2))
                intType = CInt(tbl2.Rows(i)(4))



                For Each j As DataRow In myDataSet.dtFinancialReportPreview.Rows
                    If CStr(j(0)) = strFindAccountType Then

                        ' Type 1 lines add their amount to the balance and split the new total the
                        ' same way as the base rows: a positive total goes to column 5, a negative
                        ' one goes to column 6 as a positive value.
                        If intType = 1 Then

                            j(4) = CDec(j(4)) + dblAmount


                            If CDec(j(4)) > 0 Then
                                j(5) = j(4)
                                j(6) = 0
                            ElseIf CDec(j(4)) < 0 Then
                                j(5) = 0
                                j(6) = (j(4)) * -1
                            Else
                                j(5) = 0
                                j(6) = 0
                            End If
                        Else
                            ' Adjustment lines overwrite columns 12 and 13. For credit-type
                            ' accounts the sides are swapped: debit 40 and credit 100 put 60 in
                            ' column 12, while a non-credit account puts 60 in column 13.
                            blnIsCreditAccountType1 = clAcctLegend.IsCreditAccountType(CStr(tbl2.Rows(i)(0)))
                            If blnIsCreditAccountType1 Then
                                If CDec(dblJournalDebit - dblJournalCredit) > 0 Then
                                    j(12) = 0
                                    j(13) = CDec(dblJournalDebit - dblJournalCredit)
                                ElseIf CDec(dblJournalDebit - dblJournalCredit) < 0 Then
                                    j(12) = CDec(dblJournalDebit - dblJournalCredit) * -1
                                    j(13) = 0
                                Else
                                    j(12) = 0
                                    j(13) = 0
                                End If
                            Else
                                If CDec(dblJournalDebit - dblJournalCredit) > 0 Then
                                    j(12) = CDec(dblJournalDebit - dblJournalCredit)
                                    j(13) = 0
                                Else
                                    j(12) = 0
                                    j(13) = CDec(dblJournalCredit - dblJournalDebit)
                                End If
                            End If

                        End If
                    ElseIf CStr(j(0)) = strCurrentEarn Then
                        ' The earnings row is assigned, not added to, whenever a journal line with
                        ' another key passes it, so repeat visits give the same value. If the
                        ' journal query returns no rows, the earnings row keeps its base balance.
                        j(4) = decCurrentEarn
                        If CDec(j(4)) > 0 Then
                            j(5) = j(4)
                            j(6) = 0
                        ElseIf CDec(j(4)) < 0 Then
                            j(5) = 0
                            j(6) = (j(4)) * -1
                        Else
                            j(5) = 0
                            j(6) = 0
                        End If
                    End If
                Next
            Next

            ' Column 14 is debit plus adjustment debit, and column 15 is credit plus adjustment
            ' credit. The two are then netted to one side: 300 and 450 give 0 and 150, and equal
            ' values give 0 in both.
            For intRow = myDataSet.dtFinancialReportPreview.Rows.Count - 1 To 0 Step -1

                Dim k As DataRow = myDataSet.dtFinancialReportPreview.Rows.Item(intRow)
                k(14) = CDec(IIf(IsDBNull(k(5)), 0, k(5))) + CDec(IIf(IsDBNull(k(12)), 0, k(12)))
                k(15) = CDec(IIf(IsDBNull(k(6)), 0, k(6))) + CDec(IIf(IsDBNull(k(13)), 0, k(13)))
                If (CDec(k(14)) - CDec(k(15))) > 0 Then
                    k(14) = CDec(k(14)) - CDec(k(15))
                    k(15) = 0
                Else
                    k(15) = CDec(k(15)) - CDec(k(14))
                    k(14) = 0
                End If
            Next
            If IsReport Then


                Dim dt As DataTable = myDataSet.dtFinancialReportPreview
                ' Keeps rows with any non-zero amount column and sorts them by type, class and GL
                ' number. Unlike the income loader, subtotals here are written after the sort, so
                ' the groups follow the sorted order.
                Dim arrRows() As DataRow = dt.Select("Balance<>0 OR Debits<>0 OR Credits<>0 OR decJDebit<>0 OR decJCredit<>0", _
                "Type,intAccClass,intGLNumber")
                If arrRows.Length > 0 Then
                    dt = arrRows.CopyToDataTable()
                Else
                    dt.Rows.Clear()
                End If
                myDataSet.dtFinancialReportPreview.Clear()
                myDataSet.dtFinancialReportPreview.Merge(dt)

                ' Same subtotal rule as in LoadQueryIncome. It runs only for reports, so previews
                ' get no subtotal columns.
                Dim blnNextGroup As Boolean = False
                Dim intCurrentGroup As Integer = -1
                Dim decTotal As Decimal = 0.0
                Dim decTotalYTD As Decimal = 0.0

                For intRow As Integer = 0 To myDataSet.dtFinancialReportPreview.Rows.Count - 1
                    Dim k As DataRow = myDataSet.dtFinancialReportPreview.Rows(intRow)
                    If intRow = 0 Then
                        intCurrentGroup = CInt(k(8))
                    End If
                    If blnNextGroup = True And (CInt(k(3)) <> 2 Or intCurrentGroup <> CInt(k(8))) Then
                        Dim l As DataRow
                        l = myDataSet.dtFinancialReportPreview.Rows(intRow - 1)
                        l.Item(9) = 1
                        l.Item(10) = decTotal
                        l.Item(16) = decTotalYTD
                        blnNextGroup = False
                        decTotal = 0.0
                        decTotalYTD = 0.0
                    ElseIf CInt(k(3)) = 1 Then
                        Dim l As DataRow
                        l = myDataSet.dtFinancialReportPreview.Rows(IIf(intRow = 0, 0, intRow - 1))
                        l.Item(10) = CDec(k(4))
                        l.Item(16) = CDec(k(4)) + CDec(IIf(IsDBNull(k(12)), 0, k(12))) + (CDec(IIf(IsDBNull(k(13)), 0, k(13))) * -1)
                    End If
                    If CInt(k(3)) = 2 Then
                        blnNextGroup = True
                        decTotal = decTotal + CDec(k(4))

                        decTotalYTD = decTotalYTD + CDec(k(4)) + CDec(IIf(IsDBNull(k(12)), 0, k(12))) + (CDec(IIf(IsDBNull(k(13)), 0, k(13))) * -1)
                    End If
                    intCurrentGroup = CInt(k(8))
                Next

                If blnNextGroup = True Then
                    Dim l As DataRow
                    l = myDataSet.dtFinancialReportPreview.Rows(myDataSet.dtFinancialReportPreview.Rows.Count - 1)
                    If CInt(l(9)) = 0 Then
                        l.Item(9) = 1
                        l.Item(10) = decTotal
                        l.Item(16) = decTotalYTD
                    End If
                End If

            End If
        Catch ex As Exception
            ' As in the other loaders, the error is shown rather than raised.
            Dim obj As New DXChildErrorDialog
            obj.Show(ex, False)
            obj.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try
    End Sub
    ''' <summary>
    ''' Builds the trial balance rows. It places each base balance on its debit or credit side
    ''' according to the account type, folds in the journal lines, and nets each row to one side.
    ''' When reporting, it keeps only rows that have an amount and sorts them; no subtotals are
    ''' written.
    ''' </summary>
    Private Sub LoadQueryTrialBal()
        Try
            If objDal Is Nothing Then objDal = New DAL(PL_CurrentConnectionString)
            Dim clAcctLegend As New clAcctLegend(False, Nothing)
            aReportTri = New arFinancialPreviewTrialBal

            myDataSet = New dsFinancialReportPreview
            Dim tbl As DataTable = objDal.ucRptTrialBalLoadQuery_1(IsCurrentYear, IsPreviousYear, IsHistoryYear, Guid.Empty)
            For i As Integer = 0 To tbl.Rows.Count - 1
                With myDataSet.dtFinancialReportPreview.Rows.Add
                    .Item(0) = CStr(tbl.Rows(i)(0))
                    .Item(1) = CStr(tbl.Rows(i)(1))
                    ' The base query has its balance in column 2 and an integer in column 3; the
                    ' integer goes into preview column 2 below.
                    .Item(4) = CStr(tbl.Rows(i)(2))
                    Dim TC As Decimal = CDec(tbl.Rows(i)(2))
                    ' For credit-type accounts, a positive balance goes to credit (column 6) and a
                    ' negative one to debit (column 5): 500 gives credit 500, and -500 gives debit
                    ' 500. Other accounts use the opposite sides.
                    If clAcctLegend.IsCreditAccountType(CStr(tbl.Rows(i)(0))) Then
                        If CDec(TC) > 0 Then
                            .Item(5) = 0
                            .Item(6) = TC
                        ElseIf CDec(TC) < 0 Then
                            .Item(5) = TC * -1
                            .Item(6) = 0
                        Else
                            .Item(5) = 0
                            .Item(6) = 0
                        End If


                    Else
                        If CDec(TC) > 0 Then
                            .Item(5) = TC
                            .Item(6) = 0
                        ElseIf CDec(TC) < 0 Then
                            .Item(5) = 0
                            .Item(6) = TC * -1
                        Else
                            .Item(5) = 0
                            .Item(6) = 0
                        End If
                    End If
                    .Item(2) = CInt(tbl.Rows(i)(3))
                    ' Both adjustment columns start at 0, not null, so the filter and netting
                    ' below compare real numbers.
                    .Item(12) = 0.0
                    .Item(13) = 0.0
                End With
            Next

            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Unlike the balance sheet, no separate earnings query runs here.
            Dim tbl1 As DataTable = objDal.ucRptFPTrialBalLoadQuery_2(dteAsAt, _strGLNumber, _strREName, IsCurrentYear, IsPreviousYear, lngJourId)

            For i As Integer = 0 To tbl1.Rows.Count - 1
                Dim strFindAccountType As String = CStr(tbl1.Rows(i)(0))
                Dim dblAmount As Decimal = CDec(tbl1.Rows(i)(3))
                Dim dblJournalDebit As Decimal = CDec(tbl1.Rows(i)(1))
                Dim dblJournalCredit As Decimal = CDec(tbl1.Rows(i)(2))
                Dim intType As Integer = CInt(tbl1.Rows(i)(4))
            Next
            For i As Integer = 0 To tbl1.Rows.Count - 1 'added on 19-12-2011
                Dim strFindAccountType As String = CStr(tbl1.Rows(i)(0))
                Dim dblAmount As Decimal = CDec(tbl1.Rows(i)(3))
                Dim dblJournalDebit As Decimal = CDec(tbl1.Rows(i)(1))
                Dim dblJournalCredit As Decimal = CDec(tbl1.Rows(i)(2))
                Dim intType As Integer = CInt(tbl1.Rows(i)(4))
                ' The amount is added to the balance for every matching line, adjustments
                ' included. For type 1 lines, only the debit or credit column matching the sign of
                ' the new balance is written.
                For Each j As DataRow In myDataSet.dtFinancialReportPreview.Rows
                    If CStr(j(0)) = strFindAccountType Then


                        j(4) = j(4) + dblAmount

                        If intType = 1 Then 'journals
                            If clAcctLegend.IsCreditAccountType(CStr(tbl1.Rows(i)(0))) Then
                                If j(4) > 0 Then
                                    j(6) = j(4)
                                ElseIf j(4) < 0 Then
                                    j(5) = j(4) * -1
                                End If
                            Else
                                If j(4) > 0 Then
                                    j(5) = j(4)
                                ElseIf j(4) < 0 Then
                                    j(6) = j(4) * -1
                                End If
                            End If

                        Else 'Adjustments
                            ' Adjustments replace columns 12 and 13: debit 40 and credit 100 give
                            ' 0 and 60, and equal values give 0 in both.
                            If CDec(dblJournalDebit - dblJournalCredit) > 0 Then
                                j(12) = CDec(dblJournalDebit - dblJournalCredit)
                                j(13) = 0
                            Else
                                j(12) = 0
                                j(13) = CDec(dblJournalCredit - dblJournalDebit)
                            End If
                        End If
                    End If
                Next
            Next
            ' Same one-sided netting as in the balance sheet, with nulls read as 0.
            For intRow = myDataSet.dtFinancialReportPreview.Rows.Count - 1 To 0 Step -1
                Dim k As DataRow = myDataSet.dtFinancialReportPreview.Rows.Item(intRow)
                Dim decDebitAmount As Decimal = CDec(IIf(IsDBNull(k(5)), 0, k(5)))
                Dim decCreditAmount As Decimal = CDec(IIf(IsDBNull(k(6)), 0, k(6)))
                Dim decJournalDebitTemp As Decimal = CDec(IIf(IsDBNull(k(12)), 0, k(12)))
                Dim decJournalCreditTemp As Decimal = CDec(IIf(IsDBNull(k(13)), 0, k(13)))
                k(14) = decDebitAmount + decJournalDebitTemp
                k(15) = decCreditAmount + decJournalCreditTemp
                If (CDec(k(14)) - CDec(k(15))) > 0 Then
                    k(14) = CDec(k(14)) - CDec(k(15))
                    k(15) = 0
                Else
                    k(15) = CDec(k(15)) - CDec(k(14))
                    k(14) = 0
                End If
            Next

            If IsReport Then
                Dim dt As DataTable = myDataSet.dtFinancialReportPreview

                ' Zero rows are dropped, and the rest are sorted by type, class name and GL
                ' number; CopyToDataTable cannot take an empty array, hence the Clear branch.
                Dim arrRows() As DataRow = dt.Select("Debits<>0 OR Credits<>0 OR decJDebit<>0 OR decJCredit<>0", _
                "Type,AccountClass,intGLNumber")
                If arrRows.Length > 0 Then
                    dt = arrRows.CopyToDataTable()
                Else
                    dt.Rows.Clear()
                End If
                myDataSet.dtFinancialReportPreview.Clear()
                myDataSet.dtFinancialReportPreview.Merge(dt)
            End If
        Catch ex As Exception
            Dim obj As New DXChildErrorDialog
            obj.Show(ex, False)
            obj.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Appends one row per segment record to tblSubAcctDetails, with two strings and an integer, in
    ''' whichever dataset the last loader created. It has to run after that loader for the rows to
    ''' survive. Errors are shown in a dialog and not raised.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If objDal Is Nothing Then objDal = New DAL(PL_CurrentConnectionString)

            Dim tblSegments As DataTable = objDal.ucRptLoadQuerySegmentData()
            For i As Integer = 0 To tblSegments.Rows.Count - 1
                With myDataSet.tblSubAcctDetails.Rows.Add
                    .Item(0) = CStr(tblSegments.Rows(i)(0))
                    .Item(1) = CStr(tblSegments.Rows(i)(1))
                    .Item(2) = CInt(tblSegments.Rows(i)(2))
                End With
            Next

        Catch ex As Exception
            Dim obj As New DXChildErrorDialog
            obj.Show(ex, False)
            obj.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

End Class
End Namespace
