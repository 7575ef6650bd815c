' Lets the user pick a period (current, previous or a historical year), a date or journal-number
' range and an entry type, then builds and shows a journal-entries report. On first load it reads
' the latest journal dates and numbers through the DAL, and the period option handlers copy those
' limits into the date and spin editors. OK runs LoadQuery to fill a typed dataset, applies the
' segment filter, builds an export copy and the display report, and opens a viewer whose closing
' closes this control. objDal and the shared connection mSystemVariables.cn are used across
' handlers, and each database step closes that connection in its Finally.
Imports Palladium.DAL
Imports Palladium.Common
Imports DevExpress.Xpf
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptJournalEnt
    ''' <summary>
    ''' Latest journal date in the current year. It starts as Date's default minimum and the clamp
    ''' at the end of the load step raises it to the current year's start when no later date is
    ''' read, so it becomes the default finish date of the current-year option.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Default finish date for the previous-year option; it is replaced by the loaded value or kept
    ''' as last year's end.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' With the next field, this bounds the historical window from a year before last year's start
    ''' up to the day before it, so if last year began on day D the window runs from D minus one
    ''' year to D minus one day.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Highest journal numbers per period. They start at 1 so the journal spin editors get a usable
    ''' upper limit even if the number query fails or returns nothing.
    ''' </summary>
    Dim lngMaxJourNumber As Long = 1
    Dim lngMaxJourNumberLY As Long = 1
    Dim lngMaxJourNumberHist As Long = 1

    ''' <summary>
    ''' Set from the first column of the selected historical year's record and passed to the report
    ''' query; it only matters while the history option is checked.
    ''' </summary>
    Friend uidYearID As Guid

    Public aReport As arJournalEnt
    ''' <summary>
    ''' LoadQuery replaces this on every run, so the segment filter control, which holds a
    ''' reference, must be given the new instance afterwards.
    ''' </summary>
    Dim myDataSet As New dsJournalEnt
    ''' <summary>
    ''' When true, loading only passes the flag to the segment filter and skips all setup, and OK
    ''' builds the report without opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Public blnDblClick As Boolean = False    '#581
    Dim objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Page counter for the export report's PageStart handler; it is reset at the start of every
    ''' export run.
    ''' </summary>
    Dim reportPageCount As Integer = 0


    'Displays the form
    Private Sub ucRptJournalEnt_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' The DAL is created lazily here, in LoadQuery and in the history handler, so whichever
        ' runs first builds it and the others reuse it.
        If (objDal Is Nothing) Then
            objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        End If

        If (IsRedo = True) Then
            ucSegmentFilterCtrl.IsRedo = IsRedo
            Exit Sub
        End If

        Dim objDbDataTable As DataTable
        Dim dataTableMaxJournalDt As DataTable
        Dim dataTableMaxJournalNo As DataTable

        ' Neither year option is checked only on the first load. Because this block checks the
        ' current-year option itself, a later Loaded event leaves the user's choices and limits
        ' untouched.
        If Me.optCurrentYear.IsChecked <> True And Me.optPreviousYear.IsChecked <> True Then
            Try
                objDbDataTable = objDal.ucRptBusinessLogicOnLoaded_1()
                ' Each row overwrites the fields, so with several rows the last one wins; with no
                ' rows the field defaults stand until the clamp below.
                For i As Integer = 0 To objDbDataTable.Rows.Count - 1
                    ' A null database value fails the Date conversion and lands in the Catch,
                    ' which applies the same fallback as the Else branch.
                    Try
                        If Not IsNothing(objDbDataTable.Rows(i).Item(0)) Then
                            dteMaxJourDate = objDbDataTable.Rows(i).Item(0)
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                    Catch
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End Try

                    ' Without a previous-year date the previous-year option is disabled rather
                    ' than given a default limit.
                    Try
                        If Not IsNothing(objDbDataTable.Rows(i).Item(1)) Then
                            dteMaxJourDateLY = objDbDataTable.Rows(i).Item(1)
                        Else
                            Me.optPreviousYear.IsEnabled = False
                        End If
                    Catch
                        Me.optPreviousYear.IsEnabled = False
                    End Try

                    Try
                        If Not IsNothing(objDbDataTable.Rows(i).Item(2)) Then
                            dteMaxJourDateHist = objDbDataTable.Rows(i).Item(2)
                        Else
                            Me.optHistoryYear.IsEnabled = False
                        End If
                        ' The history year list is only filled while the option is still enabled;
                        ' any failure reading it disables the option and empties the list so no
                        ' stale years stay selectable.
                        If Me.optHistoryYear.IsEnabled = True Then
                            cboHistoryYear.Items.Clear()
                            dataTableMaxJournalDt = objDal.ucRptBusinessLogicOnLoaded_2()
                            For j As Integer = 0 To dataTableMaxJournalDt.Rows.Count - 1
                                cboHistoryYear.Items.Add(CStr(dataTableMaxJournalDt.Rows(j).Item(0)))
                            Next
                        End If
                    Catch
                        Me.optHistoryYear.IsEnabled = False
                        cboHistoryYear.Items.Clear()
                    End Try
                Next

                ' Journal number maxima come from a separate query, each column with its own
                ' fallback of 1, so one bad column does not reset the others.
                dataTableMaxJournalNo = objDal.ucRptBusinessLogicOnLoaded_1_1()
                For i As Integer = 0 To dataTableMaxJournalNo.Rows.Count - 1
                    Try
                        lngMaxJourNumber = dataTableMaxJournalNo.Rows(i).Item(0)
                    Catch
                        lngMaxJourNumber = 1
                    End Try

                    Try
                        lngMaxJourNumberLY = dataTableMaxJournalNo.Rows(i).Item(1)
                    Catch
                        lngMaxJourNumberLY = 1
                    End Try

                    Try
                        lngMaxJourNumberHist = dataTableMaxJournalNo.Rows(i).Item(2)
                    Catch
                        lngMaxJourNumberHist = 1
                    End Try
                Next
            Catch ex As Exception
                'The query may fail if the General Ledger is empty
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                ' These defaults match the field initialisers, so a failed load leaves the limits
                ' as if nothing had been read.
                dteMaxJourDateLY = mSysVariables.dteLYEnded
                dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
                dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
            Finally
                Try
                    ' The close is wrapped in its own Try so a close failure cannot replace the
                    ' load's outcome.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                    'return nothing required
                End Try
            End Try

            ' Clamps each maximum into its period. Example: if the current year began on day B and
            ' no journal was read, dteMaxJourDate is still the default minimum date, which is
            ' before B, so it becomes B. For the previous year, a date before last year's start is
            ' replaced by last year's end, not its start.
            If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
            If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

            ' The maxima must be final before the current-year option is checked, since
            ' optCurrentYear_CheckedChanged copies them into the date and spin editors.
            Me.optCurrentYear.IsChecked = True
            Me.optDateRange.IsChecked = True
            Me.optALL.IsChecked = True

            ' The filter control works on this dataset and is handed it again after every reload,
            ' because LoadQuery replaces the object.
            ucSegmentFilterCtrl.myDataSet = Me.myDataSet
            ucSegmentFilterCtrl.strGLNumber = "Account"
            ucSegmentFilterCtrl.DisableMainAccFilter()

            ' Registered inside the first-load block only, so a filter change triggers one reload
            ' rather than one per Loaded event.
            AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds aReport and myDataSet from scratch and fills tblJournalEnt from one DAL query
    ''' driven by the current option and range selections. Errors are shown in a dialog and
    ''' swallowed, so callers get an empty or partly filled dataset rather than an exception.
    ''' </summary>
    Private Sub LoadQuery()

        Dim objDbDataTable As DataTable

        Try
            If (objDal Is Nothing) Then
                objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            aReport = New arJournalEnt
            myDataSet = New dsJournalEnt

            ' Arguments are positional: the three year flags, uidYearID, the date range, the
            ' journal number range, the type flags, a fixed list of integers, then the date-range
            ' flag. Their order must match the DAL method's parameters.
            objDbDataTable = objDal.ucRptJournalEntLoadQuery_1_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID, dtpStart.DateTime, dtpFinish.DateTime,
                                                      nudJourStart.Value, nudJourEnd.Value, optALL.IsChecked, optGeneral.IsChecked, optInventoryAdj.IsChecked, optPayments.IsChecked,
                                                      optPurchases.IsChecked, optReceipts.IsChecked, optRecon.IsChecked, optSales.IsChecked, optRecPayJournal.IsChecked, 0, 3, 6, 2, 5, 4, 1, 8, optDateRange.IsChecked)

            ' Columns 0 to 7 are converted strictly, so a null in any of them stops the loop at
            ' that row and keeps the earlier rows; column 8 alone tolerates null, becoming an
            ' empty string in column 10.
            For i As Integer = 0 To objDbDataTable.Rows.Count - 1
                Dim row As DataRow = myDataSet.tblJournalEnt.Rows.Add()
                row.Item(0) = CDate(objDbDataTable.Rows(i).Item(0))
                row.Item(1) = CLng(objDbDataTable.Rows(i).Item(1))
                row.Item(2) = CStr(objDbDataTable.Rows(i).Item(2))
                row.Item(3) = CStr(objDbDataTable.Rows(i).Item(3))
                row.Item(4) = CStr(objDbDataTable.Rows(i).Item(4))
                row.Item(5) = CStr(objDbDataTable.Rows(i).Item(5))
                row.Item(6) = CDec(objDbDataTable.Rows(i).Item(6))
                row.Item(7) = CDec(objDbDataTable.Rows(i).Item(7))
                'No Year Id for now
                row.Item(10) = CStr(IIf(IsDBNull(objDbDataTable.Rows(i).Item(8)), "", objDbDataTable.Rows(i).Item(8)))
            Next

        Catch ex As Exception
            ' The error is shown modally, and the caller carries on with whatever rows were added
            ' before the failure.
            Dim dlg As New DXChildErrorDialog
            dlg.Show(ex, False)
            dlg.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
                'return nothing required
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs on each segment filter change: it reloads the data and hands the new dataset to the
    ''' filter control.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = Me.myDataSet
    End Sub

    Public IsLoading As Boolean = False
    Public Result As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        Dim strPeriod As String
        ' IsLoading blocks a second click while the report is being built; Finally resets it on
        ' every path, including errors.
        If IsLoading = True Then Return

        Try

            ' A start date after the finish date aborts before any query runs.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            IsLoading = True

            LoadQuery()

            ' Filtering happens after the load and before the empty check, so a filter that
            ' removes every row also counts as a blank report.
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' Caught by this method's own Catch, which shows the message in the error dialog;
                ' no report or viewer is created.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from the same filtered dataset before the display
            ' report is filled.
            LoadReportToExport(myDataSet)

            aReport.DsJournalEnt1.Merge(myDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName

            ' Builds the report heading. Example: previous year, Sales type and date range give
            ' "Previous Year Journal Entries [Sales] " followed by the start date, " to " and the
            ' finish date; with the journal option the spin values replace the dates.
            ' LoadReportToExport repeats this logic, so both must change together.
            strPeriod = ""

            If optCurrentYear.IsChecked = True Then
                strPeriod = "Current Year Journal Entries "
            ElseIf optPreviousYear.IsChecked = True Then
                strPeriod = "Previous Year Journal Entries "
            ElseIf optHistoryYear.IsChecked = True Then
                strPeriod = "Historical Journal Entries"
            End If

            If optALL.IsChecked = False Then
                If optGeneral.IsChecked = True Then
                    strPeriod = strPeriod & "[General Ledger] "
                ElseIf optInventoryAdj.IsChecked = True Then
                    strPeriod = strPeriod & "[Inventory Adjustments] "
                ElseIf optPayments.IsChecked = True Then
                    strPeriod = strPeriod & "[Payments] "
                ElseIf optPurchases.IsChecked = True Then
                    strPeriod = strPeriod & "[Purchases] "
                ElseIf optReceipts.IsChecked = True Then
                    strPeriod = strPeriod & "[Receipts] "
                ElseIf optRecon.IsChecked = True Then
                    strPeriod = strPeriod & "[Bank Reconciliation] "
                ElseIf optSales.IsChecked = True Then
                    strPeriod = strPeriod & "[Sales] "
                ElseIf optRecPayJournal.IsChecked = True Then
                    strPeriod = strPeriod & "[Receipt & Payment Journal] "
                End If
            End If

            If optDateRange.IsChecked = True Then
                strPeriod = strPeriod & Format(dtpStart.DateTime, "SHORT DATE")
                strPeriod = strPeriod & " to "
                strPeriod = strPeriod & Format(dtpFinish.DateTime, "SHORT DATE")
            Else
                strPeriod = strPeriod & nudJourStart.Value
                strPeriod = strPeriod & " to "
                strPeriod = strPeriod & nudJourEnd.Value
            End If
            aReport.Period.Value = strPeriod

            aReport.DisplayComment.Value = True
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' In redo mode no new viewer is opened, but aReport is still rebuilt with the new
            ' choices.
            If Not IsRedo Then
                Dim rptShow As New RptReportViewer(Nothing)
                rptShow.objUserControl = Me
                rptShow.objParentForm = Me
                rptShow.strReportFilterName = Common.strJournalEntriesTransaction
                rptShow.btnRedo.Visibility = Windows.Visibility.Visible
                rptShow.Title = "GL Entry Type Report"
                rptShow.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptShow)
                rptShow.Show()
                ' When the viewer closes, RptReportViewerClosed closes this control as well.
                AddHandler rptShow.Closed, New EventHandler(AddressOf RptReportViewerClosed)
            End If

            If IsNothing(Me) Then Exit Sub

            Result = True
            ' Hidden rather than closed, so the control and its selections stay alive while the
            ' viewer is open.
            Me.Hide()
            IsLoading = False
        Catch ex As Exception
            Dim dlg As New DXChildErrorDialog
            dlg.Show(ex, False)
            dlg.ShowDialog()
        Finally
            Try
                IsLoading = False
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
                'return nothing required
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Ends this control's lifetime once its report viewer is closed, leaving Result false.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) Then Exit Sub

        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel only hides the control, so its fields and selections remain as they were.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub

        Result = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Limits the date editors to the current year and the journal editors to 1 through
    ''' lngMaxJourNumber, with the finish date defaulting to the latest journal date. Setting the
    ''' history index to -1 is ignored by cboHistoryYear_SelectedIndexChanged, so no year record is
    ''' loaded.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            Me.cboHistoryYear.SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False

            ' Widening to the application-wide limits first means the narrower bounds below start
            ' from a known range instead of the previous period's range.
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds

            dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds

            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            ' If the last journal falls mid-year, the finish date defaults to that day rather than
            ' the year's end.
            dtpFinish.EditValue = Me.dteMaxJourDate

            nudJourStart.MaxValue = lngMaxJourNumber
            nudJourStart.Value = 1

            nudJourEnd.MaxValue = lngMaxJourNumber
            nudJourEnd.Value = lngMaxJourNumber

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using last year's dates, dteMaxJourDateLY and
    ''' lngMaxJourNumberLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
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
            dtpFinish.EditValue = Me.dteMaxJourDateLY

            nudJourStart.MaxValue = lngMaxJourNumberLY
            nudJourStart.Value = 1

            nudJourEnd.MaxValue = lngMaxJourNumberLY
            nudJourEnd.Value = lngMaxJourNumberLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optHistoryYear.IsChecked Then
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            ' Selecting the first year raises cboHistoryYear_SelectedIndexChanged, which sets
            ' uidYearID and the date limits. The journal spin limits use the historical maximum.
            Me.cboHistoryYear.SelectedIndex = 0
            Me.cboHistoryYear.IsEnabled = True

            ' The spin limits use the single historical maximum, whichever year is selected.
            nudJourStart.MaxValue = lngMaxJourNumberHist
            nudJourStart.Value = 1

            nudJourEnd.MaxValue = lngMaxJourNumberHist
            nudJourEnd.Value = lngMaxJourNumberHist
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected historical year's record by the combo's text and sets uidYearID and both
    ''' date editors to that year, defaulting to the whole year. An index of -1, set when another
    ''' period option is chosen, exits without querying.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim dtMain As DataTable

        If Me.cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            ' These wide limits remain in place if the lookup fails, and uidYearID then keeps its
            ' previous value.
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            ' Expected columns are 0 for the year ID, 1 for the start date and 2 for the end date;
            ' with several rows the last one wins.
            dtMain = objDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)

            For i As Integer = 0 To dtMain.Rows.Count - 1

                uidYearID = dtMain.Rows(i).Item(0)
                dtpStart.MinValue = CDate(dtMain.Rows(i).Item(1))
                dtpStart.MaxValue = CDate(dtMain.Rows(i).Item(2))
                dtpStart.EditValue = CDate(dtMain.Rows(i).Item(1))

                dtpFinish.MinValue = CDate(dtMain.Rows(i).Item(1))
                dtpFinish.MaxValue = CDate(dtMain.Rows(i).Item(2))
                dtpFinish.EditValue = CDate(dtMain.Rows(i).Item(2))
            Next

        Catch ex As Exception
            'return nothing required
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
                'return nothing required
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' OK and LoadReportToExport read optDateRange to choose between dates and journal numbers in
    ''' the heading; these two handlers only swap the visible panel.
    ''' </summary>
    Private Sub optDateRange_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.pnlDates.Visibility = Windows.Visibility.Visible
        Me.pnlJournal.Visibility = Windows.Visibility.Collapsed
    End Sub

    Private Sub optJournalNumber_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.pnlDates.Visibility = Windows.Visibility.Collapsed
        Me.pnlJournal.Visibility = Windows.Visibility.Visible
    End Sub

    ''' <summary>
    ''' Selects the whole value, 1000 being well over any journal number's length, so typing
    ''' replaces it.
    ''' </summary>
    Private Sub nudJourStart_MouseEnter(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles nudJourStart.MouseEnter
        nudJourStart.Select(0, 1000)
    End Sub

    Private Sub nudJourEnd_MouseEnter(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles nudJourEnd.MouseEnter
        nudJourEnd.Select(0, 1000)
    End Sub

    '#599
    Public aReportExport As arJournalEnt
    ''' <summary>
    ''' Builds a second copy of the report for export, with the same heading and settings as the
    ''' display report, no wrapping in any text box or label, and a PageStart handler that trims
    ''' headers; Run renders it at once.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        Dim strPeriod As String

        ' Reset before Run so RemovePageHeader counts pages from 1 for this run.
        reportPageCount = 0

        aReportExport = New arJournalEnt
        aReportExport.DsJournalEnt1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName

        strPeriod = ""

        If Me.optCurrentYear.IsChecked = True Then
            strPeriod = "Current Year Journal Entries "
        ElseIf optPreviousYear.IsChecked = True Then
            strPeriod = "Previous Year Journal Entries "
        ElseIf optHistoryYear.IsChecked = True Then
            strPeriod = "Historical Journal Entries"
        End If

        If optALL.IsChecked = False Then
            If optGeneral.IsChecked = True Then
                strPeriod = strPeriod & "[General Ledger] "
            ElseIf optInventoryAdj.IsChecked = True Then
                strPeriod = strPeriod & "[Inventory Adjustments] "
            ElseIf optPayments.IsChecked = True Then
                strPeriod = strPeriod & "[Payments] "
            ElseIf optPurchases.IsChecked = True Then
                strPeriod = strPeriod & "[Purchases] "
            ElseIf optReceipts.IsChecked = True Then
                strPeriod = strPeriod & "[Receipts] "
            ElseIf optRecon.IsChecked = True Then
                strPeriod = strPeriod & "[Bank Reconciliation] "
            ElseIf optSales.IsChecked = True Then
                strPeriod = strPeriod & "[Sales] "
            ElseIf optRecPayJournal.IsChecked = True Then
                strPeriod = strPeriod & "[Receipt & Payment Journal] "
            End If
        End If


        If optDateRange.IsChecked = True Then
            strPeriod = strPeriod & Format(dtpStart.DateTime, "SHORT DATE")
            strPeriod = strPeriod & " to "
            strPeriod = strPeriod & Format(dtpFinish.DateTime, "SHORT DATE")
        Else
            strPeriod = strPeriod & nudJourStart.Value
            strPeriod = strPeriod & " to "
            strPeriod = strPeriod & nudJourEnd.Value
        End If

        aReportExport.Period.Value = strPeriod
        aReportExport.DisplayComment.Value = True
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Matching on the type name reaches every TextBox and Label in every section.
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap '#670
                End If
                If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap '#670
                End If
            Next
        Next

        ' Added to a freshly created report, so each instance has exactly one handler.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' On page 1 the counter becomes 1 and Section2 stays visible, minus its ReportInfo1 control;
    ''' from page 2 on Section2 is hidden. Section5 is hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arJournalEnt).Sections("Section2").Visible = False
        End If
        TryCast(sender, arJournalEnt).Sections("Section5").Visible = False
        TryCast(sender, arJournalEnt).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    Private Sub dtpStart_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpFinish_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudJourStart_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudJourEnd_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub optALL_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optGeneral_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optRecon_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optInventoryAdj_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optSales_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optReceipts_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optPurchases_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optPayments_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optRecPayJournal_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub
End Class
End Namespace
