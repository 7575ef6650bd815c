' Dialog-style WPF control that lets the user pick allocation levels from a grid, choose current
' or previous year, a date range and summary or detail output, then builds and shows a
' center-allocation report. The user drills down a backslash-separated path of up to four levels
' held in txtLoc. RefreshForm reloads the grid for that path through the DAL. LoadQuery turns the
' selected rows plus the path into a typed dataset held in myDataSet. OK_Button_Click runs
' LoadQuery, hands the dataset to ucSegmentFilterCtrl, then fills both a display report and a
' separate export copy built by LoadReportToExport, whose PageStart handler hides header sections
' after the first page. The Summary/Detail option decides both which dataset type LoadQuery
' creates and which type every later step casts myDataSet to.
Option Explicit On
Imports System.Data
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common
Imports System.Windows
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptCenterAllocSetup
    ''' <summary>
    ''' Latest journal date for the current year, read on load; it caps the date pickers when the
    ''' current year is chosen and is never left earlier than the year's start.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Latest journal date for the previous year; it starts at the previous year's end and keeps
    ''' that value when the load query returns none.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded
    ''' <summary>
    ''' Rows shown in lvwAccounts; RefreshForm replaces it with a new list rather than clearing it.
    ''' </summary>
    Private lstGridControlCenterAlloc As New List(Of clsGridControlClassCenterAlloc)
    Public aReportDT As arCenterAllocDT
    Public aReport As arCenterAllocSum
    ''' <summary>
    ''' Declared as Object so it can hold either dsCenterAllocSum (summary) or dsCenterAlloc
    ''' (detail); members such as tblCenterAlloc are reached by late binding, and the filter control
    ''' is handed it after each query.
    ''' </summary>
    Private myDataSet As New Object
    ''' <summary>
    ''' When set, load skips all setup and OK refreshes the report objects without opening a new
    ''' viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Set by OK to record whether the detail report (True) or the summary report (False) was built
    ''' last.
    ''' </summary>
    Public IsReportAllocDT As Boolean = False
    Private dal As DAL
    ''' <summary>
    ''' Stops OK from running again while a report is being built; cleared in the Finally block.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after OK has built a report; False after cancel or when the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Pages seen by RemovePageHeader during an export run; reset to zero before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies built apart from aReport and aReportDT; they get the no-wrap and header
    ''' changes that the displayed reports do not.
    ''' </summary>
    Public aReportExport As arCenterAllocSum
    Public aReportDTExport As arCenterAllocDT

#Region "Form"
    ''' <summary>
    ''' Reloads the grid with the levels under the current txtLoc path. A path with more than four
    ''' segments matches no Case, so all four level values stay empty while the segment count is
    ''' still passed.
    ''' </summary>
    Private Sub RefreshForm()
        Dim returnData As DataTable
        Try
            ' Each method that queries creates the DAL lazily like this, so whichever runs first
            ' opens it with the current connection string.
            If dal Is Nothing Then
                dal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' The old source is dropped and a new list bound before filling, so rows from the
            ' previous level do not remain.
            lvwAccounts.ItemsSource = Nothing
            lstGridControlCenterAlloc = New List(Of clsGridControlClassCenterAlloc)
            lvwAccounts.ItemsSource = lstGridControlCenterAlloc
            ' VB's Split returns one empty element for an empty string, so at the top level the
            ' count passed is 1 with strLevel0 empty; for "North\East" the count is 2, strLevel0
            ' is "North" and strLevel1 is "East".
            Dim strArray() As String = Split(txtLoc.Text, "\")
            Dim strLevel0 As String = String.Empty
            Dim strLevel1 As String = String.Empty
            Dim strLevel2 As String = String.Empty
            Dim strLevel3 As String = String.Empty
            If strArray.Length > 0 Then
                Select Case strArray.Length
                    Case 1
                        strLevel0 = strArray(0)
                    Case 2
                        strLevel0 = strArray(0)
                        strLevel1 = strArray(1)
                    Case 3
                        strLevel0 = strArray(0)
                        strLevel1 = strArray(1)
                        strLevel2 = strArray(2)
                    Case 4
                        strLevel0 = strArray(0)
                        strLevel1 = strArray(1)
                        strLevel2 = strArray(2)
                        strLevel3 = strArray(3)
                End Select
            End If
            returnData = dal.ucRptCenterBusinessLogicOnLoaded_1(optCurrentYear.IsChecked, chkInactive.IsChecked, strArray.Length, txtLoc.Text, strLevel0, strLevel1, strLevel2, strLevel3)
            For lngCounter As Integer = 0 To returnData.Rows.Count - 1
                Dim objGridRecord As New clsGridControlClassCenterAlloc
                ' Only the first column of each returned row is kept; it is the level text shown
                ' and later passed to LoadQuery.
                objGridRecord.strLevel = returnData(lngCounter)(0)
                lstGridControlCenterAlloc.Add(objGridRecord)
            Next
            ' The new list carries no selection, so the OK button state is recalculated.
            GoodToGo()
        Catch ex As Exception
            ' The grid keeps whatever rows were added before the failure.
            Dim objAWChildErrorDialog As New DXChildErrorDialog
            objAWChildErrorDialog.Show(ex, False)
            objAWChildErrorDialog.ShowDialog()
        End Try
    End Sub

    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the report query for the selected grid rows and copies the result into a new typed
    ''' dataset in myDataSet. It also replaces aReport or aReportDT with a new, empty report so OK
    ''' can merge fresh data into it.
    ''' </summary>
    Private Sub LoadQuery()
        Dim returnData As DataTable
        Try
            If dal Is Nothing Then
                dal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' Path parsing matches RefreshForm, so both queries see the same level values.
            Dim strArray() As String = Split(txtLoc.Text, "\")
            Dim strLevel0 As String = String.Empty
            Dim strLevel1 As String = String.Empty
            Dim strLevel2 As String = String.Empty
            Dim strLevel3 As String = String.Empty
            If strArray.Length > 0 Then
                Select Case strArray.Length
                    Case 1
                        strLevel0 = strArray(0)
                    Case 2
                        strLevel0 = strArray(0)
                        strLevel1 = strArray(1)
                    Case 3
                        strLevel0 = strArray(0)
                        strLevel1 = strArray(1)
                        strLevel2 = strArray(2)
                    Case 4
                        strLevel0 = strArray(0)
                        strLevel1 = strArray(1)
                        strLevel2 = strArray(2)
                        strLevel3 = strArray(3)
                End Select
            End If
            Dim objGridControlClassCenterAlloc As clsGridControlClassCenterAlloc
            Dim strLevel As String = String.Empty
            ' Selected levels are joined, each followed by a tilde: selecting "A" and "B" gives
            ' "A~B~", and no selection gives an empty string.
            For Each objGridControlClassCenterAlloc In lvwAccounts.SelectedItems
                strLevel = strLevel & objGridControlClassCenterAlloc.strLevel & "~"
            Next
            If optSummary.IsChecked = True Then
                aReport = New arCenterAllocSum
                myDataSet = New dsCenterAllocSum()
                ' The query's fourth column goes first in each dataset row, then its first three
                ' columns, with the third converted to Decimal; a NULL in any column makes the
                ' conversion throw and lands in the Catch.
                returnData = dal.ucRptCenterAllocSetupLoadQuery_1(strLevel, optCurrentYear.IsChecked, chkIncLower.IsChecked, Len(txtLoc.Text), strArray.Length, dtpStart.DateTime, dtpFinish.DateTime, strLevel0, strLevel1, strLevel2, strLevel3)
                For lngCounter As Integer = 0 To returnData.Rows.Count - 1
                    With CType(myDataSet.tblCenterAlloc.Rows.Add, DataRow)
                        .Item(0) = CStr(returnData(lngCounter)(3))
                        .Item(1) = CStr(returnData(lngCounter)(0))
                        .Item(2) = CStr(returnData(lngCounter)(1))
                        .Item(3) = CDec(returnData(lngCounter)(2))
                    End With
                Next
            Else
                aReportDT = New arCenterAllocDT
                myDataSet = New dsCenterAlloc
                ' Detail rows copy all eight columns in order, converted to String, Date, Long and
                ' Decimal as shown.
                returnData = dal.ucRptCenterAllocSetupLoadQuery_2(strLevel, optCurrentYear.IsChecked, chkIncLower.IsChecked, Len(txtLoc.Text), strArray.Length, dtpStart.DateTime, dtpFinish.DateTime, strLevel0, strLevel1, strLevel2, strLevel3)
                For lngCounter As Integer = 0 To returnData.Rows.Count - 1
                    With CType(myDataSet.tblCenterAlloc.Rows.Add, DataRow)
                        .Item(0) = CStr(returnData(lngCounter)(0))
                        .Item(1) = CStr(returnData(lngCounter)(1))
                        .Item(2) = CStr(returnData(lngCounter)(2))
                        .Item(3) = CDate(returnData(lngCounter)(3))
                        .Item(4) = CStr(returnData(lngCounter)(4))
                        .Item(5) = CStr(returnData(lngCounter)(5))
                        .Item(6) = CLng(returnData(lngCounter)(6))
                        .Item(7) = CDec(returnData(lngCounter)(7))
                    End With
                Next
            End If

        Catch ex As Exception
            ' On failure an empty dataset of the type matching the current option is stored, so
            ' callers that cast myDataSet still succeed and then see zero rows.
            myDataSet = If(optSummary.IsChecked = True, CObj(New dsCenterAllocSum), New dsCenterAlloc)
            Dim objAWChildErrorDialog As New DXChildErrorDialog
            objAWChildErrorDialog.Show(ex, False)
            objAWChildErrorDialog.ShowDialog()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the latest journal dates, clamps them into their fiscal years, sets default options,
    ''' and wires the segment filter control to this dialog.
    ''' </summary>
    Private Sub ucRptCenterAllocSetup_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Dim returnData As DataTable
        Try
            ' On a redo only the flag is passed to the filter control; dates, defaults and the
            ' filter handler from the first load stay as they were.
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If
            If dal Is Nothing Then
                dal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' Column 0 holds the current-year date and column 1 the previous-year date.
            returnData = dal.ucRptBusinessLogicOnLoaded_1
            Try
                ' And evaluates both sides, so with no rows returnData(0) throws; the inner Catch
                ' then applies the same fallback as the Else.
                If returnData.Rows.Count <> 0 And Not IsDBNull(returnData(0)(0)) Then
                    dteMaxJourDate = returnData(0)(0)
                Else
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                End If
            Catch ex As Exception
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                If returnData.Rows.Count <> 0 And Not IsDBNull(returnData(0)(1)) Then
                    dteMaxJourDateLY = returnData(0)(1)
                Else
                    ' Without a previous-year date that year cannot be chosen, and
                    ' dteMaxJourDateLY keeps its default.
                    optPreviousYear.IsEnabled = False
                End If
            Catch ex As Exception
                optPreviousYear.IsEnabled = False
            End Try
        Catch ex As Exception
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End Try
        ' A latest entry dated before the year began is raised to the year's start, so the
        ' picker's maximum never falls below its minimum.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If
        ' For the previous year, a date before its start is replaced by its end date, not its
        ' start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If
        If (optCurrentYear.IsChecked = False) And (optPreviousYear.IsChecked = False) Then
            optCurrentYear.IsChecked = True
        End If
        ' Summary with lower levels included is the default, applied only when neither report type
        ' is chosen.
        If (optSummary.IsChecked = False) And (optDetail.IsChecked = False) Then
            optSummary.IsChecked = True
            chkIncLower.IsChecked = True
        End If
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "Account"
        ucSegmentFilterCtrl.DisableMainAccFilter()
        ' Each filter change reruns the query and hands the new dataset back to the control.
        AddHandler Me.ucSegmentFilterCtrl.ExecuteMethod, New EventHandler(AddressOf Me.FilterSelectionChangeEvent)
    End Sub

    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Validates the dates, reruns LoadQuery, applies segment filters, rejects an empty result,
    ''' builds the export copy, then fills the display report and opens a viewer unless this is a
    ''' redo.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading Then Exit Sub
        Try
            ' Equal dates pass; only a start after the finish is refused.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            End If
            IsLoading = True
            If optSummary.IsChecked = True Then
                LoadQuery()
                ' Filtering comes before the blank check and before both report copies are built.
                ucSegmentFilterCtrl.DatesetFilterData(CType(myDataSet, dsCenterAllocSum))

                If CType(myDataSet, dsCenterAllocSum).Tables(0).Rows.Count = 0 Then
                    ' Caught below and shown in the error dialog; the dialog stays open and Result
                    ' is not set.
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built and run before the display report receives its data.
                LoadReportToExport(myDataSet)
                aReport.DsCenterAllocSum1.Merge(CType(myDataSet, dsCenterAllocSum))
                aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime

                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                IsReportAllocDT = False
                ' On a redo no viewer is created; only the report objects, IsReportAllocDT and
                ' Result change.
                If Not IsRedo Then
                    Dim objRptReportViewer As New RptReportViewer(Nothing)
                    objRptReportViewer.objUserControl = Me
                    objRptReportViewer.objParentForm = Me
                    objRptReportViewer.strReportFilterName = Common.strProfitCenterAllocations
                    objRptReportViewer.btnRedo.Visibility = Windows.Visibility.Visible
                    objRptReportViewer.Title = "Profit Center Allocations"
                    objRptReportViewer.vvReport.LoadDocument(aReport)

                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objRptReportViewer)
                    objRptReportViewer.Show()
                    ' Closing the viewer also closes this dialog through RptReportViewerClosed.
                    AddHandler objRptReportViewer.Closed, New EventHandler(AddressOf RptReportViewerClosed)
                End If
            Else
                LoadQuery()
                ucSegmentFilterCtrl.DatesetFilterData(CType(myDataSet, dsCenterAlloc))
                If CType(myDataSet, dsCenterAlloc).Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                LoadReportToExport(myDataSet)
                aReportDT.DsCenterAlloc1.Merge(CType(myDataSet, dsCenterAlloc))
                aReportDT.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = dtpStart.DateTime
                aReportDT.FinishDate.Value = dtpFinish.DateTime

                aReportDT.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportDT.Footer.Value = mSystemVariables.PL_ReportFooter

                IsReportAllocDT = True
                If Not IsRedo Then
                    Dim objRptReportViewer As New RptReportViewer(Nothing)
                    objRptReportViewer.objUserControl = Me
                    objRptReportViewer.objParentForm = Me
                    objRptReportViewer.strReportFilterName = Common.strProfitCenterAllocations
                    objRptReportViewer.btnRedo.Visibility = Windows.Visibility.Visible
                    objRptReportViewer.Title = "Profit Center Allocations"
                    objRptReportViewer.vvReport.LoadDocument(aReportDT)

                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objRptReportViewer)
                    objRptReportViewer.Show()
                    AddHandler objRptReportViewer.Closed, New EventHandler(AddressOf RptReportViewerClosed)
                End If
            End If

            If IsNothing(Me) Then Exit Sub
            Result = True
            ' Hidden rather than closed, so the caller can still read Result and the report
            ' fields.
            Me.Hide()
        Catch ex As Exception
            Dim objAWChildErrorDialog As New DXChildErrorDialog
            objAWChildErrorDialog.Show(ex, False)
            objAWChildErrorDialog.ShowDialog()
            ' Exit Sub still runs Finally, so IsLoading is cleared on every path.
            Exit Sub
        Finally
            IsLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' The dialog stays hidden while the viewer is open; closing the viewer closes it with Result
    ''' False.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub
        Result = False
        ' Hidden rather than closed, so the caller can read Result False.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Acts only when the option becomes checked; an uncheck returns at once.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim blnVisible As Boolean
        Select Case optCurrentYear.IsChecked
            Case True
                blnVisible = True
            Case Else
                blnVisible = False
        End Select
        Select Case blnVisible
            Case True
                ' Bounds are first widened to the full system range, so the narrower current-year
                ' bounds can be applied whatever the previous year's bounds were.
                dtpStart.MinValue = mSystemVariables.PL_MinDate
                dtpStart.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish.MinValue = mSystemVariables.PL_MinDate
                dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

                dtpStart.MinValue = Settings.mSysVariables.dteCurrentYearBegan
                dtpStart.MaxValue = dteMaxJourDate
                dtpFinish.MinValue = Settings.mSysVariables.dteCurrentYearBegan
                dtpFinish.MaxValue = dteMaxJourDate

                ' Dates default to the whole span from the year's start to its last journal date.
                dtpStart.EditValue = Settings.mSysVariables.dteCurrentYearBegan
                dtpFinish.EditValue = dteMaxJourDate

                ' The path is cleared, drilling re-enabled and the grid reloaded at the top level
                ' for the new year.
                txtLoc.Clear()
                cmdOpen.IsEnabled = True
                RefreshForm()
            Case Else
                Return
        End Select
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The empty True case falls through to the code below; any other value returns.
        Select Case optPreviousYear.IsChecked
            Case True

            Case Else
                Return
        End Select
        ' Same widen-then-narrow order as the current-year handler, using the previous year's
        ' bounds.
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

        txtLoc.Clear()
        cmdOpen.IsEnabled = True
        RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' When every row of the bound list is selected it clears the selection, otherwise it selects
    ''' all; an empty grid does nothing.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If lvwAccounts.VisibleRowCount = 0 Then Exit Sub
        If lvwAccounts.SelectedItems.Count = TryCast(lvwAccounts.ItemsSource, List(Of clsGridControlClassCenterAlloc)).Count Then
            lvwAccounts.UnselectAll()
            lvwAccounts.Focus()
        Else
            lvwAccounts.SelectAll()
            lvwAccounts.Focus()
            lvwAccounts.UpdateLayout()
        End If
        GoodToGo()
        ' Segment filters are cleared whenever the selection changes, here and in the grid's
        ' handlers.
        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub

    Private Sub lvwAccounts_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()
        ' Double-click drills into the row through cmdOpen's Click, only while drilling is
        ' allowed.
        If cmdOpen.IsEnabled Then cmdOpen.RaiseEvent(New RoutedEventArgs(System.Windows.Controls.Primitives.ButtonBase.ClickEvent))
    End Sub

    Private Sub lvwAccounts_SelectedItemChanged(ByVal sender As Object, ByVal e As SelectedItemChangedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Appends the first selected row's level to the path, e.g. "North" then "East" gives
    ''' "North\East". At four segments Open is disabled, since the path parsing handles at most four
    ''' levels.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = (TryCast(lvwAccounts.SelectedItems(0), clsGridControlClassCenterAlloc)).strLevel
        Else
            txtLoc.Text &= "\" & (TryCast(lvwAccounts.SelectedItems(0), clsGridControlClassCenterAlloc)).strLevel
        End If
        Dim strArray() As String = Split(txtLoc.Text, "\")
        If strArray.Length = 4 Then
            cmdOpen.IsEnabled = False
        End If
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Removes the last path segment, e.g. "A\B\C" becomes "A\B"; a single segment clears the path.
    ''' Paths longer than four segments are left as they are, but the grid is still reloaded.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If cmdOpen.IsEnabled = False Then
            cmdOpen.IsEnabled = True
        End If
        Dim strArray() As String = Split(txtLoc.Text, "\")
        If strArray.Length = 0 Then
            txtLoc.Clear()
        ElseIf strArray.Length = 1 Then
            txtLoc.Clear()
        ElseIf strArray.Length = 2 Then
            txtLoc.Text = strArray(0)
        ElseIf strArray.Length = 3 Then
            txtLoc.Text = strArray(0) & "\" & strArray(1)
        ElseIf strArray.Length = 4 Then
            txtLoc.Text = strArray(0) & "\" & strArray(1) & "\" & strArray(2)
        End If
        RefreshForm()
    End Sub

    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub chkIncLower_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub dtpStart_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    Private Sub dtpFinish_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Builds a separate export report from the given dataset with the same parameters as the
    ''' display report, turns off wrapping on its text boxes and labels, and runs it with
    ''' RemovePageHeader attached.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset so RemovePageHeader counts this run's pages from 1.
        reportPageCount = 0
        If optSummary.IsChecked = True Then
            aReportExport = New arCenterAllocSum
            aReportExport.DsCenterAllocSum1.Merge(CType(dataSet, dsCenterAllocSum))
            aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = dtpStart.DateTime
            aReportExport.FinishDate.Value = dtpFinish.DateTime

            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
            Dim txtReport As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblReport As New GrapeCity.ActiveReports.SectionReportModel.Label

            For sectionIndex As Integer = 0 To aReportExport.Sections.Count - 1
                For controlIndex As Integer = 0 To aReportExport.Sections(sectionIndex).Controls.Count - 1
                    ' Matched by the runtime type's simple name, so only controls whose class is
                    ' named exactly TextBox or Label get NoWrap.
                    If (aReportExport.Sections(sectionIndex).Controls(controlIndex)).GetType().Name = "TextBox" Then
                        CType(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportExport.Sections(sectionIndex).Controls(controlIndex)).GetType().Name = "Label" Then
                        CType(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' Attached before Run so the handler sees every page start of this run.
            AddHandler Me.aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Else
            aReportDTExport = New arCenterAllocDT
            aReportDTExport.DsCenterAlloc1.Merge(CType(dataSet, dsCenterAlloc))
            aReportDTExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = dtpStart.DateTime
            aReportDTExport.FinishDate.Value = dtpFinish.DateTime

            aReportDTExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportDTExport.Footer.Value = mSystemVariables.PL_ReportFooter

            Dim txtReport As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblReport As New GrapeCity.ActiveReports.SectionReportModel.Label

            For sectionIndex As Integer = 0 To aReportDTExport.Sections.Count - 1
                For controlIndex As Integer = 0 To aReportDTExport.Sections(sectionIndex).Controls.Count - 1
                    If (aReportDTExport.Sections(sectionIndex).Controls(controlIndex)).GetType().Name = "TextBox" Then
                        CType(aReportDTExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportDTExport.Sections(sectionIndex).Controls(controlIndex)).GetType().Name = "Label" Then
                        CType(aReportDTExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            AddHandler Me.aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' Page 1 keeps Section2 but hides its ReportInfo1 control, later pages hide Section2 entirely,
    ''' and Section5 is hidden on every page. The report type to cast to is chosen by optSummary,
    ''' which must match the report being run, or TryCast yields Nothing.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1

        If optSummary.IsChecked = True Then
            If reportPageCount > 1 Then
                TryCast(sender, arCenterAllocSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCenterAllocSum).Sections("Section5").Visible = False
            TryCast(sender, arCenterAllocSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arCenterAllocDT).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCenterAllocDT).Sections("Section5").Visible = False
            TryCast(sender, arCenterAllocDT).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub

#End Region
End Class
End Namespace
