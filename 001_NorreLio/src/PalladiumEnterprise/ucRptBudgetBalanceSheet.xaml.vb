Imports System.Windows
Imports Palladium.Entities
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptBudgetBalanceSheet
    Inherits Window

    ''' <summary>
    ''' Latest date for the current-year pickers. Loaded sets it from the last row of
    ''' ucRptBusinessLogic_Loaded_1, or to the current year's start when there are no rows or the
    ''' query fails, and never lets it fall before that start.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Latest date for the previous-year pickers, starting at the previous year's end. Loaded may
    ''' replace it with the last queried date, and resets it to that end when the result falls
    ''' before the previous year's start.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    ''' <summary>
    ''' Built fresh by each LoadQuery call that reaches its Try block; OK_Button_Click merges the
    ''' final data and the parameters into it and hands it to the viewer.
    ''' </summary>
    Public aReport As arBudgetBalSheet
    ''' <summary>
    ''' Replaced with a new instance, not cleared, whenever LoadQuery runs, returns early for too
    ''' many periods or fails. Any holder of the old reference, such as ucSegmentFilterCtrl, must
    ''' therefore be given the new one.
    ''' </summary>
    Dim myDataSet As New dsBudgetBalSheet
    ''' <summary>
    ''' When True, Loaded only passes the flag to the filter control and returns, and
    ''' OK_Button_Click rebuilds the report without opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    ''' <summary>
    ''' Created on first use by whichever routine needs it. FetchAccountClassDB does not create it,
    ''' so Loaded builds it before calling that routine.
    ''' </summary>
    Private objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Account-class labels in query order. LoadQuery uses a row's class number as an index into
    ''' this list, so the list position must equal the class number; an out-of-range number throws,
    ''' and the whole load ends in the error dialog.
    ''' </summary>
    Dim lstAccountClass As List(Of String)

    ''' <summary>
    ''' Rebuilds the list from the strCustomLabel column of each row of objDal.LoadListData. An
    ''' empty result leaves an empty list; an error is shown in the error dialog and leaves the list
    ''' filled only up to the failing row.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)()

            Dim dtAccountClass As DataTable = objDal.LoadListData()
            If dtAccountClass.Rows.Count > 0 Then
                For Each dr As DataRow In dtAccountClass.Rows
                    lstAccountClass.Add(CStr(dr("strCustomLabel")))
                Next
            End If

        Catch ex As Exception
            Dim errDialog As New DXChildErrorDialog
            errDialog.Show(ex, False)
            errDialog.ShowDialog()
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state converts to True and the
                ' shared connection is closed; errors while closing are swallowed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

    End Function

    ''' <summary>
    ''' Appends the first three columns of each segment row to tblSubAcctDetails without clearing
    ''' the table. OK_Button_Click calls this right after LoadQuery has replaced myDataSet, so the
    ''' rows land in the fresh dataset; calling it before LoadQuery would lose them when the dataset
    ''' is replaced.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            Dim dtSegmentData As DataTable = objDal.ucRptLoadQuerySegmentData()

            For i As Integer = 0 To dtSegmentData.Rows.Count - 1 Step 1
                Dim myRow As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                myRow.Item(0) = CStr(dtSegmentData.Rows(i).Item(0))
                myRow.Item(1) = CStr(dtSegmentData.Rows(i).Item(1))
                myRow.Item(2) = CStr(dtSegmentData.Rows(i).Item(2))
            Next
        Catch ex As Exception
            Dim errDialog As New DXChildErrorDialog
            errDialog.Show(ex, False)
            errDialog.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds myDataSet for the chosen year in steps: group rows, a net-income amount,
    ''' per-account balances, removal of zero rows, subtotal flags for grouped rows, and budget
    ''' amounts summed over the selected periods. Any error replaces myDataSet with an empty one and
    ''' shows the error dialog.
    ''' </summary>
    Private Sub LoadQuery()
        If objDal Is Nothing Then
            objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        End If


        Dim dtGrpsQuery As DataTable
        Dim dtAccountBalances As DataTable
        Dim dtAccountBalancesLY As DataTable
        Dim dtAccountBalancesHY As DataTable

        Dim ivBudgetStart As Integer
        Dim ivBudgetFinish As Integer

        ' The budget periods come from the budget pickers. The current year uses FiscalPeriod;
        ' both the previous year and the history year use FiscalPeriodLY.
        If (optCurrentYear.IsChecked = True) Then
            ivBudgetStart = Settings.mSysFunctions.FiscalPeriod(dtpStartBudget.DateTime)
            ivBudgetFinish = Settings.mSysFunctions.FiscalPeriod(dtpFinishBudget.DateTime)
        Else
            ivBudgetStart = Settings.mSysFunctions.FiscalPeriodLY(dtpStartBudget.DateTime)
            ivBudgetFinish = Settings.mSysFunctions.FiscalPeriodLY(dtpFinishBudget.DateTime)
        End If

        ' The budget amounts cover 12 periods, so later finish periods are rejected. This return
        ' runs before the Try, so the connection stays untouched, and myDataSet is emptied so the
        ' caller sees no rows.
        If ivBudgetFinish > 12 Then
            System.Windows.Forms.MessageBox.Show("Budget Reports only allow 12 periods.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            myDataSet = New dsBudgetBalSheet
            Return
        End If

        Dim curNetIncome As Decimal
        Dim strGLNetIncome As String
        Dim DRLegendCY As clAccountLegend
        Dim CRLegendCY As clAccountLegend
        Dim Dr_CY As Decimal
        Dim Cr_CY As Decimal
        Dim BDr_CY As Decimal
        Dim BCr_CY As Decimal

        Dim Dr_LY As Decimal
        Dim Cr_LY As Decimal
        Dim BDr_LY As Decimal
        Dim BCr_LY As Decimal

        Dim Dr_HY As Decimal
        Dim Cr_HY As Decimal
        Dim BDr_HY As Decimal
        Dim BCr_HY As Decimal

        ' The shared connection is opened here and closed again in the Finally block, which also
        ' runs on the early return when there are no group rows.
        Try
            If (mSystemVariables.cn.State <> ConnectionState.Open) Then
                mSystemVariables.cn.Open()
            End If

            aReport = New arBudgetBalSheet()
            myDataSet = New dsBudgetBalSheet

            dtGrpsQuery = objDal.ucRptBalSheetLoadQuery_1_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID)

            ' Each group row is copied by position: GLNumber, Description, Type, GroupCode,
            ' Balance, the class label looked up in lstAccountClass, the class number itself, zero
            ' for SubAccTotal and SubAccBalance, and GLNumber again into GLNumber2.
            For i As Integer = 0 To dtGrpsQuery.Rows.Count - 1 Step 1
                Dim myRow As DataRow = myDataSet.tblBudgetBalSheet.Rows.Add()
                myRow.Item(0) = CStr(dtGrpsQuery.Rows(i).Item(0))
                myRow.Item(1) = CStr(dtGrpsQuery.Rows(i).Item(1))
                myRow.Item(2) = CInt(dtGrpsQuery.Rows(i).Item(2))
                myRow.Item(3) = CInt(dtGrpsQuery.Rows(i).Item(3))
                myRow.Item(4) = CDec(dtGrpsQuery.Rows(i).Item(4))
                myRow.Item(5) = lstAccountClass(CInt(dtGrpsQuery.Rows(i).Item(5)))
                myRow.Item(6) = CInt(dtGrpsQuery.Rows(i).Item(5))
                myRow.Item(7) = 0
                myRow.Item(8) = 0D
                myRow.Item(11) = CStr(dtGrpsQuery.Rows(i).Item(0))
            Next

            ' With no group rows there is no report; the new, empty dataset stays in place and
            ' OK_Button_Click later reports the blank result.
            If myDataSet.Tables(0).Rows.Count = 0 Then Return


            ' Entries 3 and 4 of the legend supply the two GL number ranges that each balance
            ' query below receives as its debit and credit ranges.
            Dim acsNetIncome As New clAcctLegend(False, Nothing)
            DRLegendCY = acsNetIncome(3)
            Dim accsNetIncome As New clAcctLegend(False, Nothing)
            CRLegendCY = accsNetIncome(4)

            ' Each branch loops over all result rows, but each non-null column overwrites its
            ' variable, so the net income uses the last non-null value of every column, and
            ' strGLNetIncome names the GL that receives it. With Dr_CY 5000, BDr_CY 1000, Cr_CY
            ' 3000 and BCr_CY 500 the result is (5000 + 1000) - (3000 + 500) = 2500; no rows leave
            ' every amount at zero.
            If optCurrentYear.IsChecked Then
                dtAccountBalances = objDal.ucRptBudgetBalanceSheet_2_1(dtpStart.DateTime, dtpFinish.DateTime, DRLegendCY.GLNumberFrom, DRLegendCY.GLNumberTo, CRLegendCY.GLNumberFrom, CRLegendCY.GLNumberTo)
                For i As Integer = 0 To dtAccountBalances.Rows.Count - 1 Step 1
                    If Not IsDBNull(dtAccountBalances.Rows(i).Item(1)) Then
                        Dr_CY = CType(dtAccountBalances.Rows(i).Item(1), Decimal)
                    End If
                    If Not IsDBNull(dtAccountBalances.Rows(i).Item(2)) Then
                        Cr_CY = CType(dtAccountBalances.Rows(i).Item(2), Decimal)
                    End If
                    If Not IsDBNull(dtAccountBalances.Rows(i).Item(3)) Then
                        BDr_CY = dtAccountBalances.Rows(i).Item(3)
                    End If
                    If Not IsDBNull(dtAccountBalances.Rows(i).Item(4)) Then
                        BCr_CY = dtAccountBalances.Rows(i).Item(4)
                    End If
                    If Not IsDBNull(dtAccountBalances.Rows(i).Item(0)) Then
                        strGLNetIncome = CStr(dtAccountBalances.Rows(i).Item(0))
                    End If
                Next
                curNetIncome = (Dr_CY + BDr_CY) - (Cr_CY + BCr_CY)
            Else
                If optPreviousYear.IsChecked Then
                    dtAccountBalancesLY = objDal.ucRptBudgetBalanceSheet_2_2(dtpStart.DateTime, dtpFinish.DateTime, DRLegendCY.GLNumberFrom, DRLegendCY.GLNumberTo, CRLegendCY.GLNumberFrom, CRLegendCY.GLNumberTo)
                    For i As Integer = 0 To dtAccountBalancesLY.Rows.Count - 1 Step 1
                        If Not IsDBNull(dtAccountBalancesLY.Rows(i).Item(1)) Then
                            Dr_LY = CType(dtAccountBalancesLY.Rows(i).Item(1), Decimal)
                        End If
                        If Not IsDBNull(dtAccountBalancesLY.Rows(i).Item(2)) Then
                            Cr_LY = CType(dtAccountBalancesLY.Rows(i).Item(2), Decimal)
                        End If
                        If Not IsDBNull(dtAccountBalancesLY.Rows(i).Item(3)) Then
                            BDr_LY = dtAccountBalancesLY.Rows(i).Item(3)
                        End If
                        If Not IsDBNull(dtAccountBalancesLY.Rows(i).Item(4)) Then
                            BCr_LY = dtAccountBalancesLY.Rows(i).Item(4)
                        End If
                        If Not IsDBNull(dtAccountBalancesLY.Rows(i).Item(0)) Then
                            strGLNetIncome = CStr(dtAccountBalancesLY.Rows(i).Item(0))
                        End If
                    Next
                    curNetIncome = (Dr_LY + BDr_LY) - (Cr_LY + BCr_LY)
                Else
                    ' The history query also takes uidYearID, which the history-year combo sets.
                    dtAccountBalancesHY = objDal.ucRptBudgetBalanceSheet_2_3(dtpStart.DateTime, dtpFinish.DateTime, DRLegendCY.GLNumberFrom, DRLegendCY.GLNumberTo, CRLegendCY.GLNumberFrom, CRLegendCY.GLNumberTo, uidYearID)
                    For i As Integer = 0 To dtAccountBalancesHY.Rows.Count - 1 Step 1
                        If Not IsDBNull(dtAccountBalancesHY.Rows(i).Item(1)) Then
                            Dr_HY = CType(dtAccountBalancesHY.Rows(i).Item(1), Decimal)
                        End If
                        If Not IsDBNull(dtAccountBalancesHY.Rows(i).Item(2)) Then
                            Cr_HY = CType(dtAccountBalancesHY.Rows(i).Item(2), Decimal)
                        End If
                        If Not IsDBNull(dtAccountBalancesHY.Rows(i).Item(3)) Then
                            BDr_HY = dtAccountBalancesHY.Rows(i).Item(3)
                        End If
                        If Not IsDBNull(dtAccountBalancesHY.Rows(i).Item(4)) Then
                            BCr_HY = dtAccountBalancesHY.Rows(i).Item(4)
                        End If
                        If Not IsDBNull(dtAccountBalancesHY.Rows(i).Item(0)) Then
                            strGLNetIncome = CStr(dtAccountBalancesHY.Rows(i).Item(0))
                        End If
                    Next
                    curNetIncome = (Dr_HY + BDr_HY) - (Cr_HY + BCr_HY)
                End If

            End If

            Dim cmdBalances As New SqlClient.SqlCommand
            cmdBalances.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmdBalances.Connection = mSystemVariables.cn


            ' Column 0 is a GL number and column 1 an amount, which is added to each report row
            ' with that GLNumber; for the history year uidYearID again selects the year.
            Dim dtGLAccountsCYBusinessLogic As DataTable
            If optCurrentYear.IsChecked Then
                dtGLAccountsCYBusinessLogic = objDal.ucRptFilterOptYearBusinessLogic_1(dtpStart.DateTime, dtpFinish.DateTime)
            Else
                If optPreviousYear.IsChecked Then
                    dtGLAccountsCYBusinessLogic = objDal.ucRptFilterOptYearBusinessLogic_2(dtpStart.DateTime, dtpFinish.DateTime)
                Else
                    dtGLAccountsCYBusinessLogic = objDal.ucRptFilterOptYearBusinessLogic_3(dtpStart.DateTime, dtpFinish.DateTime, uidYearID)
                End If
            End If

            For i As Integer = 0 To dtGLAccountsCYBusinessLogic.Rows.Count - 1 Step 1
                Dim currGLNumber As String = dtGLAccountsCYBusinessLogic.Rows(i).Item(0)
                Dim curBudgetBalance As Decimal = dtGLAccountsCYBusinessLogic.Rows(i).Item(1)
                ' A row that matches the account gains its amount. Any other row that carries
                ' strGLNetIncome is overwritten with curNetIncome on each pass, so its final value
                ' is curNetIncome, plus the amount only when the last account listed is that GL
                ' itself. With no account rows the net-income row keeps its queried balance, and
                ' duplicate GLNumber rows each receive the amount.
                For Each row As DataRow In myDataSet.tblBudgetBalSheet.Rows
                    If CStr(row.Item(0)) = currGLNumber Then
                        row.Item(4) = CDec(row.Item(4)) + curBudgetBalance
                    ElseIf CStr(row.Item(0)) = strGLNetIncome Then
                        row.Item(4) = curNetIncome
                    End If
                Next
            Next

            ' Walks backwards so that RemoveAt does not shift rows still to be checked; every row
            ' whose Balance ended at zero is dropped.
            For i As Integer = myDataSet.tblBudgetBalSheet.Rows.Count - 1 To 0 Step -1
                If CDec(myDataSet.tblBudgetBalSheet.Rows(i).Item(4)) = 0 Then
                    myDataSet.tblBudgetBalSheet.Rows.RemoveAt(i)
                End If
            Next

            ' Marks the last row of each run of GroupCode 2 rows with SubAccTotal 1 and puts the
            ' run's summed balance in SubAccBalance. A run ends when the next row has another
            ' GroupCode or another class number. For same-class rows with codes 2, 2, 1 and
            ' balances 100, 50, 30, the second row gets SubAccTotal 1 and SubAccBalance 150;
            ' because of the ElseIf, the code-1 row that closes the run does not also copy its
            ' balance.
            Dim bProcessGrp As Boolean = False
            Dim ivLastClass As Integer = -1
            Dim deTotal As Decimal = 0.0

            For i = 0 To myDataSet.tblBudgetBalSheet.Rows.Count - 1 Step 1
                Dim currRow As DataRow = myDataSet.tblBudgetBalSheet.Rows(i)

                If (i = 0) Then ivLastClass = CInt(currRow.Item(6))

                If bProcessGrp = True And (CInt(currRow.Item(3)) <> 2 Or ivLastClass <> CInt(currRow.Item(6))) Then
                    Dim lastRow As DataRow = myDataSet.tblBudgetBalSheet.Rows(i - 1)
                    lastRow.Item(7) = 1
                    lastRow.Item(8) = deTotal
                    bProcessGrp = False
                    deTotal = 0.0
                ElseIf CInt(currRow.Item(3)) = 1 Then
                    myDataSet.tblBudgetBalSheet.Rows(IIf(i = 0, 0, i - 1)).Item(8) = CDec(currRow.Item(4))
                End If

                ' This runs after the closing check, so a code-2 row in a new class first closes
                ' the old run and then starts a new one.
                If CInt(currRow.Item(3)) = 2 Then
                    bProcessGrp = True
                    deTotal = deTotal + CDec(currRow.Item(4))
                End If

                ivLastClass = CInt(currRow.Item(6))
            Next

            ' A run still open after the last row is closed on that row, unless that row already
            ' carries the flag.
            If (bProcessGrp = True) Then
                Dim lastRow As DataRow = myDataSet.tblBudgetBalSheet.Rows(myDataSet.tblBudgetBalSheet.Rows.Count - 1)
                If CInt(lastRow.Item(7)) = 0 Then
                    lastRow.Item(7) = 1
                    lastRow.Item(8) = deTotal
                End If
            End If

            ' Builds one quoted, comma-separated list that starts with 0. GLNumbers 1000, 2000 and
            ' 3000 give '0,1000,2000,3000', a single row 1000 gives '0,1000', and with no rows the
            ' list stays empty.
            Dim strList = ""
            For Each col As DataRow In myDataSet.tblBudgetBalSheet.Rows
                If myDataSet.tblBudgetBalSheet.Rows.IndexOf(col) = 0 Then
                    strList = strList & "'0," & CStr(col.Item(0)) & If(myDataSet.tblBudgetBalSheet.Rows.Count = 1, "'", ",")
                ElseIf myDataSet.tblBudgetBalSheet.Rows.IndexOf(col) = myDataSet.tblBudgetBalSheet.Rows.Count - 1 Then
                    strList = strList & CStr(col.Item(0)) & "'"
                Else
                    strList = strList & CStr(col.Item(0)) & ","
                End If
            Next


            ' Budget rows for the listed GLs in the chosen budget. Column 0 holds the GL number,
            ' and the amount for period p sits in column p + 2.
            Dim dtMultiGLNumbers = objDal.ucRptFilterSubAccountsBusinessLogic_MultiGL(strList, txtBudget.Text).Copy()

            ' Each report row's BudgetAmount is the sum, over every matching budget row, of the
            ' columns from ivBudgetStart + 2 to ivBudgetFinish + 2; periods 3 to 5 read columns 5,
            ' 6 and 7. Rows without a match, or a start period after the finish period, get 0.
            For Each dr As DataRow In myDataSet.tblBudgetBalSheet.Rows
                Dim totalBudget As Decimal = 0
                Dim selectedGroup As String = dr.Item(0)
                For k As Integer = 0 To dtMultiGLNumbers.Rows.Count - 1
                    If dtMultiGLNumbers.Rows(k).Item(0).ToString() = selectedGroup.ToString() Then
                        For j As Integer = ivBudgetStart + 2 To ivBudgetFinish + 2 Step 1
                            totalBudget = totalBudget + CDec(dtMultiGLNumbers.Rows(k).Item(j))
                        Next
                    End If
                Next
                dr.Item(10) = totalBudget
            Next

        Catch ex As Exception
            ' A failure anywhere leaves an empty dataset rather than a half-built one.
            myDataSet = New dsBudgetBalSheet
            Dim errDialog As New DXChildErrorDialog
            errDialog.Show(ex, False)
            errDialog.ShowDialog()
        Finally

            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub


    ''' <summary>
    ''' Default history limits: from one year before the previous year's start up to the day before
    ''' that start. Loaded restores them when its queries fail.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Items for cboHistoryYear, one for each fiscal year returned at load.
    ''' </summary>
    Dim lstComboboxHistory1IncomeComp As New List(Of clsComboboxHistory1IncomeComp)

    ''' <summary>
    ''' Sets up the dialog: loads the class labels, finds the last posted date for each year, and
    ''' enables or disables the previous and history options. It then clamps the dates, selects a
    ''' default year, clears the budget fields and wires the filter control. In redo mode it returns
    ''' at once; the Finally block still closes the connection, but nothing after the Try runs, so
    ''' no defaults are set and no filter handler is added.
    ''' </summary>
    Private Sub ucRptBudgetBalanceSheet_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Return
            End If
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            FetchAccountClassDB()
            Try
                ' Only the last row's date is kept; no rows or an error fall back to the current
                ' year's start.
                Dim dbQuery = objDal.ucRptBusinessLogic_Loaded_1
                If dbQuery.Rows.Count > 0 Then

                    For i As Integer = 0 To dbQuery.Rows.Count - 1 Step 1
                        dteMaxJourDate = CDate(dbQuery.Rows(i).Item(0))
                    Next
                Else
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                End If
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' No rows or an error disable the previous-year option and leave dteMaxJourDateLY
                ' at its field default.
                Dim dbQuery = objDal.ucRptBusinessLogic_Loaded_2
                If dbQuery.Rows.Count > 0 Then
                    For i As Integer = 0 To dbQuery.Rows.Count - 1 Step 1
                        dteMaxJourDateLY = CDate(dbQuery.Rows(i).Item(0))
                    Next
                Else
                    optPreviousYear.IsEnabled = False
                End If
            Catch
                optPreviousYear.IsEnabled = False
            End Try

            Try
                ' The last non-null value in column 2 sets the history end date, and no rows
                ' disable the history option. Only while that option is enabled is the year list
                ' loaded from ucRptBusinessLogicOnLoaded_2.
                Dim dbQuery As DataTable = objDal.ucRptBusinessLogicOnLoaded_1

                Try
                    If dbQuery.Rows.Count > 0 Then
                        For i As Integer = 0 To dbQuery.Rows.Count - 1 Step 1
                            If Not IsDBNull(dbQuery.Rows(i).Item(2)) Then dteMaxJourDateHist = CDate(dbQuery.Rows(i).Item(2))
                        Next
                    Else
                        optHistoryYear.IsEnabled = False
                    End If
                    If optHistoryYear.IsEnabled Then
                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistory1IncomeComp = New List(Of clsComboboxHistory1IncomeComp)
                        Dim dbqueryHisData As DataTable = objDal.ucRptBusinessLogicOnLoaded_2
                        Dim objcombo As clsComboboxHistory1IncomeComp
                        For i As Integer = 0 To dbqueryHisData.Rows.Count - 1 Step 1
                            objcombo = New clsComboboxHistory1IncomeComp
                            objcombo.intFiscalYr = CInt(dbqueryHisData.Rows(i).Item(0))
                            lstComboboxHistory1IncomeComp.Add(objcombo)
                        Next
                        cboHistoryYear.ItemsSource = lstComboboxHistory1IncomeComp
                    End If
                Catch
                    ' A failure while reading dates or filling the list disables the option and
                    ' empties the year list.
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistory1IncomeComp = New List(Of clsComboboxHistory1IncomeComp)
                End Try
            Catch
                ' Reached only when the ucRptBusinessLogicOnLoaded_1 call itself throws; the
                ' history option keeps its current state.
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
                dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
            End Try

        Catch ex As Exception
            ' Errors not caught by the inner blocks restore all four date fields to their
            ' defaults.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
        ' These clamps run on every load that is not a redo, after the Finally block, so they
        ' apply even when the queries failed.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        ' An option that is already checked is kept; otherwise the current year becomes the
        ' default.
        If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then
            optCurrentYear.IsChecked = True
        End If
        txtBudget.Text = String.Empty
        txtDescription.Text = String.Empty

        ' OK stays disabled until a budget name is present; see Budget_OnEditValueChanged.
        OK_Button.IsEnabled = False
        ' The filter control holds the same dataset reference, which FilterSelectionChangeEvent
        ' refreshes after each new query.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"

        ' Each filter change reruns LoadQuery through FilterSelectionChangeEvent.
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent

    End Sub

    ''' <summary>
    ''' LoadQuery replaces myDataSet, so the new instance is handed to the filter control again;
    ''' otherwise the control would keep working on the old tables.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        Return
    End Sub

    ''' <summary>
    ''' Guards OK_Button_Click against re-entry while a report is being built; the Finally block
    ''' resets it on every exit.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True once a report has been built and the window hidden; False after Cancel or when the
    ''' viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Builds the report: runs the query again, appends segment data, passes the table and then the
    ''' dataset to the filter control, and validates the result. It then optionally collapses rows
    ''' to main accounts, fills the export copy and aReport, and opens the viewer unless in redo
    ''' mode.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If IsLoading Then Return
        Try
            IsLoading = True
            LoadQuery()
            LoadQuerySegmentsData()

            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            ' Checked after the queries have already run. The Return goes through the Finally
            ' block, which clears IsLoading.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Return
            End If

            ' An empty table throws, so the error dialog reports the blank report and no viewer
            ' opens.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim Dt = myDataSet.Tables(0)
            Dim reportResult As dsBudgetBalSheet = myDataSet
            ' Main-account mode groups rows by GLNumber and takes the descriptive fields and
            ' GroupSeq from the first row of each group. It sums SubAccTotal, SubAccBalance,
            ' Balance and BudgetAmount and joins the GLNumber2 values with commas, so two rows
            ' with GLNumber2 A and B become one row with A,B.
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                reportResult = New dsBudgetBalSheet
                Dim grp = From r In Dt Group r By GLNumber = r.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                          Select GLNumber,
                                 Description = GLNumberGroup(0).Field(Of String)("Description"),
                                 [Type] = GLNumberGroup(0).Field(Of Integer)("Type"),
                                 GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                 AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                 intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                 SubAccTotal = GLNumberGroup.Sum(Function(r) r.Field(Of Integer)("SubAccTotal")),
                                 SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                 Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                 GroupSeq = GLNumberGroup(0).Field(Of Integer?)("GroupSeq"),
                                 BudgetAmount = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BudgetAmount")),
                                 GLNumber2 = String.Join(",", GLNumberGroup.Select(Function(g) g.Field(Of String)("GLNumber2")).ToArray())
                ' Held as Object, so Count, the indexing and the member reads below are late-bound
                ' and resolved at run time.
                Dim gg As Object = grp.ToList()
                Dim row As DataRow
                For j As Integer = 0 To gg.Count - 1
                    row = reportResult.tblBudgetBalSheet.Rows.Add()
                    row(0) = CStr(gg(j).GLNumber)
                    row(1) = CStr(gg(j).Description)
                    row(2) = CInt(gg(j).Type)
                    row(3) = CInt(gg(j).GroupCode)
                    row(4) = CDec(gg(j).Balance)
                    row(5) = CStr(gg(j).AccountClass)
                    row(6) = CInt(gg(j).intAccClass)
                    row(7) = CDec(gg(j).SubAccTotal)
                    row(8) = CDec(gg(j).SubAccBalance)
                    row(9) = CInt(gg(j).GroupSeq)
                    row(10) = CDec(gg(j).BudgetAmount)
                    row(11) = CStr(gg(j).GLNumber2)
                Next
            End If


            ' Builds and runs the separate export report from the same data before aReport is
            ' filled.
            LoadReportToExport(reportResult)

            aReport.DsBudgetBalSheet1.Merge(reportResult)

            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStart.DateTime
            aReport.FinishDate.Value = dtpFinish.DateTime
            aReport.BudgetStart.Value = dtpStartBudget.DateTime.ToString("MMMM")
            aReport.BudgetFinish.Value = dtpFinishBudget.DateTime.ToString("MMMM")
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter


            ' The viewer gets this window as its user control and its parent, shows a Redo button,
            ' and closing it closes this window through RptReportViewerClosed. In redo mode no
            ' viewer is opened; only aReport is rebuilt.
            If Not IsRedo Then

                Dim RptReportViewerView As RptReportViewer = New RptReportViewer(Nothing)

                RptReportViewerView.objUserControl = Me
                RptReportViewerView.objParentForm = Me
                RptReportViewerView.strReportFilterName = Common.strComparativeBudgetBalanceSheet
                RptReportViewerView.btnRedo.Visibility = System.Windows.Visibility.Visible
                RptReportViewerView.Title = "Comparative Budget Balance Sheet"
                RptReportViewerView.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, RptReportViewerView)
                RptReportViewerView.Show()
                AddHandler RptReportViewerView.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) Then Return
            Result = True
            ' Hidden rather than closed, so the viewer can still reach this window; the window is
            ' closed when the viewer closes.
            Me.Hide()
            IsLoading = False


        Catch ex As Exception
            Dim errDialog As New DXChildErrorDialog
            errDialog.Show(ex, False)
            errDialog.ShowDialog()
        Finally
            Try
                IsLoading = False
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Closes the hidden dialog with Result False once the report viewer is closed.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(Me) Then Return
        Result = False
        Me.Close()
        Return
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Return
        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' First widens every picker to the system range, so that no new minimum is ever set while an
    ''' older, narrower maximum is still in force. Then both picker pairs are limited to the current
    ''' year, up to dteMaxJourDate. The main pickers are set last; their change handlers copy the
    ''' values into the budget pickers, which then snap to the first of the month.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As System.Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then

            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxValue = dteMaxJourDate
            dtpFinishBudget.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxValue = dteMaxJourDate

            dtpStartBudget.EditValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.EditValue = dteMaxJourDate

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = dteMaxJourDate
            dtpFinish.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = dteMaxJourDate

            dtpStart.EditValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If

    End Sub

    ''' <summary>
    ''' The same sequence as the current-year option, bounded by the previous year's start and
    ''' dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As System.Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then

            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinValue = Settings.mSysVariables.dteLYStarted
            dtpStartBudget.MaxValue = dteMaxJourDateLY
            dtpFinishBudget.MinValue = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.MaxValue = dteMaxJourDateLY

            dtpStartBudget.EditValue = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.EditValue = dteMaxJourDateLY

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = Settings.mSysVariables.dteLYStarted
            dtpStart.MaxValue = dteMaxJourDateLY
            dtpFinish.MinValue = Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxValue = dteMaxJourDateLY

            dtpStart.EditValue = Settings.mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY

        End If

    End Sub

    ''' <summary>
    ''' Leaves the pickers at the wide system range; the year's own limits come from
    ''' cboHistoryYear_SelectedIndexChanged.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As System.Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            ' Passing through -1, which cboHistoryYear_SelectedIndexChanged ignores, forces a
            ' change to index 0 even when the first year was already selected.
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.SelectedIndex = 0
            cboHistoryYear.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' ID of the selected history year, passed to the history queries; Guid.Empty after a failed
    ''' lookup.
    ''' </summary>
    Friend uidYearID As System.Guid
    ''' <summary>
    ''' Ignores index -1. Otherwise it looks up the chosen year by the combo text, sets the year ID,
    ''' limits all four pickers to the year's start and end, and sets the start pickers to that
    ''' start and the finish pickers to that end.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As System.Object, e As RoutedEventArgs)
        If Not cboHistoryYear.SelectedIndex = -1 Then
            Try
                dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
                dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
                dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
                dtpStart.MinValue = mSystemVariables.PL_MinDate
                dtpStart.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish.MinValue = mSystemVariables.PL_MinDate
                dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

                If objDal Is Nothing Then
                    objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                End If

                ' Only the last returned row's ID and dates remain in effect. Errors are shown and
                ' clear uidYearID, leaving the limits at the wide system range.
                Dim dbQuery As DataTable = objDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
                For i As Integer = 0 To dbQuery.Rows.Count - 1 Step 1
                    uidYearID = dbQuery.Rows(i).Item(0)
                    dtpStartBudget.MinValue = CDate(dbQuery.Rows(i).Item(1))
                    dtpStartBudget.MaxValue = CDate(dbQuery.Rows(i).Item(2))
                    dtpStartBudget.EditValue = CDate(dbQuery.Rows(i).Item(1))
                    dtpFinishBudget.MinValue = CDate(dbQuery.Rows(i).Item(1))
                    dtpFinishBudget.MaxValue = CDate(dbQuery.Rows(i).Item(2))
                    dtpFinishBudget.EditValue = CDate(dbQuery.Rows(i).Item(2))
                    dtpStart.MinValue = CDate(dbQuery.Rows(i).Item(1))
                    dtpStart.MaxValue = CDate(dbQuery.Rows(i).Item(2))
                    dtpStart.EditValue = CDate(dbQuery.Rows(i).Item(1))
                    dtpFinish.MinValue = CDate(dbQuery.Rows(i).Item(1))
                    dtpFinish.MaxValue = CDate(dbQuery.Rows(i).Item(2))
                    dtpFinish.EditValue = CDate(dbQuery.Rows(i).Item(2))
                Next
            Catch ex As Exception
                uidYearID = System.Guid.Empty
                Dim errDialog As New DXChildErrorDialog
                errDialog.Show(ex, False)
                errDialog.ShowDialog()
            Finally
                Try
                    If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the main start date into the budget start picker, whose own handler then moves it to
    ''' the 1st of that month.
    ''' </summary>
    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        dtpStartBudget.EditValue = dtpStart.EditValue
    End Sub

    ''' <summary>
    ''' Mirrors the finish date. The budget finish then becomes the first day of its month, which is
    ''' the date FiscalPeriod receives and whose month name the report prints.
    ''' </summary>
    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

        dtpFinishBudget.EditValue = dtpFinish.EditValue
    End Sub
    ''' <summary>
    ''' Snaps the budget start to day 1 by adding 1 - Day days, so the 15th moves back 14 days.
    ''' Setting EditValue raises this handler again, but Day is then 1, so it stops. EditValue.Day
    ''' is late-bound.
    ''' </summary>
    Private Sub dtpStartBudget_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If dtpStartBudget.EditValue.Day > 1 Then
            dtpStartBudget.EditValue = DateAdd(DateInterval.Day, (-dtpStartBudget.EditValue.Day + 1), dtpStartBudget.EditValue)

        End If
    End Sub

    ''' <summary>
    ''' The same snap to day 1, applied to the budget finish date.
    ''' </summary>
    Private Sub dtpFinishBudget_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

        If dtpFinishBudget.EditValue.Day > 1 Then
            dtpFinishBudget.EditValue = DateAdd(DateInterval.Day, (-dtpFinishBudget.EditValue.Day + 1), dtpFinishBudget.EditValue)

        End If
    End Sub


    ''' <summary>
    ''' Holds the last budget table read by FillBudgetData.
    ''' </summary>
    Dim dtBudgets As DataTable

    ''' <summary>
    ''' Returns a "- Select -" placeholder followed by every budget in query order, with column 0 as
    ''' the name and column 1 as the description. On an error the dialog is shown and the function
    ''' ends without a Return, so it gives Nothing.
    ''' </summary>
    Private Function FillBudgetData() As List(Of BudgetEntity)
        If objDal Is Nothing Then
            objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        End If
        Try
            Dim lstBudgets As New List(Of BudgetEntity)
            dtBudgets = objDal.GetBudgetList()
            For i = 0 To dtBudgets.Rows.Count - 1 Step 1
                Dim newBudget As New BudgetEntity
                newBudget.BudgetName = CStr(dtBudgets.Rows(i).Item(0))
                newBudget.BudgetDesc = CStr(dtBudgets.Rows(i).Item(1))
                lstBudgets.Add(newBudget)
            Next
            Dim lstNewBudgets As New List(Of BudgetEntity)()
            Dim objNewBudget As New BudgetEntity()

            objNewBudget.BudgetName = "- Select -"
            objNewBudget.BudgetDesc = "- Select -"
            lstNewBudgets.Add(objNewBudget)
            If (lstBudgets.Count > 0) Then
                lstNewBudgets.AddRange(lstBudgets)
            End If


            Return lstNewBudgets
        Catch ex As Exception
            Dim errDialog As New DXChildErrorDialog
            errDialog.Show(ex, False)
            errDialog.ShowDialog()
        End Try
    End Function

    ''' <summary>
    ''' OK is enabled only while a budget name is present, since LoadQuery passes txtBudget.Text to
    ''' the budget query.
    ''' </summary>
    Private Sub Budget_OnEditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If Not String.IsNullOrEmpty(txtBudget.Text) Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the budget picker with IsGLAccount set. Only a confirmed choice copies its name and
    ''' description; a cancel leaves both fields as they were.
    ''' </summary>
    Private Sub cmdBudget_Click(sender As System.Object, e As RoutedEventArgs) Handles cmdBudget.Click
        Try
            Dim accountViewModel As New Global.Palladium.ViewModels.ControlPanel.BudgetsTargetsViewModel()
            accountViewModel.IsGLAccount = True
            Dim BudgetPicker As New Global.Palladium.Views.BudgetPicker(accountViewModel)
            If BudgetPicker.ShowDialog() <> True Then
                Exit Sub
            Else
                txtBudget.Text = accountViewModel.SelectedBudgetEntity.BudgetName
                txtDescription.Text = accountViewModel.SelectedBudgetEntity.BudgetDesc
            End If
            Return
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub


    ''' <summary>
    ''' A separate report instance that LoadReportToExport builds and runs from the same data as
    ''' aReport.
    ''' </summary>
    Public aReportExport As arBudgetBalSheet
    ''' <summary>
    ''' Page counter for RemovePageHeader; LoadReportToExport resets it before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    ''' <summary>
    ''' Builds a fresh export report and merges in the data and parameters. It turns off wrapping on
    ''' every control whose runtime type name is exactly TextBox or Label, then runs the report with
    ''' RemovePageHeader attached to PageStart.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0

        aReportExport = New arBudgetBalSheet()
        aReportExport.DsBudgetBalSheet1.Merge(dataSet)
        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.BudgetStart.Value = dtpStartBudget.DateTime.ToString("MMMM")
        aReportExport.BudgetFinish.Value = dtpFinishBudget.DateTime.ToString("MMMM")
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblBox As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i As Integer = 0 To aReportExport.Sections.Count - 1 Step 1
            For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1 Step 1
                ' Matches by short type name only; controls of any other type are left unchanged.
                If (aReportExport.Sections(i).Controls(j)).[GetType]().Name = "TextBox" Then
                    txtBox = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                    txtBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If (aReportExport.Sections(i).Controls(j)).[GetType]().Name = "Label" Then
                    lblBox = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                    lblBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next


        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
        Return
    End Sub

    ''' <summary>
    ''' Called at the start of each page. It hides Section5 and the ReportInfo1 control on every
    ''' page, and from page 2 on hides Section2 as a whole, so only the first page keeps Section2.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        Me.reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arBudgetBalSheet).Sections("Section2").Visible = False
        End If
        TryCast(sender, arBudgetBalSheet).Sections("Section5").Visible = False
        TryCast(sender, arBudgetBalSheet).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub


End Class
End Namespace
