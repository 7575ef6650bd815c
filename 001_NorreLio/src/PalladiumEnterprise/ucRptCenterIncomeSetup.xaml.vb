' Sets up and launches a profit-center income report. The user drills down through up to four
' backslash-separated levels held in txtLoc, and RefreshForm lists the next level's entries in
' lvwAccounts. OK_Button_Click calls LoadQuery to fill myDataSet with rows for the selected
' entries, lets ucSegmentFilterCtrl filter them, then fills either the summary report
' (arCenterIncomeSum) or the detail report (arCenterIncomeDT) and opens it in a viewer. It also
' builds a separate export copy of the report through LoadReportToExport and RemovePageHeader. The
' type of myDataSet follows the summary/detail options, and the year-option handlers read the
' journal-date limits that the Loaded handler computes.
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptCenterIncomeSetup
#Region " Variables Definition "
    ''' <summary>
    ''' Upper bound of the current-year date pickers. Loaded takes it from column 0 of the first row
    ''' of dal.ucRptBusinessLogicOnLoaded_1, falls back to dteCurrentYearBegan, and never leaves it
    ''' earlier than that date.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Last-year counterpart of dteMaxJourDate. It starts at dteLYEnded, so it still has a value
    ''' when the Loaded lookup fails or is skipped.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Rows bound to lvwAccounts, each holding one strLevel of the current drill-down level.
    ''' RefreshForm replaces the list instead of clearing it.
    ''' </summary>
    Private lstGridControlCenterIncome As New List(Of clsGridControlClassCenterIncome)

    ''' <summary>
    ''' Report shown in the viewer. LoadQuery creates it and OK_Button_Click fills it. Redo passes
    ''' refill it without opening a new viewer.
    ''' </summary>
    Public aReport As arCenterIncomeSum
    Public aReportDT As arCenterIncomeDT
    ''' <summary>
    ''' Late-bound holder for either a dsCenterIncomeSum or a dsCenterIncome. Members such as
    ''' tblCenterAlloc resolve at run time, so the object's type must match the report option in
    ''' use. The same object is handed to ucSegmentFilterCtrl.
    ''' </summary>
    Private myDataSet As Object = New Object
    ''' <summary>
    ''' When True, Loaded only passes the flag on to the filter control, and OK_Button_Click refills
    ''' the reports without creating a viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Public IsReportDT As Boolean = False

    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' Set while OK_Button_Click runs; a second click during that time returns at once.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after a report has been produced. False after Cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' Export copies built and run by LoadReportToExport, separate from the viewer reports, with
    ''' text wrapping turned off.
    ''' </summary>
    Public aReportExport As arCenterIncomeSum
    Public aReportDTExport As arCenterIncomeDT

#End Region

    ''' <summary>
    ''' Re-queries the entries below the path in txtLoc and rebinds the grid. The year and inactive
    ''' handlers, cmdOpen and cmdBack all call it after changing the inputs.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' The source goes to Nothing before the new list is assigned, so the grid drops the
            ' old rows.
            lvwAccounts.ItemsSource = Nothing
            lstGridControlCenterIncome = New List(Of clsGridControlClassCenterIncome)
            lvwAccounts.ItemsSource = lstGridControlCenterIncome

            ' Split always returns at least one element. An empty txtLoc gives {""}, so
            ' strDepartment is empty. "A\B" gives strDepartment "A" and strDivision "B". Five or
            ' more parts match no Case and leave all four parts empty.
            Dim strSplit() As String = Split(txtLoc.Text, "\")
            Dim strDepartment As String = String.Empty
            Dim strDivision As String = String.Empty
            Dim strSubDivision As String = String.Empty
            Dim strCost2 As String = String.Empty

            If strSplit.Length > 0 Then
                Select Case strSplit.Length
                    Case 1
                        strDepartment = strSplit(0)
                    Case 2
                        strDepartment = strSplit(0)
                        strDivision = strSplit(1)
                    Case 3
                        strDepartment = strSplit(0)
                        strDivision = strSplit(1)
                        strSubDivision = strSplit(2)
                    Case 4
                        strDepartment = strSplit(0)
                        strDivision = strSplit(1)
                        strSubDivision = strSplit(2)
                        strCost2 = strSplit(3)
                End Select
            End If

            ' The part count and the raw path are passed along with the parts. Column 0 of each
            ' returned row becomes one grid entry.
            Dim tblData As DataTable = dal.ucRptCenterBusinessLogicOnLoaded_1(optCurrentYear.IsChecked, chkInactive.IsChecked, strSplit.Length, txtLoc.Text, _
                                                               strDepartment, strDivision, strSubDivision, strCost2)

            For i As Integer = 0 To tblData.Rows.Count - 1
                Dim aCenterIncomeGrid As New clsGridControlClassCenterIncome()
                aCenterIncomeGrid.strLevel = tblData(i)(0)
                lstGridControlCenterIncome.Add(aCenterIncomeGrid)
            Next
            lvwAccounts.ItemsSource = lstGridControlCenterIncome

            ' The rebuilt grid has no selection yet, so this normally disables OK.
            GoodToGo()
        Catch ex As Exception
            ' On failure the error dialog is shown and the grid keeps the empty list set above.
            Dim myDialog As New DXChildErrorDialog()
            myDialog.Show(ex, False)
            myDialog.ShowDialog()
        End Try
    End Sub


    ''' <summary>
    ''' OK is enabled only while at least one grid row is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If
    End Sub


    ''' <summary>
    ''' Builds report rows for the selected entries into myDataSet. It uses the summary table layout
    ''' when optSummary is checked and the detail layout otherwise.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' This is the same path split as in RefreshForm; changes to how levels map onto parts
            ' must be made in both places.
            Dim strSplit() As String = Split(txtLoc.Text, "\")
            Dim strDepartment As String = String.Empty
            Dim strDivision As String = String.Empty
            Dim strSubDivision As String = String.Empty
            Dim strCost2 As String = String.Empty

            If strSplit.Length > 0 Then
                Select Case strSplit.Length
                    Case 1
                        strDepartment = strSplit(0)
                    Case 2
                        strDepartment = strSplit(0)
                        strDivision = strSplit(1)
                    Case 3
                        strDepartment = strSplit(0)
                        strDivision = strSplit(1)
                        strSubDivision = strSplit(2)
                    Case 4
                        strDepartment = strSplit(0)
                        strDivision = strSplit(1)
                        strSubDivision = strSplit(2)
                        strCost2 = strSplit(3)
                End Select
            End If

            ' Each selected strLevel is followed by "~". Selecting "100" and "200" gives
            ' "100~200~", and no selection gives an empty string.
            Dim lstString As String = String.Empty
            ' Get list of selected accounts
            Dim aCenterIncomeGrid As clsGridControlClassCenterIncome

            For Each aCenterIncomeGrid In lvwAccounts.SelectedItems
                lstString = lstString & aCenterIncomeGrid.strLevel & "~"
            Next

            ' Fresh report objects are created on every call, so OK_Button_Click always merges
            ' into an empty report.
            aReport = New arCenterIncomeSum
            myDataSet = New dsCenterIncomeSum
            aReportDT = New arCenterIncomeDT
            myDataSet = New dsCenterIncome

            If optSummary.IsChecked = True Then
                'Create connection and retrieve data
                myDataSet = New dsCenterIncomeSum
                ' Both queries take the joined selection, the year option, the
                ' include-lower-levels flag, the length of the path text, the part count, the date
                ' range and the four parts.
                Dim tblData As DataTable = dal.ucRptCenterIncomeSetupLoadQuery_1(lstString, optCurrentYear.IsChecked, chkIncLower.IsChecked, _
                                        Len(txtLoc.Text), strSplit.Length, dtpStart.DateTime, dtpFinish.DateTime, _
                                        strDepartment, strDivision, strSubDivision, strCost2)

                For i As Integer = 0 To tblData.Rows.Count - 1
                    ' Only rows whose column 1 is 4 or more are copied; a row with 3 there is
                    ' skipped. Source column 0 fills both slot 2 and slot 5. This follows the slot
                    ' order Center, Type, Account, AcctDesc, Amount, AcctNumber2 that
                    ' OK_Button_Click uses when regrouping.
                    If CInt(tblData(i)(1)) >= 4 Then
                        Dim aRow As DataRow = myDataSet.tblCenterAlloc.Rows.Add
                        aRow(0) = CStr(tblData(i)(4))
                        aRow(1) = CInt(tblData(i)(1))
                        aRow(2) = CStr(tblData(i)(0))
                        aRow(3) = CStr(tblData(i)(2))
                        aRow(4) = CDec(tblData(i)(3))
                        aRow(5) = CStr(tblData(i)(0))
                    End If
                Next
            Else
                'Create connection and retrieve data
                myDataSet = New dsCenterIncome
                ' The detail query's nine columns are copied in source order, with column 4 read
                ' as a date, column 7 as Long and column 8 as Decimal.
                Dim tblData As DataTable = dal.ucRptCenterIncomeSetupLoadQuery_2(lstString, optCurrentYear.IsChecked, chkIncLower.IsChecked, _
                                                        Len(txtLoc.Text), strSplit.Length, dtpStart.DateTime, dtpFinish.DateTime, _
                                                        strDepartment, strDivision, strSubDivision, strCost2)
                For i As Integer = 0 To tblData.Rows.Count - 1
                    ' A DBNull in any copied column makes its conversion throw. The catch then
                    ' reports it and discards the rows added so far.
                    If CInt(tblData(i)(1)) >= 4 Then
                        Dim aRow As DataRow = myDataSet.tblCenterAlloc.Rows.Add
                        aRow(0) = CStr(tblData(i)(0))
                        aRow(1) = CInt(tblData(i)(1))
                        aRow(2) = CStr(tblData(i)(2))
                        aRow(3) = CStr(tblData(i)(3))
                        aRow(4) = CDate(tblData(i)(4))
                        aRow(5) = CStr(tblData(i)(5))
                        aRow(6) = CStr(tblData(i)(6))
                        aRow(7) = CLng(tblData(i)(7))
                        aRow(8) = CDec(tblData(i)(8))
                    End If
                Next
            End If
        Catch ex As Exception
            ' LoadQuery swallows the error after this dialog. A caller such as OK_Button_Click
            ' then goes on with an empty dataset of the selected report type.
            myDataSet = If(optSummary.IsChecked = True, CObj(New dsCenterIncomeSum), New dsCenterIncome)
            Dim myDialog As New DXChildErrorDialog()
            myDialog.Show(ex, False)
            myDialog.ShowDialog()
        End Try
    End Sub


    ''' <summary>
    ''' Sets the date limits and default options once. It also hooks the filter control's
    ''' ExecuteMethod so that filter changes rerun LoadQuery.
    ''' </summary>
    Private Sub ucRptCenterIncomeSetup_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            ' A redo pass returns here, leaving the date limits, defaults and handler wiring as
            ' they already are.
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' Column 0 of the first row gives the current-year limit and column 1 the last-year
            ' limit. Each read has its own Try, so a DBNull or bad value in one column does not
            ' affect the other.
            Dim tblResult As DataTable = dal.ucRptBusinessLogicOnLoaded_1
            Try
                If tblResult.Rows.Count <> 0 Then
                    dteMaxJourDate = tblResult(0)(0)
                Else
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End If
            Catch ex As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                If tblResult.Rows.Count <> 0 Then
                    dteMaxJourDateLY = tblResult(0)(1)
                Else
                    ' With no row there is no last-year limit, so the previous-year option is
                    ' disabled.
                    optPreviousYear.IsEnabled = False
                End If
            Catch ex As Exception
                optPreviousYear.IsEnabled = False
            End Try

        Catch ex As Exception
            ' Reached only if the DAL call itself throws; both limits then fall back to the system
            ' year dates.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End Try

        ' Raising the limit to the year start keeps the picker maximum from falling below the
        ' minimum that optCurrentYear_CheckedChanged sets.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If

        ' A last-year limit earlier than the last-year start is replaced by the last-year end, not
        ' the start.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If

        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked Then
            optCurrentYear.IsChecked = True
        End If

        ' The include-lower-levels box is checked only when neither report option was set, so an
        ' existing choice is left alone.
        If Not optSummary.IsChecked And Not optDetail.IsChecked Then
            optSummary.IsChecked = True
            chkIncLower.IsChecked = True
        End If


        'Load fiscal and center
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "Account"
        ' Filter changes rerun LoadQuery through FilterSelectionChangeEvent.
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub
    ''' <summary>
    ''' LoadQuery replaces myDataSet with a new object, so the filter control has to be given the
    ''' new reference each time.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then Exit Sub

        Try
            ' Comparing the EditValues stops a reversed range before any query runs.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                Windows.MessageBox.Show("Start date can't be after ending date.", Application.ProductName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Exclamation)
                Exit Sub
            End If
            ' IsLoading is set only after the date check. The Finally below clears it on every
            ' path, including the early return.
            IsLoading = True
            LoadQuery()

            If optSummary.IsChecked Then
                IsReportDT = False
                ' Only the summary path adds segment rows to tblSubAcctDetails and applies
                ' DataSetReportFilterData after DatesetFilterData.
                LoadQuerySegmentsData()
                ucSegmentFilterCtrl.DatesetFilterData(myDataSet)
                ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

                Dim objTable As DataTable = myDataSet.Tables(0)
                ' Unless main-account-only is checked, dsTemp is the very same object as
                ' myDataSet.
                Dim dsTemp As dsCenterIncomeSum = myDataSet

                ' Rows are grouped by Center and Account. Type and AcctDesc come from the first
                ' row of each group, Amount is summed and AcctNumber2 values are joined with
                ' commas. Two C1/4000 rows of 10.00 and 5.50 with AcctNumber2 "4000-01" and
                ' "4000-02" become one row of 15.50 with "4000-01,4000-02".
                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                    dsTemp = New dsCenterIncomeSum
                    Dim query = From row In objTable.AsEnumerable().ToList() _
                                Group row By PatientAddressDtoGrouped = New With {Key .Center = row.Field(Of String)("Center"), Key .Account = row.Field(Of String)("Account")} _
                                Into CenterNameGroup = Group
                    ' objList is declared Object, so objList(i).Center and the other members below
                    ' resolve late.
                    Dim objList As Object = query.[Select](Function(grp) New With {.Account = grp.PatientAddressDtoGrouped.Account, .Center = grp.PatientAddressDtoGrouped.Center, .Type = grp.CenterNameGroup(0).Field(Of Integer)("Type"), .AcctDesc = grp.CenterNameGroup(0).Field(Of String)("AcctDesc"), .Amount = grp.CenterNameGroup.Sum(Function(r) r.Field(Of Decimal)("Amount")), .AcctNumber2 = String.Join(",", grp.CenterNameGroup.[Select](Function(o) o.Field(Of String)("AcctNumber2")).ToArray())}).ToList()

                    For i As Integer = 0 To objList.Count - 1
                        Dim aRow As DataRow = dsTemp.tblCenterAlloc.Rows.Add
                        aRow(0) = CStr(objList(i).Center)
                        aRow(1) = CInt(objList(i).Type)
                        aRow(2) = CStr(objList(i).Account)
                        aRow(3) = CStr(objList(i).AcctDesc)
                        aRow(4) = CDec(objList(i).Amount)
                        aRow(5) = CStr(objList(i).AcctNumber2)
                    Next
                End If

                ' An empty result raises NoDataFoundException. The Catch below shows it, no viewer
                ' opens and Result stays unchanged.
                If dsTemp.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                IsReportDT = False
                ' The export copy is built from dsTemp before the viewer report receives the same
                ' rows.
                LoadReportToExport(dsTemp)
                aReport.DsCenterIncomeSum1.Merge(dsTemp)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                ' With IsRedo set, only aReport is refilled here; no viewer is created.
                If IsRedo = False Then
                    Dim frmReportViewer As New RptReportViewer(Nothing)
                    frmReportViewer.objUserControl = Me
                    frmReportViewer.objParentForm = Me
                    frmReportViewer.strReportFilterName = strProfitCenterIncome
                    frmReportViewer.btnRedo.Visibility = Windows.Visibility.Visible
                    frmReportViewer.Title = "Profit Center Income"
                    frmReportViewer.vvReport.LoadDocument(aReport)
                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frmReportViewer)
                    frmReportViewer.Show()
                    ' Closing the viewer runs RptReportViewerClosed, which closes this control.
                    AddHandler frmReportViewer.Closed, AddressOf RptReportViewerClosed
                End If
            Else
                ' The detail path applies only DatesetFilterData. It loads no segment data and
                ' does no regrouping.
                ucSegmentFilterCtrl.DatesetFilterData(myDataSet)
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                IsReportDT = True
                ' myDataSet is passed here, which is also the object LoadReportToExport merges in
                ' its detail branch.
                LoadReportToExport(myDataSet)
                aReportDT.DsCenterIncome1.Merge(myDataSet)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = dtpStart.DateTime
                aReportDT.FinishDate.Value = dtpFinish.DateTime
                aReportDT.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportDT.Footer.Value = mSystemVariables.PL_ReportFooter

                If IsRedo = False Then
                    Dim frmReportViewer As New RptReportViewer(Nothing)
                    frmReportViewer.objUserControl = Me
                    frmReportViewer.objParentForm = Me
                    frmReportViewer.strReportFilterName = strProfitCenterIncome
                    frmReportViewer.btnRedo.Visibility = Windows.Visibility.Visible
                    frmReportViewer.Title = "Profit Center Income"
                    frmReportViewer.vvReport.LoadDocument(aReportDT)
                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frmReportViewer)
                    frmReportViewer.Show()
                    AddHandler frmReportViewer.Closed, AddressOf RptReportViewerClosed
                End If
            End If

            ' Finished loading the report.
            If Not IsNothing(Me) Then
                Result = True
                ' The control is hidden rather than closed; RptReportViewerClosed closes it once
                ' the viewer goes away.
                Me.Hide()
                IsLoading = False
            End If
        Catch ex As Exception
            Dim myDialog As New DXChildErrorDialog()
            myDialog.Show(ex, False)
            myDialog.ShowDialog()
        Finally
            ' The Finally always clears the flag, so an error or an early exit does not block
            ' later clicks.
            IsLoading = False
        End Try
    End Sub


    ''' <summary>
    ''' Runs when the viewer window closes. It sets Result to False and closes this control.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        ' If the user clicks the "X" at the top right then the controls used on the ReportRedoSetup will be handled
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Cancel only hides the control and reports False through Result.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Widening both pickers to the global limits first means the new minimum and maximum are never
    ''' applied while the old range is still in force.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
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
            ' Clearing the path and re-enabling cmdOpen send the drill-down back to the top level
            ' for the chosen year.
            txtLoc.Clear()
            cmdOpen.IsEnabled = True
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Works like optCurrentYear_CheckedChanged, but uses the last-year start and dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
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
    ''' Toggling inactive entries reloads the current level and drops the selection.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If lvwAccounts.VisibleRowCount = 0 Then Exit Sub

        ' Selecting when every row is already selected turns into deselecting all rows. Either way
        ' the segment filters are then cleared.
        If lvwAccounts.SelectedItems.Count = TryCast((lvwAccounts.ItemsSource), List(Of clsGridControlClassCenterIncome)).Count Then
            lvwAccounts.UnselectAll()
            lvwAccounts.Focus()
        Else
            lvwAccounts.SelectAll()
            lvwAccounts.Focus()
            lvwAccounts.UpdateLayout()
        End If
        GoodToGo()
        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub

    Private Sub lvwAccounts_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' A double-click acts as Open, but only while cmdOpen is enabled.
        If cmdOpen.IsEnabled Then cmdOpen.RaiseEvent(New System.Windows.RoutedEventArgs(System.Windows.Controls.Button.ClickEvent))
    End Sub

    ''' <summary>
    ''' Any change of selection clears the segment filters and gives the control the current
    ''' myDataSet again.
    ''' </summary>
    Private Sub lvwAccounts_SelectedItemChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Drills one level into the first selected row. With txtLoc "A" and "B" selected, the path
    ''' becomes "A\B".
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub

        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = TryCast((lvwAccounts.SelectedItems(0)), clsGridControlClassCenterIncome).strLevel
        Else
            txtLoc.Text += "\" & TryCast((lvwAccounts.SelectedItems(0)), clsGridControlClassCenterIncome).strLevel
        End If
        Dim aSLitArray() As String = Split(txtLoc.Text, "\")
        ' Four parts is the deepest path that RefreshForm and LoadQuery map, so Open is disabled
        ' there.
        If aSLitArray.Length = 4 Then cmdOpen.IsEnabled = False
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Drops the last path part: "A\B\C" becomes "A\B", and a single part becomes an empty path.
    ''' Open is always re-enabled.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If cmdOpen.IsEnabled = False Then cmdOpen.IsEnabled = True
        Dim aSLitArray() As String = Split(txtLoc.Text, "\")
        If aSLitArray.Length = 0 Then
            txtLoc.Clear()
        ElseIf aSLitArray.Length = 1 Then
            txtLoc.Clear()
        ElseIf aSLitArray.Length = 2 Then
            txtLoc.Text = aSLitArray(0)
        ElseIf aSLitArray.Length = 3 Then
            txtLoc.Text = aSLitArray(0) & "\" & aSLitArray(1)
        ElseIf aSLitArray.Length = 4 Then
            txtLoc.Text = aSLitArray(0) & "\" & aSLitArray(1) & "\" & aSLitArray(2)
        End If
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Switching the report type swaps the dataset type, so LoadQuery and the filter control work
    ''' on the matching tables.
    ''' </summary>
    Private Sub optDetail_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles optDetail.Checked
        myDataSet = New dsCenterIncome
    End Sub

    Private Sub optSummary_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles optSummary.Checked
        myDataSet = New dsCenterIncomeSum
    End Sub

    ''' <summary>
    ''' The main-account-only box is shown for summary reports. The detail option instead calls
    ''' DisableMainAccFilter.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ucSegmentFilterCtrl.chkMainAccountOnly.Visibility = Windows.Visibility.Visible
    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ucSegmentFilterCtrl.DisableMainAccFilter()
    End Sub

    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    Private Sub chkIncLower_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Appends three string columns per row into tblSubAcctDetails of myDataSet. Only the summary
    ''' branch of OK_Button_Click calls it. Errors are shown in a dialog, and the Finally closes
    ''' mSystemVariables.cn if it is open, ignoring any error from that.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            Dim dtData As DataTable = dal.ucRptLoadQuerySegmentData
            For i As Integer = 0 To dtData.Rows.Count - 1
                Dim aRow As DataRow = myDataSet.tblSubAcctDetails.Rows.Add
                aRow(0) = CStr(dtData.Rows(i)(0))
                aRow(1) = CStr(dtData.Rows(i)(1))
                aRow(2) = CStr(dtData.Rows(i)(2))
            Next

        Catch ex As Exception
            Dim myDialog As New DXChildErrorDialog()
            myDialog.Show(ex, False)
            myDialog.ShowDialog()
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
    ''' Builds and runs the export copy of the chosen report. reportPageCount is reset first so that
    ''' RemovePageHeader counts this run's pages from one.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        If optSummary.IsChecked = True Then
            aReportExport = New arCenterIncomeSum
            aReportExport.DsCenterIncomeSum1.Merge(CType(dataSet, dsCenterIncomeSum))
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = dtpStart.DateTime
            aReportExport.FinishDate.Value = dtpFinish.DateTime
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter


            ' Excel Export with No Wrap of Text
            Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    ' Controls are matched by exact type name, so only controls whose runtime type
                    ' is named TextBox or Label switch to NoWrap.
                    If aReportExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                        CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                        CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' The handler is added to a newly created report on each call, so a report never
            ' receives it twice.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Else
            aReportDTExport = New arCenterIncomeDT()
            aReportDTExport.DsCenterIncome1.Merge(CType(myDataSet, dsCenterIncome))

            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = dtpStart.DateTime
            aReportDTExport.FinishDate.Value = dtpFinish.DateTime
            aReportDTExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportDTExport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' Excel Export with No Wrap of Text
            Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                For j As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                        CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportDTExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                        CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' Number of PageStart events since LoadReportToExport last reset it.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Runs on every page of the export report. Each page hides Section5 and the ReportInfo1
    ''' control in Section2, and from page two on all of Section2 is hidden. The sender cast follows
    ''' optSummary, so the option must still match the report being run.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If optSummary.IsChecked Then
            If reportPageCount > 1 Then
                TryCast(sender, arCenterIncomeSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCenterIncomeSum).Sections("Section5").Visible = False
            TryCast(sender, arCenterIncomeSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arCenterIncomeDT).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCenterIncomeDT).Sections("Section5").Visible = False
            TryCast(sender, arCenterIncomeDT).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

End Class
End Namespace
