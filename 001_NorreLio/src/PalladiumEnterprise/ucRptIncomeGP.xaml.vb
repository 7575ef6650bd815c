' Builds and shows a gross profit income statement for a chosen current, previous or historical
' fiscal year, date range and reporting currency. Loaded fills the fiscal-year, history-year and
' currency choices and clamps the default finish dates, then wires the segment filter control so
' every filter change reruns LoadQuery. OK_Button_Click runs LoadQuery, adds segment details and
' the gross-profit label, applies the segment filters and can merge sub-accounts into main
' accounts. The result feeds two arIncomeGP reports: one for on-screen viewing and one run at once
' for export. All queries go through one lazily created DAL, and each method closes the shared cn
' connection in its Finally block.
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptIncomeGP
    ''' <summary>
    ''' Latest journal date of the current year, read on Loaded; it becomes the default finish date
    ''' when the current-year option is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Default finish date for the previous-year option, replaced by the last-year maximum journal
    ''' date read on Loaded.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower bound for the history default: one year before the start of last year.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Default history finish date: the day before last year starts, so the history range ends just
    ''' where the previous year begins.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Fiscal year key chosen in the history combo, passed to both LoadQuery queries.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Last exchange rate read for the selected currency; it stays 1 when the lookup returns no
    ''' row.
    ''' </summary>
    Dim decRate As Decimal = 1
    Dim lstComboboxCurrencyIncomeGP As New List(Of clsComboboxCurrencyIncomeGP)
    Dim lstComboboxHistoryIncomeGP As New List(Of clsComboboxHistoryIncomeGP)
    Public aReport As arIncomeGP
    ''' <summary>
    ''' Replaced by each LoadQuery call; the segment filter control holds its own reference, so that
    ''' reference must be reassigned after every reload.
    ''' </summary>
    Dim myDataSet As New dsBalSheet
    ''' <summary>
    ''' When True, Loaded only forwards the flag to the filter control, and OK builds the report
    ''' without opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim objDal As DAL
    ''' <summary>
    ''' Custom account-class labels, looked up by the integer account class, so list position N must
    ''' match class N.
    ''' </summary>
    Dim lstAccountClass As List(Of String)
    Dim strGrossProfit As String = ""
    ''' <summary>
    ''' Page counter for the export report's PageStart handler; it is reset before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arIncomeGP
    ''' <summary>
    ''' Guards OK against re-entry while a report is being built.
    ''' </summary>
    Public IsLoading As Boolean = False
    Public Result As Boolean = False
    ''' <summary>
    ''' Set when LoadQuery catches an error so that OK stops before building a report.
    ''' </summary>
    Dim bQueryFailed As Boolean = False

    Private Sub FetchNamingConvention()
        Dim dt As New DataTable

        If objDal Is Nothing Then
            objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
        End If
        ' Every row is read in turn, so the label from the last row wins; with no rows, the
        ' previous label stays.
        dt = objDal.ucRptFetchNamingConvention


        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                strGrossProfit = dt.Rows(i)("strRptGrossProfitLabel")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends segment layout rows to the current myDataSet, so it has to run after LoadQuery
    ''' replaces that data set.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            Dim dt As DataTable = objDal.ucRptLoadQuerySegmentData

            For i As Integer = 0 To dt.Rows.Count - 1
                Dim drow As DataRow = myDataSet.tblSubAcctDetails.Rows.Add
                drow(0) = CStr(dt.Rows(i)(0)) 'GLNumber
                drow(1) = CStr(dt.Rows(i)(1)) 'Segment
                drow(2) = CInt(dt.Rows(i)(2)) 'Length
            Next

        Catch ex As Exception
            Dim dlgS1 As New DXChildErrorDialog
            dlgS1.Show(ex)
            dlgS1.ShowDialog()
        Finally
            Try
                ' State is tested as a number, so any state other than Closed (zero) triggers the
                ' close.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Declared as a Function but returns nothing and is called like a Sub. It uses objDal without
    ''' creating it, so Loaded must create objDal first.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)
            Dim dt As DataTable = objDal.LoadListData
            If dt.Rows.Count > 0 Then
                For Each drow As DataRow In dt.Rows()
                    lstAccountClass.Add(drow("strCustomLabel"))
                Next
            End If
        Catch ex As Exception
            Dim dlgS1 As New DXChildErrorDialog
            dlgS1.Show(ex)
            dlgS1.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds myDataSet.tblBalSheet with one row per account. It adds period movements converted
    ''' at the exchange rate, then drops zero-balance rows but keeps one placeholder for each report
    ''' group that has no movement.
    ''' </summary>
    Private Sub LoadQuery()
        Dim dt As datatable
        Dim dtCYData As DataTable
        Dim bHaveIncStt As Boolean = False
        Dim bHaveTrdAtt As Boolean = False
        Dim bHaveCoSales As Boolean = False

        bQueryFailed = False
        Try

            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            'Instantiate the report.
            aReport = New arIncomeGP

            myDataSet = New dsBalSheet

            ' The first query lists accounts with their opening balances for the year chosen by
            ' the option buttons and uidYearID.
            dt = objDal.ucRptIncomeGPLoadQuery_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidyearID)

            'Establish column and create rows.
            For num As Integer = 0 To dt.Rows.Count - 1
                'populate row with field date.
                Dim the_row As DataRow
                the_row = myDataSet.tblBalSheet.Rows.Add()
                the_row(0) = CStr(dt.Rows(num)(0)) 'GLNumber
                the_row(1) = CStr(dt.Rows(num)(1)) 'Description
                the_row(2) = CInt(dt.Rows(num)(2)) 'Type
                the_row(3) = CInt(dt.Rows(num)(3)) 'Group Code
                ' The opening balance counts only when the start date equals the earliest allowed
                ' date; a later start date begins the account at 0.
                If dtpStart.EditValue = dtpStart.MinValue Then
                    the_row(4) = CDec(dt.Rows(num)(4)) 'Opening Balance
                Else
                    the_row(4) = 0D 'Opening Balance
                End If
                ' Column 5 holds the integer class; it indexes lstAccountClass, so a class beyond
                ' the list's end raises an error that the Catch reports.
                the_row(5) = CStr(lstAccountClass(CInt(dt.Rows(num)(5)))) 'Account Class
                the_row(6) = CInt(dt.Rows(num)(5)) 'Account Class Int
                the_row(7) = 0 'SubAccTotal
                the_row(8) = 0D 'SubAccBal
                ' GroupSeq orders the sections: class 35 is 1 (gross profit), type 4 is 0 (income)
                ' and type 5 is 2 (sales). Any other type leaves the column unset.
                Select Case CInt(dt.Rows(num)(5))
                    Case 35
                        the_row(9) = 1 'Group Seq - Gross Profit
                    Case Else
                        If CInt(dt.Rows(num)(2)) = 4 Then
                            the_row(9) = 0 'Group Seq - Income
                        ElseIf CInt(dt.Rows(num)(2)) = 5 Then
                            the_row(9) = 2 'Group Seq - Sales
                        End If
                End Select
                the_row(10) = CStr(dt.Rows(num)(0)) 'GLNumber2

            Next


            ' Returns before the movement query when no accounts came back; OK then finds zero
            ' rows and reports a blank report.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            bHaveIncStt = False
            bHaveTrdAtt = False
            bHaveCoSales = False

            ' The second query returns balances per GL number for the selected date range.
            dtCYData = objDal.ucRptIncomeGPLoadQuery_2(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidyearID, dtpStart.DateTime, dtpFinish.DateTime)

            For num As Integer = 0 To dtCYData.Rows.Count - 1
                Dim strGL As String = CStr(dtCYData.Rows(num)(0)) 'GLNumber
                Dim decBal As Decimal = CDec(dtCYData.Rows(num)(1)) 'Balance
                ' Converts from home currency at the entered rate; for example, a balance of 1000
                ' at a rate of 2 becomes 500.
                decBal = decBal / nudExchange.Value

                ' Every row whose GL number matches gets the amount. Each match also marks its
                ' group as having data, even if the amount is zero.
                For Each myRows As DataRow In myDataSet.tblBalSheet.Rows()
                    If CStr(myRows(0)) = strGL Then 'gl match
                        myRows(4) = CDec(myRows(4)) + decBal
                        Select Case CInt(myRows(6))
                            Case 35 'GROUP 35
                                If Not bHaveCoSales Then bHaveCoSales = True
                            Case Else
                                If CInt(myRows(2)) = 4 Then
                                    If Not bHaveIncStt Then bHaveIncStt = True
                                ElseIf CInt(myRows(2)) = 5 Then
                                    If Not bHaveTrdAtt Then bHaveTrdAtt = True
                                End If
                        End Select
                    End If
                Next

            Next

            ' Runs backwards so that RemoveAt does not shift the rows that are still to be
            ' checked.
            For n As Integer = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1

                Dim bRemoveRow As Boolean = False
                Dim row As DataRow = myDataSet.tblBalSheet.Rows(n)

                ' Non-zero rows are always kept. A zero row survives only if it is the first one
                ' met for a group that had no matched movement, so the group still shows a
                ' heading; other-type rows with zero are dropped.
                If CDec(row(4)) = 0D Then
                    Select Case CInt(row(6))
                        Case 35
                            If Not bHaveCoSales Then
                                bHaveCoSales = True
                                bRemoveRow = False
                            Else
                                bRemoveRow = True
                            End If
                        Case Else
                            If CInt(row(2)) = 4 Then 'Type
                                If Not bHaveIncStt Then
                                    bHaveIncStt = True
                                    bRemoveRow = False
                                Else
                                    bRemoveRow = True
                                End If
                            ElseIf CInt(row(2)) = 5 Then 'Type
                                If Not bHaveTrdAtt Then
                                    bHaveTrdAtt = True
                                    bRemoveRow = False
                                Else
                                    bRemoveRow = True
                                End If
                            Else
                                bRemoveRow = True
                            End If
                    End Select
                    If bRemoveRow Then myDataSet.tblBalSheet.Rows.RemoveAt(n)
                End If

            Next


        Catch ex As Exception
            ' Lets OK stop, because myDataSet may be only partly filled.
            bQueryFailed = True
            Dim dlgS1 As New DXChildErrorDialog
            dlgS1.Show(ex)
            dlgS1.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads the option lists only on the first show. A redo returns early, so it skips the date
    ''' clamps and handler wiring at the end of this method.
    ''' </summary>
    Private Sub ucRptIncomeGP_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Dim dt As DataTable
        Dim dt2 As DataTable
        Dim dt3 As DataTable
        Try
            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            ' Must run before any LoadQuery, which indexes lstAccountClass.
            Call FetchAccountClassDB()

            dt = objDal.ucRptBusinessLogicOnLoaded_1

            'Get the max journal dates.
            For n As Integer = 0 To dt.Rows.Count - 1
                Try
                    ' A DBNull value is not Nothing, so it reaches CDate; the Catch turns the
                    ' resulting exception into the same fallback.
                    If Not IsNothing(dt.Rows(n)(0)) Then
                        dteMaxJourDate = CDate(dt.Rows(n)(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    ' With no last-year date, the previous-year option is disabled and
                    ' dteMaxJourDateLY keeps its default.
                    If Not IsNothing(dt.Rows(n)(1)) Then
                        dteMaxJourDateLY = CDate(dt.Rows(n)(1))
                    Else
                        Me.optPreviousYear.IsEnabled = False
                    End If
                Catch
                    Me.optPreviousYear.IsEnabled = False
                End Try

                Try
                    If Not IsNothing(dt.Rows(n)(2)) Then
                        dteMaxJourDateHist = CDate(dt.Rows(n)(2))
                    Else
                        Me.optHistoryYear.IsEnabled = False
                    End If

                    ' The history-year list is filled only while the history option is still
                    ' enabled; any failure disables the option and empties the list.
                    If Me.optHistoryYear.IsEnabled Then
                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistoryIncomeGP = New List(Of clsComboboxHistoryIncomeGP)

                        dt2 = objDal.ucRptBusinessLogicOnLoaded_2

                        For i As Integer = 0 To dt2.Rows.Count - 1
                            Dim objComboboxHistoryIncomeGP As New clsComboboxHistoryIncomeGP
                            objComboboxHistoryIncomeGP.intFiscalYr = CInt(dt2.Rows(i)(0)) 'Fiscal Year
                            lstComboboxHistoryIncomeGP.Add(objComboboxHistoryIncomeGP)
                        Next
                        cboHistoryYear.ItemsSource = lstComboboxHistoryIncomeGP
                    End If
                Catch
                    Me.optHistoryYear.IsEnabled = False
                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistoryIncomeGP = New List(Of clsComboboxHistoryIncomeGP)
                End Try

            Next

            'Populate the Currency codes
            Me.cboCurrency.ItemsSource = Nothing
            ' Two parallel lists hold the currencies: cboCurrency shows names and cboCurrencyCodes
            ' holds codes at the same index.
            lstComboboxCurrencyIncomeGP = New List(Of clsComboboxCurrencyIncomeGP)
            cboCurrencyCodes.Items.Clear()
            Dim Counter As Integer
            Dim i1 As Integer = 0

            dt3 = objDal.ucRptBusinessLogicOnLoaded_3

            For num As Integer = 0 To dt3.Rows.Count - 1
                Dim objComboboxCurrencyIncomeGP As New clsComboboxCurrencyIncomeGP()
                objComboboxCurrencyIncomeGP.strCurrName = CStr(dt3.Rows(num)(1)) 'strCurrName
                lstComboboxCurrencyIncomeGP.Add(objComboboxCurrencyIncomeGP)

                Counter = lstComboboxCurrencyIncomeGP.Count - 1
                cboCurrencyCodes.Items.Add(CStr(dt3.Rows(num)(0))) 'strCurrCode
                ' The last row flagged as base currency picks the starting index; if no row is
                ' flagged, index 0 is used.
                If CBool(dt3.Rows(num)(2)) Then 'bIsBaseCurr
                    i1 = Counter
                End If
            Next
            cboCurrency.ItemsSource = lstComboboxCurrencyIncomeGP
            cboCurrency.SelectedIndex = i1
            cboCurrencyCodes.SelectedIndex = i1

        Catch ex As Exception
            ' On any load error, all three finish dates fall back to the defaults derived from the
            ' system year boundaries.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan

            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' Clamps each finish date: a date before its year's start is replaced by a default in that
        ' year. For last year, a date before the start becomes the year-end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End If
        ' Makes sure one year option is checked so the date pickers receive bounds.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked And Not optHistoryYear.IsChecked Then
            Me.optCurrentYear.IsChecked = True
        End If

        ' The filter control reads GL numbers from the column named here and calls back
        ' FilterSelectionChangeEvent when its selection changes.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent


    End Sub

    ''' <summary>
    ''' Rebuilds the data with the current dates and rate, then gives the filter control the new
    ''' data set that LoadQuery created.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As System.EventArgs)
        Call LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        Dim dt As DataTable
        Dim dsTemp As dsBalSheet

        ' Returns at once while a previous click is still building the report.
        If IsLoading Then Exit Sub

        Try
            ' Rejects an inverted range before IsLoading is set, so nothing needs resetting.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName,
                        MessageBoxButton.OK, MessageBoxImage.Warning)
                Exit Sub
            End If

            IsLoading = True
            'Screen out all accounts with "no movement" (i.e. closing balance = opening balance) from the report
            Call LoadQuery()
            ' The Finally still clears IsLoading on this early exit.
            If bQueryFailed Then Exit Sub

            ' Segment data and the label are loaded after LoadQuery because that call replaced
            ' myDataSet.
            Call LoadQuerySegmentsData()
            Call FetchNamingConvention()

            'Apply qualifications concerning account segments
            Call ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ' Filters the balance table first and then the whole data set, so rows the segments
            ' exclude are gone before the empty check.
            Call ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            ' The exception is caught below and shown in the error dialog, which cancels the
            ' report.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            dt = myDataSet.Tables(0)

            ' Without main-account-only, the filtered data set goes to the reports unchanged.
            dsTemp = myDataSet

            'remove child gl
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                ' Collapses rows that share a GLNumber into one. Balance, SubAccTotal and
                ' SubAccBalance are summed, other fields come from the group's first row, and
                ' GLNumber2 values are joined with commas; for example, balances 100 and 50 under
                ' one GL give a single row of 150.
                dsTemp = New dsBalSheet

                Dim query = From row In dt
                            Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                            Select GLNumber,
                                Description = GLNumberGroup(0).Field(Of String)("Description"),
                                [Type] = GLNumberGroup(0).Field(Of Int32)("Type"),
                                GroupCode = GLNumberGroup(0).Field(Of Int32)("GroupCode"),
                                AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                intAccClass = GLNumberGroup(0).Field(Of Int32)("intAccClass"),
                                SubAccTotal = GLNumberGroup.Sum(Function(r) r.Field(Of Int32)("SubAccTotal")),
                                SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                GroupSeq = GLNumberGroup(0).Field(Of Int32)("GroupSeq"),
                                Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                GLNumber2 = String.Join(",", (From bk In GLNumberGroup Select bk.Field(Of String)("GLNumber2")).ToArray),
                                Dept = GLNumberGroup(0).Field(Of String)("Dept")

                ' Held as Object, so the anonymous type's properties below are reached by late
                ' binding.
                Dim records As Object = query.ToList

                For i As Integer = 0 To records.Count - 1
                    Dim drow4 As DataRow = dsTemp.tblBalSheet.Rows.Add
                    drow4(0) = CStr(records(i).GLNumber) 'GLNumber
                    drow4(1) = CStr(records(i).Description) 'Description
                    drow4(2) = CInt(records(i).[Type]) 'Type
                    drow4(3) = CInt(records(i).GroupCode) 'GroupCode
                    drow4(4) = CDec(records(i).Balance) 'Balance
                    drow4(5) = CStr(records(i).AccountClass) 'AccountClass
                    drow4(6) = CInt(records(i).intAccClass) 'intAccClass
                    drow4(7) = CInt(records(i).SubAccTotal) 'SubAccTotal
                    drow4(8) = CDec(records(i).SubAccBalance) 'SubAccBalance
                    drow4(9) = CInt(records(i).GroupSeq) 'GroupSeq
                    drow4(10) = CStr(records(i).GLNumber2) 'GLNumber2
                    drow4(11) = CStr(records(i).Dept) 'Dept
                Next


            End If

            ' Builds and runs the export copy from the same data before the viewer report gets it.
            Call LoadReportToExport(dsTemp)

            aReport.dsBalSheet1.Merge(dsTemp)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStart.DateTime
            aReport.FinishDate.Value = dtpFinish.DateTime
            aReport.DisplayAccCode.Value = chkAccountCode.IsChecked.Value
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            aReport.GrossProfit.Value = strGrossProfit
            ' A currency label with the rate is shown only when the chosen code differs from the
            ' home currency.
            If Me.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", Me.cboCurrency.SelectedItem, nudExchange.Value)
            End If

            ' On a redo, the report is only refilled here; no new viewer window is opened.
            If Not IsRedo Then
                Dim objRptReportViewer As RptReportViewer
                objRptReportViewer = New RptReportViewer(Nothing) With {
                        .objParentForm = Me,
                        .objUserControl = Me
                    }
                objRptReportViewer.strReportFilterName = strGrossProfitIncomeStatement
                objRptReportViewer.btnRedo.Visibility = Visibility.Visible
                objRptReportViewer.Title = "Gross Profit Income Statement"
                objRptReportViewer.vvReport.LoadDocument(aReport)
                Call SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objRptReportViewer)
                objRptReportViewer.Show()
                AddHandler objRptReportViewer.Closed, AddressOf RptReportViewerClosed
            End If
            ' Result tells the caller that a report was produced; the control is hidden rather
            ' than closed, so it stays available for a redo.
            If Not IsNothing(Me) Then
                Result = True
                Me.Hide()
                IsLoading = False
            End If


        Catch ex As Exception
            Dim dlgS1 As New DXChildErrorDialog
            dlgS1.Show(ex)
            dlgS1.ShowDialog()
        Finally
            Try
                ' Runs on every exit path, including errors and early returns, so the next OK
                ' click is not blocked.
                IsLoading = False
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Closing the viewer closes this dialog too and reports no result.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As System.EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides without closing, so the control and its selections can be reused.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Restricts both pickers to the current fiscal year. The start defaults to the year's start
    ''' and the finish to the latest journal date.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            Me.cboHistoryYear.SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            ' The wide platform bounds are set first, so the narrower year bounds start from an
            ' unrestricted range.
            dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same as the current-year handler, but uses last year's bounds and the last-year maximum
    ''' journal date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked Then
            Me.cboHistoryYear.SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False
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

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked Then
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            ' Selecting the first history year lets the history combo handler set the year's key
            ' and date bounds.
            cboHistoryYear.SelectedIndex = 0
            Me.cboHistoryYear.IsEnabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

        ' Index -1 is set by the other year options when they clear the combo, so no lookup runs.
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            ' Looks up the fiscal year from the combo's displayed text; each returned row sets the
            ' year key and the start and finish bounds, so the last row wins.
            Dim dt As DataTable = objDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)

            For n As Integer = 0 To dt.Rows.Count - 1
                ' LoadQuery passes uidYearID to both queries, so historical data depends on this
                ' assignment.
                uidYearID = dt.Rows(n)(0)

                dtpStart.MinValue = CDate(dt.Rows(n)(1))
                dtpStart.MaxValue = CDate(dt.Rows(n)(2))

                dtpStart.EditValue = CDate(dt.Rows(n)(1))

                dtpFinish.MinValue = CDate(dt.Rows(n)(1))
                dtpFinish.MaxValue = CDate(dt.Rows(n)(2))
                dtpFinish.EditValue = CDate(dt.Rows(n)(2))
            Next
        Catch ex As Exception
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            ' Keeps the code combo on the same index as the name combo, because the rate lookup
            ' and the home-currency test read the code.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            decRate = 1
            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dt As DataTable = objDal.ucRptBusinessLogicCurrency_5(Me.cboCurrencyCodes.Text)
            ' The last returned rate wins; with no rows, decRate stays 1.
            For n As Integer = 0 To dt.Rows.Count - 1
                decRate = dt.Rows(n)(0)
            Next

            nudExchange.Value = decRate
            ' For the home currency, the rate cannot be edited or reset, so it stays at the
            ' looked-up value.
            If mSystemVariables.PL_HomeCurrencyCode = Me.cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If

        Catch ex As Exception
            Dim dlgS1 As New DXChildErrorDialog
            dlgS1.Show(ex)
            dlgS1.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Puts back the last rate fetched for the selected currency after a manual edit.
    ''' </summary>
    Private Sub btnExchange_Click(sender As Object, e As RoutedEventArgs)
        nudExchange.Value = decRate

    End Sub

    ''' <summary>
    ''' Builds the export copy of the report from the given data set, with the same parameters as
    ''' the viewer report, and runs it at once.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0

        aReportExport = New arIncomeGP
        aReportExport.dsBalSheet1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.DisplayAccCode.Value = chkAccountCode.IsChecked.Value
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        aReportExport.GrossProfit.Value = strGrossProfit

        If Me.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", Me.cboCurrency.SelectedItem, nudExchange.Value)
        End If

        Dim myTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim myLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Turns off wrapping for every TextBox and Label, matched by the short type name, in every
        ' section.
        For i As Integer = 0 To aReportExport.Sections().Count - 1
            For a As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If (aReportExport.Sections(i).Controls.Item(a).GetType.Name) = "TextBox" Then
                    myTextBox = aReportExport.Sections(i).Controls.Item(a)
                    myTextBox.WrapMode = WrapMode.NoWrap
                End If

                If (aReportExport.Sections(i).Controls.Item(a).GetType.Name) = "Label" Then
                    myLabel = aReportExport.Sections(i).Controls.Item(a)
                    myLabel.WrapMode = WrapMode.NoWrap
                End If
            Next
        Next
        ' Wired before Run so the handler sees each page as it starts.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' From page two on, Section2 is hidden. Section5 and the ReportInfo1 control in Section2 are
    ''' hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arIncomeGP).Sections("Section2").Visible = False
        End If
        TryCast(sender, arIncomeGP).Sections("Section5").Visible = False
        TryCast(sender, arIncomeGP).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' Date, rate, currency-code and account-code edits take effect only when OK rebuilds the
    ''' report; this handler and the ones below do nothing.
    ''' </summary>
    Private Sub dtpStart_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub chkAccountCode_CheckedChanged(sender As Object, e As RoutedEventArgs)

    End Sub
End Class
End Namespace
