' Drives a dialog that builds a departmental income report for the current, previous or a history
' year, converted at a chosen exchange rate. On load it reads the latest journal dates, the
' history years and the currencies, which bound the date pickers and fill the combos. The year
' options and the history combo then set the picker ranges and uidYearID. OK_Button_OnClick runs
' LoadQuery to rebuild myDataSet.tblIncome from three data-layer queries, adds segment details and
' lets the segment filter control filter the data. It then loads the report definition into two
' page documents, one for the viewer and one adjusted for export by LoadReportToExport. Both
' documents read tblIncome through one shared LocateDataSource handler, so myDataSet must hold the
' filtered data before either renders.
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.PageReportModel
Imports System.Windows
Imports System.Windows.Input
Namespace NorreLio.PalladiumEnterprise
Public Class ucRptListIncomeDeptC
    ''' <summary>
    ''' Latest journal date for the current year. It becomes the upper bound and the default finish
    ''' date when the current-year option is checked.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Upper bound for the previous-year pickers. It starts at the system's last-year end and is
    ''' replaced by the loaded value when one exists.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower limit for history dates, one year before last year started. It is only ever reset to
    ''' this same formula here and in the load fallback.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Latest history journal date, defaulting to the day before last year started. The clamp after
    ''' loading holds it at or after that default.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Year key passed to every LoadQuery call. The history combo handler sets it from the selected
    ''' history year.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Rate from the last currency lookup. BtnExchange_OnMouseDown restores the exchange box to it
    ''' after a manual edit.
    ''' </summary>
    Private decRate As Decimal = 1.0
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on aReport_LocateDataSource can attach to
    ''' whichever document is assigned here.
    ''' </summary>
    Public WithEvents aReport As PageDocument
    ''' <summary>
    ''' Working dataset. LoadQuery replaces it with a new instance on each run, so anything holding
    ''' the old reference has to be given the new one.
    ''' </summary>
    Private myDataSet As New dsIncomeDeptC
    ''' <summary>
    ''' When True, OnLoaded only passes the flag to the filter control and skips all loading, and
    ''' OK_Button_OnClick builds the documents without opening a viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim dal As Global.Palladium.DAL.DAL
    Public IsIncomeMulti As Boolean = True
    ''' <summary>
    ''' Reset to zero at the start of each export build.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Second document built from the same definition for export. It shares the data source handler
    ''' with aReport.
    ''' </summary>
    Public WithEvents aReportExport As PageDocument
    ''' <summary>
    ''' Re-entry guard for OK_Button_OnClick. The Finally block there always clears it.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' Set to True after a successful report build, and to False on cancel or when the viewer
    ''' closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Set by LoadQuery when its Catch runs. OK_Button_OnClick tests it to stop before building a
    ''' report.
    ''' </summary>
    Private blnLoadQueryFailed As Boolean = False

    ''' <summary>
    ''' Loads the date bounds, the history years and the currency list, then defaults the year
    ''' option and wires the segment filter control. In the redo case it returns before any of this,
    ''' so the filter handler is not attached on that pass.
    ''' </summary>
    Private Sub UcRptListIncomeDeptC_OnLoaded(sender As Object, e As RoutedEventArgs)
        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            If IsRedo = True Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If
            ' The query is read row by row and each row overwrites the same fields, so the last
            ' row's values win. Column 0 is the current-year date, column 1 the previous-year date
            ' and column 2 the history date.
            Dim MaxRecords As DataTable = dal.ucRptBusinessLogicOnLoaded_1()
            For numRows As Integer = 0 To MaxRecords.Rows.Count - 1
                Try
                    ' A database null is not Nothing, so it reaches CDate, which throws. The Catch
                    ' then applies the same fallback as the Else branch.
                    If Not IsNothing(MaxRecords.Rows(numRows)(0)) Then
                        dteMaxJourDate = CDate(MaxRecords.Rows(numRows)(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch ex As Exception
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try
                Try
                    ' With no previous-year date, the previous-year option is disabled instead of
                    ' given a fallback.
                    If Not IsNothing(MaxRecords.Rows(numRows)(1)) Then
                        dteMaxJourDateLY = CDate(MaxRecords.Rows(numRows)(1))
                    Else
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try
                Try
                    If Not IsNothing(MaxRecords.Rows(numRows)(2)) Then
                        dteMaxJourDateHist = CDate(MaxRecords.Rows(numRows)(2))
                    Else
                        optHistoryYear.IsEnabled = False
                    End If
                    ' History years are listed only while the history option is still enabled. Any
                    ' failure clears the list and disables the option.
                    If optHistoryYear.IsEnabled = True Then
                        cboHistoryYear.Items.Clear()
                        Dim HistoryYears As DataTable = dal.ucRptBusinessLogicOnLoaded_2()
                        For numRows2 As Integer = 0 To HistoryYears.Rows.Count - 1
                            cboHistoryYear.Items.Add(CStr(HistoryYears.Rows(numRows2)(0)))
                        Next
                    End If
                Catch
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.Items.Clear()
                End Try
            Next
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim CurrencyDefault As Integer = 0
            ' Columns 1 and 0 fill the names combo and the codes combo in the same loop, so the
            ' two lists stay aligned by index. CboCurrencyCodes_OnSelectedIndexChanged relies on
            ' that alignment.
            Dim CurrencyRecords As DataTable = dal.ucRptBusinessLogicOnLoaded_4()
            For numRows As Integer = 0 To CurrencyRecords.Rows.Count - 1
                Dim CurrencySelection As Integer = cboCurrency.Items.Add(CStr(CurrencyRecords.Rows(numRows)(1)))
                cboCurrencyCodes.Items.Add(CStr(CurrencyRecords.Rows(numRows)(0)))
                ' The row whose column 2 is True becomes the selection. If several rows are
                ' flagged the last one wins, and if none is flagged index 0 is used.
                If CBool(CurrencyRecords.Rows(numRows)(2)) = True Then
                    CurrencyDefault = CurrencySelection
                End If
            Next
            cboCurrency.SelectedIndex = CurrencyDefault
            cboCurrencyCodes.SelectedIndex = CurrencyDefault
        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                ' The shared connection is closed whether or not the queries succeeded, and errors
                ' from closing are swallowed. The same pattern ends every data method here.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        ' The clamps keep each maximum inside its own year. For example, a previous-year date
        ' earlier than the start of last year is replaced by last year's end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' Defaults to the current year when no option is checked, so the pickers always have a
        ' year to work from.
        If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then optCurrentYear.IsChecked = True
        ' Hands the filter control the initial dataset. FilterSelectionChangeEvent re-sends it
        ' after each reload.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "AccountNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf Me.FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' Appends the segment and sub-account rows to tblSubAcctDetails. In OK_Button_OnClick it runs
    ''' after LoadQuery has created a fresh dataset, so the table starts empty on each run.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            Dim dt As DataTable = dal.ucRptLoadQuerySegmentData()
            For numRows As Integer = 0 To dt.Rows.Count - 1
                Dim dro As DataRow = myDataSet.tblSubAcctDetails.Rows.Add
                dro(0) = CStr(dt.Rows(numRows)(0))
                dro(1) = CStr(dt.Rows(numRows)(1))
                dro(2) = CStr(dt.Rows(numRows)(2))
            Next
        Catch ex As Exception
            Dim formError As New DXChildErrorDialog
            formError.Show(ex, False)
            formError.ShowDialog()
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds tblIncome in three passes. It loads the account rows, adds the date-ranged totals
    ''' to them, drops zero rows, and then adds six zero placeholder rows per department from the
    ''' third query. On failure it sets blnLoadQueryFailed and shows the error.
    ''' </summary>
    Private Sub LoadQuery()
        blnLoadQueryFailed = False
        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            myDataSet = New dsIncomeDeptC

            ' The query takes the three year-option flags and uidYearID. It has no date arguments,
            ' so the amounts it returns are not limited to the picker range.
            Dim CurrentSalesYear As DataTable = dal.ucRptListIncomeDeptCLoadQuery_1(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked), CBool(optHistoryYear.IsChecked), uidYearID)
            For numRows As Integer = 0 To CurrentSalesYear.Rows.Count - 1
                Dim dro As DataRow = myDataSet.tblIncome.Rows.Add
                ' Column layout of each row: 0 holds query column 3 as the row type, 1 a label of
                ' query columns 0 and 2, 2 query column 1, 3 the amount, 4 the group key, 5 the
                ' department number and 6 the category.
                dro(0) = CInt(CurrentSalesYear.Rows(numRows)(3))
                dro(1) = CStr(CurrentSalesYear.Rows(numRows)(0)) & " " & CStr(CurrentSalesYear.Rows(numRows)(2))
                dro(2) = CStr(CurrentSalesYear.Rows(numRows)(1))
                ' The query's column 4 is kept only when the start picker is on its minimum, the
                ' year's first day. Otherwise the row starts at zero, and only the ranged
                ' totals below add to it.
                If dtpStart.DateTime = dtpStart.MinValue Then
                    ' The amount is divided by the exchange rate. For example, 1000 at a rate of 2
                    ' is stored as 500.
                    dro(3) = CDec(CurrentSalesYear.Rows(numRows)(4)) / nudExchange.Value
                Else
                    dro(3) = 0D
                End If
                dro(4) = CStr(CurrentSalesYear.Rows(numRows)(0))
                dro(5) = CInt(CurrentSalesYear.Rows(numRows)(1))
                ' Query column 5 sets the category: 35, 42 and 43 map to 1, 4 and 5. Otherwise
                ' type 4 gives category 0 when the option box is checked or the code is 30, and 2
                ' if not. Type 5 gives 3, and any other type leaves column 6 unassigned here.
                Select Case CInt(CurrentSalesYear.Rows(numRows)(5))
                    Case 35
                        dro(6) = 1
                    Case 42
                        dro(6) = 4
                    Case 43
                        dro(6) = 5
                    Case Else
                        If CInt(CurrentSalesYear.Rows(numRows)(3)) = 4 Then
                            If chkShowOIAsGP.IsChecked Then
                                dro(6) = 0
                            ElseIf CInt(CurrentSalesYear.Rows(numRows)(5)) = 30 Then
                                dro(6) = 0
                            Else
                                dro(6) = 2
                            End If
                        ElseIf CInt(CurrentSalesYear.Rows(numRows)(3)) = 5 Then
                            dro(6) = 3
                        End If
                End Select
            Next

            ' An empty result returns with no error and blnLoadQueryFailed still False.
            ' OK_Button_OnClick then finds no rows and raises its no-data exception.
            If myDataSet.Tables(0).Rows.Count = 0 Then Exit Sub

            'lets go and get the total COS and Gross Profit
            Dim TotCGS As Boolean = False
            Dim TotCGSR As Boolean = False
            Dim TotGP As Boolean = False
            Dim TotGPR As Boolean = False
            Dim TotOPEX As Boolean = False
            Dim TotOPEXR As Boolean = False
            Dim dTotCOS As Decimal = 0.0
            Dim dTotCOSR As Decimal = 0.0
            Dim dTotGPR As Decimal = 0.0
            Dim dTotOPEX As Decimal = 0.0
            Dim dTotOPEXR As Decimal = 0.0
            Dim dSales As Decimal

            ' Only this query is limited by the start and finish dates. Each of its rows carries a
            ' group key, a department number and an amount.
            Dim GetTotals As DataTable = dal.ucRptListIncomeDeptCLoadQuery_2(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked), CBool(optHistoryYear.IsChecked), uidYearID, dtpStart.DateTime, dtpFinish.DateTime)
            For numRows As Integer = 0 To GetTotals.Rows.Count - 1
                Dim opeGroup As String = CStr(GetTotals.Rows(numRows)(0))
                Dim iDeptNumber As Integer = CInt(GetTotals.Rows(numRows)(1))
                ' Each total is converted at the current rate and added to every income row with
                ' the same group key and department in columns 4 and 5. For example, 1200 at a
                ' rate of 1.2 adds 1000.
                Dim dAmount As Decimal = CDec(GetTotals.Rows(numRows)(2)) / nudExchange.Value
                For Each dro As DataRow In myDataSet.tblIncome.Rows
                    If CStr(dro(4)) = opeGroup And CInt(dro(5)) = iDeptNumber Then
                        dro(3) = CDec(dro(3)) + dAmount
                        ' The running totals are chosen by the category in column 6 and by the row
                        ' type. Each flag records that its total received at least one amount, and
                        ' Continue For moves on to the next income row.
                        Select Case CInt(dro(6))
                            Case 35
                                dSales += dAmount
                                If TotCGS = True Then Continue For
                                TotCGS = True
                            Case 42
                                dTotCOS += dAmount
                                If TotGP = True Then Continue For
                                TotGP = True
                            Case 43
                                dTotOPEX += dAmount
                                If TotOPEX = True Then Continue For
                                TotOPEX = True
                            Case Else
                                If CInt(dro(0)) = 4 Then
                                    If chkShowOIAsGP.IsChecked Then
                                        dTotGPR += dAmount
                                        If TotGPR = True Then Continue For
                                        TotGPR = True
                                    Else
                                        If CInt(dro(6)) = 30 Then
                                            dTotGPR += dAmount
                                            If TotGPR = True Then Continue For
                                            TotGPR = True
                                        Else
                                            dTotCOSR += dAmount
                                            If TotCGSR = True Then Continue For
                                            TotCGSR = True
                                        End If
                                    End If
                                ElseIf CInt(dro(0)) = 5 Then
                                    dTotOPEXR += dAmount
                                    If TotOPEXR = True Then Continue For
                                    TotOPEXR = True
                                End If
                        End Select
                    End If
                Next
            Next

            ' A flag is cleared again when its total came to zero, so a flag stays set only for a
            ' non-zero total.
            If dSales = 0.0 Then TotCGS = False
            If dTotCOS = 0.0 Then TotGP = False
            If dTotOPEX = 0.0 Then TotOPEX = False
            If dTotCOSR = 0.0 Then TotCGSR = False
            If dTotGPR = 0.0 Then TotGPR = False
            If dTotOPEXR = 0.0 Then TotOPEXR = False

            Dim CGSGrpName As String = ""
            Dim CSGrpName As String = ""
            Dim GPGrpName As String = ""
            Dim GPGrpNameR As String = ""
            Dim OPEXGrpName As String = ""
            Dim OPEXGrpNameR As String = ""

            ' Runs backwards so that RemoveAt does not shift rows still to be visited. With five
            ' rows, removing index 3 leaves indexes 0 to 2 where they were.
            For numRows As Integer = myDataSet.tblIncome.Rows.Count - 1 To 0 Step -1
                Dim dRow As DataRow = myDataSet.tblIncome.Rows(numRows)
                If CDec(dRow(3)) = 0.0 Then
                    myDataSet.tblIncome.Rows.RemoveAt(numRows)
                    Continue For
                End If
                ' Keeps one label per category from the surviving rows. Because the loop runs
                ' backwards, the label comes from the highest-index row of that category, and a
                ' category with no surviving row keeps "".
                Select Case CInt(dRow(6))
                    Case 0
                        If CSGrpName = "" Then CSGrpName = CStr(dRow(1))
                    Case 1
                        If OPEXGrpNameR = "" Then OPEXGrpNameR = CStr(dRow(1))
                    Case 2
                        If CGSGrpName = "" Then CGSGrpName = CStr(dRow(1))
                    Case 3
                        If GPGrpNameR = "" Then GPGrpNameR = CStr(dRow(1))
                    Case 4
                        If OPEXGrpName = "" Then OPEXGrpName = CStr(dRow(1))
                    Case 5
                        If GPGrpName = "" Then GPGrpName = CStr(dRow(1))
                End Select
            Next

            ' Column 0 of this query is a department number. These rows are added after the
            ' zero-removal pass, so their zero amounts stay in the table.
            Dim GetGrps As DataTable = dal.ucRptListIncomeDeptCLoadQuery_3(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked), CBool(optHistoryYear.IsChecked), uidYearID)
            For numRows As Integer = 0 To GetGrps.Rows.Count - 1
                Dim dro As DataRow = myDataSet.tblIncome.Rows.Add
                ' Six rows per department, one for each category 0 to 5. Categories 0 and 2 are
                ' type 4, the rest type 5, and all use group key 0 with the label captured above.
                dro(0) = 4
                dro(1) = CSGrpName
                dro(2) = CInt(GetGrps.Rows(numRows)(0))
                dro(3) = 0D
                dro(4) = 0
                dro(5) = CInt(GetGrps.Rows(numRows)(0))
                dro(6) = 0
                dro = myDataSet.tblIncome.Rows.Add
                dro(0) = 5
                dro(1) = GPGrpNameR
                dro(2) = CInt(GetGrps.Rows(numRows)(0))
                dro(3) = 0D
                dro(4) = 0
                dro(5) = CInt(GetGrps.Rows(numRows)(0))
                dro(6) = 3
                dro = myDataSet.tblIncome.Rows.Add
                dro(0) = 5
                dro(1) = OPEXGrpNameR
                dro(2) = CInt(GetGrps.Rows(numRows)(0))
                dro(3) = 0D
                dro(4) = 0
                dro(5) = CInt(GetGrps.Rows(numRows)(0))
                dro(6) = 1
                dro = myDataSet.tblIncome.Rows.Add
                dro(0) = 4
                dro(1) = CGSGrpName
                dro(2) = CInt(GetGrps.Rows(numRows)(0))
                dro(3) = 0D
                dro(4) = 0
                dro(5) = CInt(GetGrps.Rows(numRows)(0))
                dro(6) = 2
                dro = myDataSet.tblIncome.Rows.Add
                dro(0) = 5
                dro(1) = OPEXGrpName
                dro(2) = CInt(GetGrps.Rows(numRows)(0))
                dro(3) = 0D
                dro(4) = 0
                dro(5) = CInt(GetGrps.Rows(numRows)(0))
                dro(6) = 4
                dro = myDataSet.tblIncome.Rows.Add
                dro(0) = 5
                dro(1) = GPGrpName
                dro(2) = CInt(GetGrps.Rows(numRows)(0))
                dro(3) = 0D
                dro(4) = 0
                dro(5) = CInt(GetGrps.Rows(numRows)(0))
                dro(6) = 5
            Next
        Catch ex As Exception
            blnLoadQueryFailed = True
            Dim formError As New DXChildErrorDialog
            formError.Show(ex, False)
            formError.ShowDialog()
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' LoadQuery replaces myDataSet, so the filter control must be handed the new instance or it
    ''' would keep filtering the old one.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Restricts both pickers to the current year and fills in its full span, up to the latest
    ''' journal date loaded in OnLoaded.
    ''' </summary>
    Private Sub OptCurrentYear_OnChecked(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False

            ' The bounds are first widened to the system limits, so the new pair is applied
            ' against wide limits rather than the previous year's range.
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
    ''' Same pattern as the current-year handler, using last year's start and the loaded
    ''' previous-year maximum.
    ''' </summary>
    Private Sub OptPreviousYear_OnChecked(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False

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
    ''' Only widens the bounds and enables the combo. Selecting index 0 leaves the actual range and
    ''' uidYearID to the combo's change handler.
    ''' </summary>
    Private Sub OptHistoryYear_OnChecked(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.IsEnabled = True
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' An index of -1 is what the other year options set while clearing the combo, so that case
    ''' returns before any lookup.
    ''' </summary>
    Private Sub CboHistoryYear_OnSelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            ' Looks up the history year by its text. Each result row sets uidYearID and uses
            ' columns 1 and 2 as the picker range and defaults, so the last row wins.
            Dim HistoryYear As DataTable = dal.ucRptBusinessLogicHistoryYear_4(CStr(cboHistoryYear.Text))
            For numRows As Integer = 0 To HistoryYear.Rows.Count - 1
                uidYearID = CType(HistoryYear.Rows(numRows)(0), Guid)
                dtpStart.MinValue = CDate(HistoryYear.Rows(numRows)(1))
                dtpStart.MaxValue = CDate(HistoryYear.Rows(numRows)(2))
                dtpStart.EditValue = CDate(HistoryYear.Rows(numRows)(1))
                dtpFinish.MinValue = CDate(HistoryYear.Rows(numRows)(1))
                dtpFinish.MaxValue = CDate(HistoryYear.Rows(numRows)(2))
                dtpFinish.EditValue = CDate(HistoryYear.Rows(numRows)(2))
            Next
        Catch ex As Exception
            Dim formError As New DXChildErrorDialog
            formError.Show(ex, False)
            formError.ShowDialog()
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub BtnExchange_OnMouseDown(sender As Object, e As MouseButtonEventArgs)
        nudExchange.Value = decRate
    End Sub

    ''' <summary>
    ''' Keeps the codes combo on the same index as the names combo, then looks up that code's rate.
    ''' The rate stays 1 when no row comes back.
    ''' </summary>
    Private Sub CboCurrencyCodes_OnSelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            ' The shared connection is opened here and closed again in the Finally block.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            decRate = 1.0
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            Dim RateOfExchange As DataTable = dal.ucRptBusinessLogicCurrency_5(CStr(cboCurrencyCodes.Text))
            For numRows As Integer = 0 To RateOfExchange.Rows.Count - 1
                decRate = CType(RateOfExchange.Rows(numRows)(0), Decimal)
            Next
            nudExchange.Value = decRate
            ' The home currency keeps the exchange box and button disabled, because its rate comes
            ' from the lookup.
            If mSystemVariables.PL_HomeCurrencyCode = CStr(cboCurrencyCodes.Text) Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If
        Catch ex As Exception
            Dim formError As New DXChildErrorDialog
            formError.Show(ex, False)
            formError.ShowDialog()
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds the sub-account text for the report as "segment : number - description ," for each
    ''' distinct segment. For example, one segment A with sub-accounts 01 and 02 gives "A : 01 -
    ''' Sales ,02 - Retail ", because TrimEnd removes only the last comma.
    ''' </summary>
    Private Function LoadReportData() As String
        Dim fullStringReturned As String

        Dim dvSubAcctDetail As DataView
        Dim dtSubAcctDetailFilterGroup As DataTable

        dvSubAcctDetail = myDataSet.tblSubAcctDetails.DefaultView
        Dim strReturnedVal As String

        ' With no segment rows it returns "", which the callers still pass to the report.
        If myDataSet.tblSubAcctDetails.Rows.Count > 0 Then
            dtSubAcctDetailFilterGroup = dvSubAcctDetail.ToTable(True, "SegmentID")

            For Each drvSeg As DataRowView In dtSubAcctDetailFilterGroup.DefaultView
                Dim drSeg As DataRow = drvSeg.Row
                strReturnedVal += drSeg.Item("SegmentID") & " : "

                ' Scans the whole view once for each distinct segment, so the work grows with
                ' segments times sub-accounts.
                For Each drvSubAcct As DataRowView In dvSubAcctDetail
                    Dim subAcct As DataRow = drvSubAcct.Row
                    If drSeg.Item("SegmentID") = subAcct("SegmentID") Then
                        strReturnedVal &= String.Format("{0} - {1} ,", subAcct("SubAcctNumber"), subAcct("Description"))
                    End If
                Next
            Next

            fullStringReturned = strReturnedVal.TrimEnd(","c)
        Else
            fullStringReturned = ""
        End If

        Return fullStringReturned
    End Function

    ''' <summary>
    ''' The order matters: load the data, add segments, let the filter control filter the table and
    ''' dataset, and only then read the sub-account text. This way the report shows the filtered
    ''' data.
    ''' </summary>
    Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsLoading = True Then Exit Sub
        Try
            IsLoading = True
            LoadQuery()
            ' Exit Try skips straight to Finally, which still clears IsLoading and closes the
            ' connection.
            If blnLoadQueryFailed Then Exit Try
            LoadQuerySegmentsData()

            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            Dim strSubDetails = LoadReportData()

            ' The check runs after filtering, so a filter that removes every row also ends in this
            ' exception and its error dialog.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The definition is read from the application's startup folder. The export build loads
            ' its own copy, so its layout changes do not reach this document.
            Dim fiReport As New System.IO.FileInfo(System.Windows.Forms.Application.StartupPath & "\arIncomeDeptC.rdlx")
            Dim rptToLoad As PageReport = New PageReport(fiReport)
            aReport = New PageDocument(rptToLoad)

            Dim Name As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            Name.Value = mSysVariables.PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(Name)
            Dim StartDate As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            StartDate.Value = dtpStart.DateTime
            aReport.Parameters("StartDate").Values.Add(StartDate)
            Dim FinishDate As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            FinishDate.Value = dtpFinish.DateTime
            aReport.Parameters("FinishDate").Values.Add(FinishDate)
            Dim DecimalPlaces As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Parameters("DecimalPlaces").Values.Add(DecimalPlaces)

            Dim Footer As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            Footer.Value = mSystemVariables.PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(Footer)

            Dim ShowOIAsGP As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ShowOIAsGP.Value = chkShowOIAsGP.IsChecked
            aReport.Parameters("ShowOIAsGP").Values.Add(ShowOIAsGP)

            ' The currency label parameter is added only when the selected code differs from the
            ' home currency code.
            If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                Dim Currency As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                Currency.Value = $"[{cboCurrency.SelectedItem} (ROE: {nudExchange.Value})]"
                aReport.Parameters("Currency").Values.Add(Currency)
            End If

            ' Both branches add the parameter, so the report always receives a value, empty or
            ' not.
            Dim ShowSubAcctDetails As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            If strSubDetails IsNot Nothing Then
                If strSubDetails <> "" Then
                    ShowSubAcctDetails.Value = strSubDetails
                    aReport.Parameters("ShowSubAcctDetails").Values.Add(ShowSubAcctDetails)
                Else
                    ShowSubAcctDetails.Value = ""
                    aReport.Parameters("ShowSubAcctDetails").Values.Add(ShowSubAcctDetails)
                End If
            End If

            Dim IsTextWrap As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' Text wrapping is on for the viewer document and off for the export document.
            IsTextWrap.Value = True
            aReport.Parameters("IsTextWrap").Values.Add(IsTextWrap)

            ' The export document is rebuilt on every run, before the viewer opens.
            LoadReportToExport()
            If IsRedo = False Then
                Dim frmRptViewer As New RptReportViewer(aReport, IsIncomeMulti)
                frmRptViewer.objUserControl = Me
                frmRptViewer.objParentForm = Me
                frmRptViewer.wfhReportViewer.Visibility = System.Windows.Visibility.Collapsed
                frmRptViewer.wfhGrapeCityReportViewer.Visibility = System.Windows.Visibility.Visible
                frmRptViewer.strReportFilterName = Common.strDepartmentalIncomeComparative
                frmRptViewer.Title = "Departmental Income (Comparative)"
                frmRptViewer.vvGrapeCityReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frmRptViewer)
                frmRptViewer.Show()
                ' Closing the viewer goes to RptReportViewerClosed, which sets Result to False and
                ' closes this dialog.
                AddHandler frmRptViewer.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) Then Exit Try
            Result = True
            Me.Hide()
            IsLoading = False

        Catch ex As Exception
            Dim formError As New DXChildErrorDialog
            formError.Show(ex, False)
            formError.ShowDialog()
        Finally
            Try
                IsLoading = False
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Serves both documents with tblIncome from whatever dataset is current when they render.
    ''' </summary>
    Private Sub aReport_LocateDataSource(sender As Object, args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource, aReportExport.LocateDataSource
        args.Data = myDataSet.Tables("tblIncome")
    End Sub

    Private Sub Cancel_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub

    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub chkShowOIAsGP_Checked(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub chkShowOIAsGP_Unchecked(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Builds the export document from the same definition and parameters as the viewer document,
    ''' with wrapping off. It hides the page number, company and some footer text items, sets the
    ''' period column width, and widens the page when there are many departments.
    ''' </summary>
    Public Sub LoadReportToExport()
        reportPageCount = 0
        Dim detailsreturned As String
        detailsreturned = LoadReportData()

        Dim RptToExport As PageReport
        Dim fiReportToExport As System.IO.FileInfo
        fiReportToExport = New System.IO.FileInfo(System.Windows.Forms.Application.StartupPath & "\arIncomeDeptC.rdlx")

        RptToExport = New PageReport(fiReportToExport)
        aReportExport = New PageDocument(RptToExport)

        Dim Name As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Name.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.Parameters("CoName").Values.Add(Name)
        Dim StartDate As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        StartDate.Value = dtpStart.DateTime
        aReportExport.Parameters("StartDate").Values.Add(StartDate)
        Dim FinishDate As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        FinishDate.Value = dtpFinish.DateTime
        aReportExport.Parameters("FinishDate").Values.Add(FinishDate)
        Dim DecimalPlaces As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Parameters("DecimalPlaces").Values.Add(DecimalPlaces)

        Dim Footer As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Footer.Value = mSystemVariables.PL_ReportFooter
        aReportExport.Parameters("Footer").Values.Add(Footer)

        Dim ShowOIAsGP As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        ShowOIAsGP.Value = chkShowOIAsGP.IsChecked
        aReportExport.Parameters("ShowOIAsGP").Values.Add(ShowOIAsGP)

        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            Dim Currency As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            Currency.Value = $"[{cboCurrency.SelectedItem} (ROE: {nudExchange.Value})]"
            aReportExport.Parameters("Currency").Values.Add(Currency)
        End If

        Dim ShowSubAcctDetails As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        If detailsreturned IsNot Nothing Then
            If detailsreturned <> "" Then
                ShowSubAcctDetails.Value = detailsreturned
                aReportExport.Parameters("ShowSubAcctDetails").Values.Add(ShowSubAcctDetails)
            Else
                ShowSubAcctDetails.Value = ""
                aReportExport.Parameters("ShowSubAcctDetails").Values.Add(ShowSubAcctDetails)
            End If
        End If
        Dim IsTextWrap As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        IsTextWrap.Value = False
        aReportExport.Parameters("IsTextWrap").Values.Add(IsTextWrap)

        ' These items are looked up by name in the report definition, so renaming them there
        ' breaks these lines.
        aReportExport.PageReport.Report.PageHeader.ReportItems("PageNofM1").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageHeader.ReportItems("CoName1").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageHeader.ReportItems("Text6").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageFooter.ReportItems("Text2").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageFooter.ReportItems("Text14").Visibility.Hidden = True

        ' Both matrices are reached by fixed component and item positions. A different layout
        ' would make these casts fail.
        Dim GroupByPeriod As Matrix = CType(aReportExport.PageReport.Report.Components(1).ReportItems(0), CustomReportItem).ReportItems(2)
        GroupByPeriod.MatrixColumns(0).Width = "3cm"

        Dim GroupByPeriod1 As Matrix = CType(CType(CType(aReportExport.PageReport.Report.Components(1), ReportComponentContainer).ReportItems(0), CustomReportItem).CustomData.DataRowGroupings(0).ReportItems(0), Container).ReportItems(0)
        GroupByPeriod1.MatrixColumns(0).Width = "3cm"

        ' Counts distinct department numbers, placeholder rows included. Above six, the expression
        ' gives 3 cm for each extra department; nine departments give "9cm".
        If myDataSet.tblIncome.GroupBy(Function(x) x.DepartmentNumber).Count > 6 Then
            aReportExport.PageReport.Report.PageWidth += $"{3 * (myDataSet.tblIncome.GroupBy(Function(x) x.DepartmentNumber).Count - 6)}cm"
        End If

        ' Only the direct items of each component are visited. Text boxes nested inside matrices
        ' or containers are not changed.
        For i As Integer = 0 To aReportExport.PageReport.Report.Components.Count - 1
            For numitem As Integer = 0 To aReportExport.PageReport.Report.Components(i).ReportItems.Count - 1
                Dim C = aReportExport.PageReport.Report.Components(i).ReportItems(numitem)
                If C.GetType().Name = "TextBox" Then
                    CType(aReportExport.PageReport.Report.Components(i).ReportItems(numitem), TextBox).CanGrow = True
                    CType(aReportExport.PageReport.Report.Components(i).ReportItems(numitem), TextBox).Style.WrapMode = "NoWrap"
                End If
            Next
        Next

    End Sub

End Class
End Namespace
