Imports System.Data.SqlClient
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports GrapeCity.ActiveReports
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' OK and Cancel hide the window rather than close it, so callers can still read blnOkPressed,
''' aReport and aReportExport afterwards.
''' </summary>
Public Class winRptGLContractsIncomeSetup

    ''' <summary>
    ''' Latest journal date for the current year, set in Window_Loaded and never earlier than
    ''' mSysVariables.dteCurrentYearBegan; it seeds the finish pickers when the current year is
    ''' chosen.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Previous-year counterpart, which starts at last year's end and is replaced by any non-null
    ''' date that ucRptBusinessLogic_Loaded_2 returns.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Private decRate As Decimal = 1
    Private parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Report shown in the viewer; each OK builds a new one.
    ''' </summary>
    Public aReport As arContractIncome
    ''' <summary>
    ''' Working data for both reports; LoadQuery replaces this instance on every call.
    ''' </summary>
    Private myDataSet As New dsBudgetIncome
    ''' <summary>
    ''' When True, Window_Loaded skips all initialisation and OK rebuilds the reports without
    ''' opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Caption texts for the report's profit lines, filled by FetchNamingConvention just before the
    ''' reports are built.
    ''' </summary>
    Private strProfitAfterTax As String = ""
    Private strProfitBeforeTax As String = ""
    Private strGrossProfit As String = ""
    Private strOperatingProfit As String = ""
    ''' <summary>
    ''' Account class labels where position n holds the label for class number n, because LoadQuery
    ''' indexes the list with the class number itself.
    ''' </summary>
    Private lstAccountClass As List(Of String)
    ''' <summary>
    ''' Set True once OK gets past the date-order check, even if the report then fails; Cancel sets
    ''' it False.
    ''' </summary>
    Public blnOkPressed As Boolean = False
    ''' <summary>
    ''' Pages seen by RemovePageHeader during the current export run; LoadReportToExport resets it.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Second copy of the report, run at once for export with wrapping turned off and header parts
    ''' hidden.
    ''' </summary>
    Public aReportExport As arContractIncome

    ''' <summary>
    ''' Fills lstAccountClass in row order from strCustomLabel. An empty table leaves the list
    ''' empty, so a later LoadQuery label lookup throws and is reported by LoadQuery's error dialog.
    ''' The function returns Nothing whether or not an error was shown.
    ''' </summary>
    Private Function FetchAccountClassDB()

        Try

            Dim dtPlAccountClass As DataTable
            lstAccountClass = New List(Of String)
            dtPlAccountClass = dal.LoadListData
            If dtPlAccountClass.Rows.Count > 0 Then
                For Each row As DataRow In dtPlAccountClass.Rows
                    lstAccountClass.Add(row("strCustomLabel"))
                Next
            End If
            Return Nothing
        Catch ex As Exception
            Dim myChildError As New DXChildErrorDialog
            myChildError.Show(ex, False)
            myChildError.ShowDialog()
        Finally
            Try
                ' Under late binding cn.State converts to True for every state other than Closed,
                ' so this closes any connection that is not already closed; errors during the
                ' close are ignored.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

    End Function

    ''' <summary>
    ''' Reads the four profit captions. When there are several rows the last row wins, and when
    ''' there are none the captions keep their previous values.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim dtNameConvention As New DataTable
        If dal Is Nothing Then
            dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
        End If
        dtNameConvention = dal.ucRptFetchNamingConvention
        If dtNameConvention.Rows.Count > 0 Then
            For intCtr As Integer = 0 To dtNameConvention.Rows.Count - 1
                Me.strProfitAfterTax = dtNameConvention.Rows(intCtr)("strRptProfitAfterTaxLabel")
                Me.strProfitBeforeTax = dtNameConvention.Rows(intCtr)("strRptProfitBeforeTaxLabel")
                Me.strGrossProfit = dtNameConvention.Rows(intCtr)("strRptGrossProfitLabel")
                Me.strOperatingProfit = dtNameConvention.Rows(intCtr)("strRptOperatingProfitLabel")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds three text columns per segment row to tblSubAcctDetails, but only while that table is
    ''' empty. Because LoadQuery replaces myDataSet, OK calls this after LoadQuery so the new
    ''' instance gets filled.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try

            If myDataSet.tblSubAcctDetails.Rows.Count <= 0 Then
                Dim dtSegment As DataTable
                If dal Is Nothing Then
                    dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
                End If
                dtSegment = dal.ucRptLoadQuerySegmentData()
                For intCtr As Integer = 0 To dtSegment.Rows.Count - 1
                    Dim row As DataRow
                    row = myDataSet.tblSubAcctDetails.Rows.Add
                    row(0) = CStr(dtSegment.Rows(intCtr)(0))
                    row(1) = CStr(dtSegment.Rows(intCtr)(1))
                    row(2) = CStr(dtSegment.Rows(intCtr)(2))
                Next
            End If
        Catch ex As Exception
            Dim myChildError As New DXChildErrorDialog
            myChildError.Show(ex, False)
            myChildError.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds tblBudget from scratch. It creates one row per GL account from the contract-income
    ''' setup query, adds actual movements into Balance and contract amounts into Budget, and then
    ''' prunes rows where both are zero so that an inactive category keeps a single placeholder row.
    ''' </summary>
    Private Sub LoadQuery()
        If dal Is Nothing Then
            dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
        End If
        Dim dtSubAcctFlts, dtContractIncome As DataTable
        dtSubAcctFlts = New DataTable

        ' The chosen year decides whether FiscalPeriod or FiscalPeriodLY is applied to both budget
        ' picker dates.
        If optCurrentYear.IsChecked Then
            FiscalPeriod(dtpStartBudget.DateTime)
            FiscalPeriod(dtpFinishBudget.DateTime)
        Else
            FiscalPeriodLY(dtpStartBudget.DateTime)
            FiscalPeriodLY(dtpFinishBudget.DateTime)
        End If

        Try
            ' The connection opened here is closed in Finally, and that also happens on the early
            ' Exit Sub below.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arContractIncome
            myDataSet = New dsBudgetIncome
            Dim intExcludeFlag As Integer = 0
            ' Flag 2 is passed when other income is not folded into gross profit; the same
            ' checkbox also drives GroupSeq and the category totals below.
            If Not chkShowOIAsGP.IsChecked Then intExcludeFlag = 2
            If Me.optCurrentYear.IsChecked Then
                ' The literals passed here are the same codes tested further down: 35, 42 and 43
                ' as account classes, 4 and 5 as account types, and 30 as the class that stays in
                ' gross profit.
                dtContractIncome = dal.ucRptContractIncomeSetup_1_1(35, 42, 43, 4, 30, intExcludeFlag, 5)
            Else
                dtContractIncome = dal.ucRptContractIncomeSetup_1_2(35, 42, 43, 4, 30, intExcludeFlag, 5)
            End If
            For intCtr As Integer = 0 To dtContractIncome.Rows.Count - 1
                Dim row As DataRow
                row = myDataSet.tblBudget.Rows.Add
                ' Column order, by the names used in OK: 0 GLNumber, 1 Description, 2 Type, 3
                ' GroupCode, 4 Balance, 5 Budget, 6 AccountClass, 7 intAccClass, 8 GroupSeq, 9
                ' GLNumber2.
                row(0) = CStr(dtContractIncome.Rows(intCtr)(0))
                row(1) = CStr(dtContractIncome.Rows(intCtr)(1))
                row(2) = CInt(dtContractIncome.Rows(intCtr)(2))
                row(3) = CInt(dtContractIncome.Rows(intCtr)(3))
                ' The query's own balance is used only when the report start equals the picker's
                ' MinValue, which the year options set to the year's first day. For any later
                ' start the balance begins at 0, and only the movements added below count.
                If dtpStart.EditValue = dtpStart.MinValue Then
                    row(4) = CDec(dtContractIncome.Rows(intCtr)(4))
                Else
                    row(4) = 0D
                End If
                row(5) = 0D
                ' The label lookup uses the class number as an index: a class-35 row reads
                ' lstAccountClass(35), so the list needs at least 36 entries.
                row(6) = lstAccountClass(CInt(dtContractIncome.Rows(intCtr)(5)))
                row(7) = CInt(dtContractIncome.Rows(intCtr)(5))
                ' GroupSeq places each row in a report section: class 35 gets 1, 42 gets 4 and 43
                ' gets 5. Type 4 gets 0 when the checkbox is set; otherwise only class 30 gets 0
                ' and the rest get 2. Type 5 gets 3, and any other type keeps GroupSeq unassigned.
                Select Case CInt(dtContractIncome.Rows(intCtr)(5))
                    Case 35
                        row(8) = 1
                    Case 42
                        row(8) = 4
                    Case 43
                        row(8) = 5
                    Case Else
                        If CInt(dtContractIncome.Rows(intCtr)(2)) = 4 Then
                            If chkShowOIAsGP.IsChecked Then
                                row(8) = 0
                            Else
                                If CInt(dtContractIncome.Rows(intCtr)(5)) = 30 Then
                                    row(8) = 0
                                Else
                                    row(8) = 2
                                End If
                            End If
                        ElseIf CInt(dtContractIncome.Rows(intCtr)(2)) = 5 Then
                            row(8) = 3
                        End If
                End Select
                ' GLNumber2 starts as the account's own number; main-account summarising later
                ' joins several of these values together.
                row(9) = CStr(dtContractIncome.Rows(intCtr)(0))
            Next

            ' With no accounts the method leaves an empty table, and OK then raises its no-data
            ' message.
            If myDataSet.Tables(0).Rows.Count = 0 Then Exit Sub

            ' These flags and totals record whether each report section has actual activity, using
            ' the same classification as GroupSeq.
            Dim blnCOS As Boolean = False
            Dim blnGrossProfit As Boolean = False
            Dim blnOpExpenses As Boolean = False
            Dim blnOpIncome As Boolean = False
            Dim blnOtherExpense As Boolean = False
            Dim blnOtherIncome As Boolean = False
            Dim decCOSTotal As Decimal = 0
            Dim decGrossTotal As Decimal = 0
            Dim decOpExpTotal As Decimal = 0
            Dim decOpIncomeTotal As Decimal = 0
            Dim decOtherExpTotal As Decimal = 0
            Dim decOtherIncomeTotal As Decimal = 0
            Dim dtBSPosition As DataTable

            If optCurrentYear.IsChecked Then
                dtBSPosition = dal.ucRptFilterOptYearBusinessLogicContract_1(dtpStart.DateTime, dtpFinish.DateTime)
            Else
                dtBSPosition = dal.ucRptFilterOptYearBusinessLogicContract_2(dtpStart.DateTime, dtpFinish.DateTime)
            End If
            ' Each position row (GL number, amount) is added to the Balance of every budget row
            ' with that number and to that row's category total. For example, amounts of 100 and
            ' -40 for one account raise its Balance by 60.
            For intCtr As Integer = 0 To dtBSPosition.Rows.Count - 1
                Dim strGLNumber As String = dtBSPosition.Rows(intCtr)(0)
                Dim decValue As Decimal = dtBSPosition.Rows(intCtr)(1)
                For Each rowBudget As DataRow In myDataSet.tblBudget.Rows
                    If CStr(rowBudget(0)) = strGLNumber Then
                        rowBudget(4) = CDec(rowBudget(4)) + decValue
                        Select Case CInt(rowBudget(7))
                            Case 35
                                decCOSTotal = decCOSTotal + decValue
                                If Not blnCOS Then blnCOS = True
                            Case 42
                                decOpExpTotal = decOpExpTotal + decValue
                                If Not blnOpExpenses Then blnOpExpenses = True
                            Case 43
                                decOtherExpTotal = decOtherExpTotal + decValue
                                If Not blnOtherExpense Then blnOtherExpense = True
                            Case Else
                                If CInt(rowBudget(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked Then
                                        decGrossTotal = decGrossTotal + decValue
                                        If Not blnGrossProfit Then blnGrossProfit = True
                                    Else
                                        If CInt(rowBudget(7)) = 30 Then
                                            decGrossTotal = decGrossTotal + decValue
                                            If Not blnGrossProfit Then blnGrossProfit = True
                                        Else
                                            decOpIncomeTotal = decOpIncomeTotal + decValue
                                            If Not blnOpIncome Then blnOpIncome = True
                                        End If
                                    End If
                                ElseIf CInt(rowBudget(2)) = 5 Then
                                    decOtherIncomeTotal = decOtherIncomeTotal + decValue
                                    If Not blnOtherIncome Then blnOtherIncome = True
                                End If
                        End Select
                    End If
                Next
            Next

            ' A category whose movements net to zero counts as having no activity: COS amounts of
            ' +100 and -100 leave blnCOS False.
            If decCOSTotal = 0 Then blnCOS = False
            If decOpExpTotal = 0 Then blnOpExpenses = False
            If decOtherExpTotal = 0 Then blnOtherExpense = False
            If decGrossTotal = 0 Then blnGrossProfit = False
            If decOpIncomeTotal = 0 Then blnOpIncome = False
            If decOtherIncomeTotal = 0 Then blnOtherIncome = False

            Dim blnCOSProj As Boolean = False
            Dim blnGrossProfitProj As Boolean = False
            Dim blnOpExpensesProj As Boolean = False
            Dim blnOpIncomeProj As Boolean = False
            Dim blnOtherExpenseProj As Boolean = False
            Dim blnOtherIncomeProj As Boolean = False
            Dim decCOSTotalProj As Decimal = 0
            Dim decGrossTotalProj As Decimal = 0
            Dim decOpExpTotalProj As Decimal = 0
            Dim decOpIncomeTotalProj As Decimal = 0
            Dim decOtherExpTotalProj As Decimal = 0
            Dim decOtherIncomeTotalProj As Decimal = 0
            Dim strGLAcctTemp As String = ""

            ' Builds a quoted account list with a 0 at each end for the contract query; accounts
            ' A, B and C give '0,A,B,C,0'.
            For Each rows As DataRow In myDataSet.tblBudget.Rows
                If myDataSet.tblBudget.Rows.IndexOf(rows) = 0 Then
                    strGLAcctTemp = strGLAcctTemp + "'0," + CStr(rows(0)) + ","
                ElseIf myDataSet.tblBudget.Rows.IndexOf(rows) = myDataSet.tblBudget.Rows.Count - 1 Then
                    strGLAcctTemp = strGLAcctTemp + CStr(rows(0)) + ",0'"
                Else
                    strGLAcctTemp = strGLAcctTemp + CStr(rows(0)) + ","
                End If
            Next

            ' Contract amounts come back as (GL number, amount) rows for the same report date
            ' range.
            dtSubAcctFlts = dal.ucRptFilterSubAccountsBusinessLogicContracts_1(strGLAcctTemp, dtpStart.DateTime, dtpFinish.DateTime)
            If dtSubAcctFlts.Rows.Count > 0 Then
                For Each row As DataRow In myDataSet.tblBudget.Rows
                    Dim decValProj As Decimal = 0
                    Dim strGLAcctProj As String = row(0)
                    ' Every matching row is summed, so an account with contract rows of 200 and 50
                    ' gets a Budget of 250.
                    For intCount As Integer = 0 To dtSubAcctFlts.Rows.Count - 1
                        If dtSubAcctFlts.Rows(intCount)(0).ToString = strGLAcctProj.ToString Then
                            decValProj = decValProj + CDec(dtSubAcctFlts.Rows(intCount)(1))
                        End If
                    Next

                    row(5) = decValProj
                    ' A zero contract total adds nothing to any category and leaves that
                    ' category's flag unchanged.
                    If decValProj = 0 Then Continue For
                    Select Case CInt(row(7))
                        Case 35
                            decCOSTotalProj = decCOSTotalProj + decValProj
                            If Not blnCOSProj Then blnCOSProj = True
                        Case 42
                            decOpExpTotalProj = decOpExpTotalProj + decValProj
                            If Not blnOpExpensesProj Then blnOpExpensesProj = True
                        Case 43
                            decOtherExpTotalProj = decOtherExpTotalProj + decValProj
                            If Not blnOtherExpenseProj Then blnOtherExpenseProj = True
                        Case Else
                            If CInt(row(2)) = 4 Then
                                If chkShowOIAsGP.IsChecked Then
                                    decGrossTotalProj = decGrossTotalProj + decValProj
                                    If Not blnGrossProfitProj Then blnGrossProfitProj = True
                                Else
                                    If CInt(row(7)) = 30 Then
                                        decGrossTotalProj = decGrossTotalProj + decValProj
                                        If Not blnGrossProfitProj Then blnGrossProfitProj = True
                                    Else
                                        decOpIncomeTotalProj = decOpIncomeTotalProj + decValProj
                                        If Not blnOpIncomeProj Then blnOpIncomeProj = True
                                    End If
                                End If
                            ElseIf CInt(row(2)) = 5 Then
                                decOtherIncomeTotalProj = decOtherIncomeTotalProj + decValProj
                                If Not blnOtherIncomeProj Then blnOtherIncomeProj = True
                            End If
                    End Select
                Next
            End If

            ' A section with no actual activity still counts as active when its contract total is
            ' non-zero.
            If Not blnCOS Then If decCOSTotalProj <> 0 Then blnCOS = blnCOSProj
            If Not blnOpExpenses Then If decOpExpTotalProj <> 0 Then blnOpExpenses = blnOpExpensesProj
            If Not blnOtherExpense Then If decOtherExpTotalProj <> 0 Then blnOtherExpense = blnOtherExpenseProj
            If Not blnGrossProfit Then If decGrossTotalProj <> 0 Then blnGrossProfit = blnGrossProfitProj
            If Not blnOpIncome Then If decOpIncomeTotalProj <> 0 Then blnOpIncome = blnOpIncomeProj
            If Not blnOtherIncome Then If decOtherIncomeTotalProj <> 0 Then blnOtherIncome = blnOtherIncomeProj

            ' The loop walks backwards so that RemoveAt never shifts rows not yet visited. A row
            ' with zero Balance and zero Budget is kept only if it is the first such row met in a
            ' still-inactive category, which then becomes active; every other zero row is removed.
            ' Example: an inactive COS section with zero rows X then Y keeps Y and drops X.
            For intCtr As Integer = myDataSet.tblBudget.Rows.Count - 1 To 0 Step -1
                Dim blnIsDelete As Boolean = False
                Dim budgetData As DataRow
                budgetData = myDataSet.tblBudget.Rows(intCtr)
                If CDec(budgetData(4)) = 0 And CDec(budgetData(5)) = 0 Then
                    Select Case CInt(budgetData(7))
                        Case 35
                            If Not blnCOS Then
                                blnCOS = True
                                blnIsDelete = False
                            Else
                                blnIsDelete = True
                            End If
                        Case 42
                            If Not blnOpExpenses Then
                                blnOpExpenses = True
                                blnIsDelete = False
                            Else
                                blnIsDelete = True
                            End If
                        Case 43
                            If Not blnOtherExpense Then
                                blnOtherExpense = True
                                blnIsDelete = False
                            Else
                                blnIsDelete = True
                            End If
                        Case Else
                            If CInt(budgetData(2)) = 4 Then
                                If chkShowOIAsGP.IsChecked Then
                                    If Not blnGrossProfit Then
                                        blnGrossProfit = True
                                        blnIsDelete = False
                                    Else
                                        blnIsDelete = True
                                    End If
                                Else
                                    If CInt(budgetData(7)) = 30 Then
                                        If Not blnGrossProfit Then
                                            blnGrossProfit = True
                                            blnIsDelete = False
                                        Else
                                            blnIsDelete = True
                                        End If
                                    Else
                                        If Not blnOpIncome Then
                                            blnOpIncome = True
                                            blnIsDelete = False
                                        Else
                                            blnIsDelete = True
                                        End If
                                    End If
                                End If

                            ElseIf CInt(budgetData(2)) = 5 Then
                                If Not blnOtherIncome Then
                                    blnOtherIncome = True
                                    blnIsDelete = False
                                Else
                                    blnIsDelete = True
                                End If
                            Else
                                ' Zero rows whose type is neither 4 nor 5 are always removed.
                                blnIsDelete = True
                            End If
                    End Select
                    If blnIsDelete Then myDataSet.tblBudget.Rows.RemoveAt(intCtr)
                End If

            Next
        Catch ex As Exception
            Dim myChildError As New DXChildErrorDialog
            myChildError.Show(ex, False)
            myChildError.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' On a redo this only passes IsRedo to the segment filter and returns, so earlier state is
    ''' kept and no second ExecuteMethod handler is added.
    ''' </summary>
    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try

            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
            End If
            ' This must run before any LoadQuery call, because LoadQuery indexes lstAccountClass.
            Call FetchAccountClassDB()
            Dim dtCurrentMaxJourDate, dtBudgetStartingDate As DataTable
            Try
                ' The last row's date is kept; when there are no rows or the call fails, the date
                ' falls back to the start of the current year.
                dtCurrentMaxJourDate = dal.ucRptBusinessLogic_Loaded_1
                If dtCurrentMaxJourDate.Rows.Count > 0 Then
                    For intCtr As Integer = 0 To dtCurrentMaxJourDate.Rows.Count - 1
                        dteMaxJourDate = dtCurrentMaxJourDate.Rows(intCtr)(0)
                    Next
                Else
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End If
            Catch ex2 As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' Non-null dates overwrite the previous-year date in row order; when there are no
                ' rows or the call fails, the previous-year option is disabled.
                dtBudgetStartingDate = dal.ucRptBusinessLogic_Loaded_2
                If dtBudgetStartingDate.Rows.Count > 0 Then
                    For intCtr As Integer = 0 To dtBudgetStartingDate.Rows.Count - 1
                        If Not IsDBNull(dtBudgetStartingDate.Rows(intCtr)(0)) Then dteMaxJourDateLY = dtBudgetStartingDate.Rows(intCtr)(0)
                    Next
                Else
                    optPreviousYear.IsEnabled = False
                End If
            Catch ex3 As Exception
                optPreviousYear.IsEnabled = False
            End Try
        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
        ' A journal date from before the current year moves up to the year's start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If
        ' Unlike the current-year date, an out-of-range previous-year date is replaced with last
        ' year's end rather than its start.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded

        ' Defaults to the current year whenever neither option is set.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked Then
            optCurrentYear.IsChecked = True
        End If
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        ' Each filter change calls FilterSelectionChangeEvent, which rebuilds the report data.
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' Rebuilds the data and hands the new dataset to the filter control; LoadQuery has replaced
    ''' myDataSet, so the control would otherwise keep the old instance.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Runs the whole report: rebuilds the data, applies segment filters, optionally summarises by
    ''' main account, builds the export and viewer reports, and hides the window.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click

        Try

            ' An inverted range stops here before any query runs, and blnOkPressed stays unchanged
            ' because Exit Sub skips the assignment after the Try block.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            LoadQuery()
            ' This must follow LoadQuery, which replaces myDataSet and therefore leaves
            ' tblSubAcctDetails empty.
            LoadQuerySegmentsData()
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            FetchNamingConvention()

            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' The exception lands in this method's own Catch, so the message appears in
                ' DXChildErrorDialog and the window is not hidden.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                'added for subgrouping - segment filter option (summarized by main account only)
                Dim dt As DataTable = myDataSet.Tables(0)
                ' Without summarising, both reports use myDataSet itself.
                Dim dsTemp As dsBudgetIncome = myDataSet

                'added for subgrouping - segment filter option (summarized by main account only)
                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                    dsTemp = New dsBudgetIncome
                    ' Groups rows by GLNumber in order of first appearance. Descriptive fields
                    ' come from each group's first row, Balance and Budget are summed, and the
                    ' GLNumber2 values are joined with commas. Two rows for account A with
                    ' GLNumber2 values P and Q and balances 10 and 5 become one row with Balance
                    ' 15 and GLNumber2 P,Q.
                    Dim myList = (From row In dt
                    Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                      Select GLNumber, Description = GLNumberGroup(0).Field(Of String)("Description"), _
                                       Type = GLNumberGroup(0).Field(Of Integer)("Type"), _
                                       GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"), _
                                       AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"), _
                                       intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"), _
                                       GroupSeq = GLNumberGroup(0).Field(Of Integer)("GroupSeq"), _
                                       Balance = GLNumberGroup.Sum(Function(r As DataRow) r.Field(Of Decimal)("Balance")), _
                                       Budget = GLNumberGroup.Sum(Function(r As DataRow) r.Field(Of Decimal)("Budget")), _
                                       GLNumber2 = String.Join(",", (From y As DataRow In GLNumberGroup Select (y.Field(Of String)("GLNumber2"))).ToArray()), _
                                       Dept = GLNumberGroup(0).Field(Of String)("Dept"), _
                                       [Module] = GLNumberGroup(0).Field(Of String)("Module")
                        ).ToList

                    For i As Integer = 0 To myList.Count - 1
                        ' Each summary goes into a new tblBudget row using LoadQuery's column
                        ' order, with Dept and Module added at positions 10 and 11.
                        Dim workRow As DataRow = dsTemp.tblBudget.Rows.Add
                        workRow(0) = CStr(myList(i).GLNumber)
                        workRow(1) = CStr(myList(i).Description)
                        workRow(2) = CInt(myList(i).Type)
                        workRow(3) = CInt(myList(i).GroupCode)
                        workRow(4) = CDec(myList(i).Balance)
                        workRow(5) = CDec(myList(i).Budget)
                        workRow(6) = CStr(myList(i).AccountClass)
                        workRow(7) = CInt(myList(i).intAccClass)
                        workRow(8) = CInt(myList(i).GroupSeq)
                        workRow(9) = CStr(myList(i).GLNumber2)
                        workRow(10) = CStr(myList(i).Dept)
                        workRow(11) = CStr(myList(i).[Module])
                    Next
                End If
                'end of subgrouping - segment filter option (summarized by main account only)

                LoadReportToExport(dsTemp)
                ' The viewer copy gets the same data and parameters as the export copy but keeps
                ' its wrapping and header sections.
                aReport = New arContractIncome
                aReport.DsBudgetIncome1.Merge(dsTemp)
                aReport.CoName.Value = PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                ' The budget start prints as its month and year. The budget finish is moved to the
                ' last day of its month before formatting, so a finish in March still prints as
                ' March with its year.
                aReport.BudgetStart.Value = Format(New DateTime(dtpStartBudget.DateTime.Year, dtpStartBudget.DateTime.Month, 1), "MMMM yyyy")
                aReport.BudgetFinish.Value = Format((New DateTime(dtpFinishBudget.DateTime.Year, dtpFinishBudget.DateTime.Month, 1)).AddMonths(1).AddDays(-1), "MMMM yyyy")
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ProfitAfterTax.Value = strProfitAfterTax
                aReport.ProfitBeforeTax.Value = strProfitBeforeTax
                aReport.GrossProfit.Value = strGrossProfit
                aReport.OperatingProfit.Value = strOperatingProfit
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                ' On a redo no new viewer is opened, and only the two report objects are rebuilt.
                If Not IsRedo Then
                    Dim objSubForm As New RptReportViewer(Nothing)
                    objSubForm.objUserControl = Me
                    objSubForm.objParentForm = parentForm
                    objSubForm.strReportFilterName = Common.strContractIncome
                    objSubForm.btnRedo.Visibility = Windows.Visibility.Visible
                    objSubForm.Title = "Income Statement vs Contracts"
                    objSubForm.vvReport.LoadDocument(aReport)
                    Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objSubForm)
                    objSubForm.Show()
                    AddHandler objSubForm.Closed, AddressOf RptReportViewerClosed
                End If

                ' The window is hidden only after a report has been built; after an error it stays
                ' visible.
                Me.Hide()
            End If

        Catch ex As Exception
            Dim myChildError As New DXChildErrorDialog
            myChildError.Show(ex, False)
            myChildError.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
        ' Reached whenever the Try block finishes, including after an error or the no-data message
        ' has been shown.
        blnOkPressed = True

    End Sub

    ''' <summary>
    ''' Closing the viewer requires no action here.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Cancel clears blnOkPressed and hides the window, leaving the data and reports as they were.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        blnOkPressed = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' For the current year, limits all four pickers to the current fiscal year. It sets the report
    ''' range from the year's start to the latest journal date, and the budget range from the year's
    ''' start to the first of that journal date's month.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            ' Each bound is first opened to the system-wide range and then narrowed, so every new
            ' bound is applied while the opposite bound is still wide and cannot clash with the
            ' previous year's range.
            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpStartBudget.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpFinishBudget.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpStartBudget.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.EditValue = New Date(dteMaxJourDate.Year, dteMaxJourDate.Month, 1)

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using last year's start and end and dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optPreviousYear.IsChecked Then
            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpStartBudget.MinValue = mSysVariables.dteLYStarted
            dtpStartBudget.MaxValue = mSysVariables.dteLYEnded
            dtpFinishBudget.MinValue = mSysVariables.dteLYStarted
            dtpFinishBudget.MaxValue = mSysVariables.dteLYEnded
            dtpStartBudget.EditValue = mSysVariables.dteLYStarted
            dtpFinishBudget.EditValue = New Date(dteMaxJourDateLY.Year, dteMaxJourDateLY.Month, 1)

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            dtpStart.MinValue = mSysVariables.dteLYStarted
            dtpStart.MaxValue = mSysVariables.dteLYEnded
            dtpFinish.MinValue = mSysVariables.dteLYStarted
            dtpFinish.MaxValue = mSysVariables.dteLYEnded
            dtpStart.EditValue = mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Copies the report start into the budget start, which dtpStartBudget_EditValueChanged then
    ''' moves to day 1 of its month.
    ''' </summary>
    Private Sub dtpStart_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        dtpStartBudget.EditValue = dtpStart.EditValue
    End Sub

    ''' <summary>
    ''' Copies the report finish into the budget finish, where it is likewise snapped to the first
    ''' of its month.
    ''' </summary>
    Private Sub dtpFinish_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        dtpFinishBudget.EditValue = dtpFinish.EditValue
    End Sub

    ''' <summary>
    ''' Snaps the date to the first of its month: on the 17th, 16 days are subtracted. If the
    ''' assignment raises this event again, Day is already 1, so nothing repeats.
    ''' </summary>
    Private Sub dtpStartBudget_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If dtpStartBudget.EditValue.Day > 1 Then
            dtpStartBudget.EditValue = DateAdd(DateInterval.Day, -dtpStartBudget.EditValue.Day + 1, dtpStartBudget.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same day-1 snapping to the budget finish.
    ''' </summary>
    Private Sub dtpFinishBudget_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If dtpFinishBudget.EditValue.Day > 1 Then
            dtpFinishBudget.EditValue = DateAdd(DateInterval.Day, -dtpFinishBudget.EditValue.Day + 1, dtpFinishBudget.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs the export copy from dataSet. Merge copies the rows into the report's own
    ''' dataset, so later changes to dataSet do not reach it.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Page counting restarts with each run, so RemovePageHeader treats this run's first page
        ' as page 1.
        reportPageCount = 0
        aReportExport = New arContractIncome
        aReportExport.DsBudgetIncome1.Merge(dataSet)
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.BudgetStart.Value = Format(New DateTime(dtpStartBudget.DateTime.Year, dtpStartBudget.DateTime.Month, 1), "MMMM yyyy")
        aReportExport.BudgetFinish.Value = Format((New DateTime(dtpFinishBudget.DateTime.Year, dtpFinishBudget.DateTime.Month, 1)).AddMonths(1).AddDays(-1), "MMMM yyyy")
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.ProfitAfterTax.Value = strProfitAfterTax
        aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
        aReportExport.GrossProfit.Value = strGrossProfit
        aReportExport.OperatingProfit.Value = strOperatingProfit
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        ' Turns off wrapping on every TextBox and Label in every section, matching controls by
        ' their type name.
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For intIndex1 As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(intIndex1).[GetType]().Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(intIndex1), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(intIndex1).[GetType]().Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(intIndex1), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached before Run so it sees every page; each call attaches it to a new
        ' report instance, so handlers never pile up on one report.
        AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' On every page it hides Section5 and the ReportInfo2 control inside Section2. From the second
    ''' page on it hides all of Section2: page 1 leaves the count at 1 and the section visible,
    ''' while page 2 makes it 2 and hides it.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arContractIncome).Sections("Section2").Visible = False
        End If
        TryCast(sender, arContractIncome).Sections("Section5").Visible = False
        TryCast(sender, arContractIncome).Sections("Section2").Controls("ReportInfo2").Visible = False

    End Sub


End Class
End Namespace
