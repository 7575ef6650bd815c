' Lets the user pick profit centers from a hierarchy of up to four levels, choose a current-year
' or previous-year date range with matching budget months, and build a comparison-to-budget
' report. The drill-down position is kept only in the txtLoc text, as backslash-separated
' segments. RefreshForm passes these segments to the data layer to list the next level, and
' LoadQuery passes them to fetch amounts for the selected entries. The Loaded handler first finds
' the latest journal dates, which then bound the date pickers that each year option sets up. OK
' runs LoadQuery, fills both the on-screen report and a separate export copy, then opens a viewer;
' closing that viewer also closes this window, and Result tells the caller whether a report was
' produced.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Entities
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Extensibility.Export
Imports GrapeCity.ActiveReports.Export.Xls
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Export.Xls.Section
Imports GrapeCity.ActiveReports.Export.Xlsx.Section
Imports NorreLio.Palladium.ViewModels
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptCentersCompareSetup
    Inherits Window
    ''' <summary>
    ''' Latest journal date for the current year, read in the Loaded handler; it becomes the upper
    ''' bound of every date picker while the current-year option is checked.
    ''' </summary>
    Dim dteMaxJourDate As DateTime
    ''' <summary>
    ''' Previous-year counterpart, starting at the previous-year end date; the Loaded handler moves
    ''' it back to that date whenever the stored value falls before the previous year began.
    ''' </summary>
    Dim dteMaxJourDateLY As DateTime = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Rows currently bound to lvwAccounts; RefreshForm replaces the list on every reload.
    ''' </summary>
    Dim lstGridControlCenterCompare As New List(Of clsGridControlClassCenterCompare)
    ''' <summary>
    ''' Report shown in the viewer; LoadQuery creates a new instance on each run, and OK fills its
    ''' data and parameters.
    ''' </summary>
    Public aReport As arCentersCompare
    ''' <summary>
    ''' Rows kept by LoadQuery; replaced by an empty set whenever loading fails or the budget range
    ''' is rejected, which OK then treats as a blank report.
    ''' </summary>
    Dim myDataSet As New dsCentersCompare
    ''' <summary>
    ''' When True, OK reloads the report data and hides this window without opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Set while OK is running, so that a second click during loading does nothing.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True only after OK has produced a report; Cancel and closing the viewer set it back to
    ''' False.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Pages counted by RemovePageHeader during the export run; reset to 0 before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copy built by LoadReportToExport, with text wrapping turned off and page headers
    ''' trimmed.
    ''' </summary>
    Public aReportExport As arCentersCompare

    ''' <summary>
    ''' Lists the entries one level below the path in txtLoc. For example, "North\Retail" gives
    ''' strLevel1 "North", strLevel2 "Retail" and a level count of 2. An empty path still splits
    ''' into one empty segment, so the count is 1 with strLevel1 empty. A path of more than four
    ''' segments leaves all four level strings empty.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            lvwAccounts.ItemsSource = Nothing
            lstGridControlCenterCompare = New List(Of clsGridControlClassCenterCompare)
            Dim strCenterLevels() As String = Split(txtLoc.Text, "\")
            Dim strLevel1 As String = String.Empty
            Dim strLevel2 As String = String.Empty
            Dim strLevel3 As String = String.Empty
            Dim strLevel4 As String = String.Empty
            If strCenterLevels.Length > 0 Then
                Select Case strCenterLevels.Length
                    Case 1
                        strLevel1 = strCenterLevels(0)
                    Case 2
                        strLevel1 = strCenterLevels(0)
                        strLevel2 = strCenterLevels(1)
                    Case 3
                        strLevel1 = strCenterLevels(0)
                        strLevel2 = strCenterLevels(1)
                        strLevel3 = strCenterLevels(2)
                    Case 4
                        strLevel1 = strCenterLevels(0)
                        strLevel2 = strCenterLevels(1)
                        strLevel3 = strCenterLevels(2)
                        strLevel4 = strCenterLevels(3)
                End Select
            End If
            ' The year option and the inactive checkbox are passed through unchanged; column 0 of
            ' each returned row becomes the entry name shown in the grid.
            Dim dt As DataTable = dal.ucRptCenterBusinessLogicOnLoaded_1(optCurrentYear.IsChecked, chkInactive.IsChecked, strCenterLevels.Length, txtLoc.Text, strLevel1, strLevel2, strLevel3, strLevel4)
            For i = 0 To dt.Rows.Count - 1
                Dim cfrep As New clsGridControlClassCenterCompare
                cfrep.strLevel = dt(i)(0)
                lstGridControlCenterCompare.Add(cfrep)
            Next
            lvwAccounts.ItemsSource = lstGridControlCenterCompare
            lvwAccounts.SelectedItem = -1
            ' Run after every rebind, so OK is enabled only if the grid still reports a selection.
            GoodToGo()
        Catch ex As Exception
            'Oops
            Dim myChildErrorDialog As New DXChildErrorDialog
            myChildErrorDialog.Show(ex, False)
            myChildErrorDialog.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Keeps OK enabled only while at least one grid row is selected; called after each reload,
    ''' select-all and selection change.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            Me.OK_Button.IsEnabled = False
        Else
            Me.OK_Button.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Converts the budget months to fiscal period numbers using this year's or last year's
    ''' calendar, joins the selected entry names, and copies the returned rows into a fresh
    ''' myDataSet and a fresh aReport.
    ''' </summary>
    Private Sub LoadQuery()
        Dim intBudgetStartPeriod As Integer
        Dim intBudgetFinishPeriod As Integer
        ' If neither year option is checked, both periods stay 0.
        If optCurrentYear.IsChecked = True Then
            intBudgetStartPeriod = mSysFunctions.FiscalPeriod(dtpStartBudget.DateTime)
            intBudgetFinishPeriod = mSysFunctions.FiscalPeriod(dtpFinishBudget.DateTime)
        ElseIf optPreviousYear.IsChecked = True Then
            intBudgetStartPeriod = mSysFunctions.FiscalPeriodLY(dtpStartBudget.DateTime)
            intBudgetFinishPeriod = mSysFunctions.FiscalPeriodLY(dtpFinishBudget.DateTime)
        End If
        ' Only the finish period is checked. Above 12, this warning is shown and an empty set is
        ' left behind, so OK's row-count check then turns the run into a blank-report error.
        If intBudgetFinishPeriod > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            myDataSet = New dsCentersCompare
            Exit Sub
        End If
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            aReport = New arCentersCompare
            myDataSet = New dsCentersCompare
            Dim strCenterLevels() As String = Split(txtLoc.Text, "\")
            Dim strLevel1 As String = String.Empty
            Dim strLevel2 As String = String.Empty
            Dim strLevel3 As String = String.Empty
            Dim strLevel4 As String = String.Empty
            If strCenterLevels.Length > 0 Then
                Select Case strCenterLevels.Length
                    Case 1
                        strLevel1 = strCenterLevels(0)
                    Case 2
                        strLevel1 = strCenterLevels(0)
                        strLevel2 = strCenterLevels(1)
                    Case 3
                        strLevel1 = strCenterLevels(0)
                        strLevel2 = strCenterLevels(1)
                        strLevel3 = strCenterLevels(2)
                    Case 4
                        strLevel1 = strCenterLevels(0)
                        strLevel2 = strCenterLevels(1)
                        strLevel3 = strCenterLevels(2)
                        strLevel4 = strCenterLevels(3)
                End Select
            End If
            ' Each selected name is followed by "~"; for example, "North" and "South" give
            ' "North~South~".
            Dim strIDs As String = String.Empty
            For Each myGridControlCenterCompare As clsGridControlClassCenterCompare In lvwAccounts.SelectedItems
                strIDs &= myGridControlCenterCompare.strLevel & "~"
            Next
            ' The path is passed twice: as its length in characters and as its segment count.
            Dim dt As DataTable = dal.ucRptCentersCompareSetupLoadQuery(strIDs, optCurrentYear.IsChecked, Len(txtLoc.Text), strCenterLevels.Length, dtpStart.DateTime, dtpFinish.DateTime, strLevel1, strLevel2, strLevel3, strLevel4, intBudgetStartPeriod, intBudgetFinishPeriod)
            Dim dr As DataRow
            For i = 0 To dt.Rows.Count - 1
                ' Rows whose second column is below 4 are skipped. Other rows are copied column by
                ' column into tblCenterAlloc: columns 0, 2 and 3 as strings, column 1 as an
                ' integer, and columns 4 and 5 as decimals. A value that cannot be converted
                ' throws and ends in the Catch.
                If CInt(dt(i)(1)) < 4 Then
                Else
                    dr = myDataSet.tblCenterAlloc.Rows.Add
                    dr(0) = CStr(dt(i)(0))
                    dr(1) = CInt(dt(i)(1))
                    dr(2) = CStr(dt(i)(2))
                    dr(3) = CStr(dt(i)(3))
                    dr(4) = CDec(dt(i)(4))
                    dr(5) = CDec(dt(i)(5))
                End If
            Next i
        Catch ex As Exception
            ' Any failure leaves an empty data set, so the caller sees no rows.
            myDataSet = New dsCentersCompare
            Dim myChildErrorDialog As New DXChildErrorDialog
            myChildErrorDialog.Show(ex, False)
            myChildErrorDialog.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the latest journal dates from the first row: the current year's from column 0 and the
    ''' previous year's from column 1. The two inner Try blocks let each value fall back on its own
    ''' when it is missing or cannot be converted.
    ''' </summary>
    Private Sub ucRptCentersCompareSetup_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dt As DataTable = dal.ucRptBusinessLogicOnLoaded_1
            Try
                If dt.Rows.Count <> 0 Then
                    dteMaxJourDate = dt(0)(0)
                Else
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End If
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                If dt.Rows.Count <> 0 Then
                    dteMaxJourDateLY = dt(0)(1)
                Else
                    ' With no row there is no previous-year date, so that option is turned off.
                    optPreviousYear.IsEnabled = False
                End If
            Catch
                optPreviousYear.IsEnabled = False
            End Try
        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End Try
        ' A current-year date before the year start becomes the year start. A previous-year date
        ' before the previous-year start becomes the previous-year end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        ' Acts only on the first show. Checking the option raises its Checked handler, which sets
        ' the date bounds and loads the list before RefreshForm runs again here.
        If Not optCurrentYear.IsChecked AndAlso Not optPreviousYear.IsChecked Then
            optCurrentYear.IsChecked = True
            RefreshForm()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then

        Else
            Try
                ' An inverted range stops here, before IsLoading is set.
                If dtpStart.EditValue > dtpFinish.EditValue Then
                    MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    Exit Sub
                End If
                IsLoading = True
                LoadQuery()
                ' An empty result is raised as NoDataFoundException and shown by the Catch below.
                ' This includes the cases where LoadQuery rejected the budget range or failed.
                If myDataSet.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                ' The export copy is built and run from the same rows before the viewer report is
                ' filled.
                LoadReportToExport(myDataSet)
                aReport.DsCentersCompare1.Merge(myDataSet)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                ' Budget limits are shown as month names only, because the budget pickers are
                ' always moved to the first of a month.
                aReport.BudgetStart.Value = dtpStartBudget.DateTime.ToString("MMMM")
                aReport.BudgetFinish.Value = dtpFinishBudget.DateTime.ToString("MMMM")
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                ' On a redo, the existing viewer stays and no new one is opened.
                If IsRedo = False Then
                    Dim Viewer As New RptReportViewer(Nothing)
                    Viewer.objUserControl = Me
                    Viewer.objParentForm = Me
                    Viewer.strReportFilterName = Common.strProfitCenterComparativetoBudget
                    Viewer.btnRedo.Visibility = Windows.Visibility.Visible
                    Viewer.Title = "Profit Center Comparative to Budget"
                    Viewer.vvReport.LoadDocument(aReport)
                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, Viewer)
                    Viewer.Show()
                    ' Once the viewer closes, RptReportViewerClosed closes this window as well.
                    AddHandler Viewer.Closed, AddressOf RptReportViewerClosed
                End If
                If IsNothing(Me) Then Exit Try
                Result = True
                Me.Hide()
                IsLoading = False
            Catch ex As Exception
                Dim myChildErrorDialog As New DXChildErrorDialog
                myChildErrorDialog.Show(ex, False)
                myChildErrorDialog.ShowDialog()
            Finally
                ' Clears IsLoading after both success and failure, so OK can be clicked again
                ' after an error dialog.
                IsLoading = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closing the viewer ends this dialog with Result False, even though a report was shown.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only hides the window, so the path and selection remain if it is shown again.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Handles both Checked and Unchecked but acts only when the option becomes checked, so a
    ''' switch between options is handled once, by the newly checked option's handler.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        If optCurrentYear.IsChecked = True Then
            ' Bounds are first widened to the system-wide limits, then narrowed to run from the
            ' current year start to dteMaxJourDate.
            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpStartBudget.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxValue = dteMaxJourDate
            dtpFinishBudget.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxValue = dteMaxJourDate
            ' Budget defaults. Setting dtpStart and dtpFinish below copies their values into the
            ' budget pickers again through their change handlers, with the same result.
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
            ' Changing the year returns the drill-down to the top level and re-enables cmdOpen.
            txtLoc.Clear()
            cmdOpen.IsEnabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Previous-year version of the current-year handler: bounds and defaults run from the
    ''' previous-year start to dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        If optPreviousYear.IsChecked = True Then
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
            txtLoc.Clear()
            cmdOpen.IsEnabled = True
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the current level with the new inactive filter.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles chkInactive.Checked, chkInactive.Unchecked
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles selection: if every listed row is selected it clears the selection, otherwise it
    ''' selects all rows. Does nothing on an empty grid.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs) Handles cmdSelectAll.Click
        If lvwAccounts.VisibleRowCount = 0 Then Exit Sub
        If lvwAccounts.SelectedItems.Count = TryCast(lvwAccounts.ItemsSource, List(Of clsGridControlClassCenterCompare)).Count Then
            lvwAccounts.UnselectAll()
            lvwAccounts.Focus()
        Else
            lvwAccounts.SelectAll()
            lvwAccounts.Focus()
            lvwAccounts.UpdateLayout()
        End If
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Drills into the selected entry by raising cmdOpen's Click, but only while cmdOpen is
    ''' enabled.
    ''' </summary>
    Private Sub lvwAccounts_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles lvwAccounts.MouseDoubleClick
        If Me.cmdOpen.IsEnabled Then Me.cmdOpen.RaiseEvent(New RoutedEventArgs(ButtonBase.ClickEvent))
    End Sub
    Private Sub lvwAccounts_SelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs) Handles lvwAccounts.SelectedItemChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Appends the first selected entry to the path; for example, "North" plus "Retail" gives
    ''' "North\Retail". Reaching four segments disables cmdOpen, so drilling never goes past the
    ''' four levels that RefreshForm and LoadQuery split.
    ''' </summary>
    Private Sub cmdOpen_Click(sender As Object, e As RoutedEventArgs) Handles cmdOpen.Click
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = TryCast(lvwAccounts.SelectedItems(0), clsGridControlClassCenterCompare).strLevel
        Else
            txtLoc.Text &= "\" & TryCast(lvwAccounts.SelectedItems(0), clsGridControlClassCenterCompare).strLevel
        End If
        If Split(txtLoc.Text, "\").Length = 4 Then cmdOpen.IsEnabled = False
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Drops the last segment: "A\B\C" becomes "A\B", and a single segment becomes empty, which is
    ''' the top level. The shorter path is always under four segments, so cmdOpen is enabled again.
    ''' </summary>
    Private Sub cmdBack_Click(sender As Object, e As RoutedEventArgs) Handles cmdBack.Click
        If cmdOpen.IsEnabled = False Then cmdOpen.IsEnabled = True
        Dim strCenterLevels() As String = Split(txtLoc.Text, "\")
        If strCenterLevels.Length = 0 Then
            txtLoc.Clear()
        ElseIf strCenterLevels.Length = 1 Then
            txtLoc.Clear()
        ElseIf strCenterLevels.Length = 2 Then
            txtLoc.Text = strCenterLevels(0)
        ElseIf strCenterLevels.Length = 3 Then
            txtLoc.Text = strCenterLevels(0) & "\" & strCenterLevels(1)
        ElseIf strCenterLevels.Length = 4 Then
            txtLoc.Text = strCenterLevels(0) & "\" & strCenterLevels(1) & "\" & strCenterLevels(2)
        End If
        RefreshForm()
    End Sub

    ''' <summary>
    ''' The start date is copied into the budget start picker, whose handler then moves it to the
    ''' first of the month.
    ''' </summary>
    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpStart.EditValueChanged
        dtpStartBudget.EditValue = dtpStart.EditValue
    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpFinish.EditValueChanged
        dtpFinishBudget.EditValue = dtpFinish.EditValue
    End Sub

    ''' <summary>
    ''' Moves the date to the first day of its month: day 17 adds -16 days and lands on day 1. The
    ''' assignment raises this handler again, which stops because Day is now 1.
    ''' </summary>
    Private Sub dtpStartBudget_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpStartBudget.EditValueChanged
        If dtpStartBudget.EditValue.Day > 1 Then
            dtpStartBudget.EditValue = DateAdd(DateInterval.Day, -dtpStartBudget.EditValue.Day + 1, dtpStartBudget.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the budget finish; for example, 30 June becomes 1 June before LoadQuery turns
    ''' it into a fiscal period.
    ''' </summary>
    Private Sub dtpFinishBudget_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpFinishBudget.EditValueChanged
        If dtpFinishBudget.EditValue.Day > 1 Then
            dtpFinishBudget.EditValue = DateAdd(DateInterval.Day, -dtpFinishBudget.EditValue.Day + 1, dtpFinishBudget.EditValue)
        End If
    End Sub
    ''' <summary>
    ''' Fills the export copy from dataSet with the same parameters as the viewer report. It turns
    ''' off wrapping on every TextBox and Label, matched by type name, then runs the report with
    ''' RemovePageHeader handling each PageStart.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arCentersCompare
        aReportExport.DsCentersCompare1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.BudgetStart.Value = dtpStartBudget.DateTime.ToString("MMMM")
        aReportExport.BudgetFinish.Value = dtpFinishBudget.DateTime.ToString("MMMM")
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim myControl As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim myLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For x As Integer = 0 To aReportExport.Sections.Count - 1
            For y As Integer = 0 To aReportExport.Sections(x).Controls.Count - 1
                If aReportExport.Sections(x).Controls(y).GetType.Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(x).Controls(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(x).Controls(y).GetType.Name = "Label" Then
                    DirectCast(aReportExport.Sections(x).Controls(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Counts pages as they start. From the second page on, Section2 is hidden; on every page,
    ''' Section5 and the ReportInfo1 control in Section2 are hidden. The sender must be an
    ''' arCentersCompare.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arCentersCompare).Sections("Section2").Visible = False
        End If
        TryCast(sender, arCentersCompare).Sections("Section5").Visible = False
        TryCast(sender, arCentersCompare).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
