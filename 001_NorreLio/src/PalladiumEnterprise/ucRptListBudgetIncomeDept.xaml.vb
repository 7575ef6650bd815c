' Produces a per-department comparative income statement from actual balances and budget amounts,
' and shows it in an ActiveReports section report. On load the control fills the department grid,
' the account class labels and the latest journal dates. LoadQuery does the main work: it fills
' tblBudget, gives each account a group sequence from its class and type, totals each group, and
' removes zero rows. It runs again whenever the segment filter raises ExecuteMethod, and the
' filter is then handed the new dataset. OK_Button_OnClick calls LoadQuery, LoadQuerySegmentsData
' and FetchNamingConvention in that order, then fills two reports: one for the viewer and one for
' export. The year options set the ranges of the four date editors from the journal dates found at
' load, and both budget editors snap each value to the first of its month.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' The handlers share instance state. LoadQuery replaces myDataSet and aReport on each run, so
    ''' a reference taken before a rerun still points at the old objects.
    ''' </summary>
    Public Class ucRptListBudgetIncomeDept
        ''' <summary>
        ''' Latest journal date of the current year, never earlier than the current year's start
        ''' after load. It is the upper bound and default finish of the current-year date editors.
        ''' </summary>
        Dim dteMaxJourDate As Date
        ''' <summary>
        ''' Starts at last year's end so it has a value if the load query fails. Load may replace it
        ''' with last year's latest journal date.
        ''' </summary>
        Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
        ''' <summary>
        ''' Report shown in the viewer. LoadQuery creates a new instance on each run, and OK merges
        ''' the final dataset into it.
        ''' </summary>
        Public aReport As arBudgetIncomeDept
        ''' <summary>
        ''' Working dataset. Table 0 (tblBudget) holds one row per account and department, and
        ''' LoadQuery replaces the instance on each run.
        ''' </summary>
        Dim myDataSet As New dsBudgetIncome()
        ''' <summary>
        ''' When True, loading skips all data work and OK fills aReport without opening a new
        ''' viewer.
        ''' </summary>
        Public IsRedo As Boolean = False
        ''' <summary>
        ''' Created lazily with the current connection string by whichever method needs it first.
        ''' </summary>
        Private objDal As Global.Palladium.DAL.DAL
        ''' <summary>
        ''' Captions for the four profit lines. FetchNamingConvention fills them and both reports
        ''' copy them into their parameters; they stay empty until it runs.
        ''' </summary>
        Private strProfitAfterTax As String = ""
        Private strProfitBeforeTax As String = ""
        Private strGrossProfit As String = ""
        Private strOperatingProfit As String = ""
        ''' <summary>
        ''' Account class labels in the order the lookup returns them. LoadQuery uses the numeric
        ''' account class ID as an index into this list, so each label's position must equal its ID.
        ''' </summary>
        Dim lstAccountClass As List(Of String)
        ''' <summary>
        ''' True only after Select All picked every row. LoadQuery and the department caption then
        ''' use the whole ItemsSource instead of SelectedItems; any manual selection change sets it
        ''' back to False.
        ''' </summary>
        Dim blnSelectAllDepartment As Boolean = False
        ''' <summary>
        ''' Number of pages started in the current export run. LoadReportToExport resets it and
        ''' RemovePageHeader advances it.
        ''' </summary>
        Dim reportPageCount As Integer = 0
        ''' <summary>
        ''' Second report built from the same dataset as aReport, with wrapping turned off and
        ''' headers trimmed. LoadReportToExport builds and runs it.
        ''' </summary>
        Public aReportExport As arBudgetIncomeDept
        ''' <summary>
        ''' Guards OK against re-entry: while it is True, a second click or double-click does
        ''' nothing. OK's Finally block resets it.
        ''' </summary>
        Public IsLoading As Boolean = False

        ''' <summary>
        ''' Result for the host: True after a report was produced; False on cancel or when the
        ''' viewer closes.
        ''' </summary>
        Public Result As Boolean = False

        ''' <summary>
        ''' Runs each time the control is loaded. It fills the department grid and the class labels
        ''' and reads the latest journal dates for this year and last year, falling back to year
        ''' boundaries on failure. It then clamps those dates, picks a default year and wires the
        ''' segment filter.
        ''' </summary>
        Private Sub UcRptListBudgetIncomeDept_OnLoaded(sender As Object, e As RoutedEventArgs)
            Try
                'populate in department codes
                If IsRedo Then
                    ' On a redo, the grid, dates and filter state are kept as they are. Only the
                    ' filter control is told about the redo, and everything below, including the
                    ' handler hookup, is skipped.
                    ucSegmentFilterCtrl.IsRedo = IsRedo
                    Exit Sub
                End If
                ' Cleared first, so a failed query leaves an empty grid rather than the previous
                ' list.
                lvwDepartment.ItemsSource = Nothing
                Dim aListItems As New List(Of MyItem)
                ''10/2/2018 - Loading Account Class from Account Class screen
                If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                ' Must run before any LoadQuery, which looks up class labels by ID in the list
                ' this fills.
                FetchAccountClassDB()
                Dim dt As DataTable = objDal.ucRptListDeptOnLoadedBusinessLogic_1()

                ' Column 0 is the department ID and column 1 its name. A null in either makes the
                ' cast throw, and control drops to the outer Catch.
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim mClass As New MyItem
                    mClass.Id = CInt(dt.Rows(i)(0))
                    mClass.Name = CStr(dt.Rows(i)(1))
                    aListItems.Add(mClass)
                Next
                ' After binding, the filter control and OK follow whether the grid shows any rows.
                ' OK is switched off again further down in every case.
                lvwDepartment.ItemsSource = aListItems

                'Enable Filter
                If lvwDepartment.VisibleRowCount > 0 Then
                    ucSegmentFilterCtrl.IsEnabled = True
                    OK_Button.IsEnabled = True
                Else
                    ucSegmentFilterCtrl.IsEnabled = False
                    OK_Button.IsEnabled = False
                End If

                ' One row: column 0 holds the current year's latest journal date and column 1 last
                ' year's. Two separate Try blocks read them, so a bad value affects only its own
                ' year.
                Dim dtMaxJourDate As DataTable = objDal.ucRptBusinessLogicOnLoaded_1()
                Try
                    ' No row means there are no journals this year, so the finish date falls back
                    ' to the start of the current year.
                    If dtMaxJourDate.Rows.Count <> 0 Then
                        dteMaxJourDate = CDate(dtMaxJourDate(0)(0)) 'max journal date of this year
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    'If CurrentYearBegan >= CFYStarted then dteMaxJourDate = mSysVariables.dteCurrentYearBegan that means current year dataset is empty, then set date to begin of this year
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    ' Without a last-year date, the Previous Year option is disabled rather than
                    ' offering an empty range.
                    If dtMaxJourDate.Rows.Count <> 0 Then
                        dteMaxJourDateLY = CDate(dtMaxJourDate(0)(1)) 'max journal date of last year
                    Else
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try
            Catch ex As Exception
                ' Any failure above, including in the department or class loads, resets both dates
                ' to year boundaries.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                dteMaxJourDateLY = mSysVariables.dteLYEnded
            Finally
                Try
                    ' Closes the shared connection whatever happened; any error raised while
                    ' closing is ignored.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch

                End Try
            End Try
            ' A current-year date earlier than the year's start is raised to that start. For
            ' example, the day before the start becomes the start itself.
            If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            ' A last-year date earlier than last year's start is replaced with last year's end,
            ' not its start, which makes the range cover all of last year.
            If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
            ' Defaults to the current year only when neither option is checked, so a reload keeps
            ' the user's earlier choice.
            If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False Then optCurrentYear.IsChecked = True

            ' A budget must be picked again after each load. OK stays disabled until the budget
            ' text or the department selection changes.
            txtBudget.Text = String.Empty
            txtDescription.Text = String.Empty
            OK_Button.IsEnabled = False

            'Hook up to events on segment filter
            ucSegmentFilterCtrl.myDataSet = myDataSet
            ' Column name the filter control uses for the account number in tblBudget.
            ucSegmentFilterCtrl.strGLNumber = "GLNumber"
            ' Each filter change reruns LoadQuery through FilterSelectionChangeEvent.
            AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
        End Sub
        ''' <summary>
        ''' date: 10/2/2018
        ''' comment: Fetching List of Account class from dataBase
        ''' </summary>
        Private Function FetchAccountClassDB()
            ' Builds a new list on each call, so labels never pile up across loads. On failure the
            ' list is left partly filled or empty.
            Try
                lstAccountClass = New List(Of String)
                Dim datatable As DataTable = objDal.LoadListData()
                If datatable.Rows.Count > 0 Then
                    ' Only the strCustomLabel column is read. Row order sets the index that
                    ' LoadQuery treats as the class ID.
                    For Each r As DataRow In datatable.Rows
                        lstAccountClass.Add(CStr(r.Item("strCustomLabel")))
                    Next
                End If

            Catch ex As Exception
                Dim ErrorDialog As New DXChildErrorDialog
                ErrorDialog.Show(ex, False)
                ErrorDialog.ShowDialog()
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Loads the four profit-line captions. With several rows each overwrites the last, so the
        ''' final row wins; with no rows the captions keep their earlier values. OK calls it before
        ''' either report receives its parameters.
        ''' </summary>
        Private Sub FetchNamingConvention()
            Dim dt As New DataTable
            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            dt = objDal.ucRptFetchNamingConvention()
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    strProfitAfterTax = CStr(dt.Rows(i)("strRptProfitAfterTaxLabel"))
                    strProfitBeforeTax = CStr(dt.Rows(i)("strRptProfitBeforeTaxLabel"))
                    strGrossProfit = CStr(dt.Rows(i)("strRptGrossProfitLabel"))
                    strOperatingProfit = CStr(dt.Rows(i)("strRptOperatingProfitLabel"))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Appends rows of segment value, description and segment name to tblSubAcctDetails of the
        ''' current myDataSet. It depends on LoadQuery having just replaced myDataSet; otherwise the
        ''' same rows would be added again to the same table.
        ''' </summary>
        Private Sub LoadQuerySegmentsData()
            Try
                If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                'Fill Grouped Segment Data
                Dim dt As DataTable = objDal.ucRptLoadQuerySegmentData()

                ' Every value is cast to String, so a null in any column throws, and the error
                ' dialog appears with the table partly filled.
                For i As Integer = 0 To dt.Rows.Count - 1
                    'SegmentValue, SegmentValueDescription, Segment
                    Dim dataRow As DataRow = myDataSet.tblSubAcctDetails.Rows.Add
                    dataRow(0) = CStr(dt.Rows(i)(0))
                    dataRow(1) = CStr(dt.Rows(i)(1))
                    dataRow(2) = CStr(dt.Rows(i)(2))
                Next
            Catch ex As Exception
                Dim ErrorDialog As New DXChildErrorDialog
                ErrorDialog.Show(ex, False)
                ErrorDialog.ShowDialog()
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds aReport and myDataSet for the chosen departments and dates. It computes the
        ''' budget periods, fetches actual balances and extra per-account amounts, and tags each row
        ''' with a group sequence. It then totals each group from those amounts and from department
        ''' budgets, and removes zero rows, except that an empty group keeps one. Any exception
        ''' shows an error and empties tblBudget.
        ''' </summary>
        Private Sub LoadQuery()
            Dim intStartPeriod As Integer
            Dim intFinishPeriod As Integer
            ' Period numbers come from the budget date editors, counted within the current or the
            ' last fiscal year.
            If optCurrentYear.IsChecked Then
                intStartPeriod = mSysFunctions.FiscalPeriod(dtpStartBudget.DateTime)
                intFinishPeriod = mSysFunctions.FiscalPeriod(dtpFinishBudget.DateTime)
            Else
                intStartPeriod = mSysFunctions.FiscalPeriodLY(dtpStartBudget.DateTime)
                intFinishPeriod = mSysFunctions.FiscalPeriodLY(dtpFinishBudget.DateTime)
            End If
            ' Only the finish period is checked. Returning here leaves a fresh, empty aReport and
            ' myDataSet, so callers find no rows from the previous run.
            If intFinishPeriod > 12 Then
                System.Windows.MessageBox.Show("Budget Reports only allow 12 periods.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK,
                                MessageBoxImage.Exclamation)
                aReport = New arBudgetIncomeDept
                myDataSet = New dsBudgetIncome
                Exit Sub
            End If

            Try
                If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                ' New instances on each run, so the filter control and OK must read myDataSet
                ' after this call, not through a reference kept from before it.
                aReport = New arBudgetIncomeDept
                myDataSet = New dsBudgetIncome
                ' Passed to the query as text: 0 when other income is shown as gross profit, 2
                ' otherwise.
                Dim intShowOIAsGP As Integer = 0
                If chkShowOIAsGP.IsChecked = False Then
                    intShowOIAsGP = 2
                End If
                'FIlter for start and finish date
                ' Fill Main Accounts Data
                Dim aListItems As New List(Of MyItem)
                ' Comma-separated department IDs. For IDs 3 and 7 the loop builds "3, 7, " (length
                ' 6). Trim gives "3, 7,", and Remove(6 - 2) cuts it at index 4, leaving "3, 7".
                Dim intDepartmentIDCollection As String = "" 'we will use Id of the dept for query purpose
                If blnSelectAllDepartment Then
                    ' Select All takes every item in ItemsSource; otherwise only the selected rows
                    ' are used.
                    For Each item As MyItem In lvwDepartment.ItemsSource
                        aListItems.Add(item)
                        intDepartmentIDCollection += CStr(item.Id) + ", "
                    Next
                    intDepartmentIDCollection = intDepartmentIDCollection.Trim.Remove(intDepartmentIDCollection.Length - 2)
                Else
                    For Each item As MyItem In lvwDepartment.SelectedItems
                        aListItems.Add(item)
                        intDepartmentIDCollection += CStr(item.Id) + ", "
                    Next
                    ' With nothing selected the string stays empty and is passed on unchanged.
                    If Not String.IsNullOrEmpty(intDepartmentIDCollection) Then
                        intDepartmentIDCollection = intDepartmentIDCollection.Trim.Remove(intDepartmentIDCollection.Length - 2)
                    End If
                End If

                ' The values 35, 42, 43, 4, 30 and 5 passed here are the same values the
                ' classification below tests. dtpStart and dtpFinish bound the actuals, while the
                ' budget editors only feed the period numbers.
                Dim ds As DataSet = objDal.ucRptListBudgetIncomeDeptLoadQuery_1(intDepartmentIDCollection, optCurrentYear.IsChecked, CStr(35), CStr(42), CStr(43),
               CStr(4), CStr(30), CStr(intShowOIAsGP), CStr(5), dtpStart.DateTime, dtpFinish.DateTime)

                'Fill Main Accounts Data
                Dim dt As DataTable = ds.Tables(0)

                ' Columns by position, matching the names in OK's grouping query: 0 GLNumber, 1
                ' Description, 2 Type, 3 GroupCode, 4 Balance, 5 Budget, 6 AccountClass, 7
                ' intAccClass, 8 GroupSeq, 9 GLNumber2, 10 Dept.
                For i As Integer = 0 To dt.Rows.Count - 1
                    'GL Number, Description, Type, Group Code
                    Dim dataRow As DataRow = myDataSet.tblBudget.Rows.Add
                    dataRow(0) = CStr(dt(i)(0))
                    dataRow(1) = CStr(dt(i)(1))
                    dataRow(2) = CInt(dt(i)(2))
                    dataRow(3) = CInt(dt(i)(3))
                    ' The amount in column 4 is kept only when the start date equals the editor's
                    ' minimum. Otherwise Balance starts at 0 and is built only from table 1 below.
                    If dtpStart.EditValue = dtpStart.MinValue Then
                        dataRow(4) = CDec(dt(i)(4))
                    Else
                        dataRow(4) = 0D
                    End If
                    ' Budget starts at 0 and is filled later from the department budget query.
                    dataRow(5) = 0D
                    ' The class ID is used directly as the list index. An ID at or beyond the
                    ' list's count throws, and the whole run falls into the Catch.
                    dataRow(6) = lstAccountClass(CInt(dt(i)(5))) 'Account Class
                    dataRow(7) = CInt(dt(i)(5)) 'AccountClass ID
                    ' Sets GroupSeq: class 35 gives 1, 42 gives 4 and 43 gives 5. For any other
                    ' class, type 4 gives 0 when the OI-as-GP box is checked or the class is 30,
                    ' and 2 otherwise; type 5 gives 3. Any other type leaves GroupSeq unassigned.
                    Select Case CInt(dt(i)(5)) 'AccountClass ID
                        Case 35
                            dataRow(8) = 1
                        Case 42
                            dataRow(8) = 4
                        Case 43
                            dataRow(8) = 5
                        Case Else
                            If CInt(dt(i)(2)) = 4 Then
                                If (chkShowOIAsGP.IsChecked = True) Then
                                    dataRow(8) = 0
                                Else
                                    If CInt(dt(i)(5)) = 30 Then
                                        dataRow(8) = 0 'For show other income as GP in incom statement
                                    Else
                                        dataRow(8) = 2
                                    End If
                                End If

                            ElseIf CInt(dt(i)(2)) = 5 Then
                                dataRow(8) = 3
                            End If
                    End Select
                    ' GLNumber2 starts as a copy of GLNumber; OK later appends the department to
                    ' it.
                    dataRow(9) = CStr(dt(i)(0)) 'Working column, do not delete
                    ' Column 10 takes source column 7 as text, or 0 when it is null. Later steps
                    ' compare it with table 1's key and with department IDs.
                    If IsDBNull(dt.Rows(i)(7)) Then
                        dataRow(10) = 0 ' Budget
                    Else
                        dataRow(10) = CStr(dt.Rows(i)(7)) 'Budget
                    End If

                Next
                'Checking the dataset is empty or not?
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    'return nothing
                Else
                    ' One flag and one running total for each report group (OI, GP, RT, NP, OE,
                    ' OC). A flag ends True only if its group's total is nonzero, and the flags
                    ' then decide which zero rows are removed.
                    Dim mShowHeaderGP As Boolean = False
                    Dim mShowHeaderNP As Boolean = False
                    Dim mShowHeaderOI As Boolean = False
                    Dim mShowHeaderOE As Boolean = False
                    Dim mShowHeaderRT As Boolean = False
                    Dim mShowHeaderOC As Boolean = False

                    Dim mTotalGP As Decimal = 0
                    Dim mTotalNP As Decimal = 0
                    Dim mTotalOI As Decimal = 0
                    Dim mTotalOE As Decimal = 0
                    Dim mTotalRT As Decimal = 0
                    Dim mTotalOC As Decimal = 0

                    ' Each table 1 row holds a GL number, an amount, and a key compared with each
                    ' row's column 10. Every match adds the amount to Balance and to its group
                    ' total. A key that matches no row is ignored, and one that matches several
                    ' rows adds to each of them.
                    If ds.Tables(1).Rows.Count > 0 Then
                        For rec As Integer = 0 To ds.Tables(1).Rows.Count - 1
                            Dim intGLNumber As String = CStr(ds.Tables(1)(rec)(0))
                            Dim intType As Integer = CInt(ds.Tables(1)(rec)(2))
                            Dim decBudget As Decimal = CDec(ds.Tables(1)(rec)(1))
                            ' Nested scan: every table 1 row is checked against every tblBudget
                            ' row.
                            For Each dataRow As DataRow In myDataSet.tblBudget.Rows
                                If CStr(dataRow(0)) = intGLNumber And CInt(dataRow(10)) = intType Then
                                    dataRow(4) = CDec(dataRow(4)) + decBudget
                                    ' Groups by class: 35 goes to OI, 42 to GP and 43 to RT. For
                                    ' other classes, type 4 goes to NP when OI-as-GP is checked or
                                    ' the class is 30, and to OE otherwise; type 5 goes to OC.
                                    Select Case CInt(dataRow(7))
                                        Case 35
                                            mTotalOI += decBudget
                                            If mShowHeaderOI = False Then
                                                mShowHeaderOI = True
                                            End If
                                        Case 42
                                            mTotalGP += decBudget
                                            If mShowHeaderGP = False Then
                                                mShowHeaderGP = True
                                            End If
                                        Case 43
                                            mTotalRT += decBudget
                                            If mShowHeaderRT = False Then
                                                mShowHeaderRT = True
                                            End If
                                        Case Else
                                            If CInt(dataRow(2)) = 4 Then
                                                If (chkShowOIAsGP.IsChecked = True) Then
                                                    mTotalNP += decBudget
                                                    If mShowHeaderNP = False Then
                                                        mShowHeaderNP = True
                                                    End If
                                                Else
                                                    If CInt(dataRow(7)) = 30 Then
                                                        'Assign Operating Expense into other income as GP
                                                        mTotalNP += decBudget
                                                        If mShowHeaderNP = False Then
                                                            mShowHeaderNP = True
                                                        End If
                                                    Else
                                                        mTotalOE += decBudget
                                                        If mShowHeaderOE = False Then
                                                            mShowHeaderOE = True
                                                        End If
                                                    End If
                                                End If

                                            ElseIf CInt(dataRow(2)) = 5 Then
                                                mTotalOC += decBudget
                                                If mShowHeaderOC = False Then
                                                    mShowHeaderOC = True
                                                End If
                                            End If
                                    End Select
                                End If
                            Next
                        Next
                    End If
                    'Hiding Total Lines statement
                    If mTotalOI = 0 Then
                        ' A group whose amounts cancel out counts as empty; for example, +500 and
                        ' -500 leave its flag False.
                        mShowHeaderOI = False
                    End If
                    If mTotalGP = 0 Then
                        mShowHeaderGP = False
                    End If
                    If mTotalRT = 0 Then
                        mShowHeaderRT = False
                    End If
                    If mTotalNP = 0 Then
                        mShowHeaderNP = False
                    End If
                    If mTotalOE = 0 Then
                        mShowHeaderOE = False
                    End If
                    If mTotalOC = 0 Then
                        mShowHeaderOC = False
                    End If

                    ' Added 18.02.18 fix for issue 823-Incorrect dataset on Reports
                    Dim mShowHeaderGPDepartment As Boolean = False
                    ' Second set of flags and totals, fed only by department budget amounts. They
                    ' can bring back a group that the first pass left hidden.
                    Dim mShowHeaderNPDepartment As Boolean = False
                    Dim mShowHeaderOIDepartment As Boolean = False
                    Dim mShowHeaderOEDepartment As Boolean = False
                    Dim mShowHeaderRTDepartment As Boolean = False
                    Dim mShowHeaderOCDepartment As Boolean = False

                    Dim mTotalGPtextDepartment As Decimal = 0
                    Dim mTotalNPtextDepartment As Decimal = 0
                    Dim mTotalOItextDepartment As Decimal = 0
                    Dim mTotalOEtextDepartment As Decimal = 0
                    Dim mTotalRTtextDepartment As Decimal = 0
                    Dim mTotalOCtextDepartment As Decimal = 0

                    Dim GLNumber As String = String.Empty
                    ' GL numbers joined with a trailing tilde, such as "1000~2000~". They are sent
                    ' with the department list, budget name and period range to fetch budget
                    ' amounts.
                    For Each dataRow As DataRow In myDataSet.tblBudget.Rows
                        GLNumber += CStr(dataRow(0)) & "~"
                    Next

                    ' Returns budget rows keyed by SQGLNumber and SQDept, with the amount in
                    ' decBudget.
                    Dim dtBudget As DataTable = objDal.ucRptListBudgetIncomeDeptLoadQuery_MultiDept(intDepartmentIDCollection, GLNumber, txtBudget.Text, intStartPeriod, intFinishPeriod)
                    'Updating Amount Budget
                    For Each dataRow As DataRow In myDataSet.tblBudget.Rows
                        ' Reset for each row, so a row whose department is not in the list keeps a
                        ' Budget of 0.
                        Dim decBudget As Decimal = 0
                        Dim strcondition As String = ""
                        ' Split on commas and trimmed, so "3, 7" yields "3" and "7". Only the
                        ' department equal to the row's column 10 is looked up, with a filter such
                        ' as SQGLNumber = '1000' AND SQDept ='3'.
                        For Each dept In intDepartmentIDCollection.Split(","c)
                            If dataRow(10) = dept.Trim Then
                                strcondition = String.Format("SQGLNumber = '{0}' AND SQDept ='{1}'", CStr(dataRow(0)), dept.Trim)
                                decBudget = CDec(dtBudget.Select(strcondition).FirstOrDefault()("decBudget"))

                            End If
                        Next
                        ' Stored even when it is 0. Only nonzero amounts feed the department group
                        ' totals, using the same class and type rules as the first pass.
                        dataRow(5) = decBudget
                        If decBudget <> 0 Then
                            Select Case CInt(dataRow(7))
                                Case 35
                                    mTotalOItextDepartment += decBudget
                                    If mShowHeaderOIDepartment = False Then
                                        mShowHeaderOIDepartment = True
                                    End If
                                Case 42
                                    mTotalGPtextDepartment += decBudget
                                    If mShowHeaderGPDepartment = False Then
                                        mShowHeaderGPDepartment = True
                                    End If
                                Case 43
                                    mTotalRTtextDepartment += decBudget
                                    If mShowHeaderRTDepartment = False Then
                                        mShowHeaderRTDepartment = True
                                    End If
                                Case Else
                                    If CInt(dataRow(2)) = 4 Then
                                        If chkShowOIAsGP.IsChecked = True Then
                                            mTotalNPtextDepartment += decBudget
                                            If mShowHeaderNPDepartment = False Then
                                                mShowHeaderNPDepartment = True
                                            End If
                                        Else
                                            If CInt(dataRow(7)) = 30 Then
                                                'Assign Operating Expense into other income as GP
                                                mTotalNPtextDepartment += decBudget
                                                If mShowHeaderNPDepartment = False Then
                                                    mShowHeaderNPDepartment = True
                                                End If
                                            Else
                                                mTotalOEtextDepartment += decBudget
                                                If mShowHeaderOEDepartment = False Then
                                                    mShowHeaderOEDepartment = True
                                                End If
                                            End If
                                        End If
                                    ElseIf CInt(dataRow(2)) = 5 Then
                                        mTotalOCtextDepartment += decBudget
                                        If mShowHeaderOCDepartment = False Then
                                            mShowHeaderOCDepartment = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next

                    'Hiding Total Lines statement
                    If mShowHeaderOI = False Then
                        ' A group hidden by the first pass becomes visible again when its
                        ' department budgets total nonzero. A flag that is already True is left
                        ' alone.
                        If mTotalOItextDepartment <> 0 Then
                            mShowHeaderOI = mShowHeaderOIDepartment
                        End If
                    End If
                    If mShowHeaderGP = False Then
                        If mTotalGPtextDepartment <> 0 Then
                            mShowHeaderGP = mShowHeaderGPDepartment
                        End If
                    End If
                    If mShowHeaderRT = False Then
                        If mTotalRTtextDepartment <> 0 Then
                            mShowHeaderRT = mShowHeaderRTDepartment
                        End If
                    End If
                    If mShowHeaderNP = False Then
                        If mTotalNPtextDepartment <> 0 Then
                            mShowHeaderNP = mShowHeaderNPDepartment
                        End If
                    End If
                    If mShowHeaderOE = False Then
                        If mTotalOEtextDepartment <> 0 Then
                            mShowHeaderOE = mShowHeaderOEDepartment
                        End If
                    End If
                    If mShowHeaderOC = False Then
                        If mTotalOCtextDepartment <> 0 Then
                            mShowHeaderOC = mShowHeaderOCDepartment
                        End If
                    End If

                    ' Remove records with no account balance
                    For i As Integer = myDataSet.tblBudget.Rows.Count - 1 To 0 Step -1 ' need to work in reverse order due to use of RemoveAt
                        Dim blnShow As Boolean = False
                        Dim dataRow As DataRow = myDataSet.tblBudget.Rows(i)
                        If CDec(dataRow(4)) = 0 And CDec(dataRow(5)) = 0 Then
                            Select Case CInt(dataRow(7))
                                Case 35
                                    If mShowHeaderOI = False Then
                                        mShowHeaderOI = True
                                        blnShow = False
                                    Else
                                        blnShow = True
                                    End If
                                Case 42
                                    If mShowHeaderGP = False Then
                                        mShowHeaderGP = True
                                        blnShow = False
                                    Else
                                        blnShow = True
                                    End If
                                Case 43
                                    If mShowHeaderRT = False Then
                                        mShowHeaderRT = True
                                        blnShow = False
                                    Else
                                        blnShow = True
                                    End If
                                Case Else
                                    If CInt(dataRow(2)) = 4 Then
                                        If chkShowOIAsGP.IsChecked = True Then
                                            If mShowHeaderNP = False Then
                                                mShowHeaderNP = True
                                                blnShow = False
                                            Else
                                                blnShow = True
                                            End If

                                        Else
                                            'Assign Operating Expense into other income as GP
                                            If CInt(dataRow(7)) = 30 Then
                                                If mShowHeaderNP = False Then
                                                    mShowHeaderNP = True
                                                    blnShow = False
                                                Else
                                                    blnShow = True
                                                End If
                                            Else
                                                If mShowHeaderOE = False Then
                                                    mShowHeaderOE = True
                                                    blnShow = False
                                                Else
                                                    blnShow = True
                                                End If
                                            End If

                                        End If
                                    ElseIf CInt(dataRow(2)) = 5 Then
                                        If mShowHeaderOC = False Then
                                            mShowHeaderOC = True
                                            blnShow = False
                                        Else
                                            blnShow = True
                                        End If
                                    Else
                                        ' A zero row outside classes 35, 42 and 43 whose type is
                                        ' neither 4 nor 5 is always removed.
                                        blnShow = True
                                    End If
                            End Select
                            If blnShow = True Then
                                myDataSet.tblBudget.Rows.RemoveAt(i)
                            End If
                        End If

                    Next
                End If
            Catch ex As Exception
                ' On any failure the user sees the error and tblBudget is emptied; OK then reports
                ' this as a blank report.
                Dim ErrorDialog As New DXChildErrorDialog
                ErrorDialog.Show(ex, False)
                ErrorDialog.ShowDialog()
                myDataSet.tblBudget.Clear()
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Reruns the query with the current selection. The filter control then gets the new
        ''' dataset, because LoadQuery replaced myDataSet.
        ''' </summary>
        Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)

            LoadQuery()
            ucSegmentFilterCtrl.myDataSet = myDataSet
        End Sub

        ''' <summary>
        ''' Sets all four date editors to the current year. Bounds are first widened to the
        ''' system-wide range, so the new minimum and maximum are not applied against the other
        ''' year's bounds. They are then narrowed to the span from the year's start to its latest
        ''' journal date, and the values are set to those two ends.
        ''' </summary>
        Private Sub OptCurrentYear_OnChecked(sender As Object, e As RoutedEventArgs)
            If optCurrentYear.IsChecked Then
                dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
                dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
                dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
                dtpStartBudget.MinValue = mSysVariables.dteCurrentYearBegan
                dtpStartBudget.MaxValue = dteMaxJourDate
                dtpFinishBudget.MinValue = mSysVariables.dteCurrentYearBegan
                dtpFinishBudget.MaxValue = dteMaxJourDate
                dtpStartBudget.EditValue = mSysVariables.dteCurrentYearBegan
                dtpFinishBudget.EditValue = dteMaxJourDate
                dtpStart.MinValue = mSystemVariables.PL_MinDate
                dtpStart.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish.MinValue = mSystemVariables.PL_MinDate
                dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
                dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
                dtpStart.MaxValue = dteMaxJourDate
                dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
                dtpFinish.MaxValue = dteMaxJourDate
                dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
                dtpFinish.EditValue = dteMaxJourDate
            End If
        End Sub

        ''' <summary>
        ''' Does the same for last year, from its start to its latest journal date.
        ''' </summary>
        Private Sub OptPreviousYear_OnChecked(sender As Object, e As RoutedEventArgs)

            If optPreviousYear.IsChecked Then
                dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
                dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
                dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
                dtpStartBudget.MinValue = mSysVariables.dteLYStarted
                dtpStartBudget.MaxValue = dteMaxJourDateLY
                dtpFinishBudget.MinValue = mSysVariables.dteLYStarted
                dtpFinishBudget.MaxValue = dteMaxJourDateLY
                dtpStartBudget.EditValue = mSysVariables.dteLYStarted
                dtpFinishBudget.EditValue = dteMaxJourDateLY
                dtpStart.MinValue = mSystemVariables.PL_MinDate
                dtpStart.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish.MinValue = mSystemVariables.PL_MinDate
                dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
                dtpStart.MinValue = mSysVariables.dteLYStarted
                dtpStart.MaxValue = dteMaxJourDateLY
                dtpFinish.MinValue = mSysVariables.dteLYStarted
                dtpFinish.MaxValue = dteMaxJourDateLY
                dtpStart.EditValue = mSysVariables.dteLYStarted
                dtpFinish.EditValue = dteMaxJourDateLY
            End If
        End Sub

        ''' <summary>
        ''' OK is enabled only while a budget name is present. Selecting departments also enables
        ''' it, separately from this check.
        ''' </summary>
        Private Sub Budget_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)

            If String.IsNullOrEmpty(txtBudget.Text) Then
                OK_Button.IsEnabled = False
            Else
                OK_Button.IsEnabled = True
            End If

        End Sub

        ''' <summary>
        ''' The actual start date drives the budget start date, which its own handler then moves to
        ''' the first of the month.
        ''' </summary>
        Private Sub DtpStart_OnSelectedDateChanged(sender As Object, e As EditValueChangedEventArgs)
            dtpStartBudget.EditValue = dtpStart.DateTime
        End Sub

        ''' <summary>
        ''' The actual finish date drives the budget finish date, which its own handler then moves
        ''' to the first of the month.
        ''' </summary>
        Private Sub DtpFinish_OnSelectedDateChanged(sender As Object, e As EditValueChangedEventArgs)
            dtpFinishBudget.EditValue = dtpFinish.DateTime
        End Sub

        ''' <summary>
        ''' Produces the report. It reruns LoadQuery, adds segment rows, passes the data to the
        ''' filter control, loads the captions and builds the department caption. It then groups
        ''' rows if Main Account Only is checked, runs the export copy and fills the viewer report.
        ''' FetchNamingConvention must run before LoadReportToExport and the parameter copies, which
        ''' read its captions.
        ''' </summary>
        Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)
            ' Ignored while an earlier click is still running.
            If IsLoading = False Then
                Try
                    IsLoading = True
                    LoadQuery()
                    LoadQuerySegmentsData()
                    ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
                    ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
                    FetchNamingConvention()

                    ' Department caption such as "3 - Sales, 7 - Stores", trimmed the same way as
                    ' the ID list in LoadQuery.
                    Dim strDepartmentName As String = ""
                    If blnSelectAllDepartment Then
                        For Each item As MyItem In lvwDepartment.ItemsSource
                            strDepartmentName += String.Concat(CStr(item.Id), " - ", item.Name, ", ")
                        Next
                        strDepartmentName = strDepartmentName.Trim.Remove(strDepartmentName.Length - 2)
                    Else
                        For Each item As MyItem In lvwDepartment.SelectedItems
                            strDepartmentName += String.Concat(CStr(item.Id), " - ", item.Name, ", ")
                        Next
                        If Not String.IsNullOrEmpty(strDepartmentName) Then
                            strDepartmentName = strDepartmentName.Trim.Remove(strDepartmentName.Length - 2)
                        End If
                    End If
                    ' An empty tblBudget ends the run here with an error dialog, including when
                    ' LoadQuery stopped on more than 12 periods or failed.
                    If myDataSet.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    Dim dtMergeDetail As DataTable = myDataSet.Tables(0)
                    Dim dsreportgroup As dsBudgetIncome = Nothing
                    dsreportgroup = myDataSet
                    ' Main Account Only merges each GL number's department rows into one row.
                    ' Descriptive fields come from the first row, Balance and Budget are summed,
                    ' GLNumber2 becomes "GL2/Dept" pairs and Dept lists the departments. For
                    ' example, rows for departments 3 and 7 with Balance 100 and 50 give one row
                    ' with Balance 150 and Dept "3,7".
                    If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                        dsreportgroup = New dsBudgetIncome()
                        Dim query = From row In dtMergeDetail
                                    Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                                    Select GLNumber, Description = GLNumberGroup(0).Field(Of String)("Description"),
                                        Type = GLNumberGroup(0).Field(Of Integer)("Type"),
                                        GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                        AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                        intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                        GroupSeq = GLNumberGroup(0).Field(Of Integer)("GroupSeq"),
                                        Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                        Budget = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Budget")),
                                        GLNumber2 = String.Join(",", (From by In GLNumberGroup Select (by.Field(Of String)("GLNumber2") & "/" & by.Field(Of String)("Dept"))).ToArray()),
                                        Dept = String.Join(",", (From cn In GLNumberGroup Select (cn.Field(Of String)("Dept"))).ToArray()),
                                        [Module] = GLNumberGroup(0).Field(Of String)("Module")

                        'Populate Report Data
                        Dim ResultGrouped = query.ToList

                        ' Positions follow tblBudget's column order, as in LoadQuery.
                        For iRow As Integer = 0 To ResultGrouped.Count - 1
                            Dim dataRow As DataRow = dsreportgroup.tblBudget.Rows.Add
                            dataRow(0) = CStr(ResultGrouped(iRow).GLNumber)
                            dataRow(1) = CStr(ResultGrouped(iRow).Description)
                            dataRow(2) = CInt(ResultGrouped(iRow).Type)
                            dataRow(3) = CInt(ResultGrouped(iRow).GroupCode)
                            dataRow(4) = CDec(ResultGrouped(iRow).Balance)
                            dataRow(5) = CDec(ResultGrouped(iRow).Budget)
                            dataRow(6) = CStr(ResultGrouped(iRow).AccountClass)
                            dataRow(7) = CInt(ResultGrouped(iRow).intAccClass)
                            dataRow(8) = CInt(ResultGrouped(iRow).GroupSeq)
                            dataRow(9) = CStr(ResultGrouped(iRow).GLNumber2)
                            dataRow(10) = CStr(ResultGrouped(iRow).Dept)
                            dataRow(11) = CStr(ResultGrouped(iRow).[Module])
                        Next

                    Else
                        ' Without grouping, each row keeps its own department, and GLNumber2
                        ' becomes "GLNumber/Dept", such as "1000/3".
                        For i As Integer = 0 To dsreportgroup.tblBudget.Rows.Count - 1
                            dsreportgroup.tblBudget.Rows(i)(9) = CStr(dsreportgroup.tblBudget.Rows(i)(9) + "/" + dsreportgroup.tblBudget.Rows(i)(10))
                        Next
                    End If

                    ' Builds and runs the export report from the same dataset before the viewer
                    ' report is filled.
                    LoadReportToExport(dsreportgroup, strDepartmentName)
                    aReport.DsBudgetIncome1.Merge(dsreportgroup)
                    ' LoadReportToExport sets these same parameters on aReportExport, so a new
                    ' parameter has to be added in both places.
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = CStr(dtpStart.DateTime)
                    aReport.FinishDate.Value = CStr(dtpFinish.DateTime)
                    aReport.BudgetStart.Value = CStr(dtpStartBudget.DateTime)
                    aReport.BudgetFinish.Value = CStr(dtpFinishBudget.DateTime)
                    aReport.Department.Value = strDepartmentName
                    aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                    aReport.ProfitAfterTax.Value = strProfitAfterTax
                    aReport.ProfitBeforeTax.Value = strProfitBeforeTax
                    aReport.GrossProfit.Value = strGrossProfit
                    aReport.OperatingProfit.Value = strOperatingProfit
                    aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                    ' On a redo no viewer is opened here; aReport is only filled.
                    If IsRedo = False Then
                        ' The viewer receives this control as both its user control and its parent
                        ' and shows a Redo button. Closing it closes this control through
                        ' RptReportViewerClosed.
                        Dim RptReportViewer As New RptReportViewer(Nothing)
                        RptReportViewer.objUserControl = Me
                        RptReportViewer.objParentForm = Me
                        RptReportViewer.strReportFilterName = Common.strComparativeIncomeStatementDepartment
                        RptReportViewer.btnRedo.Visibility = Visibility.Visible
                        RptReportViewer.Title = "Comparative Income Statement (Department)"
                        RptReportViewer.vvReport.LoadDocument(aReport)
                        Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, RptReportViewer)
                        RptReportViewer.Show()

                        AddHandler RptReportViewer.Closed, AddressOf RptReportViewerClosed
                    End If

                    If IsNothing(Me) Then Exit Sub
                    ' Result is set and the control hidden only on success. The Finally block
                    ' clears IsLoading on every path.
                    Result = True
                    Me.Hide()
                    IsLoading = False
                Catch ex As Exception
                    Dim ErrorDialog As New DXChildErrorDialog
                    ErrorDialog.Show(ex, False)
                    ErrorDialog.ShowDialog()
                    ' Exit Sub still runs the Finally block, so IsLoading is reset after an error.
                    Exit Sub
                Finally
                    Try
                        IsLoading = False
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Closing the viewer closes this control with Result set to False, even after a successful
        ''' run.
        ''' </summary>
        Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
            If IsNothing(Me) Then Exit Sub
            Result = False
            Me.Close()
        End Sub

        ''' <summary>
        ''' Hides rather than closes, so the control and its state can be shown again.
        ''' </summary>
        Private Sub Cancel_Button_OnClick(sender As Object, e As RoutedEventArgs)
            If IsNothing(Me) Then Exit Sub
            Result = False
            Me.Hide()
        End Sub

        ''' <summary>
        ''' Snaps the budget start to the first of its month; for example, day 17 moves back 16 days
        ''' to day 1. If setting EditValue raises this handler again, it finds day 1 and changes
        ''' nothing.
        ''' </summary>
        Private Sub DtpStartBudget_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            If dtpStartBudget.EditValue.Day > 1 Then
                dtpStartBudget.EditValue = DateAdd(DateInterval.Day, -dtpStartBudget.EditValue.Day + 1,
                                                   CDate(dtpStartBudget.EditValue))
            End If
        End Sub

        ''' <summary>
        ''' The budget finish is also moved to the first of its month, so the finish period is taken
        ''' from that month.
        ''' </summary>
        Private Sub DtpFinishBudget_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            If dtpFinishBudget.EditValue.Day > 1 Then
                dtpFinishBudget.EditValue = DateAdd(DateInterval.Day, -dtpFinishBudget.EditValue.Day + 1,
                                                    CDate(dtpFinishBudget.EditValue))
            End If
        End Sub

        ''' <summary>
        ''' Any manual selection change ends Select All mode and clears the segment filters. OK is
        ''' enabled whenever the grid shows rows, even if none is selected.
        ''' </summary>
        Private Sub LvwDepartment_OnSelectedItemChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
            blnSelectAllDepartment = False

            'If the list has no rows, then disable OK button
            If lvwDepartment.VisibleRowCount = 0 Then
                OK_Button.IsEnabled = False
            Else
                OK_Button.IsEnabled = True
            End If
            ucSegmentFilterCtrl.ClearAllFilter()
        End Sub

        Private Sub chkShowOIAsGP_Checked(sender As Object, e As RoutedEventArgs)

        End Sub

        Private Sub chkShowOIAsGP_Unchecked(sender As Object, e As RoutedEventArgs)

        End Sub

        ''' <summary>
        ''' Toggles the selection. If every visible row is selected, it clears the selection and the
        ''' Select All flag. Otherwise it selects all and sets the flag after SelectAll, so a
        ''' selection-change handler run during SelectAll cannot leave the flag False.
        ''' </summary>
        Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
            ' 11/25/2019 ClearAllFilter returns smaller subset of dept because System.Windows.Data.ListCollectionView source collection was modified
            ucSegmentFilterCtrl.ClearAllFilter()
            'If the list has no value, exit
            If lvwDepartment.VisibleRowCount = 0 Then Exit Sub

            'if ALL are selected, then unselect all, else, select all
            If lvwDepartment.SelectedItems.Count = lvwDepartment.VisibleRowCount Then
                lvwDepartment.UnselectAll()
                lvwDepartment.Focus()
                blnSelectAllDepartment = False
            Else
                lvwDepartment.SelectAll()
                blnSelectAllDepartment = True
                lvwDepartment.UpdateLayout()
                lvwDepartment.Focus()
            End If
        End Sub

        ''' <summary>
        ''' Opens the budget picker for non-GL budgets; a cancelled dialog leaves both fields
        ''' unchanged. Setting the budget text is what normally enables OK.
        ''' </summary>
        Private Sub cmdBudget_Click(sender As Object, e As RoutedEventArgs) Handles cmdBudget.Click
            Try
                Dim BudgetVM As New Global.Palladium.ViewModels.ControlPanel.BudgetsTargetsViewModel()
                BudgetVM.IsGLAccount = False
                Dim view As New Global.Palladium.Views.BudgetPicker(BudgetVM)
                If view.ShowDialog <> True Then Return
                txtBudget.Text = BudgetVM.SelectedBudgetEntity.BudgetName
                txtDescription.Text = BudgetVM.SelectedBudgetEntity.BudgetDesc
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
            End Try
        End Sub

        ''' <summary>
        ''' Builds aReportExport from the given dataset with the same parameters as the viewer
        ''' report, turns off wrapping for TextBox and Label controls, and runs it. The page counter
        ''' is reset before Run so that RemovePageHeader counts from the first page.
        ''' </summary>
        Public Sub LoadReportToExport(dataSet As DataSet, intListDepartmentIDName As String)
            reportPageCount = 0
            aReportExport = New arBudgetIncomeDept
            ' Merge copies the rows into the report's own dataset.
            aReportExport.DsBudgetIncome1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(dtpStart.DateTime)
            aReportExport.FinishDate.Value = CStr(dtpFinish.DateTime)
            aReportExport.BudgetStart.Value = CStr(dtpStartBudget.DateTime)
            aReportExport.BudgetFinish.Value = CStr(dtpFinishBudget.DateTime)
            aReportExport.Department.Value = intListDepartmentIDName
            aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReportExport.ProfitAfterTax.Value = strProfitAfterTax
            aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
            aReportExport.GrossProfit.Value = strGrossProfit
            aReportExport.OperatingProfit.Value = strOperatingProfit
            aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

            For iCol = 0 To aReportExport.Sections.Count - 1
                For jCol = 0 To aReportExport.Sections(iCol).Controls.Count - 1
                    ' Controls are matched by type name, so only TextBox and Label controls are
                    ' changed; all others keep their wrap setting.
                    If aReportExport.Sections(iCol).Controls(jCol).GetType().Name = "TextBox" Then
                        CType((aReportExport.Sections(iCol).Controls(jCol)), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(iCol).Controls(jCol).GetType().Name = "Label" Then
                        CType((aReportExport.Sections(iCol).Controls(jCol)), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next jCol
            Next iCol

            ' Attached to the new instance before Run, so it fires for every page of this run.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        End Sub

        ''' <summary>
        ''' Called at the start of each page of the export run. From the second page on, Section2 is
        ''' hidden; Section5 and the ReportInfo1 control in Section2 are hidden on every page. For
        ''' example, a three-page run shows Section2 only on page 1.
        ''' </summary>
        Public Sub RemovePageHeader(sender As Object, e As EventArgs)
            reportPageCount = reportPageCount + 1
            If reportPageCount > 1 Then
                TryCast(sender, arBudgetIncomeDept).Sections("Section2").Visible = False 'page header
            End If
            TryCast(sender, arBudgetIncomeDept).Sections("Section5").Visible = False
            TryCast(sender, arBudgetIncomeDept).Sections("Section2").Controls("ReportInfo1").Visible = False
        End Sub

        ''' <summary>
        ''' Double-clicking a department row acts as OK when OK is enabled; the IsLoading guard
        ''' still applies.
        ''' </summary>
        Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
            If OK_Button.IsEnabled Then
                OK_Button_OnClick(sender, e)
            End If
        End Sub

    End Class
End Namespace
