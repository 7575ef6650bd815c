' Collects the options for a departmental trial balance and builds the report from them. The
' options are a department list, a year choice (current, previous or history), an as-at date, and
' a currency with its exchange rate. The loaded handler fills the lists and works out the date
' bounds that the year option handlers later apply to dtpAsAt. OK_Button_OnClick then runs
' LoadQuery, which replaces myDataSet and aReport, then LoadQuerySegmentsData, then the segment
' filter control's filters. It can group rows by main account, fills a separate export report
' through LoadReportToExport, merges the same data into aReport and opens it in a viewer. The dal
' instance, myDataSet and the select-all flag are shared across these handlers, and each handler
' creates dal if it does not exist yet.
Imports System.Data.SqlClient
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports System.Windows
Imports DevExpress.Xpf.Editors

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptListTrialBalDept
#Region "Module Variable Declaration"
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Previous-year upper bound for dtpAsAt; it defaults to the last-year end and is replaced by
    ''' the loaded journal date when one exists.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' History lower bound: one year before the last-year start.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' History upper bound: the day before the last-year start, so history ends where last year
    ''' begins.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    Friend uidYearID As Guid
    ''' <summary>
    ''' Last exchange rate fetched for the chosen currency; it starts at 1 and is restored by
    ''' BtnExchange_OnMouseDown.
    ''' </summary>
    Private decRate As Decimal = 1
    Public aReport As arTrialBalDept
    Dim myDataSet As New dsTrialBalDept
    ''' <summary>
    ''' When True, the loaded handler only passes the flag to the filter control, and
    ''' OK_Button_OnClick skips opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim dal As DAL
    Private strProfitAfterTax As String = ""
    ''' <summary>
    ''' True only after cmdSelectAll selected every row; LoadQuery and OK_Button_OnClick then read
    ''' ItemsSource instead of SelectedItems.
    ''' </summary>
    Private blnSelectAllDepartment As Boolean = False
    ''' <summary>
    ''' Counts PageStart events of the export report so that RemovePageHeader can tell the first
    ''' page from the rest.
    ''' </summary>
    Private reportPageCount As Int32 = 0
    Public aReportExport As arTrialBalDept
    ''' <summary>
    ''' Re-entry guard for OK_Button_OnClick, which can also be reached by double-clicking a
    ''' department row.
    ''' </summary>
    Public IsLoading As Boolean = False
#End Region

#Region "Module: Windows Form UI Constructor"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub UcRptListTrialBalDept_OnLoaded(sender As Object, e As RoutedEventArgs)
        Try
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            ' On a redo the lists, dates and filter handler set up on the first load are kept, so
            ' everything below is skipped.
            If IsRedo = True Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwDepartment.ItemsSource = Nothing
            Dim lstDepartment = New List(Of MyItem)
            ' An "Unallocated" entry with Id 0 always heads the list, ahead of the database
            ' departments.
            Dim itm As MyItem = New MyItem With {.Id = 0, .Name = "Unallocated"}
            lstDepartment.Add(itm)
            Dim dtDepartment As DataTable = dal.ucRptListDeptOnLoadedBusinessLogic_1()
            For i = 0 To dtDepartment.Rows.Count - 1
                ' Result column 0 is the department id and column 1 its name.
                Dim item As MyItem = New MyItem With {.Id = dtDepartment.Rows(i).Item(0), .Name = dtDepartment.Rows(i).Item(1)}
                lstDepartment.Add(item)
            Next
            lvwDepartment.ItemsSource = lstDepartment
            If lvwDepartment.VisibleRowCount > 0 Then
                ucSegmentFilterCtrl.IsEnabled = True
                OK_Button.IsEnabled = True
            Else
                ucSegmentFilterCtrl.IsEnabled = False
                OK_Button.IsEnabled = False
            End If

            ' Populate Current/Previous Year Date
            Dim dt As DataTable = dal.ucRptBusinessLogicOnLoaded_1()
            Try
                ' VB's And does not short-circuit, so with no rows dt(0) is still evaluated and
                ' throws; the Catch then applies the same fallback as the Else.
                If dt.Rows.Count <> 0 And IsDBNull(dt(0)(0)) = False Then
                    dteMaxJourDate = dt(0)(0)
                Else
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End If
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' With no previous-year date the previous-year option is disabled rather than
                ' given a default range.
                If dt.Rows.Count <> 0 And IsDBNull(dt(0)(1)) = False Then
                    dteMaxJourDateLY = CDate(dt(0)(1))
                Else
                    optPreviousYear.IsEnabled = False
                End If
            Catch
                optPreviousYear.IsEnabled = False
            End Try

            Try
                If dt.Rows.Count <> 0 And IsDBNull(dt(0)(2)) = False Then
                    dteMaxJourDateHist = dt(0)(2)
                Else
                    optHistoryYear.IsEnabled = False
                End If
                ' The history year names are loaded only while the option is still enabled, that
                ' is, when a history date was found.
                If optHistoryYear.IsEnabled Then
                    cboHistoryYear.Items.Clear()
                    Dim dt2 As DataTable = dal.ucRptBusinessLogicOnLoaded_2
                    For i As Int32 = 0 To dt2.Rows.Count - 1
                        cboHistoryYear.Items.Add(CStr(dt2(i)(0)))
                    Next
                End If
            Catch
                optHistoryYear.IsEnabled = False
                cboHistoryYear.Items.Clear()
            End Try
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            ' Rows give code (column 0), display name (column 1) and a default flag (column 2).
            ' The two combos are filled in step so that equal indexes refer to the same currency.
            Dim dta As DataTable = dal.ucRptBusinessLogicOnLoaded_3()

            'Populate Currency
            Dim intCCode As Int32 = 0
            For i As Int32 = 0 To dta.Rows.Count - 1
                Dim indx As Int32 = cboCurrency.Items.Add(CStr(dta(i)(1)))
                cboCurrencyCodes.Items.Add(CStr(dta(i)(0)))
                If CBool(dta(i)(2)) Then
                    ' The last flagged row wins; if no row is flagged, index 0 is selected.
                    intCCode = indx
                End If
            Next
            cboCurrency.SelectedIndex = intCCode
            cboCurrencyCodes.SelectedIndex = intCCode

        Catch ex As Exception
            ' On any failure in loading, all four date bounds fall back to the system-year
            ' defaults; the lists keep whatever had been filled.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


        ' Clamps each bound. A current-year date before the year start is raised to it, a
        ' previous-year date before its start becomes the last-year end, and a history date before
        ' its range becomes the day before the last-year start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        ' Defaults are applied only when no year option is checked yet, so later loads keep the
        ' user's choice.
        If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then
            optCurrentYear.IsChecked = True
            optAsAt.IsChecked = True
            chkOmitZero.IsChecked = True
        End If

        ' The filter control works on this dataset's AcctNumber column. Its ExecuteMethod event
        ' reruns LoadQuery through FilterSelectionChangeEvent.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "AcctNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub
    ''' <summary>
    ''' Reads the profit-after-tax label used for the report caption. If there are several rows the
    ''' last one wins; with none, strProfitAfterTax keeps its previous value.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim dt As New DataTable
        If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
        dt = dal.ucRptFetchNamingConvention()

        If dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                strProfitAfterTax = dr("strRptProfitAfterTaxLabel")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Appends segment rows (text, text, integer) to tblSubAcctDetails of the current myDataSet. It
    ''' must run after LoadQuery, because LoadQuery swaps in a fresh dataset.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dtResult As DataTable = dal.ucRptLoadQuerySegmentData
            For i As Int32 = 0 To dtResult.Rows.Count - 1
                Dim dr As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                dr(0) = CStr(dtResult.Rows(i)(0))
                dr(1) = CStr(dtResult.Rows(i)(1))
                dr(2) = CInt(dtResult.Rows(i)(2))
            Next
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds aReport and myDataSet from scratch on every call, so earlier results and filters
    ''' applied to the old dataset are discarded.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            Dim gl As New clAcctLegend(0, Nothing)
            aReport = New arTrialBalDept
            myDataSet = New dsTrialBalDept
            Dim intListDepartmentID = New List(Of MyItem)
            Dim listDepartmentID As String = ""
            If blnSelectAllDepartment = True Then
                For Each itmLvw As MyItem In lvwDepartment.ItemsSource
                    intListDepartmentID.Add(itmLvw)
                    ' Builds a comma list of ids for the query. For ids 0 and 3 the loop gives "0,
                    ' 3, " (length 6); Trim gives "0, 3," and Remove(6 - 2) cuts from index 4,
                    ' leaving "0, 3".
                    listDepartmentID = listDepartmentID & itmLvw.Id & ", "
                Next
                listDepartmentID = (listDepartmentID.Trim.Remove(listDepartmentID.Length - 2))
            Else
                For Each itmLvw As MyItem In lvwDepartment.SelectedItems
                    intListDepartmentID.Add(itmLvw)
                    listDepartmentID = listDepartmentID & itmLvw.Id & ", "
                Next
                listDepartmentID = listDepartmentID.Trim.Remove(listDepartmentID.Length - 2)
            End If
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            'Retrieve Result
            Dim dt As DataTable = dal.ucRptTrialBalDeptLoadQuery_1(listDepartmentID, uidYearID, optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value, dtpAsAt.DateTime, nudExchange.Value)
            Dim dr As DataRow
            For i As Integer = 0 To dt.Rows.Count - 1
                dr = myDataSet.tblTrialBal.Rows.Add()
                dr(0) = CStr(dt(i)(0))
                dr(1) = CStr(dt(i)(1))
                dr(2) = CDec(dt(i)(2))
                dr(3) = CDec(dt(i)(3))
                dr(4) = CDec(dt(i)(4))
                dr(5) = CDec(dt(i)(5))
                dr(6) = CDec(dt(i)(6))
                dr(7) = CDec(dt(i)(7))
                dr(8) = CInt(dt(i)(8))
                dr(9) = CStr(dt(i)(9))
                dr(10) = CStr(dt(i)(10))
                ' Target column 11 takes source column 12; source column 11 is not copied.
                dr(11) = CStr(dt(i)(12))
            Next
            Dim intRC As Int32 = myDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' LoadQuery replaces myDataSet, so the filter control must be given the new instance again
    ''' after each reload.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub
#End Region

#Region "Dynamic Control Event"
    Private Sub BtnExchange_OnMouseDown(sender As Object, e As MouseButtonEventArgs)
        ' Restores the rate last fetched for the selected currency, undoing manual edits.
        nudExchange.Value = decRate
    End Sub
    Private Sub LvwDepartment_OnSelectionChanged(sender As Object, e As SelectedItemChangedEventArgs)
        ' Any manual selection change cancels select-all mode. The filters are cleared because
        ' they apply to data from the previous selection.
        blnSelectAllDepartment = False
        If lvwDepartment.VisibleRowCount = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If
        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub
    Private Sub OptCurrentYear_OnChecked(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False
            ' The bounds are first widened to the full system range, so the narrower pair for this
            ' year is applied to a range that contains it whatever year was shown before.
            dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt.MinValue = mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxValue = dteMaxJourDate
            ' The as-at date starts at the latest journal date of the chosen year.
            dtpAsAt.EditValue = dteMaxJourDate
        End If
    End Sub
    Private Sub OptPreviousYear_OnChecked(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False
            dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt.MinValue = mSysVariables.dteLYStarted
            dtpAsAt.MaxValue = dteMaxJourDateLY
            dtpAsAt.EditValue = dteMaxJourDateLY
        End If
    End Sub
    Private Sub OptHistoryYear_OnChecked(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            ' Only widens the bounds. uidYearID and the history date range are set by
            ' CboHistoryYear_OnSelectedIndexChanged, not here.
            dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.IsEnabled = True
            cboHistoryYear.IsEnabled = True
        End If
    End Sub
    Private Sub CboHistoryYear_OnSelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        ' The current and previous year handlers reset the index to -1, and that must not trigger
        ' a lookup.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpAsAt.MinValue = mSystemVariables.PL_MinDate
                dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
                If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
                ' Rows give the year id, start date and end date; the last row wins, and the as-at
                ' date defaults to the year end.
                Dim dt As DataTable = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
                For i As Int32 = 0 To dt.Rows.Count - 1
                    uidYearID = dt(i)(0)
                    dtpAsAt.MinValue = CDate(dt(i)(1))
                    dtpAsAt.MaxValue = CDate(dt(i)(2))
                    dtpAsAt.EditValue = CDate(dt(i)(2))
                Next
            Catch ex As Exception
                Dim frm As New DXChildErrorDialog
                frm.Show(ex, False)
                frm.ShowDialog()
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
    Private Sub CboCurrencyCodes_OnSelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            ' Keeps the code combo on the same index as the name combo, so the rate is looked up
            ' by the matching code.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dt As DataTable = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)
            For i As Int32 = 0 To dt.Rows.Count - 1
                ' With no rows, decRate keeps the previous currency's rate.
                decRate = dt.Rows(i)(0)
            Next
            nudExchange.Value = decRate

            ' The home currency's rate cannot be edited.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)
        ' Ignores a second request while one is still building.
        If IsLoading = True Then Exit Sub
        Try
            IsLoading = True
            ' The order matters: LoadQuery replaces the dataset, the segment data is added to it,
            ' and then the filter control trims table 0 before any grouping.
            LoadQuery()
            LoadQuerySegmentsData()

            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            FetchNamingConvention()

            Dim listDepartmentID As String = ""
            ' This list is the report's department caption and includes the names. The select-all
            ' branch writes "Id Name" and the other branch writes "Id - Name".
            If blnSelectAllDepartment = True Then
                For Each itmLvw As MyItem In lvwDepartment.ItemsSource
                    listDepartmentID = listDepartmentID & itmLvw.Id & " " & itmLvw.Name & ", "
                Next
                listDepartmentID = (listDepartmentID.Trim.Remove(listDepartmentID.Length - 2))
            Else
                For Each itmLvw As MyItem In lvwDepartment.SelectedItems
                    listDepartmentID = listDepartmentID & itmLvw.Id & " - " & itmLvw.Name & ", "
                Next
                listDepartmentID = listDepartmentID.Trim.Remove(listDepartmentID.Length - 2)
            End If

            ' An empty result is raised as an exception, so the catch below shows it in the error
            ' dialog and no report opens.
            If myDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'create/fill the main data source (notes if the main acct/glnumber filter isnt enabled then this is the same as the report dataset. if it is enabled then records are grouped and excess hidden fields removed)
            Dim dt = myDataSet.Tables(0)
            ' Without main-account grouping the source is the same object as myDataSet, so the
            ' changes in the Else branch below also affect it.
            Dim myDataSetSource As dsTrialBalDept = myDataSet
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                myDataSetSource = New dsTrialBalDept
                ' Groups by AcctNumber and sums each debit/credit pair. Description and Type are
                ' taken from the group's first row, and the account/department pairs and
                ' departments are joined with commas.
                Dim query = From row In dt
                            Group By AcctNumber = row.Field(Of String)("AcctNumber") Into GLNumberGroup = Group
                            Select AcctNumber,
                                   Description = GLNumberGroup(0).Field(Of String)("Description"),
                                   Debits = (Aggregate r In GLNumberGroup Select CDec(r.Field(Of Decimal)("Debits")) Into SumTotal = Sum()),
                                   Credits = (Aggregate r In GLNumberGroup Select CDec(r.Field(Of Decimal)("Credits")) Into SumTotal = Sum()),
                                   DebitsNoDept = (Aggregate r In GLNumberGroup Select CDec(r.Field(Of Decimal)("DebitsNoDept")) Into SumTotal = Sum()),
                                   CreditsNoDept = (Aggregate r In GLNumberGroup Select CDec(r.Field(Of Decimal)("CreditsNoDept")) Into SumTotal = Sum()),
                                   DebitsTotal = (Aggregate r In GLNumberGroup Select CDec(r.Field(Of Decimal)("DebitsTotal")) Into SumTotal = Sum()),
                                   CreditsTotal = (Aggregate r In GLNumberGroup Select CDec(r.Field(Of Decimal)("CreditsTotal")) Into SumTotal = Sum()),
                                   Type = GLNumberGroup(0).Field(Of Int32)("Type"),
                                   AcctNumber2 = String.Join(",", (From fs In GLNumberGroup Select fs.Field(Of String)("AcctNumber2") & "/" & fs.Field(Of String)("Dept")).ToArray),
                                   Dept = String.Join(",", (From fs In GLNumberGroup Select fs.Field(Of String)("Dept")).ToArray)

                ' Declaring the list As Object makes the member accesses below late-bound on the
                ' anonymous type.
                Dim lstQuery As Object = query.ToList
                For i As Int32 = 0 To lstQuery.Count - 1
                    'add new record
                    Dim dr As DataRow = myDataSetSource.tblTrialBal.Rows.Add()
                    dr(0) = CStr(lstQuery(i).AcctNumber)
                    dr(1) = CStr(lstQuery(i).Description)
                    ' Each pair is reduced to one net side. Debits 500 and Credits 200 give 300 in
                    ' debit and 0 in credit; Debits 100 and Credits 250 give 0 in debit and 150 in
                    ' credit; equal totals give 0 on both.
                    If CDec(lstQuery(i).Debits) - CDec(lstQuery(i).Credits) > 0 Then
                        dr(2) = CDec(lstQuery(i).Debits) - CDec(lstQuery(i).Credits)
                        dr(3) = 0
                    Else
                        dr(2) = 0
                        dr(3) = CDec(lstQuery(i).Credits) - CDec(lstQuery(i).Debits)
                    End If
                    If CDec(lstQuery(i).DebitsNoDept) - CDec(lstQuery(i).CreditsNoDept) > 0 Then
                        dr(4) = CDec(lstQuery(i).DebitsNoDept) - CDec(lstQuery(i).CreditsNoDept)
                        dr(5) = 0
                    Else
                        dr(4) = 0
                        dr(5) = CDec(lstQuery(i).CreditsNoDept) - CDec(lstQuery(i).DebitsNoDept)
                    End If
                    If CDec(lstQuery(i).DebitsTotal) - CDec(lstQuery(i).CreditsTotal) > 0 Then
                        dr(6) = CDec(lstQuery(i).DebitsTotal) - CDec(lstQuery(i).CreditsTotal)
                        dr(7) = 0
                    Else
                        dr(6) = 0
                        dr(7) = CDec(lstQuery(i).CreditsTotal) - CDec(lstQuery(i).DebitsTotal)
                    End If
                    dr(8) = CInt(lstQuery(i).Type)
                    dr(9) = CStr(lstQuery(i).AcctNumber2)
                    dr(10) = CStr(lstQuery(i).Dept)
                Next
            Else
                'simply combine main/accountnumber fields
                For i As Int32 = 0 To myDataSetSource.tblTrialBal.Rows.Count - 1
                    ' Ungrouped rows get column 9 rewritten as "AcctNumber2/Dept", matching the
                    ' pairs the grouped branch joins.
                    myDataSetSource.tblTrialBal.Rows(i)(9) = CStr(myDataSetSource.tblTrialBal.Rows(i)(9) + "/" + myDataSetSource.tblTrialBal.Rows(i)(10))
                Next
            End If

            'load the export report with the processed data
            LoadReportToExport(myDataSetSource, listDepartmentID)

            'merge the export data with the report
            aReport.DsTrialBalDept1.Merge(myDataSetSource)

            'configure generic report parameters
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            If strProfitAfterTax IsNot Nothing And strProfitAfterTax <> "" Then aReport.ProfitAfterTax.Value = strProfitAfterTax.ToUpper
            If optAsAt.IsChecked = True Then
                ' The caption shows the day, the full month name and a two-digit year; when the
                ' as-at option is off, it states that opening balances are shown.
                aReport.Title.Value = "As At: " & dtpAsAt.DateTime.ToString("dd-MMMM-yy")
            Else
                aReport.Title.Value = "As At: (Opening Balances)"
            End If
            aReport.Department.Value = listDepartmentID
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            ' A currency caption with its rate appears only for a currency other than the home
            ' one.
            If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If

            If Not IsRedo Then
                'initialise and display the report viewer
                Dim Frm = New RptReportViewer(Nothing)
                ' The viewer keeps this control as its owner. Its Closed event closes this control
                ' through RptReportViewerClosed.
                Frm.objUserControl = Me
                Frm.objParentForm = Me
                Frm.strReportFilterName = strDepartmentalTrialBalance
                Frm.btnRedo.Visibility = Visibility.Visible
                Frm.Title = "Departmental Trial Balance"
                Frm.vvReport.LoadDocument(aReport)
                SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, Frm) 'allow report window to be minimizable
                Frm.Show()
                AddHandler Frm.Closed, AddressOf RptReportViewerClosed
            End If

            If Not IsNothing(Me) Then
                ' Hides rather than closes, so that the viewer can still redo with these settings;
                ' Result tells the caller that a report was produced.
                Result = True
                Me.Hide()
                IsLoading = False
            End If
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                ' Clears the guard on the error path too, so a failed run does not block the
                ' button.
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
    Public Result As Boolean = False
    ''' <summary>
    ''' Closing the viewer finally closes this control and resets Result.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_OnClick(sender As Object, e As RoutedEventArgs)
        ' Cancel hides without closing.
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub
    Private Sub OptAsAt_OnChecked(sender As Object, e As RoutedEventArgs)
        ' The as-at date is editable only with the as-at option on; otherwise the title switches
        ' to opening balances.
        dtpAsAt.IsEnabled = optAsAt.IsChecked.Value
    End Sub
    Private Sub chkOmitZero_Checked(sender As Object, e As RoutedEventArgs)
    End Sub
    Private Sub chkOmitZero_Unchecked(sender As Object, e As RoutedEventArgs)
    End Sub
    Private Sub dtpAsAt_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub
    Private Sub optOpenBalances_Checked(sender As Object, e As RoutedEventArgs)
    End Sub
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
    End Sub
    Private Sub nudExchange_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()

        If lvwDepartment.VisibleRowCount = 0 Then Exit Sub

        ' Acts as a toggle. When every visible row is already selected, the click deselects all
        ' and leaves select-all mode.
        If lvwDepartment.SelectedItems.Count = lvwDepartment.VisibleRowCount Then
            lvwDepartment.UnselectAll()
            lvwDepartment.Focus()
            blnSelectAllDepartment = False
            Exit Sub
        End If
        lvwDepartment.SelectAll()
        ' The flag is set after SelectAll because the selection-changed handler clears it.
        blnSelectAllDepartment = True
        lvwDepartment.UpdateLayout()
        lvwDepartment.Focus()
    End Sub
    ''' <summary>
    ''' Builds a second report instance for export with the same data and captions as aReport. It
    ''' sets every TextBox and Label to no-wrap and runs the report so that RemovePageHeader can
    ''' hide headers page by page.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet, ByVal intListDepartmentIDName As String)
        ' The counter is reset before Run, so page numbering in RemovePageHeader starts at 1 for
        ' this run.
        reportPageCount = 0
        aReportExport = New arTrialBalDept
        aReportExport.DsTrialBalDept1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        If strProfitAfterTax IsNot Nothing And strProfitAfterTax <> "" Then aReportExport.ProfitAfterTax.Value = strProfitAfterTax.ToUpper
        If optAsAt.IsChecked = True Then
            aReportExport.Title.Value = "As At: " & dtpAsAt.DateTime.ToString("dd-MMMM-yy")
        Else
            aReportExport.Title.Value = "As At: (Opening Balances)"
        End If
        aReportExport.Department.Value = intListDepartmentIDName
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
        End If
        Dim txtBoxA As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblBoxA As New GrapeCity.ActiveReports.SectionReportModel.Label
        Dim i As Int32
        For i = 0 To aReportExport.Sections.Count - 1
            For a = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                If aReportExport.Sections.Item(i).Controls.Item(a).GetType.Name = "TextBox" Then DirectCast(aReportExport.Sections.Item(i).Controls.Item(a), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                If aReportExport.Sections.Item(i).Controls.Item(a).GetType.Name = "Label" Then DirectCast(aReportExport.Sections.Item(i).Controls.Item(a), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.NoWrap
            Next
        Next
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Runs at each page start of the export report. Section5 and the ReportInfo1 control of
    ''' Section2 are always hidden, and Section2 itself is hidden from page 2 on.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As System.Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arTrialBalDept).Sections.Item("Section2").Visible = False
        End If
        TryCast(sender, arTrialBalDept).Sections.Item("Section5").Visible = False
        TryCast(sender, arTrialBalDept).Sections.Item("Section2").Controls("ReportInfo1").Visible = False
    End Sub
#End Region

#Region "Double Click in Listview"
    Private Sub TableView_MouseDoubleClick(sender As Object, e As RowDoubleClickEventArgs)
        ' Double-clicking a department row acts as OK, but only when the button is enabled.
        If OK_Button.IsEnabled Then
            OK_Button_OnClick(sender, e)
        End If
    End Sub
#End Region

End Class
End Namespace
