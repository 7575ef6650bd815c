' Builds a trial-balance movement report from a chosen fiscal year, date range, currency and
' segment filter, shown in a WPF window. The Loaded handler reads the last journal dates, the
' history years and the currencies through the DAL. The option and combo handlers then set the
' allowed date ranges, the year id and the exchange rate. OK_Button_Click runs LoadQuery to fill
' tblTrialBal with one row per account holding its net debit or credit movement, then adds segment
' details and applies the segment filter. It may group rows by AcctNumber, and it feeds the result
' both to a viewer report (aReport) and to a separately run export report (aReportExport). The
' same myDataSet is shared with ucSegmentFilterCtrl, which calls FilterSelectionChangeEvent to
' rebuild it.
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports System.Data.SqlClient
Imports Palladium.BusinessService
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptTrialBalMovement
    Inherits System.Windows.Window

    'For Business Logic Loaded  - ComboHistory Part
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the last-year end date and is overwritten in the Loaded handler when the lookup
    ''' returns a value.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower bound of the history window: one year before the start of last year.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' One day before the start of last year, so it is the final day of the year that precedes last
    ''' year.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set from column 0 of the history-year lookup in cboHistoryYear_SelectedIndexChanged and
    ''' passed to both LoadQuery queries.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Rate last fetched for the selected currency, 1 when none is found; btnExchange_Click copies
    ''' it back into nudExchange.
    ''' </summary>
    Dim decRate As Decimal = 1

    'For ComboboxCurrency
    Dim lstComboboxCurrencyTrialBalMovement As New List(Of clsComboboxCurrencyTrialBalMovement)
    ''' <summary>
    ''' Rebuilt on every full load and bound to cboHistoryYear; one entry per fiscal year returned
    ''' by the lookup.
    ''' </summary>
    Dim lstComboboxHistoryTrialBalMovement As New List(Of clsComboboxHistoryTrialBalMovement)

    'Main Report
    Public aReport As arTrialBalMovement
    ''' <summary>
    ''' Replaced by LoadQuery on every run, so holders of the old instance (the segment filter
    ''' control) must be handed the new one.
    ''' </summary>
    Dim myDataSet As New dsTrialBal
    ''' <summary>
    ''' When True, the Loaded handler skips all lookups and OK_Button_Click opens no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    'For DAL Class
    Dim dal As DAL
    ''' <summary>
    ''' Filled by FetchNamingConvention; while empty the reports keep their own ProfitAfterTax text.
    ''' </summary>
    Dim strProfitAfterTax As String = ""

    ''' <summary>
    ''' Counts PageStart events of the export report so RemovePageHeader can tell the first page
    ''' from the rest; reset at the start of each export build.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arTrialBalMovement
    ''' <summary>
    ''' Set while OK_Button_Click builds a report so a second click returns at once; cleared in its
    ''' Finally block.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True once a report has been produced and the window hidden; False after Cancel or after the
    ''' viewer closes.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' When several rows come back, the label from the last row wins; no rows leave the previous
    ''' value in place.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim dtData As New DataTable
        If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
        dtData = dal.ucRptFetchNamingConvention
        If dtData.Rows.Count > 0 Then
            For Each objDataRow As DataRow In dtData.Rows
                strProfitAfterTax = CStr(objDataRow("strRptProfitAfterTaxLabel"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Two passes: the first query gives the account list for the chosen year, the second gives
    ''' each account's balance for the date range, which is converted, split into debit or credit,
    ''' netted and optionally stripped of zero rows.
    ''' </summary>
    Private Sub LoadQuery()
        'Assign variables
        Dim objDataTable As DataTable
        Dim objDataTablePeriodic As DataTable

        Try
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)

            ' Used only to ask whether an account number belongs to a credit-type account.
            Dim aclAcctLegend As New clAcctLegend(False, Nothing)

            ' A new report and dataset on each call, so rows from an earlier run never carry over.
            aReport = New arTrialBalMovement
            myDataSet = New dsTrialBal

            ' The three option flags together with uidYearID decide which year's accounts are
            ' listed.
            objDataTable = dal.ucRptTrialBalMovementLoadQuery_1(optCurrentYear.IsChecked,
                                                                optPreviousYear.IsChecked,
                                                                optHistoryYear.IsChecked,
                                                                uidYearID)

            ' Column order: 0 account number, 1 description, 2 debits and 3 credits both starting
            ' at zero, 4 type taken from source column 3, 5 a copy of the account number that the
            ' grouping step later joins.
            For i = 0 To objDataTable.Rows.Count - 1
                With myDataSet.tblTrialBal.Rows.Add
                    .Item(0) = CStr(objDataTable.Rows(i).Item(0))
                    .Item(1) = CStr(objDataTable.Rows(i).Item(1))
                    .Item(2) = 0D
                    .Item(3) = 0D
                    .Item(4) = CInt(objDataTable.Rows(i).Item(3))
                    .Item(5) = CStr(objDataTable.Rows(i).Item(0))
                End With
            Next

            ' With no accounts, no balances are fetched and the empty dataset later makes
            ' OK_Button_Click report a blank report.
            If myDataSet.Tables.Item(0).Rows.Count = 0 Then
                Exit Sub
            End If

            Dim cmd As New SqlCommand
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Connection = cn

            ' Balances are limited to the dtpFrom to dtpTo range on top of the same year
            ' selection.
            objDataTablePeriodic = dal.ucRptTrialBalMovementLoadQuery_2(optCurrentYear.IsChecked,
                                                                      optPreviousYear.IsChecked,
                                                                      optHistoryYear.IsChecked,
                                                                      uidYearID,
                                                                      dtpFrom.DateTime,
                                                                      dtpTo.DateTime
                                                                      )

            ' Each balance row is matched against every account row by number, so several balance
            ' rows for one account all accumulate into it.
            For i = 0 To objDataTablePeriodic.Rows.Count - 1
                Dim strAcctNumberForEachTime As String
                Dim dcmBalance As Decimal
                strAcctNumberForEachTime = CStr(objDataTablePeriodic.Rows(i).Item(0))
                ' Converts to the selected currency by dividing by the rate, e.g. 500 at a rate of
                ' 2 gives 250; a rate of 0 raises a divide error that ends in the error dialog.
                dcmBalance = CDec(objDataTablePeriodic.Rows(i).Item(1)) / CDec(nudExchange.Value)
                For Each objDataRow As DataRow In myDataSet.tblTrialBal.Rows
                    If CStr(objDataRow(0)) = strAcctNumberForEachTime Then
                        ' For credit-type accounts a positive amount adds to credits and a
                        ' negative one adds its absolute value to debits; for other accounts the
                        ' sides are swapped. Example: a credit account with -80 adds 80 to debits.
                        ' A zero amount changes nothing.
                        If aclAcctLegend.IsCreditAccountType(objDataTablePeriodic.Rows(i).Item(0)) Then
                            If CDec(dcmBalance) > 0 Then
                                objDataRow(3) = CDec(objDataRow(3)) + CDec(dcmBalance)
                            ElseIf CDec(dcmBalance) < 0 Then
                                objDataRow(2) = CDec(objDataRow(2)) + (dcmBalance * -1)
                            End If
                        Else
                            If CDec(dcmBalance) > 0 Then
                                objDataRow(2) = CDec(objDataRow(2)) + CDec(dcmBalance)
                            ElseIf CDec(dcmBalance) < 0 Then
                                objDataRow(3) = CDec(objDataRow(3)) + (dcmBalance * -1)
                            End If
                        End If
                    End If
                Next
            Next

            ' Leaves at most one side non-zero: debits 300 and credits 120 become debits 180 and
            ' credits 0; equal sides fall to the Else branch and both become 0.
            For Each dr As DataRow In myDataSet.tblTrialBal.Rows
                If CDec(dr(2)) > 0 And CDec(dr(3)) > 0 Then
                    If CDec(dr(2)) > CDec(dr(3)) Then
                        dr(2) = CDec(dr(2)) - CDec(dr(3))
                        dr(3) = 0D
                    Else
                        dr(3) = CDec(dr(3)) - CDec(dr(2))
                        dr(2) = 0D
                    End If

                End If
            Next

            'Must Have Variances
            If chkOmitZero.IsChecked Then
                ' Walks backwards so RemoveAt does not shift rows that have not yet been checked.
                For i = myDataSet.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = myDataSet.tblTrialBal.Rows(i)     ' *** C'est dr qui contient les données ***

                    If CDec(dr(2)) = 0 And CDec(dr(3)) = 0 Then
                        myDataSet.tblTrialBal.Rows.RemoveAt(i)
                    End If
                Next
            End If

        Catch ex As Exception
            ' The error is shown and swallowed; callers carry on with whatever myDataSet holds at
            ' that point.
            Dim msg As New DXChildErrorDialog
            msg.Show(ex, False)
            msg.ShowDialog()

        Finally
            ' Closes the shared connection cn; any error while closing is ignored.
            Try
                If cn.State Then cn.Close()

            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Adds one tblSubAcctDetails row per segment record, three string columns each, to the current
    ''' myDataSet; it must run after LoadQuery, which replaces that dataset.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        'LoadQuerySegmentsData
        Try
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)

            Dim dtData As DataTable = dal.ucRptLoadQuerySegmentData()

            For i = 0 To dtData.Rows.Count - 1
                With myDataSet.tblSubAcctDetails.Rows.Add
                    .Item(0) = CStr(dtData.Rows(i).Item(0))
                    .Item(1) = CStr(dtData.Rows(i).Item(1))
                    .Item(2) = CStr(dtData.Rows(i).Item(2))
                End With
            Next

        Catch ex As Exception
            Dim msg As New DXChildErrorDialog
            msg.Show(ex, False)
            msg.ShowDialog()

        Finally
            Try
                If cn.State Then cn.Close()

            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads date limits, history years and currencies, clamps the dates and wires the segment
    ''' filter control.
    ''' </summary>
    Private Sub ucRptTrialBalMovement_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            'Fetch Maximum allowed Jour Date for Current Year from Business Logic
            'fetch Max Date in dteMaxJourDate
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            ' On a redo the earlier lookups, selections and handler wiring are kept; only the flag
            ' is passed on, so ExecuteMethod is not subscribed a second time.
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            Dim dtData1 As DataTable
            ' Column 0 holds the last current-year journal date, column 1 the last-year date and
            ' column 2 the history date; with several rows the last one wins.
            dtData1 = dal.ucRptBusinessLogicOnLoaded_1()
            For i = 0 To dtData1.Rows.Count - 1
                Try
                    ' IsNothing is False for DBNull, so a DBNull value reaches the assignment, the
                    ' conversion fails and the Catch applies the fallback.
                    If Not IsNothing(dtData1.Rows(i).Item(0)) Then
                        dteMaxJourDate = dtData1.Rows(i).Item(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    If Not IsNothing(dtData1.Rows(i).Item(1)) Then
                        dteMaxJourDateLY = dtData1.Rows(i).Item(1)
                    Else
                        ' Without a last-year date, the previous-year option is disabled.
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try

                Try
                    If Not IsNothing(dtData1.Rows(i).Item(2)) Then
                        dteMaxJourDateHist = dtData1.Rows(i).Item(2)
                    Else
                        optHistoryYear.IsEnabled = False
                    End If

                    ' The history-year list is loaded only while the history option is still
                    ' enabled.
                    If optHistoryYear.IsEnabled = True Then
                        'Start fetch
                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistoryTrialBalMovement = New List(Of clsComboboxHistoryTrialBalMovement)

                        Dim dtData2 As DataTable
                        dtData2 = dal.ucRptBusinessLogicOnLoaded_2()
                        For j = 0 To dtData2.Rows.Count - 1
                            Dim objclsComboboxHistoryTrialBalMovement As New clsComboboxHistoryTrialBalMovement
                            objclsComboboxHistoryTrialBalMovement.intFiscalYr = CInt(dtData2.Rows(j).Item(0))
                            lstComboboxHistoryTrialBalMovement.Add(objclsComboboxHistoryTrialBalMovement)
                        Next
                        'End fetch
                        cboHistoryYear.ItemsSource = lstComboboxHistoryTrialBalMovement
                    End If
                Catch
                    ' Any failure in the history block disables the option and leaves the combo
                    ' empty.
                    optHistoryYear.IsEnabled = False

                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistoryTrialBalMovement = New List(Of clsComboboxHistoryTrialBalMovement)
                End Try
            Next


            'For clsComboboxCurrency
            cboCurrency.ItemsSource = Nothing
            lstComboboxCurrencyTrialBalMovement = New List(Of clsComboboxCurrencyTrialBalMovement)
            cboCurrencyCodes.Items.Clear()
            Dim intDefaultRecord As Integer = 0
            Dim dtData4 As DataTable
            ' Column 0 is the currency code, column 1 the name and column 2 the default flag.
            ' Names and codes are added in step, so one index selects the matching name and code
            ' in both combos.
            dtData4 = dal.ucRptBusinessLogicOnLoaded_4()
            For j = 0 To dtData4.Rows.Count - 1
                Dim objclsComboboxCurrencyTrialBalMovement As New clsComboboxCurrencyTrialBalMovement
                objclsComboboxCurrencyTrialBalMovement.strCurrName = CStr(dtData4.Rows(j).Item(1))
                lstComboboxCurrencyTrialBalMovement.Add(objclsComboboxCurrencyTrialBalMovement)

                Dim intCurrentAdded As Integer = lstComboboxCurrencyTrialBalMovement.Count - 1
                cboCurrencyCodes.Items.Add(CStr(dtData4.Rows(j).Item(0)))
                'Find Default Currency
                If CBool(dtData4.Rows(j).Item(2)) = True Then intDefaultRecord = intCurrentAdded
            Next
            cboCurrency.ItemsSource = lstComboboxCurrencyTrialBalMovement

            cboCurrency.SelectedIndex = intDefaultRecord
            cboCurrencyCodes.SelectedIndex = intDefaultRecord

        Catch ex As Exception
            ' On any failure, the date fields fall back to the same defaults as their
            ' initialisers.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        Finally
            Try
                If cn.State Then cn.Close()

            Catch ex As Exception
            End Try
        End Try

        ' Clamps stale dates: a current-year date before the year start becomes the start, a
        ' last-year date before last year's start becomes last year's end, and a history date
        ' before the window becomes the window's end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' Only a first open with no option chosen defaults to the current year with zero rows
        ' omitted.
        If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then
            optCurrentYear.IsChecked = True
            chkOmitZero.IsChecked = True
        End If

        ' The filter control works on this dataset's AcctNumber column; its ExecuteMethod event
        ' rebuilds the data through FilterSelectionChangeEvent.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "AcctNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' Reruns LoadQuery and hands the new dataset to the filter control, because LoadQuery replaced
    ''' the instance the control held.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As System.Object, e As System.EventArgs)
        LoadQuery()

        ucSegmentFilterCtrl.myDataSet = myDataSet

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading Then Exit Sub

        Try
            ' Rejects a range whose start is after its end before any data is loaded.
            If dtpFrom.EditValue > dtpTo.EditValue Then
                MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'LOAD REPORT
            IsLoading = True

            LoadQuery()
            LoadQuerySegmentsData()

            ' Filters tblTrialBal by the segment selection; main-account-only mode also filters
            ' the whole dataset.
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            End If

            FetchNamingConvention()

            'CHECK IF REPORTS IS EMPTY!!!!
            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' Goes to the Catch, which shows the message; the window stays open and Result is
                ' unchanged.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Group by here if Main account only

            ' -------------- Bloc ajouté pour grouper le rapport par compte principal ----------------------
            Dim filteredDataTable As DataTable = myDataSet.Tables(0)
            Dim dsSummary As dsTrialBal = myDataSet

            ' Rows sharing an AcctNumber are merged: description and type come from the first row,
            ' debits and credits are summed and the AcctNumber2 values are comma-joined. Example:
            ' debits 100 and credits 40 plus debits 0 and credits 90 sum to 100 and 130, giving
            ' credits 30; equal sums give 0 on both sides.
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                dsSummary = New dsTrialBal

                'Regroupe par AcctNumber et calcule la somme pour chaque colonne numérique
                Dim result = From row In filteredDataTable.AsEnumerable()
                         Group By AcctNumber = row.Field(Of String)("AcctNumber") Into GLNumberGroup = Group
                         Select AcctNumber,
                            Description = GLNumberGroup(0).Field(Of String)("Description"),
                            Type = GLNumberGroup(0).Field(Of Integer)("Type"),
                            Debits = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Debits")),
                            Credits = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Credits")),
                            AcctNumber2 = String.Join(",", GLNumberGroup.Select(Function(s) s.Field(Of String)("AcctNumber2")).ToArray())

                Dim MainAcctNumberQueryList = result.ToList()

                For i = 0 To MainAcctNumberQueryList.Count - 1
                    Dim dr As DataRow = dsSummary.tblTrialBal.Rows.Add
                    dr(0) = MainAcctNumberQueryList(i).AcctNumber
                    dr(1) = MainAcctNumberQueryList(i).Description
                    If MainAcctNumberQueryList(i).Debits - MainAcctNumberQueryList(i).Credits > 0 Then
                        dr(2) = MainAcctNumberQueryList(i).Debits - MainAcctNumberQueryList(i).Credits
                        dr(3) = 0
                    Else
                        dr(2) = 0
                        dr(3) = MainAcctNumberQueryList(i).Credits - MainAcctNumberQueryList(i).Debits
                    End If
                    dr(4) = MainAcctNumberQueryList(i).Type
                    dr(5) = MainAcctNumberQueryList(i).AcctNumber2
                Next
            End If

            ' The export report is built and run from the same data before the viewer report
            ' receives it.
            LoadReportToExport(dsSummary)
            '--------------
            aReport.DsTrialBal1.Merge(dsSummary)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            If Not strProfitAfterTax Is Nothing And strProfitAfterTax <> "" Then aReport.ProfitAfterTax.Value = strProfitAfterTax.ToUpper
            aReport.Title.Value = Format(dtpFrom.DateTime, "SHORT DATE") & " to " & Format(dtpTo.DateTime, "SHORT DATE")
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' Only a non-home currency adds a tag with its name and rate, e.g. "[Name (ROE:
            ' 1.25)]".
            If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If

            If IsRedo = False Then
                Dim objViewer As New RptReportViewer(Nothing)
                objViewer.objUserControl = Me
                objViewer.objParentForm = Me
                objViewer.strReportFilterName = Common.strPeriodicMovement
                objViewer.btnRedo.Visibility = Windows.Visibility.Visible
                objViewer.Title = "Periodic Movement"
                objViewer.vvReport.LoadDocument(aReport)

                SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objViewer)
                objViewer.Show()
                ' Closing the viewer closes this window through RptReportViewerClosed.
                AddHandler objViewer.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) = False Then
                Result = True
                ' Hide keeps this window instance and its selections alive; it is closed only when
                ' the viewer closes.
                Me.Hide()
            End If

            Exit Sub
        Catch ex As Exception
            Dim msg As New DXChildErrorDialog
            msg.Show(ex, False)
            msg.ShowDialog()

        Finally
            Try
                IsLoading = False

                If cn.State Then cn.Close()

            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Ends the window with Result False once the viewer it opened is closed.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNothing(Me) = False Then
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only hides the window, so the instance and its selections stay available.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) = False Then
            Result = False ' CANCEL EVERYTHING
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Bounds both pickers to the current year; the start date defaults to the year start and the
    ''' end date to the last journal date found on load.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            dtpFrom.MinValue = mSystemVariables.PL_MinDate
            dtpFrom.MaxValue = mSystemVariables.PL_MaxDate

            dtpFrom.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFrom.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpFrom.EditValue = mSysVariables.dteCurrentYearBegan

            dtpTo.MinValue = mSystemVariables.PL_MinDate
            dtpTo.MaxValue = mSystemVariables.PL_MaxDate

            dtpTo.MinValue = mSysVariables.dteCurrentYearBegan
            dtpTo.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpTo.EditValue = dteMaxJourDate

        End If
    End Sub

    ''' <summary>
    ''' Same as the current-year case, using last year's bounds and its last journal date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            dtpFrom.MinValue = mSystemVariables.PL_MinDate
            dtpFrom.MaxValue = mSystemVariables.PL_MaxDate

            dtpFrom.MinValue = mSysVariables.dteLYStarted
            dtpFrom.MaxValue = mSysVariables.dteLYEnded
            dtpFrom.EditValue = mSysVariables.dteLYStarted

            dtpTo.MinValue = mSystemVariables.PL_MinDate
            dtpTo.MaxValue = mSystemVariables.PL_MaxDate

            dtpTo.MinValue = mSysVariables.dteLYStarted
            dtpTo.MaxValue = mSysVariables.dteLYEnded
            dtpTo.EditValue = dteMaxJourDateLY

        End If
    End Sub

    ''' <summary>
    ''' Opens the pickers to the system-wide range and selects the first history year; that year's
    ''' own limits are applied in cboHistoryYear_SelectedIndexChanged.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            dtpFrom.MinValue = mSystemVariables.PL_MinDate
            dtpFrom.MaxValue = mSystemVariables.PL_MaxDate

            dtpTo.MinValue = mSystemVariables.PL_MinDate
            dtpTo.MaxValue = mSystemVariables.PL_MaxDate

            cboHistoryYear.SelectedIndex = 0
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the chosen year by its text. Column 0 gives uidYearID, column 1 the start and
    ''' column 2 the end; both pickers are bounded to that year and default to the whole year. With
    ''' no row, the limits stay system-wide and uidYearID keeps its old value.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpFrom.MinValue = mSystemVariables.PL_MinDate
                dtpFrom.MaxValue = mSystemVariables.PL_MaxDate

                dtpTo.MinValue = mSystemVariables.PL_MinDate
                dtpTo.MaxValue = mSystemVariables.PL_MaxDate
                Dim dtData As DataTable
                If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
                dtData = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
                For i = 0 To dtData.Rows.Count - 1
                    uidYearID = dtData.Rows(i).Item(0)
                    dtpFrom.MinValue = CDate(dtData.Rows(i).Item(1))
                    dtpFrom.MaxValue = CDate(dtData.Rows(i).Item(2))
                    dtpFrom.EditValue = CDate(dtData.Rows(i).Item(1))

                    dtpTo.MinValue = CDate(dtData.Rows(i).Item(1))
                    dtpTo.MaxValue = CDate(dtData.Rows(i).Item(2))
                    dtpTo.EditValue = CDate(dtData.Rows(i).Item(2))

                Next

            Catch ex As Exception
                Dim msg As New DXChildErrorDialog
                msg.Show(ex, False)
                msg.ShowDialog()
            Finally
                Try
                    If cn.State Then cn.Close()

                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps the code combo at the same index as the name combo, then fetches that code's rate,
    ''' using 1 when there is no row and the last row when there are several.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)
        'Check if Currency is Home Currency
        Try
            'Default Set Currency Codes
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If cn.State <> 1 Then cn.Open()
            decRate = 1
            Dim dtData As DataTable
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            dtData = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)
            For i = 0 To dtData.Rows.Count - 1
                decRate = CDec(dtData.Rows(i).Item(0))
            Next

            nudExchange.Value = decRate

            ' The home currency's rate cannot be edited or reset; other currencies allow both.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If

        Catch ex As Exception
            Dim msg As New DXChildErrorDialog
            msg.Show(ex, False)
            msg.ShowDialog()

        Finally
            Try
                If cn.State Then cn.Close()

            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Restores the rate last fetched for the currency, undoing manual edits in nudExchange.
    ''' </summary>
    Private Sub btnExchange_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        nudExchange.Value = decRate

    End Sub

    ''' <summary>
    ''' Builds a second report instance with the same header values as the viewer report. It sets
    ''' every TextBox and Label, matched by type name, to word wrap and runs the report at once.
    ''' </summary>
    Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0

        aReportExport = New arTrialBalMovement
        aReportExport.DsTrialBal1.Merge(dataSet)

        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        If Not strProfitAfterTax Is Nothing And strProfitAfterTax <> "" Then aReportExport.ProfitAfterTax.Value = strProfitAfterTax.ToUpper
        aReportExport.Title.Value = Format(dtpFrom.DateTime, "SHORT DATE") & " to " & Format(dtpTo.DateTime, "SHORT DATE")
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)

        End If

        Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For s = 0 To aReportExport.Sections.Count - 1
            For b = 0 To aReportExport.Sections(s).Controls.Count - 1
                If aReportExport.Sections(s).Controls(b).[GetType]().Name = "TextBox" Then
                    CType(aReportExport.Sections(s).Controls(b), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                End If
                If aReportExport.Sections(s).Controls(b).[GetType]().Name = "Label" Then
                    CType(aReportExport.Sections(s).Controls(b), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                End If
            Next
        Next

        ' Attached before Run so that it fires for each page as it is generated.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Section5 and the ReportInfo1 control are hidden on every page; Section2 is hidden from the
    ''' second page onwards, so it shows only on page 1.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arTrialBalMovement).Sections("Section2").Visible = False
        End If
        TryCast(sender, arTrialBalMovement).Sections("Section5").Visible = False
        TryCast(sender, arTrialBalMovement).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    Private Sub chkOmitZero_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub dtpFrom_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpTo_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As System.Object, e As System.Windows.RoutedEventArgs)

    End Sub
End Class
End Namespace
