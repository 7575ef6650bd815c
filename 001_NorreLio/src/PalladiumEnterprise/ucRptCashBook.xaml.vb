' Lets the user pick general ledger accounts, a year (current, previous or a history year) and a
' date range, then builds and shows a cash book report from them. Loaded reads the latest journal
' dates and the history years, and picks default options. The year and account options call
' RefreshForm, which rebuilds the account list and then the OK button state. OK runs LoadQuery,
' which fills myDataSet from the selected accounts. That one dataset feeds the segment filter
' control, the export report and the viewer report. The shared connection is closed in each
' Finally.
Imports System.Windows
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Views
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptCashBook
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Previous-year default for the finish date; Loaded replaces it with the queried value when
    ''' one exists.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    ''' <summary>
    ''' Start of the history fallback window: one year before last year started.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' End of the history fallback window, the day before last year started; Loaded also uses it as
    ''' the floor when clamping.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Year identifier passed to both account and report queries; the history combo sets it, and a
    ''' failed lookup resets it to Guid.Empty.
    ''' </summary>
    Friend uidYearID As System.Guid
    Dim decRate As Decimal = 1

    ''' <summary>
    ''' Backing list for lvwAccounts; RefreshForm replaces it, and cmdSelectAll compares the
    ''' selection count against it.
    ''' </summary>
    Dim lstGridControlCashBook As New List(Of clsGridControlClassCashBook)

    Public aReport As arCashBook
    ''' <summary>
    ''' Replaced by a new instance on each LoadQuery, so holders such as ucSegmentFilterCtrl must be
    ''' handed the new reference afterwards.
    ''' </summary>
    Dim myDataSet As dsCashBook = New dsCashBook
    Public IsRedo As Boolean = False
    Dim objDal As DAL
    ''' <summary>
    ''' Pages seen by RemovePageHeader during one export run; LoadReportToExport zeroes it before
    ''' each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arCashBook
    ''' <summary>
    ''' Re-entry guard for OK_Button_Click, so a second click or double-click during a load is
    ''' ignored.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True once a report was produced and the control hidden; set False on cancel or when the
    ''' viewer closes.
    ''' </summary>
    Public Result As Boolean = False
#Region " Variables "

#End Region
    ''' <summary>
    ''' Rebuilds aReport and myDataSet from the selected accounts, the currency and year options,
    ''' uidYearID and the date range. On any failure myDataSet is left empty.
    ''' </summary>
    Private Sub LoadQuery()
        Try

            If objDal Is Nothing Then
                objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            aReport = New arCashBook
            myDataSet = New dsCashBook
            ' The list is wrapped in zero sentinels: with accounts 100 and 200 selected, Filter
            ' becomes "0,100,200,0". With nothing selected it stays "0,".
            Dim Filter As String = "0,"
            Dim FilterDesc As String = "0,"
            Dim Counter As Integer = 0
            For Each objGlLegderLvw As clsGridControlClassCashBook In lvwAccounts.SelectedItems
                Counter += 1
                ' Only the last selected item gets the closing ",0", so the string ends with
                ' exactly one sentinel.
                If Counter = lvwAccounts.SelectedItems.Count Then
                    Filter += objGlLegderLvw.intGLNumber & ",0"
                    FilterDesc += objGlLegderLvw.strDesc & ",0"
                Else
                    Filter += objGlLegderLvw.intGLNumber & ","
                    FilterDesc += objGlLegderLvw.strDesc & ","
                End If
            Next

            Filter = If(Filter Is Nothing, "", Filter)

            FilterDesc = If(FilterDesc Is Nothing, "", FilterDesc)
            Dim dt As DataTable = objDal.ucRptCashBookLoadQuery_Final(Filter, FilterDesc, optBankCurrency.IsChecked.Value, optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value, Me.uidYearID, dtpStart.DateTime, dtpFinish.DateTime)
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Columns are copied by position, so the query's column order must match
                ' tblCashBook. A DBNull in any cast column throws, and the Catch then leaves
                ' myDataSet empty.
                Dim dRow As DataRow = myDataSet.tblCashBook.Rows.Add()
                dRow.Item(0) = dt.Rows(i).Item(0) 'account
                dRow.Item(1) = CDate(dt.Rows(i).Item(1)) 'date
                dRow.Item(2) = CStr(dt.Rows(i).Item(2)) 'description
                dRow.Item(3) = CStr(dt.Rows(i).Item(3)) 'journal
                dRow.Item(4) = CLng(dt.Rows(i).Item(4)) 'ref
                dRow.Item(5) = CDec(dt.Rows(i).Item(5)) 'amount
                dRow.Item(6) = CStr(dt.Rows(i).Item(6)) 'debit credit
                dRow.Item(7) = CDec(dt.Rows(i).Item(7)) 'amount
                dRow.Item(8) = CInt(dt.Rows(i).Item(8)) ' glnumber
            Next

        Catch ex As Exception
            ' Reset so callers see an empty table instead of rows from a half-finished copy.
            myDataSet = New dsCashBook
            Dim dialog As New DXChildErrorDialog
            dialog.Show(ex, False)
            dialog.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reorders mytable in place: it copies the rows, clears the table and re-imports them in
    ''' sorted order, so the caller's table object is kept. column may list several names. From OK
    ''' it becomes "Account, DebitCredit asc", and both keys sort ascending. No value is returned.
    ''' </summary>
    Public Function SortTable(ByRef mytable As DataTable, column As String)
        Dim newTable As DataTable = New DataTable
        newTable = mytable.Copy

        mytable.Clear()
        Dim oRow As DataRow
        For Each oRow In newTable.Select("", column & " asc")
            mytable.ImportRow(oRow)
        Next
        newTable.Clear()
    End Function

    ''' <summary>
    ''' Reloads the account list, filtered by account access, the inactive flag, the year options,
    ''' the user and the optional search text, and then updates the OK button.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If objDal Is Nothing Then
                objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' The grid is unbound first so it drops its hold on the old list before the new one is
            ' attached.
            Me.lvwAccounts.ItemsSource = Nothing
            lstGridControlCashBook = New List(Of clsGridControlClassCashBook)
            Me.lvwAccounts.ItemsSource = lstGridControlCashBook

            Dim clsaccountsecurity As New clAcctSecurity

            Dim dt As DataTable = objDal.ucRptCashBookRefreshForm_1(clsaccountsecurity.GLAccountAccess("", ""), chkInactive.IsChecked.Value, optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value, Me.uidYearID, mSystemVariables.PL_oCurrentUser.UserName, If(optSearch.IsChecked = True, txtSearch.Text, ""))
            ' go through all the accounts that might have journal entries,
            For i As Integer = 0 To dt.Rows.Count - 1
                ' A row is kept when column 2 is 0, or when it is positive and column 3 is
                ' non-empty. For example, 3 with "" is dropped, and 0 with "" is kept.
                If CInt(dt.Rows(i).Item(2)) = 0 OrElse (CInt(dt.Rows(i).Item(2)) > 0 AndAlso CStr(dt.Rows(i).Item(3)) <> "") Then
                    Dim mLgacct As New clsGridControlClassCashBook
                    mLgacct.intGLNumber = CStr(dt.Rows(i).Item(0))
                    mLgacct.strDesc = CStr(dt.Rows(i).Item(1))
                    lstGridControlCashBook.Add(mLgacct)
                End If
            Next
            Me.lvwAccounts.ItemsSource = lstGridControlCashBook
            ' Errors jump past this call to the Catch, so OK keeps its previous state.
            GoodToGo()

        Catch ex As Exception
            Dim dialog As New DXChildErrorDialog
            dialog.Show(ex, False)
            dialog.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try

        End Try
    End Sub
    ''' <summary>
    ''' Enables OK when "all accounts" is in effect or at least one account is selected.
    ''' </summary>
    Private Sub GoodToGo()
        ' IsChecked is nullable. An unset (Nothing) value makes this comparison Nothing, which If
        ' treats as False, so OK is enabled in that case too.
        If optAll.IsChecked = Not True Then
            If Me.lvwAccounts.SelectedItems.Count = 0 Then
                Me.OK_Button.IsEnabled = False
            Else
                Me.OK_Button.IsEnabled = True
            End If
        Else
            Me.OK_Button.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Sets up the latest journal dates, the history year list and the default options on load. A
    ''' redo skips all of this and only passes the flag on.
    ''' </summary>
    Private Sub ucRptCashBook_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            If objDal Is Nothing Then
                objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                ' Exit Sub still runs the Finally below, so the connection is closed. But the
                ' segment filter handler is not attached on this path.
                Exit Sub
            End If

            Dim dt As DataTable = objDal.ucRptBusinessLogicOnLoaded_1()
            For i As Integer = 0 To dt.Rows.Count - 1
                Try
                    ' A DBNull from the query is not Nothing, so it goes to the assignment. That
                    ' conversion throws, and the Catch applies the fallback.
                    If Not IsNothing(dt.Rows(i).Item(0)) Then
                        dteMaxJourDate = dt.Rows(i).Item(0)
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                Catch ex As Exception
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                End Try
                Try
                    ' A missing previous-year date disables the previous-year option instead of
                    ' using a default date.
                    If Not IsNothing(dt.Rows(i).Item(1)) Then
                        dteMaxJourDateLY = dt.Rows(i).Item(1)
                    Else
                        Me.optPreviousYear.IsEnabled = False
                    End If
                Catch ex As Exception
                    Me.optPreviousYear.IsEnabled = False
                End Try
                Try
                    If Not IsNothing(dt.Rows(i).Item(2)) Then
                        dteMaxJourDateHist = dt.Rows(i).Item(2)
                    Else
                        Me.optHistoryYear.IsEnabled = False
                    End If
                    ' The history year list is loaded only while history is still available. Any
                    ' failure here disables history and empties the list.
                    If Me.optHistoryYear.IsEnabled Then
                        Me.cboHistoryYear.Items.Clear()
                        Dim dtHist As DataTable = objDal.ucRptBusinessLogicOnLoaded_2()
                        For j As Integer = 0 To dtHist.Rows.Count - 1
                            cboHistoryYear.Items.Add(CStr(dtHist.Rows(j).Item(0)))
                        Next
                    End If
                Catch ex As Exception
                    Me.optHistoryYear.IsEnabled = False
                    Me.cboHistoryYear.Items.Clear()
                End Try
            Next


            ' If neither currency option is set, bank currency becomes the default.
            If Me.optBankCurrency.IsChecked = Not True And Me.optLocalCurrency.IsChecked = Not True Then
                optBankCurrency.IsChecked = True
            End If
        Catch ex As Exception
            ' If the query itself fails, all four dates go back to the defaults derived from the
            ' system year settings.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)

        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try

        End Try

        ' Dates earlier than their year's start are clamped. For example, a latest journal date
        ' before the current year began becomes the year start.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If

        ' A previous-year date before last year started is replaced by last year's end, not its
        ' start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If

        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        End If

        ' With no year chosen, the current year and all accounts are selected.
        If Me.optCurrentYear.IsChecked = Not True And Me.optPreviousYear.IsChecked = Not True And Me.optHistoryYear.IsChecked = Not True Then
            optCurrentYear.IsChecked = True
            optAll.IsChecked = True
        End If

        ' The filter control gets the current dataset and uses "Account" as its account column.
        ' Its changes call FilterSelectionChangeEvent.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "Account"
        ucSegmentFilterCtrl.DisableMainAccFilter()
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub
    ''' <summary>
    ''' Runs when the segment filter changes. It reloads the data and gives the filter control the
    ''' new dataset, because LoadQuery replaces myDataSet.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)

        ' With "all" on, the grid is locked and fully selected so LoadQuery includes every listed
        ' account.
        If optAll.IsChecked = True Then
            Me.lvwAccounts.IsEnabled = False
            Me.lvwAccounts.SelectAll()
        End If

        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet

    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Validates the dates, loads and filters the data, and builds the export and viewer reports.
    ''' Outside a redo it opens the viewer, then hides this control.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then Return
        Try

            ' A start after the finish is refused before IsLoading is set, so no reset is needed.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                Exit Sub
            End If
            IsLoading = True
            If optAll.IsChecked = True Then
                Me.lvwAccounts.IsEnabled = True
                Me.lvwAccounts.SelectAll()
            End If

            LoadQuery()
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ' The blank check runs after the segment filter has had the table. The exception goes
            ' to the Catch below and is shown as a dialog.
            If myDataSet.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            SortTable(myDataSet.Tables(0), "Account, DebitCredit")
            ' The export copy is built and run before aReport gets the data, using the same sorted
            ' rows.
            LoadReportToExport(myDataSet)
            aReport.DsCashBook1.Merge(myDataSet)
            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStart.DateTime
            aReport.FinishDate.Value = dtpFinish.DateTime
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            ' On a redo the existing viewer is kept and no new window opens.
            If IsRedo = False Then
                Dim objReport As New RptReportViewer(Nothing)

                objReport.objUserControl = Me
                objReport.objParentForm = Me
                'control for redo functionality
                objReport.strReportFilterName = Common.strCashBookTransaction
                objReport.btnRedo.Visibility = Visibility.Visible
                objReport.Title = "Cash Book Report"
                objReport.vvReport.LoadDocument(aReport)
                'load it as a child window to the main app form
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objReport)
                objReport.Show()
                ' Closing the viewer closes this control through RptReportViewerClosed.
                AddHandler objReport.Closed, AddressOf RptReportViewerClosed

            End If

            If IsNothing(Me) Then Exit Sub
            Result = True
            Me.Hide()

            IsLoading = False
        Catch ex As Exception
            Dim dialog As New DXChildErrorDialog
            dialog.Show(ex, False)
            dialog.ShowDialog()
        Finally
            Try
                ' Reset here too, so a failure does not leave the button blocked by the re-entry
                ' guard.
                IsLoading = False
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try

        End Try
    End Sub

    ''' <summary>
    ''' Closes this control once its report viewer is closed, with Result set False.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Close()

    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Limits both pickers to the current year and defaults the range to year start through the
    ''' latest current-year journal date, then refreshes the accounts.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False
            ' Bounds are first widened to the system limits so each new min or max never clashes
            ' with an old bound on the other side.
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = Settings.mSysVariables.dteCurrentYearEnds
            dtpStart.EditValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Same as the current-year handler, but for last year's bounds and its latest journal date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)

        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = Settings.mSysVariables.dteLYStarted
            dtpStart.MaxValue = Settings.mSysVariables.dteLYEnded
            dtpFinish.MinValue = Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxValue = Settings.mSysVariables.dteLYEnded
            dtpStart.EditValue = Settings.mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY
            RefreshForm()
        End If
    End Sub


    ''' <summary>
    ''' Opens the date bounds and enables the history combo, choosing its first entry. The exact
    ''' dates come from cboHistoryYear_SelectedIndexChanged.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            cboHistoryYear.IsEnabled = True
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Looks up the chosen history year and sets uidYearID and both pickers to that year's full
    ''' span. If several rows come back, the last one wins.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        ' Index -1 is what the other year options set, so clearing the combo does no lookup.
        If Not cboHistoryYear.SelectedIndex = -1 Then
            Try
                dtpStart.MinValue = mSystemVariables.PL_MinDate
                dtpStart.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish.MinValue = mSystemVariables.PL_MinDate
                dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
                If objDal Is Nothing Then
                    objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                End If

                Dim dt As DataTable = objDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
                For i As Integer = 0 To dt.Rows.Count - 1

                    Me.uidYearID = dt.Rows(i).Item(0)
                    dtpStart.MinValue = CDate(dt.Rows(i).Item(1))
                    dtpFinish.MinValue = CDate(dt.Rows(i).Item(1))
                    dtpStart.MaxValue = CDate(dt.Rows(i).Item(2))
                    dtpFinish.MaxValue = CDate(dt.Rows(i).Item(2))
                    dtpStart.EditValue = CDate(dt.Rows(i).Item(1))
                    dtpFinish.EditValue = CDate(dt.Rows(i).Item(2))
                Next
            Catch ex As Exception
                Me.uidYearID = System.Guid.Empty
                Dim dialog As New DXChildErrorDialog
                dialog.Show(ex, False)
                dialog.ShowDialog()
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch : End Try

            End Try
            ' Refreshes only while history is the active option, since the other options refresh
            ' for themselves.
            If optHistoryYear.IsChecked = True Then RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the selection. If every listed account is selected (5 of 5), all are unselected;
    ''' otherwise all are selected. OK is then updated.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        If Me.lvwAccounts.VisibleRowCount = 0 Then Exit Sub
        If Me.lvwAccounts.SelectedItems.Count = TryCast(Me.lvwAccounts.ItemsSource, List(Of clsGridControlClassCashBook)).Count Then
            Me.lvwAccounts.UnselectAll()
            Me.lvwAccounts.Focus()
        Else
            Me.lvwAccounts.SelectAll()
            Me.lvwAccounts.Focus()
            Me.lvwAccounts.UpdateLayout()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The filter control is given the current dataset again, and OK follows the new selection.
    ''' </summary>
    Private Sub lvwAccounts_SelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs)
        ucSegmentFilterCtrl.myDataSet = myDataSet
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The search box follows the option. Turning search off does not refresh, so the list stays
    ''' filtered until another refresh.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(sender As Object, e As RoutedEventArgs)
        txtSearch.IsEnabled = optSearch.IsChecked
        If optSearch.IsChecked = True Then RefreshForm()
    End Sub

    ''' <summary>
    ''' "All" locks the grid and the select button. The list is refreshed so every account is
    ''' available for LoadQuery.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optAll.IsChecked = True Then

            lvwAccounts.IsEnabled = False
            cmdSelectAll.IsEnabled = False

            RefreshForm()
        Else
            lvwAccounts.IsEnabled = True
            cmdSelectAll.IsEnabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optSelected.IsChecked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub OptLocalCurrency_CheckedChanged(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub OptBankCurrency_CheckedChanged(sender As Object, e As RoutedEventArgs)
    End Sub


    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Builds a second report from the myDataSet field for export. Every TextBox and Label is set
    ''' to no-wrap, matched by type name, and the report is run with RemovePageHeader attached.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' Cleared first because RemovePageHeader numbers pages from this counter.
        reportPageCount = 0
        aReportExport = New arCashBook
        aReportExport.DsCashBook1.Merge(myDataSet)
        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(dtpStart.DateTime)
        aReportExport.FinishDate.Value = CStr(dtpFinish.DateTime)
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Called at each page start during the export run. Section5 and ReportInfo1 are hidden on
    ''' every page, and Section2 only from page 2 on. For example, page 1 keeps Section2, and page 2
    ''' loses it.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arCashBook).Sections("Section2").Visible = False
        End If
        TryCast(sender, arCashBook).Sections("Section5").Visible = False
        TryCast(sender, arCashBook).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' Double-clicking a row acts like OK, but only while OK is enabled, so the same selection rule
    ''' applies.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As RowDoubleClickEventArgs)
        If OK_Button.IsEnabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
