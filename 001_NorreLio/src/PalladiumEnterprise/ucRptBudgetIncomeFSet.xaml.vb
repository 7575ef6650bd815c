' Builds a fiscal comparative income statement from ledger actuals and a chosen budget, then shows
' it in a report viewer. On load the window reads account class labels and the allowed date range,
' and it waits until a budget is picked. OK runs LoadQuery, which rebuilds myDataSet.tblBudget
' with one row per account and fills four actual columns and four budget columns from separate
' date windows and budget periods, then drops all-zero rows except one placeholder per empty
' statement section. OK then adds segment details, optionally rolls rows up by GL number, builds a
' second report copy for export, fills the on-screen report's parameters and opens the viewer.
' FetchAccountClassDB must run before LoadQuery because LoadQuery indexes lstAccountClass, and the
' segment filter control shares myDataSet and can start LoadQuery itself.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports Palladium.ViewModels.ControlPanel
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Window that holds both the option controls and all state of the last run; the same instance
''' stays alive, hidden, while a viewer it opened is showing.
''' </summary>
Public Class ucRptBudgetIncomeFSet
    Inherits System.Windows.Window


    ''' <summary>
    ''' Replaced with a new report in LoadQuery once the previous-year check passes; OK_Button_Click
    ''' merges the output dataset into it and loads it into the viewer.
    ''' </summary>
    Public aReport As arBudgetIncomeF
    ''' <summary>
    ''' Replaced by LoadQuery on each successful pass of its checks, so any holder of the old
    ''' reference, such as the segment filter control, has to be handed the new one again.
    ''' </summary>
    Private myDataSet As New dsBudgetIncomeF
    ''' <summary>
    ''' Set by LoadQuery when the period limit is exceeded or any exception is caught;
    ''' OK_Button_Click stops as soon as it is set.
    ''' </summary>
    Private blnLoadFailed As Boolean = False
    ''' <summary>
    ''' When True, the Loaded handler skips all setup and only forwards the flag to the segment
    ''' filter control, and OK_Button_Click does not open a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Created on first use from the current connection string by whichever method needs it first;
    ''' Loaded creates it before calling FetchAccountClassDB, which has no check of its own.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Caption texts for the report filled by FetchNamingConvention; they stay empty until that
    ''' runs, and the export and on-screen reports both receive them.
    ''' </summary>
    Private strProfitAfterTax As String = ""
    Private strProfitBeforeTax As String = ""
    Private strGrossProfit As String = ""
    Private strOperatingProfit As String = ""
    ''' <summary>
    ''' The class code from column 6 of the account query is used directly as an index into this
    ''' list, so entry n must be the label for code n and the list must hold more entries than the
    ''' highest code returned.
    ''' </summary>
    Private lstAccountClass As List(Of String)
    ''' <summary>
    ''' Page counter for the export report, reset in LoadReportToExport and raised by
    ''' RemovePageHeader on each page start.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Separate report instance built from the same output data as aReport; it is run with its
    ''' header sections hidden on pages after the first.
    ''' </summary>
    Public aReportExport As arBudgetIncomeF

    ''' <summary>
    ''' Re-entry guard for OK_Button_Click; it is cleared in that method's Finally block so it
    ''' cannot stay set after an error or early exit.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True only after OK_Button_Click reaches the point of hiding the window; Cancel and closing
    ''' the viewer set it back to False.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' Rebuilds lstAccountClass from the strCustomLabel column of dal.LoadListData in row order.
    ''' The list is recreated before the query, so a failure leaves it empty or partly filled and
    ''' LoadQuery will later fail on its index lookup. The Function declares no return type and
    ''' returns nothing useful.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)
            Dim objDT As DataTable = dal.LoadListData()

            If (objDT.Rows.Count > 0) Then
                For Each lRow As DataRow In objDT.Rows
                    ' Appended in row order, so the position of each label is the row's position
                    ' in the query result, which LoadQuery relies on when indexing by class code.
                    lstAccountClass.Add(lRow("strCustomLabel"))
                Next
            End If

        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so Loaded carries on with whatever
            ' the list holds.
            Dim myError As New DXChildErrorDialog
            myError.Show(ex, False)
            myError.ShowDialog()
        Finally
            Try
                ' The shared connection is closed whatever happened; any error raised while
                ' closing is swallowed by the empty Catch. The same pattern ends each data method
                ' here.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Every row of the naming table is assigned in turn, so the last row's labels win; an empty
    ''' table leaves the previous values. There is no handler here, so a query or conversion error
    ''' goes to the handler of OK_Button_Click.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim objRow As Integer
        Dim objDT As New DataTable
        ' dal is created here if Loaded was skipped, which happens on a redo.
        If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        objDT = dal.ucRptFetchNamingConvention
        If objDT.Rows.Count > 0 Then
            For objRow = 0 To objDT.Rows.Count - 1
                strProfitAfterTax = objDT.Rows(objRow).Item("strRptProfitAfterTaxLabel")
                strProfitBeforeTax = objDT.Rows(objRow).Item("strRptProfitBeforeTaxLabel")
                strGrossProfit = objDT.Rows(objRow).Item("strRptGrossProfitLabel")
                strOperatingProfit = objDT.Rows(objRow).Item("strRptOperatingProfitLabel")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends segment detail rows to tblSubAcctDetails of the current myDataSet. OK_Button_Click
    ''' calls it only after LoadQuery succeeds, so the rows go into the freshly created dataset and
    ''' are not doubled with an earlier run.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim ds As DataTable = dal.ucRptLoadQuerySegmentData()
            For intRow As Integer = 0 To ds.Rows.Count - 1
                ' Rows.Add() with no arguments creates and attaches an empty row whose first three
                ' columns are then set one by one.
                Dim objDR1 As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                ' Only the first three columns are copied; CStr on a database null throws, which
                ' the handler below shows as an error.
                objDR1(0) = CStr(ds.Rows(intRow)(0))
                objDR1(1) = CStr(ds.Rows(intRow)(1))
                objDR1(2) = CStr(ds.Rows(intRow)(2)) 'strDescription2
            Next
        Catch ex As Exception
            Dim myError As New DXChildErrorDialog
            myError.Show(ex, False)
            myError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills myDataSet.tblBudget for the report. It checks the period limits and that previous-year
    ''' data exists, loads one row per account, adds actual amounts for four date windows (YTD into
    ''' column 8, last-year YTD into column 10, month-to-date into column 4, same month last year
    ''' into column 6) and budget amounts from the chosen budget's period columns (5, 9, 7, 11).
    ''' Along the way it tracks per section whether any amount exists, and finally removes zero rows
    ''' except one placeholder per section with no data.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            ' Cleared on each run so an earlier failure does not block this one.
            blnLoadFailed = False
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim intRow As Integer
            ' Same day one year before the as-at date; it ends both last-year windows and feeds
            ' the last-year period number.
            Dim dtLYDateYTD As Date = DateAdd(DateInterval.Year, -1, dtpAsAt.DateTime)
            ' These four fiscal period numbers become column offsets into the budget query result
            ' further down, where period p is read from column p + 2.
            Dim intTPeriodYTD As Integer = mSysFunctions.FiscalPeriod(mSysVariables.dteCurrentYearBegan)
            Dim intPeriodYTD As Integer = mSysFunctions.FiscalPeriod(dtpAsAt.DateTime)
            Dim intTPeriodUD As Integer = mSysFunctions.FiscalPeriodLY(mSysVariables.dteLYStarted)
            Dim intLYPeriodYTD As Integer = mSysFunctions.FiscalPeriodLY(dtLYDateYTD)

            ' Exits before the dataset is reset, so myDataSet and aReport keep the contents of the
            ' previous run and the caller sees blnLoadFailed.
            If intPeriodYTD > 12 Then
                MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                blnLoadFailed = True
                Exit Sub
            End If

            ' Same limit for the as-at date moved back one year.
            If intLYPeriodYTD > 12 Then
                MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                blnLoadFailed = True
                Exit Sub
            End If

            'check wether data exists for the previous year
            Dim objDTDBCheck As DataTable = dal.ucRptBudgetIncomeFSet_1_2

            ' Ends holding the first column of the last row returned; an empty result leaves it at
            ' 0, which counts as no previous-year data.
            Dim lngCount As Long
            For intRow = 0 To objDTDBCheck.Rows.Count - 1
                lngCount = objDTDBCheck.Rows(intRow).Item(0)
            Next

            ' The throw lands in this method's own handler, which shows the error. OK_Button_Click
            ' then stops; the filter handler continues with myDataSet as it was before this call.
            If lngCount = 0 Then
                Throw New InvalidUserOperationException("Financial data for the previous fiscal year was not found.")
            Else
                'reset the dataset before you do the query
                aReport = New arBudgetIncomeF
                ' From here on myDataSet is a new instance; the segment filter control still holds
                ' the old one until FilterSelectionChangeEvent or Loaded hands it over again.
                myDataSet = New dsBudgetIncomeF

                ' IOas becomes 2 only when the checkbox is explicitly unchecked; a checked or
                ' indeterminate box leaves it at 0.
                Dim IOas As Integer = 0
                If chkShowOIAsGP.IsChecked = False Then
                    IOas = 2
                End If

                ' The same class codes 35, 42, 43 and 30 and type codes 4 and 5 passed here drive
                ' every Select Case further down, so a change to one set must be matched in the
                ' other.
                Dim objDTBudget As DataTable = dal.ucRptBudgetIncomeFSet_1_1(35, 42, 43, 4, 30, IOas, 5)
                ' One tblBudget row per account row returned; the trailing comments give the
                ' column layout used everywhere below.
                For intRow = 0 To objDTBudget.Rows.Count - 1
                    Dim objDR As DataRow = myDataSet.tblBudget.Rows.Add()
                    objDR(0) = CStr(objDTBudget.Rows(intRow).Item(0)) 'strGLNumber
                    objDR(1) = CStr(objDTBudget.Rows(intRow).Item(1)) 'strDescription
                    objDR(2) = CInt(objDTBudget.Rows(intRow).Item(2)) 'intType
                    objDR(3) = CInt(objDTBudget.Rows(intRow).Item(3)) 'intGroupCode
                    ' All eight amount columns start at zero so the additions below can apply CDec
                    ' without meeting a null.
                    objDR(4) = 0D 'dblBalance
                    objDR(5) = 0D 'dblBudget
                    objDR(6) = 0D 'dblBalanceLY
                    objDR(7) = 0D 'dblBudgetLY
                    objDR(8) = 0D 'dblBalanceYTD
                    objDR(9) = 0D 'dblBudgetYTD
                    objDR(10) = 0D 'dblBalanceYTDLY
                    objDR(11) = 0D 'dblBudgetYTDLY
                    ' Column 8 starts from the query's fifth column and column 10 from its sixth;
                    ' the YTD loops below add to these values rather than replacing them. For
                    ' example, 100 here plus 40 posted in the current-year window leaves 140 in
                    ' column 8.
                    objDR(8) = CDec(objDTBudget.Rows(intRow).Item(4)) 'dblBalanceYTD
                    objDR(10) = CDec(objDTBudget.Rows(intRow).Item(5)) 'dblBalanceYTDLY
                    ' Label looked up by class code; a code beyond the list's end throws and ends
                    ' the load through the handler below.
                    objDR(12) = lstAccountClass(CInt(objDTBudget.Rows(intRow).Item(6))) 'strAccountClass
                    objDR(13) = CInt(objDTBudget.Rows(intRow).Item(6)) 'intAccClass
                    ' Group sequence: class 35 gets 1, 42 gets 4, 43 gets 5. Any other class with
                    ' type 4 gets 0 when the box is checked or the class is 30, else 2; type 5
                    ' gets 3. For example, class 30 of type 4 with the box unchecked gets 0, and
                    ' any other class of type 4 gets 2. Rows of other types leave column 14 at its
                    ' default.
                    Select Case CInt(objDTBudget.Rows(intRow).Item(6))
                        Case 35
                            objDR(14) = 1 'blnGroupSeq
                        Case 42
                            objDR(14) = 4 'blnGroupSeq
                        Case 43
                            objDR(14) = 5 'blnGroupSeq
                        Case Else
                            If CInt(objDTBudget.Rows(intRow).Item(2)) = 4 Then
                                Select Case chkShowOIAsGP.IsChecked
                                    Case True
                                        objDR(14) = 0
                                    Case Else
                                        If CInt(objDTBudget.Rows(intRow).Item(6)) = 30 Then
                                            objDR(14) = 0
                                        Else
                                            objDR(14) = 2
                                        End If
                                End Select
                            ElseIf CInt(objDTBudget.Rows(intRow).Item(2)) = 5 Then
                                objDR(14) = 3
                            End If
                    End Select
                    ' Second copy of the GL number; main-account grouping in OK_Button_Click joins
                    ' these copies with commas.
                    objDR(15) = CStr(objDTBudget.Rows(intRow).Item(0)) 'strGLNumber
                Next

                ' With no accounts the method returns with an empty dataset and blnLoadFailed
                ' still False; OK_Button_Click then reports the blank report through its own
                ' check.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Exit Sub
                End If

                ' Per-section flags for the current-year window; together with the flags of the
                ' later windows they decide which zero rows the final loop keeps.
                Dim blnHasGrossProfitBud As Boolean = False
                Dim blnHasOperatingExpenseBud As Boolean = False
                Dim blnHasOperatingProfitBud As Boolean = False
                Dim blnHasProfitBeforeTaxBud As Boolean = False
                Dim blnHasInvestIncomeBud As Boolean = False
                Dim blnHasTaxationBud As Boolean = False

                ' Running section totals for the same window; they only feed the zero checks on
                ' the flags, not the report itself.
                Dim IncomeBud As Decimal = 0
                Dim COSBud As Decimal = 0
                Dim OpExpensesBud As Decimal = 0
                Dim OperatingProfitBud As Decimal = 0
                Dim InvestIncomeBud As Decimal = 0
                Dim TaxationBud As Decimal = 0

                'load Budget data
                'Budget data for current period
                Dim objDTBudgetYTD1 As DataTable = dal.ucRptFilterOptYearBusinessLogic_1(mSysVariables.dteCurrentYearBegan, dtpAsAt.DateTime)

                ' For each dated amount every budget row is scanned, so a GL number that appears
                ' on several rows adds the amount to each of them.
                For intRow = 0 To objDTBudgetYTD1.Rows.Count - 1
                    Dim _GLACCOUNT As String = objDTBudgetYTD1.Rows(intRow).Item(0)
                    Dim _AMOUNT As Decimal = objDTBudgetYTD1.Rows(intRow).Item(1)

                    For Each lRow As DataRow In myDataSet.tblBudget.Rows
                        If CStr(lRow(0)) = _GLACCOUNT Then
                            ' Current-year actual goes into column 8 on top of the opening value
                            ' set above.
                            lRow(8) = CDec(lRow(8)) + _AMOUNT
                            ' Section routing, repeated for every window: classes 35, 42 and 43
                            ' each have their own total; type 4 goes to the operating-profit total
                            ' when the box is checked or the class is 30 and to the
                            ' investment-income total otherwise; type 5 goes to taxation; other
                            ' types add to no total.
                            Select Case CInt(lRow(13))
                                Case 35
                                    IncomeBud = IncomeBud + _AMOUNT
                                    If blnHasGrossProfitBud = False Then
                                        blnHasGrossProfitBud = True
                                    End If
                                Case 42
                                    COSBud = COSBud + _AMOUNT
                                    If blnHasOperatingExpenseBud = False Then
                                        blnHasOperatingExpenseBud = True
                                    End If
                                Case 43
                                    OpExpensesBud = OpExpensesBud + _AMOUNT
                                    If blnHasOperatingProfitBud = False Then
                                        blnHasOperatingProfitBud = True
                                    End If
                                Case Else
                                    If CInt(lRow(2)) = 4 Then
                                        If chkShowOIAsGP.IsChecked = True Then
                                            OperatingProfitBud = OperatingProfitBud + _AMOUNT
                                            If blnHasProfitBeforeTaxBud = False Then
                                                blnHasProfitBeforeTaxBud = True
                                            End If
                                        Else
                                            If CInt(lRow(13)) = 30 Then
                                                OperatingProfitBud = OperatingProfitBud + _AMOUNT
                                                If blnHasProfitBeforeTaxBud = False Then
                                                    blnHasProfitBeforeTaxBud = True
                                                End If
                                            Else
                                                InvestIncomeBud = InvestIncomeBud + _AMOUNT
                                                If blnHasInvestIncomeBud = False Then
                                                    blnHasInvestIncomeBud = True
                                                End If
                                            End If
                                        End If
                                    ElseIf CInt(lRow(2)) = 5 Then
                                        TaxationBud = TaxationBud + _AMOUNT
                                        If blnHasTaxationBud = False Then
                                            blnHasTaxationBud = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                Next

                ' A flag is cleared when its section nets to zero, so postings of +50 and -50
                ' count as no data.
                If IncomeBud = 0 Then blnHasGrossProfitBud = False
                If COSBud = 0 Then blnHasOperatingExpenseBud = False
                If OpExpensesBud = 0 Then blnHasOperatingProfitBud = False
                If OperatingProfitBud = 0 Then blnHasProfitBeforeTaxBud = False
                If InvestIncomeBud = 0 Then blnHasInvestIncomeBud = False
                If TaxationBud = 0 Then blnHasTaxationBud = False


                'Budget data for LY
                Dim blnHasGrossProfitBudLY As Boolean = False
                ' Last-year window: same routing, amounts from the last-year query from the
                ' last-year start up to the same day a year before the as-at date, added into
                ' column 10.
                Dim blnHasOperatingExpenseBudLY As Boolean = False
                Dim blnHasOperatingProfitBudLY As Boolean = False
                Dim blnHasProfitBeforeTaxBudLY As Boolean = False
                Dim blnHasInvestIncomeBudLY As Boolean = False
                Dim blnHasTaxationBudLY As Boolean = False

                Dim IncomeBudLY As Decimal = 0
                Dim COSBudLY As Decimal = 0
                Dim OpExpensesBudLY As Decimal = 0
                Dim OperatingProfitBudLY As Decimal = 0
                Dim InvestIncomeBudLY As Decimal = 0
                Dim TaxationBudLY As Decimal = 0

                'load Budget data
                'Budget data for last year
                Dim objDTBudgetYTD2 As DataTable = dal.ucRptFilterOptYearBusinessLogic_2(mSysVariables.dteLYStarted, dtLYDateYTD)

                For intRow = 0 To objDTBudgetYTD2.Rows.Count - 1
                    Dim _GLACCOUNT As String = objDTBudgetYTD2.Rows(intRow).Item(0)
                    Dim _AMOUNT As Decimal = objDTBudgetYTD2.Rows(intRow).Item(1)

                    For Each lRow As DataRow In myDataSet.tblBudget.Rows
                        If CStr(lRow(0)) = _GLACCOUNT Then
                            ' Last-year actual adds onto the opening last-year value set from the
                            ' account query.
                            lRow(10) = CDec(lRow(10)) + _AMOUNT
                            Select Case CInt(lRow(13))
                                Case 35
                                    IncomeBudLY = IncomeBudLY + _AMOUNT
                                    If blnHasGrossProfitBudLY = False Then
                                        blnHasGrossProfitBudLY = True
                                    End If
                                Case 42
                                    COSBudLY = COSBudLY + _AMOUNT
                                    If blnHasOperatingExpenseBudLY = False Then
                                        blnHasOperatingExpenseBudLY = True
                                    End If
                                Case 43
                                    OpExpensesBudLY = OpExpensesBudLY + _AMOUNT
                                    If blnHasOperatingProfitBudLY = False Then
                                        blnHasOperatingProfitBudLY = True
                                    End If
                                Case Else
                                    If CInt(lRow(2)) = 4 Then
                                        If chkShowOIAsGP.IsChecked = True Then
                                            OperatingProfitBudLY = OperatingProfitBudLY + _AMOUNT
                                            If blnHasProfitBeforeTaxBudLY = False Then
                                                blnHasProfitBeforeTaxBudLY = True
                                            End If
                                        Else
                                            If CInt(lRow(13)) = 30 Then
                                                OperatingProfitBudLY = OperatingProfitBudLY + _AMOUNT
                                                If blnHasProfitBeforeTaxBudLY = False Then
                                                    blnHasProfitBeforeTaxBudLY = True
                                                End If
                                            Else
                                                InvestIncomeBudLY = InvestIncomeBudLY + _AMOUNT
                                                If blnHasInvestIncomeBudLY = False Then
                                                    blnHasInvestIncomeBudLY = True
                                                End If
                                            End If
                                        End If
                                    ElseIf CInt(lRow(2)) = 5 Then
                                        TaxationBudLY = TaxationBudLY + _AMOUNT
                                        If blnHasTaxationBudLY = False Then
                                            blnHasTaxationBudLY = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                Next

                ' A section still without data takes the last-year flag, but only when the
                ' last-year total is not zero, so a netted-out last year does not count.
                If blnHasGrossProfitBud = False Then
                    If IncomeBudLY <> 0 Then blnHasGrossProfitBud = blnHasGrossProfitBudLY
                End If

                If blnHasOperatingExpenseBud = False Then
                    If COSBudLY <> 0 Then blnHasOperatingExpenseBud = blnHasOperatingExpenseBudLY
                End If

                If blnHasOperatingProfitBud = False Then
                    If OpExpensesBudLY <> 0 Then blnHasOperatingProfitBud = blnHasOperatingProfitBudLY
                End If

                If blnHasProfitBeforeTaxBud = False Then
                    If OperatingProfitBudLY <> 0 Then blnHasProfitBeforeTaxBud = blnHasProfitBeforeTaxBudLY
                End If

                If blnHasInvestIncomeBud = False Then
                    If InvestIncomeBudLY <> 0 Then blnHasInvestIncomeBud = blnHasInvestIncomeBudLY
                End If

                If blnHasTaxationBud = False Then
                    If TaxationBudLY <> 0 Then blnHasTaxationBud = blnHasTaxationBudLY
                End If


                ' Month-to-date window: from the first day of the as-at month up to the as-at
                ' date, using the current-year query and adding into column 4.
                Dim blnHasGrossProfitBudMTD As Boolean = False
                Dim blnHasOperatingExpenseBudMTD As Boolean = False
                Dim blnHasOperatingProfitBudMTD As Boolean = False
                Dim blnHasProfitBeforeTaxBudMTD As Boolean = False
                Dim blnHasInvestIncomeBudMTD As Boolean = False
                Dim blnHasTaxationBudMTD As Boolean = False

                Dim IncomeBudMTD As Decimal = 0
                Dim COSBudMTD As Decimal = 0
                Dim OpExpensesBudMTD As Decimal = 0
                Dim OperatingProfitBudMTD As Decimal = 0
                Dim InvestIncomeBudMTD As Decimal = 0
                Dim TaxationBudMTD As Decimal = 0
                'load Budget data
                'Budget data for the current month

                Dim dtmDateMTDFrom As Date = New Date(dtpAsAt.DateTime.Year, dtpAsAt.DateTime.Month, 1)
                ' Same query as the current-year YTD load, only over the month range.
                Dim objDTBudgetMTD1 As DataTable = dal.ucRptFilterOptYearBusinessLogic_1(dtmDateMTDFrom, dtpAsAt.DateTime)

                For intRow = 0 To objDTBudgetMTD1.Rows.Count - 1
                    Dim _GLACCOUNT As String = objDTBudgetMTD1.Rows(intRow).Item(0)
                    Dim _AMOUNT As Decimal = objDTBudgetMTD1.Rows(intRow).Item(1)

                    For Each lRow As DataRow In myDataSet.tblBudget.Rows
                        If CStr(lRow(0)) = _GLACCOUNT Then
                            ' Column 4 starts at zero, so it holds only this month's amounts.
                            lRow(4) = CDec(lRow(4)) + _AMOUNT
                            Select Case CInt(lRow(13))
                                Case 35
                                    IncomeBudMTD = IncomeBudMTD + _AMOUNT
                                    If blnHasGrossProfitBudMTD = False Then
                                        blnHasGrossProfitBudMTD = True
                                    End If
                                Case 42
                                    COSBudMTD = COSBudMTD + _AMOUNT
                                    If blnHasOperatingExpenseBudMTD = False Then
                                        blnHasOperatingExpenseBudMTD = True
                                    End If
                                Case 43
                                    OpExpensesBudMTD = OpExpensesBudMTD + _AMOUNT
                                    If blnHasOperatingProfitBudMTD = False Then
                                        blnHasOperatingProfitBudMTD = True
                                    End If
                                Case Else
                                    If CInt(lRow(2)) = 4 Then
                                        If chkShowOIAsGP.IsChecked = True Then
                                            OperatingProfitBudMTD = OperatingProfitBudMTD + _AMOUNT
                                            If blnHasProfitBeforeTaxBudMTD = False Then
                                                blnHasProfitBeforeTaxBudMTD = True
                                            End If
                                        Else
                                            If CInt(lRow(13)) = 30 Then
                                                OperatingProfitBudMTD = OperatingProfitBudMTD + _AMOUNT
                                                If blnHasProfitBeforeTaxBudMTD = False Then
                                                    blnHasProfitBeforeTaxBudMTD = True
                                                End If
                                            Else
                                                InvestIncomeBudMTD = InvestIncomeBudMTD + _AMOUNT
                                                If blnHasInvestIncomeBudMTD = False Then
                                                    blnHasInvestIncomeBudMTD = True
                                                End If
                                            End If
                                        End If
                                    ElseIf CInt(lRow(2)) = 5 Then
                                        TaxationBudMTD = TaxationBudMTD + _AMOUNT
                                        If blnHasTaxationBudMTD = False Then
                                            blnHasTaxationBudMTD = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                Next

                ' Same fallback as for last year: only sections still without data and with a
                ' non-zero month total are changed.
                If blnHasGrossProfitBud = False Then
                    If IncomeBudMTD <> 0 Then blnHasGrossProfitBud = blnHasGrossProfitBudMTD
                End If

                If blnHasOperatingExpenseBud = False Then
                    If COSBudMTD <> 0 Then blnHasOperatingExpenseBud = blnHasOperatingExpenseBudMTD
                End If

                If blnHasOperatingProfitBud = False Then
                    If OpExpensesBudMTD <> 0 Then blnHasOperatingProfitBud = blnHasOperatingProfitBudMTD
                End If

                If blnHasProfitBeforeTaxBud = False Then
                    If OperatingProfitBudMTD <> 0 Then blnHasProfitBeforeTaxBud = blnHasProfitBeforeTaxBudMTD
                End If

                If blnHasInvestIncomeBud = False Then
                    If InvestIncomeBudMTD <> 0 Then blnHasInvestIncomeBud = blnHasInvestIncomeBudMTD
                End If

                If blnHasTaxationBud = False Then
                    If TaxationBudMTD <> 0 Then blnHasTaxationBud = blnHasTaxationBudMTD
                End If


                ' Same-month-last-year window: from the first day of the month of the shifted date
                ' up to that date, using the last-year query and adding into column 6.
                Dim blnHasGrossProfitBudMTDLY As Boolean = False
                Dim blnHasOperatingExpenseBudMTDLY As Boolean = False
                Dim blnHasOperatingProfitBudMTDLY As Boolean = False
                Dim blnHasProfitBeforeTaxBudMTDLY As Boolean = False
                Dim blnHasInvestIncomeBudMTDLY As Boolean = False
                Dim blnHasTaxationBudMTDLY As Boolean = False

                Dim IncomeBudMTDLY As Decimal = 0
                Dim COSBudMTDLY As Decimal = 0
                Dim OpExpensesBudMTDLY As Decimal = 0
                Dim OperatingProfitBudMTDLY As Decimal = 0
                Dim InvestIncomeBudMTDLY As Decimal = 0
                Dim TaxationBudMTDLY As Decimal = 0
                'load Budget data
                'Budget data for the same month last year

                Dim dtmDateMTDLYFrom As Date = New Date(dtLYDateYTD.Year, dtLYDateYTD.Month, 1)

                Dim objDTBudgetMTD2 As DataTable = dal.ucRptFilterOptYearBusinessLogic_2(dtmDateMTDLYFrom, dtLYDateYTD)

                For intRow = 0 To objDTBudgetMTD2.Rows.Count - 1
                    Dim _GLACCOUNT As String = objDTBudgetMTD2.Rows(intRow).Item(0)
                    Dim _AMOUNT As Decimal = objDTBudgetMTD2.Rows(intRow).Item(1)

                    For Each lRow As DataRow In myDataSet.tblBudget.Rows
                        If CStr(lRow(0)) = _GLACCOUNT Then
                            ' Column 6 also starts at zero.
                            lRow(6) = CDec(lRow(6)) + _AMOUNT
                            Select Case CInt(lRow(13))
                                Case 35
                                    IncomeBudMTDLY = IncomeBudMTDLY + _AMOUNT
                                    If blnHasGrossProfitBudMTDLY = False Then
                                        blnHasGrossProfitBudMTDLY = True
                                    End If
                                Case 42
                                    COSBudMTDLY = COSBudMTDLY + _AMOUNT
                                    If blnHasOperatingExpenseBudMTDLY = False Then
                                        blnHasOperatingExpenseBudMTDLY = True
                                    End If
                                Case 43
                                    OpExpensesBudMTDLY = OpExpensesBudMTDLY + _AMOUNT
                                    If blnHasOperatingProfitBudMTDLY = False Then
                                        blnHasOperatingProfitBudMTDLY = True
                                    End If
                                Case Else
                                    If CInt(lRow(2)) = 4 Then
                                        If chkShowOIAsGP.IsChecked = True Then
                                            OperatingProfitBudMTDLY = OperatingProfitBudMTDLY + _AMOUNT
                                            If blnHasProfitBeforeTaxBudMTDLY = False Then
                                                blnHasProfitBeforeTaxBudMTDLY = True
                                            End If
                                        Else
                                            If CInt(lRow(13)) = 30 Then
                                                OperatingProfitBudMTDLY = OperatingProfitBudMTDLY + _AMOUNT
                                                If blnHasProfitBeforeTaxBudMTDLY = False Then
                                                    blnHasProfitBeforeTaxBudMTDLY = True
                                                End If
                                            Else
                                                InvestIncomeBudMTDLY = InvestIncomeBudMTDLY + _AMOUNT
                                                If blnHasInvestIncomeBudMTDLY = False Then
                                                    blnHasInvestIncomeBudMTDLY = True
                                                End If
                                            End If
                                        End If
                                    ElseIf CInt(lRow(2)) = 5 Then
                                        TaxationBudMTDLY = TaxationBudMTDLY + _AMOUNT
                                        If blnHasTaxationBudMTDLY = False Then
                                            blnHasTaxationBudMTDLY = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                Next

                ' Fallback from the last-year month window, applied after the three earlier
                ' windows.
                If blnHasGrossProfitBud = False Then
                    If IncomeBudMTDLY <> 0 Then blnHasGrossProfitBud = blnHasGrossProfitBudMTDLY
                End If

                If blnHasOperatingExpenseBud = False Then
                    If COSBudMTDLY <> 0 Then blnHasOperatingExpenseBud = blnHasOperatingExpenseBudMTDLY
                End If

                If blnHasOperatingProfitBud = False Then
                    If OpExpensesBudMTDLY <> 0 Then blnHasOperatingProfitBud = blnHasOperatingProfitBudMTDLY
                End If

                If blnHasProfitBeforeTaxBud = False Then
                    If OperatingProfitBudMTDLY <> 0 Then blnHasProfitBeforeTaxBud = blnHasProfitBeforeTaxBudMTDLY
                End If

                If blnHasInvestIncomeBud = False Then
                    If InvestIncomeBudMTDLY <> 0 Then blnHasInvestIncomeBud = blnHasInvestIncomeBudMTDLY
                End If

                If blnHasTaxationBud = False Then
                    If TaxationBudMTDLY <> 0 Then blnHasTaxationBud = blnHasTaxationBudMTDLY
                End If


                ' Budget pass for the current year: the cumulative budget feeds the section totals
                ' and flags, and the single as-at period feeds the projected totals.
                Dim blnHasGrossProfitBud3yrs As Boolean = False
                Dim blnHasOperatingExpenseBud3yrs As Boolean = False
                Dim blnHasOperatingProfitBud3yrs As Boolean = False
                Dim blnHasProfitBeforeTaxBud3yrs As Boolean = False
                Dim blnHasInvestIncomeBud3yrs As Boolean = False
                Dim blnHasTaxationBud3yrs As Boolean = False

                Dim IncomeBud3yrs As Decimal = 0
                Dim COSBud3yrs As Decimal = 0
                Dim OpExpensesBud3yrs As Decimal = 0
                Dim OperatingProfitBud3yrs As Decimal = 0
                Dim InvestIncomeBud3yrs As Decimal = 0
                Dim TaxationBud3yrs As Decimal = 0
                Dim ProjectedIncomeBud As Decimal = 0
                Dim ProjectedCOSBud As Decimal = 0
                Dim ProjectedOpExpensesBud As Decimal = 0
                Dim ProjectedOperatingProfitBud As Decimal = 0
                Dim ProjectedInvestIncomeBud As Decimal = 0
                Dim ProjectedTaxationBud As Decimal = 0

                Dim strQueryString As String = ""

                ' Builds one quoted list of all GL numbers, with the first entry prefixed by 0;
                ' rows A, B and C give '0,A,B,C'. IndexOf locates each row's position for the
                ' first and last cases.
                For Each lRow As DataRow In myDataSet.tblBudget.Rows
                    If myDataSet.tblBudget.Rows.IndexOf(lRow) = 0 Then
                        strQueryString = strQueryString & "'0," & CStr(lRow(0)) & ","
                    ElseIf myDataSet.tblBudget.Rows.IndexOf(lRow) = myDataSet.tblBudget.Rows.Count - 1 Then
                        strQueryString = strQueryString & CStr(lRow(0)) & "'"
                    Else
                        strQueryString = strQueryString & CStr(lRow(0)) & ","
                    End If
                Next

                ' The list and the budget name typed in txtBudget select the budget rows; column 0
                ' of the result holds the GL number and period p sits in column p + 2.
                Dim objDTGLNextYearFilter1 As DataTable = dal.ucRptFilterSubAccountsBusinessLogic_MultiGL(strQueryString, txtBudget.Text)
                ' Second result of the same call, used by the last-year budget pass below.
                Dim objDTGLNextYearFilter2 As DataTable = dal.ucRptFilterSubAccountsBusinessLogic_MultiGL(strQueryString, txtBudget.Text)
                For Each lRow As DataRow In myDataSet.tblBudget.Rows
                    Dim _GLACCOUNT As String = lRow(0)
                    Dim _AMOUNTymtd As Decimal = 0
                    Dim _AMOUNTymtd3yr As Decimal = 0

                    ' Every result row with a matching GL number contributes, so duplicates add
                    ' up.
                    For intRowSub As Integer = 0 To objDTGLNextYearFilter1.Rows.Count - 1
                        If objDTGLNextYearFilter1.Rows(intRowSub).Item(0).ToString = _GLACCOUNT.ToString Then
                            ' Sums the periods from the fiscal-year start period to the as-at
                            ' period; with start period 1 and as-at period 3 it adds columns 3, 4
                            ' and 5.
                            For intMonth As Integer = intTPeriodYTD + 2 To intPeriodYTD + 2
                                _AMOUNTymtd = _AMOUNTymtd + CDec(objDTGLNextYearFilter1.Rows(intRowSub).Item(intMonth))
                            Next
                            ' Only the as-at period's column; in the example above that is column
                            ' 5.
                            _AMOUNTymtd3yr = _AMOUNTymtd3yr + CDec(objDTGLNextYearFilter1.Rows(intRowSub).Item(intPeriodYTD + 2))
                        End If
                    Next
                    ' Column 5 gets the single as-at period budget and column 9 the cumulative
                    ' budget, both replacing the zeros set at row creation.
                    lRow(5) = _AMOUNTymtd3yr
                    lRow(9) = _AMOUNTymtd

                    ' Rows whose cumulative budget is zero add nothing to the totals or flags even
                    ' if their single-period amount is not zero.
                    If _AMOUNTymtd <> 0 Then
                        Select Case CInt(lRow(13))
                            Case 35
                                IncomeBud3yrs = IncomeBud3yrs + _AMOUNTymtd
                                ProjectedIncomeBud = ProjectedIncomeBud + _AMOUNTymtd3yr
                                If blnHasGrossProfitBud3yrs = False Then
                                    blnHasGrossProfitBud3yrs = True
                                End If
                            Case 42
                                COSBud3yrs = COSBud3yrs + _AMOUNTymtd
                                ProjectedCOSBud = ProjectedCOSBud + _AMOUNTymtd3yr
                                If blnHasOperatingExpenseBud3yrs = False Then
                                    blnHasOperatingExpenseBud3yrs = True
                                End If
                            Case 43
                                OpExpensesBud3yrs = OpExpensesBud3yrs + _AMOUNTymtd
                                ProjectedOpExpensesBud = ProjectedOpExpensesBud + _AMOUNTymtd3yr
                                If blnHasOperatingProfitBud3yrs = False Then
                                    blnHasOperatingProfitBud3yrs = True
                                End If
                            Case Else
                                If CInt(lRow(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        OperatingProfitBud3yrs = OperatingProfitBud3yrs + _AMOUNTymtd
                                        ProjectedOperatingProfitBud = ProjectedOperatingProfitBud + _AMOUNTymtd3yr
                                        If blnHasProfitBeforeTaxBud3yrs = False Then
                                            blnHasProfitBeforeTaxBud3yrs = True
                                        End If
                                    Else
                                        If CInt(lRow(13)) = 30 Then
                                            OperatingProfitBud3yrs = OperatingProfitBud3yrs + _AMOUNTymtd
                                            ProjectedOperatingProfitBud = ProjectedOperatingProfitBud + _AMOUNTymtd3yr
                                            If blnHasProfitBeforeTaxBud3yrs = False Then
                                                blnHasProfitBeforeTaxBud3yrs = True
                                            End If
                                        Else
                                            InvestIncomeBud3yrs = InvestIncomeBud3yrs + _AMOUNTymtd
                                            ProjectedInvestIncomeBud = ProjectedInvestIncomeBud + _AMOUNTymtd3yr
                                            If blnHasInvestIncomeBud3yrs = False Then
                                                blnHasInvestIncomeBud3yrs = True
                                            End If
                                        End If
                                    End If
                                ElseIf CInt(lRow(2)) = 5 Then
                                    TaxationBud3yrs = TaxationBud3yrs + _AMOUNTymtd
                                    ProjectedTaxationBud = ProjectedTaxationBud + _AMOUNTymtd3yr
                                    If blnHasTaxationBud3yrs = False Then
                                        blnHasTaxationBud3yrs = True
                                    End If
                                End If
                        End Select
                    End If
                Next

                ' Fallback from the current-year budget totals.
                If blnHasGrossProfitBud = False Then
                    If IncomeBud3yrs <> 0 Then blnHasGrossProfitBud = blnHasGrossProfitBud3yrs
                End If

                If blnHasOperatingExpenseBud = False Then
                    If COSBud3yrs <> 0 Then blnHasOperatingExpenseBud = blnHasOperatingExpenseBud3yrs
                End If

                If blnHasOperatingProfitBud = False Then
                    If OpExpensesBud3yrs <> 0 Then blnHasOperatingProfitBud = blnHasOperatingProfitBud3yrs
                End If

                If blnHasProfitBeforeTaxBud = False Then
                    If OperatingProfitBud3yrs <> 0 Then blnHasProfitBeforeTaxBud = blnHasProfitBeforeTaxBud3yrs
                End If

                If blnHasInvestIncomeBud = False Then
                    If InvestIncomeBud3yrs <> 0 Then blnHasInvestIncomeBud = blnHasInvestIncomeBud3yrs
                End If

                If blnHasTaxationBud = False Then
                    If TaxationBud3yrs <> 0 Then blnHasTaxationBud = blnHasTaxationBud3yrs
                End If


                ' Last-year budget pass with the same routing, except that type-4 rows outside the
                ' operating-profit case add to PBT3YrsLY and blnPBT3Yrs here.
                Dim blnOP3Yrs As Boolean = False
                Dim blnPBT3Yrs As Boolean = False
                Dim blnIncome3Yrs As Boolean = False
                Dim blnTax3Yrs As Boolean = False
                Dim blnCOS3Yrs As Boolean = False
                Dim blnOE3Yrs As Boolean = False

                Dim Income3YrsLY As Decimal = 0
                Dim COS3YrsLY As Decimal = 0
                Dim OE3YrsLY As Decimal = 0
                Dim OP3YrsLY As Decimal = 0
                Dim PBT3YrsLY As Decimal = 0
                Dim Tax3YrsLY As Decimal = 0
                Dim PYIncome3YrsLY As Decimal = 0
                Dim PYCOS3YrsLY As Decimal = 0
                Dim PYOE3YrsLY As Decimal = 0
                Dim PYOP3YrsLY As Decimal = 0
                Dim PYPBT3YrsLY As Decimal = 0
                Dim PYTax3YrsLY As Decimal = 0

                ' A copy keeps the same row order, so intRowSub indexes the original for the GL
                ' match and the copy for the amounts.
                Dim objDTGLSubFilterYtdActual As DataTable = objDTGLNextYearFilter2.Copy

                For Each lRow2 As DataRow In myDataSet.tblBudget.Rows
                    Dim _GLACCOUNT2 As String = lRow2(0)
                    Dim _AMOUNTymtd2 As Decimal = 0
                    Dim _AMOUNTymtd3yr2 As Decimal = 0

                    For intRowSub As Integer = 0 To objDTGLNextYearFilter2.Rows.Count - 1
                        If objDTGLNextYearFilter2.Rows(intRowSub).Item(0).ToString = _GLACCOUNT2.ToString Then
                            ' Periods from the last-year start period to the shifted as-at period;
                            ' the cumulative sum goes to column 11 and the single period to column
                            ' 7.
                            For intMonth As Integer = intTPeriodUD + 2 To intLYPeriodYTD + 2
                                _AMOUNTymtd2 = _AMOUNTymtd2 + CDec(objDTGLSubFilterYtdActual.Rows(intRowSub).Item(intMonth))
                            Next
                            _AMOUNTymtd3yr2 = _AMOUNTymtd3yr2 + CDec(objDTGLSubFilterYtdActual.Rows(intRowSub).Item(intLYPeriodYTD + 2))
                        End If
                    Next

                    ' Column 7 gets the single period and column 11 the cumulative amount.
                    lRow2(7) = _AMOUNTymtd3yr2
                    lRow2(11) = _AMOUNTymtd2

                    ' As in the current-year pass, only a non-zero cumulative amount counts toward
                    ' totals and flags.
                    If _AMOUNTymtd2 <> 0 Then
                        Select Case CInt(lRow2(13))
                            Case 35
                                Income3YrsLY = Income3YrsLY + _AMOUNTymtd2
                                PYIncome3YrsLY = PYIncome3YrsLY + _AMOUNTymtd3yr2
                                If blnIncome3Yrs = False Then blnIncome3Yrs = True
                            Case 42
                                COS3YrsLY = COS3YrsLY + _AMOUNTymtd2
                                PYCOS3YrsLY = PYCOS3YrsLY + _AMOUNTymtd3yr2
                                If blnCOS3Yrs = False Then blnCOS3Yrs = True
                            Case 43
                                OE3YrsLY = OE3YrsLY + _AMOUNTymtd2
                                PYOE3YrsLY = PYOE3YrsLY + _AMOUNTymtd3yr2
                                If blnOE3Yrs = False Then blnOE3Yrs = True
                            Case Else
                                If CInt(lRow2(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        OP3YrsLY = OP3YrsLY + _AMOUNTymtd2
                                        PYOP3YrsLY = PYOP3YrsLY + _AMOUNTymtd3yr2
                                        If blnOP3Yrs = False Then blnOP3Yrs = True
                                    Else
                                        If CInt(lRow2(13)) = 30 Then
                                            OP3YrsLY = OP3YrsLY + _AMOUNTymtd2
                                            PYOP3YrsLY = PYOP3YrsLY + _AMOUNTymtd3yr2
                                            If blnOP3Yrs = False Then blnOP3Yrs = True
                                        Else
                                            PBT3YrsLY = PBT3YrsLY + _AMOUNTymtd2
                                            PYPBT3YrsLY = PYPBT3YrsLY + _AMOUNTymtd3yr2
                                            If blnPBT3Yrs = False Then blnPBT3Yrs = True
                                        End If
                                    End If
                                ElseIf CInt(lRow2(2)) = 5 Then
                                    Tax3YrsLY = Tax3YrsLY + _AMOUNTymtd2
                                    PYTax3YrsLY = PYTax3YrsLY + _AMOUNTymtd3yr2
                                    If blnTax3Yrs = False Then blnTax3Yrs = True
                                End If
                        End Select
                    End If
                Next

                ' Fallback from the last-year budget totals: OP3YrsLY feeds the profit-before-tax
                ' flag and PBT3YrsLY the investment-income flag.
                If blnHasGrossProfitBud = False Then
                    If Income3YrsLY <> 0 Then blnHasGrossProfitBud = blnIncome3Yrs
                End If

                If blnHasOperatingExpenseBud = False Then
                    If COS3YrsLY <> 0 Then blnHasOperatingExpenseBud = blnCOS3Yrs
                End If

                If blnHasOperatingProfitBud = False Then
                    If OE3YrsLY <> 0 Then blnHasOperatingProfitBud = blnOE3Yrs
                End If

                If blnHasProfitBeforeTaxBud = False Then
                    If OP3YrsLY <> 0 Then blnHasProfitBeforeTaxBud = blnOP3Yrs
                End If

                If blnHasInvestIncomeBud = False Then
                    If PBT3YrsLY <> 0 Then blnHasInvestIncomeBud = blnPBT3Yrs
                End If

                If blnHasTaxationBud = False Then
                    If Tax3YrsLY <> 0 Then blnHasTaxationBud = blnTax3Yrs
                End If


                ' Runs backwards so RemoveAt does not shift rows not yet visited. A row whose
                ' eight amounts sum to zero is kept only if its section flag is still False, and
                ' the flag is then set so later zero rows in that section are removed; zero rows
                ' of types other than 4 and 5 outside classes 35, 42 and 43 are removed. For
                ' example, three all-zero rows in class 42 with no data anywhere leave only the
                ' last of them.
                For intRow = myDataSet.tblBudget.Rows.Count - 1 To 0 Step -1
                    Dim blnRemoveRow As Boolean = False
                    Dim objDR As DataRow = myDataSet.tblBudget.Rows(intRow)
                    ' The test is on the sum, so a row holding +10 and -10 counts as zero as well.
                    If CDec(CDec(objDR(4)) + CDec(objDR(5)) + CDec(objDR(6)) + CDec(objDR(7)) + CDec(objDR(8)) + CDec(objDR(9)) + CDec(objDR(10)) + CDec(objDR(11))) = 0 Then
                        Select Case CInt(objDR(13))
                            Case 35
                                If blnHasGrossProfitBud = False Then
                                    blnHasGrossProfitBud = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If
                            Case 42
                                If blnHasOperatingExpenseBud = False Then
                                    blnHasOperatingExpenseBud = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If
                            Case 43
                                If blnHasOperatingProfitBud = False Then
                                    blnHasOperatingProfitBud = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If
                            Case Else
                                If CInt(objDR(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        If blnHasProfitBeforeTaxBud = False Then
                                            blnHasProfitBeforeTaxBud = True
                                            blnRemoveRow = False
                                        Else
                                            blnRemoveRow = True
                                        End If
                                    ElseIf CInt(objDR(13)) = 30 Then
                                        If blnHasProfitBeforeTaxBud = False Then
                                            blnHasProfitBeforeTaxBud = True
                                            blnRemoveRow = False
                                        Else
                                            blnRemoveRow = True
                                        End If
                                    Else
                                        If blnHasInvestIncomeBud = False Then
                                            blnHasInvestIncomeBud = True
                                            blnRemoveRow = False
                                        Else
                                            blnRemoveRow = True
                                        End If
                                    End If
                                ElseIf CInt(objDR(2)) = 5 Then
                                    If blnHasTaxationBud = False Then
                                        blnHasTaxationBud = True
                                        blnRemoveRow = False
                                    Else
                                        blnRemoveRow = True
                                    End If
                                Else
                                    blnRemoveRow = True
                                End If
                        End Select

                        ' Removal happens only inside the zero-sum branch, so any row with a
                        ' non-zero sum stays.
                        If blnRemoveRow = True Then
                            myDataSet.tblBudget.Rows.RemoveAt(intRow)
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure, including the previous-year check above, marks the load as failed so
            ' OK_Button_Click stops.
            blnLoadFailed = True
            Dim myError As New DXChildErrorDialog
            myError.Show(ex, False)
            myError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Setup when the window is shown: loads account class labels, works out the latest selectable
    ''' date, sets the date picker range and hands myDataSet to the segment filter control. A redo
    ''' skips all of it.
    ''' </summary>
    Private Sub ucRptBudgetIncomeFSet_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        If IsRedo = True Then
            ' Only the flag is forwarded; the picker, dal and handler keep what an earlier setup
            ' on this instance left.
            ucSegmentFilterCtrl.IsRedo = IsRedo
            Exit Sub
        End If

        ' Default for the latest selectable date if the query below fails or returns nothing.
        Dim _dteCurrentYearBegan As Date = mSysVariables.dteCurrentYearBegan

        If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        ' Must run before any LoadQuery, which reads the list by class code.
        FetchAccountClassDB()

        Dim tempDate As Date
        Try
            Dim objDT As DataTable = dal.ucRptBusinessLogic_Loaded_1()
            If objDT.Rows.Count > 0 Then
                ' Each row overwrites the date, so the last row's value is used.
                For intRow = 0 To objDT.Rows.Count - 1
                    tempDate = CDate(objDT.Rows(intRow).Item(0))
                    _dteCurrentYearBegan = tempDate
                Next
            End If
        Catch
            ' A failed query or date conversion falls back to the fiscal year start.
            _dteCurrentYearBegan = mSysVariables.dteCurrentYearBegan
        End Try

        ' Keeps the latest date from falling before the year start, so the maximum below is never
        ' lower than the minimum.
        If _dteCurrentYearBegan < mSysVariables.dteCurrentYearBegan Then _dteCurrentYearBegan = mSysVariables.dteCurrentYearBegan

        dtpAsAt.MinValue = CDate(mSystemVariables.PL_MinDate)
        dtpAsAt.MaxValue = CDate(mSystemVariables.PL_MaxDate)
        ' These two assignments decide the range used: from the current fiscal year start up to
        ' the date found above.
        dtpAsAt.MinValue = CDate(mSysVariables.dteCurrentYearBegan)
        dtpAsAt.MaxValue = _dteCurrentYearBegan

        ' The picker opens on the latest allowed date.
        dtpAsAt.EditValue = _dteCurrentYearBegan

        ' Set the textboxes' values
        txtBudget.Text = String.Empty
        txtDescription.Text = String.Empty

        ' OK stays disabled until Budget_OnEditValueChanged sees text in txtBudget.
        OK_Button.IsEnabled = False

        ' The control receives the current reference; LoadQuery later replaces myDataSet, which is
        ' why FilterSelectionChangeEvent assigns it again.
        ucSegmentFilterCtrl.myDataSet = myDataSet

        ' Name of the column the filter control works on; it matches the GLNumber column used in
        ' the grouping in OK_Button_Click.
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"

        ' A change in the segment filter re-runs LoadQuery through FilterSelectionChangeEvent.
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' Reloads and hands the new dataset reference to the filter control. It runs even when
    ''' LoadQuery failed; after an early period-limit exit the old dataset is handed back unchanged.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Runs the whole report: load, segment data, filter, labels, optional roll-up by GL number,
    ''' export copy, on-screen report parameters, and the viewer unless this is a redo. Errors are
    ''' shown in a dialog and the window stays open.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        ' Ignores clicks while a run is in progress.
        If IsLoading = True Then Exit Sub
        Try
            IsLoading = True

            LoadQuery()
            ' The Exit Sub inside the Try still runs the Finally block, which clears IsLoading.
            If blnLoadFailed Then Exit Sub
            ' Segment rows must be added after LoadQuery has created the new dataset.
            LoadQuerySegmentsData()
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

            ' The row-count check below runs only after the segment filter control has been given
            ' both the first table and the whole dataset.
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            FetchNamingConvention()

            ' The thrown exception is caught by this method's handler and shown; the window stays
            ' open.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            End If

            Dim aggTable As DataTable = myDataSet.Tables(0)
            ' Without the main-account option the loaded dataset itself is what the reports
            ' receive.
            Dim outputDs As dsBudgetIncomeF = myDataSet


            ' Rolls rows up by GL number: the first row of each group supplies the descriptive
            ' columns, the eight amount columns are summed, and the GLNumber2 values are joined
            ' with commas. Two rows with GL number X and balances 10 and 5 become one row with
            ' balance 15.
            If (ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True) Then
                outputDs = New dsBudgetIncomeF
                Dim groupedData = From row In aggTable Group By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group

                ' Declared as Object, so the loop below reaches the anonymous-type properties
                ' through late binding.
                Dim accountList As Object = (From grp In groupedData
                                             Select grp.GLNumber,
                                                 Description = grp.GLNumberGroup.ElementAtOrDefault(0).Field(Of String)("Description"),
                                                 Type = grp.GLNumberGroup.ElementAtOrDefault(0).Field(Of Integer)("Type"),
                                                 GroupCode = grp.GLNumberGroup.ElementAtOrDefault(0).Field(Of Integer)("GroupCode"),
                                                 AccountClass = grp.GLNumberGroup.ElementAtOrDefault(0).Field(Of String)("AccountClass"),
                                                 intAccClass = grp.GLNumberGroup.ElementAtOrDefault(0).Field(Of Integer)("intAccClass"),
                                                 GroupSeq = grp.GLNumberGroup.ElementAtOrDefault(0).Field(Of Integer)("GroupSeq"),
                                                 Balance = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                                 Budget = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Budget")),
                                                 BalanceLY = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BalanceLY")),
                                                 BudgetLY = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BudgetLY")),
                                                 BalanceYTD = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BalanceYTD")),
                                                 BudgetYTD = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BudgetYTD")),
                                                 BalanceYTDLY = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BalanceYTDLY")),
                                                 BudgetYTDLY = grp.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BudgetYTDLY")),
                                                 GLNumber2 = String.Join(",", grp.GLNumberGroup.Select(Function(pb) pb.Field(Of String)("GLNumber2")).ToArray())
                                            ).ToList

                ' Copies each grouped result into a fresh tblBudget row in the same column layout
                ' LoadQuery uses.
                For intRow As Integer = 0 To accountList.Count - 1
                    Dim objDR As DataRow = outputDs.tblBudget.Rows.Add()
                    objDR(0) = CStr(accountList(intRow).GLNumber) 'strGLNumber
                    objDR(1) = CStr(accountList(intRow).Description) 'strDescription
                    objDR(2) = CInt(accountList(intRow).Type) 'intType
                    objDR(3) = CInt(accountList(intRow).GroupCode) 'intGroupCode
                    objDR(4) = CDec(accountList(intRow).Balance) 'dblBalance
                    objDR(5) = CDec(accountList(intRow).Budget) 'dblBudget
                    objDR(6) = CDec(accountList(intRow).BalanceLY) 'dblBalanceLY
                    objDR(7) = CDec(accountList(intRow).BudgetLY) 'dblBudgetLY
                    objDR(8) = CDec(accountList(intRow).BalanceYTD) 'dblBalanceYTD
                    objDR(9) = CDec(accountList(intRow).BudgetYTD) 'dblBudgetYTD
                    objDR(10) = CDec(accountList(intRow).BalanceYTDLY) 'dblBalanceYTDLY
                    objDR(11) = CDec(accountList(intRow).BudgetYTDLY) 'dblBudgetYTDLY
                    objDR(12) = CStr(accountList(intRow).AccountClass) 'strAccountClass
                    objDR(13) = CInt(accountList(intRow).intAccClass) 'intAccClass
                    objDR(14) = CInt(accountList(intRow).GroupSeq) 'blnGroupSeq
                    objDR(15) = CStr(accountList(intRow).GLNumber2) 'strGLNumber2
                Next
            End If

            ' The export copy is built and run from the same output data before the on-screen
            ' report receives it.
            LoadReportToExport(outputDs)

            ' aReport is the instance LoadQuery created on this run, so earlier data is not merged
            ' into it again.
            aReport.DsBudgetIncomeF1.Merge(outputDs)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.FinishDate.Value = dtpAsAt.DateTime
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ProfitAfterTax.Value = strProfitAfterTax
            aReport.ProfitBeforeTax.Value = strProfitBeforeTax
            aReport.GrossProfit.Value = strGrossProfit
            aReport.OperatingProfit.Value = strOperatingProfit
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' A redo refreshes aReport for the viewer that already exists instead of opening
            ' another one.
            If Me.IsRedo = False Then
                'set the instance of this dialog
                Dim myobject As RptReportViewer = New RptReportViewer(Nothing)

                ' The viewer keeps this window as both its user control and its parent form.
                myobject.objUserControl = Me
                myobject.objParentForm = Me

                myobject.strReportFilterName = Common.strFiscalComparativeIncomeStatement
                myobject.btnRedo.Visibility = System.Windows.Visibility.Visible
                myobject.Title = "Fiscal Comparative Income Statement"

                ' The on-screen report is loaded as is; the header-hiding handler is attached only
                ' to the export copy.
                myobject.vvReport.LoadDocument(aReport)

                ' Makes the main Windows Forms window the viewer's owner.
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, myobject)
                myobject.Show()

                ' Closing the viewer closes this window through RptReportViewerClosed.
                AddHandler myobject.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) Then GoTo CloseConnection
            Result = True
            ' Hidden rather than closed, so this instance and its data stay alive while the viewer
            ' that references it is open.
            Me.Hide()

            IsLoading = False
        Catch procError As Exception
            Dim myError As New DXChildErrorDialog
            myError.Show(procError, False)
            myError.ShowDialog()
        Finally
            Try
                ' Clearing the guard here covers every path out of the Try, including the early
                ' exit after a failed load.
                IsLoading = False
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
' Target of the GoTo above; nothing runs after it.
CloseConnection:
    End Sub

    ''' <summary>
    ''' Closes this window once the viewer closes, and resets Result to False even after a
    ''' successful run.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        'if it's nothing then its already closed meaning cancel button was clicked
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the instance can be shown again with its state intact.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            ' Set global window result object as False on pressing Cancel button 
            Result = False

            ' Clear screen and set window Result as False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Empty; LoadQuery reads the checkbox state directly on each run.
    ''' </summary>
    Private Sub ChkShowOIAsGP_OnChecked(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Empty, like the checked handler.
    ''' </summary>
    Private Sub ChkShowOIAsGP_OnUnchecked(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub dtpAsAt_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Builds and runs the export copy of the report. It resets the page counter, merges the data,
    ''' sets the same parameters as the on-screen report, turns off wrapping on every TextBox and
    ''' Label control in every section, and attaches the page-start handler before Run so it sees
    ''' every page.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Must be reset before Run, because RemovePageHeader counts from here to decide which
        ' pages keep the header.
        reportPageCount = 0

        aReportExport = New arBudgetIncomeF
        ' Merge copies the given dataset's rows into the report's own dataset.
        aReportExport.DsBudgetIncomeF1.Merge(dataSet)


        'Info to print on report
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.FinishDate.Value = dtpAsAt.DateTime
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.ProfitAfterTax.Value = strProfitAfterTax
        aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
        aReportExport.GrossProfit.Value = strGrossProfit
        aReportExport.OperatingProfit.Value = strOperatingProfit
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim reportSectionSumm As Integer = aReportExport.Sections.Count - 1
        For iSection = 0 To reportSectionSumm
            Dim reportControlsSumm As Integer = aReportExport.Sections.Item(iSection).Controls.Count - 1
            For iField = 0 To reportControlsSumm
                ' Controls are matched by the short runtime type name, so only controls whose type
                ' is named exactly TextBox or Label are changed.
                If aReportExport.Sections.Item(iSection).Controls.Item(iField).GetType().Name = "TextBox" Then
                    DirectCast(aReportExport.Sections.Item(iSection).Controls.Item(iField), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections.Item(iSection).Controls.Item(iField).GetType().Name = "Label" Then
                    DirectCast(aReportExport.Sections.Item(iSection).Controls.Item(iField), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' Attached to a new report instance on each call, so the handler is not added twice to the
        ' same report.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' Generates the pages now, so the export copy is complete before OK_Button_Click goes on.
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Hides Section2 from the second page on, and Section5 plus the ReportInfo1 control of
    ''' Section2 on every page. With three pages, Section2 is visible only on the first and without
    ''' ReportInfo1.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        ' The counter is raised before this test, so the first page sees 1 and keeps Section2.
        If reportPageCount > 1 Then
            TryCast(sender, arBudgetIncomeF).Sections("Section2").Visible = False
        End If

        TryCast(sender, arBudgetIncomeF).Sections("Section5").Visible = False
        TryCast(sender, arBudgetIncomeF).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' OK is enabled only while txtBudget holds text, because LoadQuery passes that text as the
    ''' budget name.
    ''' </summary>
    Private Sub Budget_OnEditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If Not String.IsNullOrEmpty(txtBudget.Text) Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a GL-account budget and copies its name and description into the text
    ''' boxes. A False dialog result leaves both fields unchanged, and errors are shown through the
    ''' shared error dialog.
    ''' </summary>
    Private Sub cmdBudget_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdBudget.Click
        Try
            Dim viewModel As New BudgetsTargetsViewModel
            ' Limits the picker to GL-account budgets.
            viewModel.IsGLAccount = True

            Dim view = New BudgetPicker(viewModel)

            Dim dr = view.ShowDialog()

            If Not dr Then Exit Sub

            ' This name is what LoadQuery later passes to the budget query.
            txtBudget.Text = viewModel.SelectedBudgetEntity.BudgetName
            txtDescription.Text = viewModel.SelectedBudgetEntity.BudgetDesc

        Catch ex As Exception
            ' A new Windows Forms form is passed as the dialog's owner argument.
            mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
        End Try

    End Sub

End Class
End Namespace
