' Builds a general-ledger-by-department report: the user picks a department, one or more of its
' accounts, a current, previous or historic year, a date range and a currency with exchange rate.
' The drill-down constructors skip that selection and query a single GL number with stored dates
' instead. OnLoaded calls LoadTheForm, which fills departments, date limits, history years and
' currencies, checks the current-year option and calls RefreshForm to list the department's
' accounts. OK_Button_OnClick then runs LoadQuery (a fresh myDataSet), LoadQuerySegmentsData
' (segment rows appended to that dataset), hands the data to the segment filter, builds an export
' report and a display report, and opens the viewer. objDal is created lazily by whichever method
' needs it first, blnFormLoading holds RefreshForm back until loading ends, and IsLoading blocks a
' second OK run while one is in progress.
Imports DevExpress.Xpf.Grid
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports GrapeCity.ActiveReports
Imports Palladium.DAL
Imports GrapeCity.ActiveReports.Section
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptGLGeneralDpt

    ''' <summary>
    ''' dteMaxJourDate is set only in LoadTheForm. The other three start from the system's last-year
    ''' dates: if last year started on day D, history runs from D minus one year to D minus one day.
    ''' LoadTheForm replaces these values from the database and falls back to the same formulas on
    ''' error.
    ''' </summary>
    Private dteMaxJourDate As Date,
            dteMaxJourDateLY As Date = mSysVariables.dteLYEnded,
            dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted),
            dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

    ''' <summary>
    ''' While True, RefreshForm does nothing. It is cleared only at the end of LoadTheForm, when no
    ''' year option was checked yet.
    ''' </summary>
    Private blnFormLoading As Boolean = True
    ''' <summary>
    ''' Set from tblAcctHist when a history year is chosen, and passed to both the account query and
    ''' the report query.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Latest rate read for the selected currency, or 1 when none is found. BtnExchange copies it
    ''' back into nudExchange after a manual edit.
    ''' </summary>
    Private decRate As Decimal = 1

    ''' <summary>
    ''' Rebuilt on each LoadQuery run and loaded into the viewer by OK_Button_OnClick.
    ''' </summary>
    Public aReport As arGeneralDept
    ''' <summary>
    ''' LoadQuery replaces this instance, so anyone holding it, such as ucSegmentFilterCtrl, must be
    ''' given it again after each query.
    ''' </summary>
    Private myDataSet As New dsGeneralDept
    ''' <summary>
    ''' When True, OnLoaded only forwards the flag to the segment filter, and OK_Button_OnClick
    ''' fills the report without opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    ''' <summary>
    ''' Filled only by the parameterised constructors. _boolFromDrillDown chooses the single-account
    ''' query branch in LoadQuery and the header values in OK_Button_OnClick and LoadReportToExport.
    ''' </summary>
    Public _boolFromDrillDown As Boolean = False,
           _intGLNumber As Integer = 0,
           _strDescription As String = "",
           _dteJournalDate As Date = Nothing,
           _dteJournalDate2 As Date = Nothing,
           _strYear As String = "",
           _uidYear As Guid,
           _decExchange As Decimal = 1,
           _intDept As Integer = 0

    Private objDal As DAL
    ''' <summary>
    ''' Page counter used by RemovePageHeader; LoadReportToExport resets it before each run so the
    ''' first page is recognised again.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Second report instance, filled with the same data and run at once inside LoadReportToExport,
    ''' with no-wrap text and trimmed page headers.
    ''' </summary>
    Public aReportExport As arGeneralDept

    ''' <summary>
    ''' IsLoading guards OK_Button_OnClick against re-entry and makes LoadQuery rethrow so the OK
    ''' handler shows the error. Result is True once a report has been produced and False after
    ''' cancel or when the viewer closes.
    ''' </summary>
    Public IsLoading As Boolean = False,
           Result As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Drill-down entry without a year id, so _uidYear keeps its default empty Guid. Dates equal to
    ''' Nothing are not copied, which leaves the fields at their default date; strYear defaults to
    ''' "Current".
    ''' </summary>
    Public Sub New(intGLNumber As Integer, strDescription As String, Optional dteJournalDate As Date = Nothing, Optional dteJournalDate2 As Date = Nothing, Optional strYear As String = "Current", Optional decExchange As Decimal = 1, Optional intDept As Integer = 0)
        InitializeComponent()
        _boolFromDrillDown = True
        _intGLNumber = intGLNumber
        _strDescription = strDescription
        If dteJournalDate <> Nothing Then
            _dteJournalDate = dteJournalDate
        End If
        If dteJournalDate2 <> Nothing Then
            _dteJournalDate2 = dteJournalDate2
        End If
        _strYear = strYear
        _decExchange = decExchange
        _intDept = intDept
    End Sub

    ''' <summary>
    ''' Same as the previous drill-down constructor, but also stores the year id that LoadQuery
    ''' passes on for the single-account query.
    ''' </summary>
    Public Sub New(intGLNumber As Integer, strDescription As String, YearID As Guid, Optional dteJournalDate As Date = Nothing, Optional dteJournalDate2 As Date = Nothing, Optional strYear As String = "Current", Optional decExchange As Decimal = 1, _
    Optional intDept As Integer = 0)
        InitializeComponent()
        _boolFromDrillDown = True
        _intGLNumber = intGLNumber
        _strDescription = strDescription
        _uidYear = YearID
        If dteJournalDate <> Nothing Then
            _dteJournalDate = dteJournalDate
        End If
        If dteJournalDate2 <> Nothing Then
            _dteJournalDate2 = dteJournalDate2
        End If
        _strYear = strYear
        _decExchange = decExchange
        _intDept = intDept
    End Sub
    ''' <summary>
    ''' Runs on every Loaded event, so it must not wipe a selection the user has already made when
    ''' the control is shown again.
    ''' </summary>
    Private Sub UcRptGLGeneralDpt_OnLoaded(sender As Object, e As RoutedEventArgs)
        If IsRedo Then
            ucSegmentFilterCtrl.IsRedo = IsRedo
            Exit Sub
        End If
        ' Reloads only when neither the current nor the previous year is checked; if only the
        ' history option is checked, LoadTheForm reloads lists but skips resetting the year at its
        ' end.
        If optCurrentYear.IsChecked = False AndAlso optPreviousYear.IsChecked = False Then
            LoadTheForm()
        End If
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "Account"
        ucSegmentFilterCtrl.DisableMainAccFilter()
        ' The segment filter calls back through FilterSelectionChangeEvent, which reruns the query
        ' with the filter applied.
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' Each lookup is wrapped on its own so that one bad or empty result only disables the matching
    ''' option and leaves the rest of the form usable.
    ''' </summary>
    Private Sub LoadTheForm()
        Try
            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            lvwDepartment.ItemsSource = Nothing
            Dim lst As List(Of MyItem) = New List(Of MyItem)
            ' Column 0 is the department id and column 1 its name; both are copied into MyItem
            ' objects for the department grid.
            Dim dt As DataTable = objDal.ucRptListDeptOnLoadedBusinessLogic_1()
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim itm = New MyItem()
                itm.Id = CInt(dt.Rows(i)(0))
                itm.Name = CStr(dt.Rows(i)(1))
                lst.Add(itm)
            Next
            lvwDepartment.ItemsSource = lst
            ' Without departments the filter and OK button stay disabled; with departments
            ' RefreshForm later narrows OK down through GoodToGo.
            If lvwDepartment.VisibleRowCount > 0 Then
                lvwDepartment.SelectionMode = MultiSelectMode.None
                ucSegmentFilterCtrl.IsEnabled = True
                OK_Button.IsEnabled = True
            Else
                ucSegmentFilterCtrl.IsEnabled = False
                OK_Button.IsEnabled = False
            End If
            ' Row 0 of this table holds the last journal dates for the current year, last year and
            ' history in columns 0, 1 and 2. A non-zero row count counts as True in the If tests
            ' below.
            Dim dt1 As DataTable = objDal.ucRptBusinessLogicOnLoaded_1()
            Try
                If dt1.Rows.Count Then
                    ' A null or non-date value throws here and falls back to the start of the
                    ' current year.
                    dteMaxJourDate = dt1(0)(0)
                Else
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End If
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                If dt1.Rows.Count Then
                    ' With no rows, or a value that cannot be read, the previous-year option is
                    ' disabled instead of given a bad date.
                    dteMaxJourDateLY = dt1(0)(1)
                Else
                    optPreviousYear.IsEnabled = False
                End If
            Catch
                optPreviousYear.IsEnabled = False
            End Try

            Try
                If dt1.Rows.Count Then
                    dteMaxJourDateHist = dt1(0)(2)
                Else
                    optHistoryYear.IsEnabled = False
                End If
                ' History years are listed only while the option is still enabled; column 0 of
                ' each row is added as the combo text that cboHistoryYear_SelectedIndexChanged
                ' later queries by.
                If optHistoryYear.IsEnabled Then
                    cboHistoryYear.Items.Clear()
                    Dim dt2 As DataTable = objDal.ucRptBusinessLogicOnLoaded_2()
                    For i As Integer = 0 To dt2.Rows.Count - 1
                        cboHistoryYear.Items.Add(CStr(dt2(i)(0)))
                    Next
                End If
            Catch
                optHistoryYear.IsEnabled = False
                cboHistoryYear.Items.Clear()
            End Try

            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()

            Dim dt3 As DataTable = objDal.ucRptBusinessLogicOnLoaded_3()
            Dim intPrimaryRow As Integer = 0
            ' The two combos are filled in step, names from column 1 and codes from column 0, so
            ' one index addresses both. The last row whose column 2 is true becomes the selection;
            ' with none, index 0 is chosen.
            For X = 0 To dt3.Rows.Count - 1
                Dim Ind1 As Integer = cboCurrency.Items.Add(CStr(dt3(X)(1)))
                cboCurrencyCodes.Items.Add(CStr(dt3(X)(0)))
                If CBool(dt3(X)(2)) Then
                    intPrimaryRow = Ind1
                End If
            Next
            cboCurrency.SelectedIndex = intPrimaryRow
            cboCurrencyCodes.SelectedIndex = intPrimaryRow

        Catch ex As System.Exception
            ' Any other failure restores all four dates to the same defaults the fields were
            ' declared with.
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

        ' Clamps the upper dates so a date picker's maximum is never before its minimum. Last
        ' year's date that falls before last year's start is replaced by last year's end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End If

        ' First full load only: selects the current year and date sorting, ends the loading state
        ' and lists the first department's accounts.
        If optCurrentYear.IsChecked = False AndAlso optPreviousYear.IsChecked = False AndAlso optHistoryYear.IsChecked = False Then

            optCurrentYear.IsChecked = True
            optSortDate.IsChecked = True
            blnFormLoading = False
            RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' Binds a fresh empty list before querying, so stale accounts vanish even when no department
    ''' is selected or the query fails.
    ''' </summary>
    Private Sub RefreshForm()

        If Not blnFormLoading Then
            Try
                If objDal Is Nothing Then
                    objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
                End If
                Dim lst As List(Of AccountInDept) = New List(Of AccountInDept)
                lvwAccounts.ItemsSource = lst

                If lvwDepartment.SelectedItems.Count = 0 Then GoodToGo() : Exit Sub

                ' Only the department in SelectedItem is used; selection mode was set to single in
                ' LoadTheForm.
                Dim a = CType(lvwDepartment.SelectedItem, MyItem)
                ' The query receives the three year flags, the inactive-account flag, the
                ' department id and the history year id. Columns 0 and 1 of each row become
                ' account and description.
                Dim dt = objDal.ucRptGLGeneralDptRefreshForm_1(optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value, chkInactive.IsChecked.Value, a.Id, uidYearID)
                Dim acctInDepts As AccountInDept = New AccountInDept()
                For i As Integer = 0 To dt.Rows.Count - 1
                    acctInDepts = New AccountInDept()
                    acctInDepts.Account = CStr(dt.Rows(i)(0))
                    acctInDepts.Description = CStr(dt.Rows(i)(1))
                    lst.Add(acctInDepts)
                Next
                GoodToGo()
                lvwAccounts.ItemsSource = lst
                lvwAccounts.RefreshData()

            Catch ex As System.Exception
                Dim child = New DXChildErrorDialog
                child.Show(ex, False)
                child.ShowDialog()
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one account is selected. This overrides the enabling done
    ''' in LoadTheForm once accounts are listed.
    ''' </summary>
    Private Sub GoodToGo()

        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If
    End Sub
    
    ''' <summary>
    ''' Appends segment rows to tblSubAcctDetails without clearing it first. It relies on LoadQuery
    ''' having just replaced myDataSet, so it must run after LoadQuery, or its rows would be lost
    ''' with the old dataset.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            Dim dt1 As DataTable = objDal.ucRptLoadQuerySegmentData()
            For X = 0 To dt1.Rows.Count - 1
                Dim row1 As DataRow = myDataSet.tblSubAcctDetails.Rows.Add
                row1(0) = CStr(dt1.Rows(X)(0))
                row1(1) = CStr(dt1.Rows(X)(1))
                row1(2) = CStr(dt1.Rows(X)(2))
            Next
        Catch ex As System.Exception
            Dim child = New DXChildErrorDialog
            child.Show(ex, False)
            child.ShowDialog()

        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Replaces aReport and myDataSet, then fills tblGeneral from one of two queries depending on
    ''' _boolFromDrillDown.
    ''' </summary>
    Private Sub LoadQuery()

        Try

            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            aReport = New arGeneralDept
            myDataSet = New dsGeneralDept

            Dim a = CType(lvwDepartment.SelectedItem, MyItem)

            Dim intPage As Integer
            If _boolFromDrillDown = False Then
                Dim intDept As Integer = a.Id
                Dim strAccountList = String.Empty
                Dim strDescList = String.Empty
                For Each item As AccountInDept In lvwAccounts.SelectedItems
                    ' Packs the selected accounts as account^description~ pairs. For example,
                    ' accounts 1000 Cash and 2000 Bank give "1000^Cash~2000^Bank~", with a
                    ' trailing separator.
                    strAccountList += item.Account & "^" & item.Description & "~"
                Next
                ' Also passes the picked date range, the exchange rate, the three year flags and
                ' whether to sort by date.
                Dim dt = objDal.ucRptGLGeneralDptLoadQuery_1(strAccountList, intDept, uidYearID, dtpStart.DateTime, dtpFinish.DateTime, nudExchange.Value, optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value, optSortDate.IsChecked.Value)
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        For X = 0 To dt.Rows.Count - 1
                            Dim row1 As DataRow = myDataSet.tblGeneral.Rows.Add
                            row1(0) = CInt(dt.Rows(X)(0))
                            row1(1) = CInt(dt.Rows(X)(1))
                            row1(2) = CStr(dt.Rows(X)(2))
                            row1(3) = CStr(dt.Rows(X)(3))
                            ' A null date in column 4 stays DBNull in the dataset instead of
                            ' failing the CDate conversion.
                            If Not IsDBNull(dt.Rows(X)(4)) Then
                                row1(4) = CDate(dt.Rows(X)(4))
                            Else
                                row1(4) = DBNull.Value
                            End If
                            row1(5) = CStr(dt.Rows(X)(5))
                            row1(6) = CStr(dt.Rows(X)(6))
                            ' Column 7 becomes 0 when null or an empty string; otherwise it is
                            ' converted to an integer.
                            If Not IsDBNull(dt.Rows(X)(7)) AndAlso Not dt.Rows(X)(7) = "" Then
                                row1(7) = CInt(dt.Rows(X)(7))
                            Else
                                row1(7) = 0
                            End If
                            row1(8) = CDec(dt.Rows(X)(8))
                            row1(9) = CDec(dt.Rows(X)(9))
                            row1(10) = CDec(dt.Rows(X)(10))
                        Next
                    End If
                End If
            Else
                Dim dt As DataTable
                ' intPage starts at zero, so the query is always asked for page 1.
                intPage = intPage + 1
                dt = objDal.ucRptGLGeneralDptLoadQuery_2(_intGLNumber, _intDept, _strYear, _dteJournalDate, _strDescription, _uidYear, _dteJournalDate2, _decExchange, intPage)
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        For X = 0 To dt.Rows.Count - 1
                            Dim row1 As DataRow = myDataSet.tblGeneral.Rows.Add
                            ' Every column is passed as text, and the typed dataset columns
                            ' convert each value on assignment.
                            row1(0) = CStr(dt.Rows(X)(0))
                            row1(1) = CStr(dt.Rows(X)(1))
                            row1(2) = CStr(dt.Rows(X)(2))
                            row1(3) = CStr(dt.Rows(X)(3))
                            row1(4) = CStr(dt.Rows(X)(4))
                            row1(5) = CStr(dt.Rows(X)(5))
                            row1(6) = CStr(dt.Rows(X)(6))
                            row1(7) = CStr(dt.Rows(X)(7))
                            row1(8) = CStr(dt.Rows(X)(8))
                            row1(9) = CStr(dt.Rows(X)(9))
                            row1(10) = CStr(dt.Rows(X)(10))
                        Next
                    End If
                End If
            End If

        Catch ex As System.Exception
            ' During an OK run the error goes up to OK_Button_OnClick, so only one dialog appears
            ' and the rest of that run stops; from the filter callback the dialog is shown here.
            If IsLoading Then Throw
            Dim child = New DXChildErrorDialog
            child.Show(ex, False)
            child.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The pickers are first opened to the system-wide limits and then narrowed, so the new minimum
    ''' and maximum are set from a neutral range rather than against the previous year's limits. The
    ''' range then runs from the current year's start to the last journal date, with both ends
    ''' preselected.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False
            dtpStart.MinValue() = mSystemVariables.PL_MinDate
            dtpStart.MaxValue() = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue() = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue() = mSystemVariables.PL_MaxDate
            dtpStart.MinValue() = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue() = dteMaxJourDate
            dtpFinish.MinValue() = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue() = dteMaxJourDate
            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If
        End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, using last year's start and dteMaxJourDateLY as the
    ''' range and the preselected dates.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False
            dtpStart.MinValue() = mSystemVariables.PL_MinDate
            dtpStart.MaxValue() = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue() = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue() = mSystemVariables.PL_MaxDate
            dtpStart.MinValue() = mSysVariables.dteLYStarted
            dtpStart.MaxValue() = dteMaxJourDateLY
            dtpFinish.MinValue() = mSysVariables.dteLYStarted
            dtpFinish.MaxValue() = dteMaxJourDateLY
            dtpStart.EditValue = mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Opens the pickers to the system limits and selects the first history year. That selection
    ''' fires cboHistoryYear_SelectedIndexChanged, which narrows the range to that year.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            dtpStart.MinValue() = mSystemVariables.PL_MinDate
            dtpStart.MaxValue() = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue() = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue() = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.IsEnabled = True
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Index -1 is set by the current and previous year handlers, so clearing the combo does not
    ''' run the query.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If Not cboHistoryYear.SelectedIndex = -1 Then
            Try
                dtpStart.MinValue() = mSystemVariables.PL_MinDate
                dtpStart.MaxValue() = mSystemVariables.PL_MaxDate
                dtpFinish.MinValue() = mSystemVariables.PL_MinDate
                dtpFinish.MaxValue() = mSystemVariables.PL_MaxDate
                ' Looks up the fiscal year typed in the combo. For each row found, the year id,
                ' limits and preselected dates follow that row, so the last row wins. With no row,
                ' the limits stay wide and uidYearID is unchanged.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdGetHistDates As SqlCommand = New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                cmdGetHistDates.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using myReader As SqlDataReader = cmdGetHistDates.ExecuteReader()
                    While (myReader.Read())
                        uidYearID = myReader(0)
                        dtpStart.MinValue() = CDate(myReader(1))
                        dtpStart.MaxValue() = CDate(myReader(2))
                        dtpStart.EditValue = CDate(myReader(1))
                        dtpFinish.MinValue() = CDate(myReader(1))
                        dtpFinish.MaxValue() = CDate(myReader(2))
                        dtpFinish.EditValue = CDate(myReader(2))
                    End While
                    myReader.Close()
                End Using
            Catch ex As System.Exception
                Dim child = New DXChildErrorDialog
                child.Show(ex, False)
                child.ShowDialog()
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A change in account selection invalidates any segment filter built on the previous data, so
    ''' the filter is cleared and given the current dataset.
    ''' </summary>
    Private Sub LvwAccounts_OnSelectionChanged(sender As Object, e As SelectedItemChangedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: if every visible account is already selected, it clears the selection,
    ''' otherwise it selects all of them.
    ''' </summary>
    Private Sub CmdSelectAll_OnClick(sender As Object, e As RoutedEventArgs)
        If lvwAccounts.VisibleRowCount = 0 Then Exit Sub
        If lvwAccounts.SelectedItems.Count = lvwAccounts.VisibleRowCount Then
            lvwAccounts.UnselectAll()
        Else
            lvwAccounts.SelectAll()
            lvwAccounts.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Changing department reloads the account list through RefreshForm, which clears the previous
    ''' accounts first.
    ''' </summary>
    Private Sub LvwDepartment_OnSelectionChanged(sender As Object, e As SelectedItemChangedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Order matters: query, then segment rows into the same new dataset, then filtering, then the
    ''' two reports built from the filtered data.
    ''' </summary>
    Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsLoading Then
            Exit Sub
        End If
        Try
            IsLoading = True
            LoadQuery()
            LoadQuerySegmentsData()
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            Dim a = CType(lvwDepartment.SelectedItem, MyItem)

            If Not _boolFromDrillDown Then
                ' An empty result throws, and the catch below shows it as an error dialog; the
                ' control is then not hidden.
                If Not (myDataSet.Tables(0).Rows.Count > 0) Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export report is built and run before the display report is filled, and both
                ' receive the same dataset.
                LoadReportToExport(myDataSet, a)
                aReport.DsGeneralDept1.Merge(myDataSet)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                aReport.Department.Value = CStr(a.Id) + " - " + a.Name
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                ' The currency label and rate are added only when the chosen code differs from the
                ' home currency.
                If Not cboCurrencyCodes.SelectedItem = mSystemVariables.PL_HomeCurrencyCode Then
                    aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
                End If
            Else
                If Not (myDataSet.Tables(0).Rows.Count > 0) Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                LoadReportToExport(myDataSet, a)
                aReport.DsGeneralDept1.Merge(myDataSet)

                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' Drill-down headers use the stored journal dates and department number; the
                ' finish date is left blank when none was given.
                aReport.StartDate.Value = _dteJournalDate
                If _dteJournalDate2 <> Nothing Then
                    aReport.FinishDate.Value = _dteJournalDate2
                Else
                    aReport.FinishDate.Value = ""
                End If
                aReport.Department.Value = _intDept.ToString
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            End If
            If Not IsRedo Then
                ' The viewer holds this control as both its user control and parent, with the redo
                ' button shown. Closing it closes this control through RptReportViewerClosed.
                Dim fView = New RptReportViewer(Nothing)
                fView.objUserControl = Me
                fView.objParentForm = Me
                fView.strReportFilterName = Common.strGeneralLedgerByDepartment
                fView.btnRedo.Visibility = Visibility.Visible
                fView.Title = "General Ledger by Department"
                fView.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, fView)
                fView.Show()
                AddHandler fView.Closed, AddressOf RptReportViewerClosed
            End If
            If IsNothing(Me) Then Exit Sub
            Result = True
            Me.Hide()

        Catch ex As System.Exception
            Dim child = New DXChildErrorDialog
            child.Show(ex, False)
            child.ShowDialog()
        Finally
            Try
                ' Cleared in Finally so a failed run does not block later OK clicks.
                IsLoading = False
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Closing the viewer marks the run as not completed and closes this control as well.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Cancel only hides the control and records a False result.
    ''' </summary>
    Private Sub Cancel_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Keeps the code combo on the same index as the name combo, then reads the most recent rate
    ''' for that code by date. The rate stays 1 when the currency has no entries.
    ''' </summary>
    Private Sub CboCurrencyCodes_OnSelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            decRate = 1
            Dim cmdGetExcRate As SqlCommand = New SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdGetExcRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using myReader As SqlDataReader = cmdGetExcRate.ExecuteReader()
                While (myReader.Read())
                    decRate = CDec(myReader(0))
                End While
            End Using
            nudExchange.Value = decRate

            ' The home currency always uses the rate that was read, so the rate box and its reset
            ' button are disabled for it.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If
        Catch ex As System.Exception
            Dim child = New DXChildErrorDialog
            child.Show(ex, False)
            child.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the query when the segment selection changes. Because LoadQuery replaces myDataSet,
    ''' the filter must then be given the new instance.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Including or excluding inactive accounts changes the account list, so the list is reloaded
    ''' and the segment filter cleared.
    ''' </summary>
    Private Sub ChkInactive_OnChecked(sender As Object, e As RoutedEventArgs)
        RefreshForm()
        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub

    ''' <summary>
    ''' Discards a manually typed rate and restores the last rate read for the currency.
    ''' </summary>
    Private Sub BtnExchange_OnMouseDown(sender As Object, e As Input.MouseButtonEventArgs)
        nudExchange.Value = decRate
    End Sub

    Private Sub optSortDate_Checked(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub optSortJournal_Checked(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Builds and runs a second report with the same data and header values as the display report,
    ''' chosen by _boolFromDrillDown in the same way.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet, lvwDeptSelectedItem As MyItem)
        reportPageCount = 0
        aReportExport = New arGeneralDept
        If Not _boolFromDrillDown Then
            aReportExport.DsGeneralDept1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = dtpStart.DateTime
            aReportExport.FinishDate.Value = dtpFinish.DateTime
            aReportExport.Department.Value = CStr(lvwDeptSelectedItem.Id) + " - " + lvwDeptSelectedItem.Name
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

            If Not cboCurrencyCodes.SelectedItem = mSystemVariables.PL_HomeCurrencyCode Then
                aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If
        Else
            aReportExport.DsGeneralDept1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = _dteJournalDate
            If _dteJournalDate2 <> Nothing Then
                aReportExport.FinishDate.Value = _dteJournalDate2
            Else
                aReportExport.FinishDate.Value = ""
            End If
            aReportExport.Department.Value = _intDept.ToString
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        End If

        Dim txtReport As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblReport As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Every TextBox and Label in every section is set to no-wrap. Controls are matched by the
        ' short type name, so a control of any other type is left unchanged.
        For intSectionIndex As Integer = 0 To aReportExport.Sections.Count - 1 Step 1
            For i As Integer = 0 To aReportExport.Sections(intSectionIndex).Controls.Count - 1 Step 1
                If aReportExport.Sections(intSectionIndex).Controls(i).[GetType]().Name = "TextBox" Then
                    CType(aReportExport.Sections(intSectionIndex).Controls(i), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(intSectionIndex).Controls(i).[GetType]().Name = "Label" Then
                    CType(aReportExport.Sections(intSectionIndex).Controls(i), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' RemovePageHeader runs at the start of each page while Run lays out the report.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Counts pages as they start. From page 2 on Section2 is hidden, so for example a three-page
    ''' run shows Section2 only on page 1. Section5 and the ReportInfo1 control are hidden on every
    ''' page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arGeneralDept).Sections("Section2").Visible = False
        End If
        TryCast(sender, arGeneralDept).Sections("Section5").Visible = False
        TryCast(sender, arGeneralDept).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' A row double-click acts as OK, but only while OK is enabled, meaning at least one account is
    ''' selected.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As RowDoubleClickEventArgs)

        If OK_Button.IsEnabled = True Then
            OK_Button_OnClick(sender, e)
        End If

    End Sub

End Class
End Namespace
