' A dialog control for a mini income statement report. The user picks revenue and expense GL
' accounts, a current, previous or historical year, a date range and a currency. The Loaded
' handler loads account-class labels, latest journal dates, history years and currencies. The year
' option handlers set date bounds and call RefreshForm to refill both account grids, and selection
' changes re-check GoodToGo. OK then runs LoadQuery, LoadQuerySegmentsData, the segment filter
' control, optional grouping and LoadReportToExport before showing the viewer. The methods share
' the lazily created dal, myDataSet (which LoadQuery replaces on each run) and lstAccountClass,
' which FetchAccountClassDB must fill before LoadQuery indexes into it.
Imports NorreLio.Palladium.Common
Imports System.ComponentModel
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptIncomeMini

    ''' <summary>
    ''' Latest journal date for the current year, taken from the Loaded query. It becomes the
    ''' default finish date when the current-year option is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults are read from Settings when the control is built. The Loaded handler's Catch
    ''' restores these same values if its queries fail.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
    Dim blnAllRev As Boolean = False
    Dim blnAllExp As Boolean = False

    ''' <summary>
    ''' Year key passed to every DAL query in RefreshForm and LoadQuery.
    ''' cboHistoryYear_SelectedIndexChanged sets it from the history-year lookup.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Rate found by the last currency lookup, kept so btnExchange can put nudExchange back to it
    ''' after the user edits the rate.
    ''' </summary>
    Private decRate As Decimal = 1
    ''' <summary>
    ''' The grid and combo lists below are replaced with new instances on each reload rather than
    ''' cleared, so a list already bound elsewhere is left as it was.
    ''' </summary>
    Dim lstGridControlExpenseIncomeMini As New List(Of clsGridControlClassIncomeMini)
    Dim lstGridControlRevenueIncomeMini As New List(Of clsGridControlClassIncomeMini)
    Dim lstComboboxCurrencyIncomeMini As New List(Of clsComboboxCurrencyIncomeMini)
    Dim lstComboboxHistoryIncomeMini As New List(Of clsComboboxHistoryIncomeMini)

    ''' <summary>
    ''' Replaced by each LoadQuery call; OK_Button_Click merges the final dataset into it and sets
    ''' its parameters.
    ''' </summary>
    Public aReport As arIncomeMini   'Income Statement Report  '<-- Question: Public so that can be re-used by the next sought and called vvReport, in Windows Form "RptReportViewer.vb"? > 
    ''' <summary>
    ''' LoadQuery replaces this instance, so ucSegmentFilterCtrl.myDataSet must be reassigned after
    ''' every reload or the filter control keeps the old one.
    ''' </summary>
    Dim myDataSet As New dsIncomeMini '<- For filtering

    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' When True, Loaded only passes the flag to the filter control and skips all loading, and OK
    ''' skips opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    ''' <summary>
    ''' Account-class labels in query row order; LoadQuery uses a row's integer class code as the
    ''' list index, so code 2 maps to the third label.
    ''' </summary>
    Private lstAccountClass As List(Of String)

    'variable to save number of pages for plain report
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Separate report instance built by LoadReportToExport with no-wrap text and header hiding,
    ''' apart from aReport.
    ''' </summary>
    Public aReportExport As arIncomeMini
    ''' <summary>
    ''' Blocks a second OK run while one is in progress; the Finally in OK_Button_Click always
    ''' resets it.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after the report is shown and the control hidden; False after Cancel or when the viewer
    ''' closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Set only by LoadQuery's Catch so that OK stops instead of building a report from a partial
    ''' dataset.
    ''' </summary>
    Private blnLoadQueryFailed As Boolean = False

    ''' <summary>
    ''' Rebuilds both account grids for the chosen year option, uidYearID and the inactive checkbox.
    ''' The _1 query fills the revenue grid and the _2 query fills the expense grid, each row giving
    ''' GL number (column 0) and description (column 1). An exception ends the rebuild with no
    ''' message, and the grids keep whatever was assigned before it.
    ''' </summary>
    Private Sub RefreshForm()
        Try

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            'CLear the lvwExpense listview control before re-creating
            lvwExpense.ItemsSource = Nothing
            ' A fresh list is used so the old ItemsSource is never modified while detached.
            lstGridControlExpenseIncomeMini = New List(Of clsGridControlClassIncomeMini)

            'CLear the lvwRevenue listview control before re-creating
            lvwRevenue.ItemsSource = Nothing
            lstGridControlRevenueIncomeMini = New List(Of clsGridControlClassIncomeMini)

            Dim dt As DataTable = dal.ucRptIncomeMiniRefereshForm_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID, chkInactive.IsChecked)

            For i = 0 To dt.Rows.Count - 1
                'Add items to the new ListView control
                Dim clsGridControlClassIncomeMiniToAdd As New clsGridControlClassIncomeMini With {.intGLNumber = dt.Rows(i)(0), .strDesc = dt.Rows(i)(1)}
                lstGridControlRevenueIncomeMini.Add(clsGridControlClassIncomeMiniToAdd)
            Next

            lvwRevenue.ItemsSource = lstGridControlRevenueIncomeMini
            lvwRevenue.SelectedItem = -1

            Dim dt1 As DataTable = dal.ucRptIncomeMiniRefereshForm_2(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID, chkInactive.IsChecked)

            For i = 0 To dt1.Rows.Count - 1
                'Add items to the new ListView control
                Dim clsGridControlClassIncomeMiniToAdd As New clsGridControlClassIncomeMini With {.intGLNumber = dt1.Rows(i)(0), .strDesc = dt1.Rows(i)(1)}
                lstGridControlExpenseIncomeMini.Add(clsGridControlClassIncomeMiniToAdd)
            Next

            lvwExpense.ItemsSource = lstGridControlExpenseIncomeMini
            lvwExpense.SelectedItem = -1

            ' The new lists start with nothing selected, so OK stays off until GoodToGo sees a
            ' selection in both grids.
            OK_Button.IsEnabled = False

        Catch ex As Exception
        Finally
            Try
                ' Closes the shared connection cn if it was left open; any error while closing is
                ' ignored, as in the other methods.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills lstAccountClass from the strCustomLabel column in row order. On error the list may be
    ''' partly filled, and a later LoadQuery lookup past its end throws.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)()

            Dim dataTable As DataTable = dal.LoadListData()
            If dataTable.Rows.Count > 0 Then
                For Each row As DataRow In dataTable.Rows
                    lstAccountClass.Add(row("strCustomLabel"))
                Next
            End If

        Catch ex As Exception
            Dim childErrorDialog As New DXChildErrorDialog
            childErrorDialog.Show(ex)
            childErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' OK is enabled only when at least one revenue and at least one expense account are selected.
    ''' Any error while reading the selections disables it.
    ''' </summary>
    Private Sub GoodToGo()
        Try
            'Check form is ready
            If lvwRevenue.SelectedItems.Count = 0 Or lvwExpense.SelectedItems.Count = 0 Then
                OK_Button.IsEnabled = False
            Else
                OK_Button.IsEnabled = True
            End If

        Catch
            OK_Button.IsEnabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Appends sub-account detail rows (three string columns) to tblSubAcctDetails of the current
    ''' myDataSet. It must run after LoadQuery, which starts a new empty dataset; called earlier,
    ''' the rows would go into an instance that is then discarded.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()

        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dt As DataTable = dal.ucRptLoadQuerySegmentData()

            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                dr(0) = CStr(dt.Rows(i)(0))
                dr(1) = CStr(dt.Rows(i)(1))
                dr(2) = CStr(dt.Rows(i)(2))
            Next

        Catch ex As Exception
            Dim childErrorDialog As New DXChildErrorDialog
            childErrorDialog.Show(ex)
            childErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds tblIncomeMini in passes. First it keeps the year's account rows whose GL number is
    ''' selected in either grid. Then it adds each date-range balance converted by the exchange
    ''' rate. Finally it drops rows whose amount is zero and marks the end of each run of
    ''' sub-account rows with the run's total.
    ''' </summary>
    Private Sub LoadQuery()
        Dim Step1 As Integer
        Dim blnFound As Boolean
        ' Cleared first so a failure from an earlier run does not stop the next OK.
        blnLoadQueryFailed = False

        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            'This prepares the basic structure of records avail. for select in the
            'final dataset
            aReport = New arIncomeMini 'Instantiate a new income statement report
            ' A new dataset each call discards earlier rows, including any filter or sub-account
            ' data.
            myDataSet = New dsIncomeMini

            ' Columns used are 0 GL number, 1 description, 2 type, 3 group code, 4 amount and 5
            ' account-class code.
            Dim dt As DataTable = dal.ucRptIncomeMiniLoadQuery_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID)

            For i = 0 To dt.Rows.Count - 1
                blnFound = False
                Dim GLNumber As String
                GLNumber = dt.Rows(i)(0)
                ' A row is kept only when its GL number matches a selected revenue item; the
                ' expense selection is searched only if no revenue match was found.
                For Each lvi As clsGridControlClassIncomeMini In lvwRevenue.SelectedItems
                    If lvi.intGLNumber = GLNumber Then
                        blnFound = True
                        Exit For
                    End If
                Next

                If blnFound = False Then
                    For Each lvi As clsGridControlClassIncomeMini In lvwExpense.SelectedItems
                        If lvi.intGLNumber = GLNumber Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If
                If blnFound = True Then
                    Step1 = 12
                    Dim dr As DataRow = myDataSet.tblIncomeMini.Rows.Add()
                    dr(0) = CStr(dt.Rows(i)(0))
                    dr(1) = CStr(dt.Rows(i)(1))
                    dr(2) = CInt(dt.Rows(i)(2))
                    dr(3) = CInt(dt.Rows(i)(3))
                    ' The column-4 amount is carried in only when the start date sits on the
                    ' picker's minimum, i.e. the start of the allowed range; any later start
                    ' begins the row at 0 so that only the ranged balances below are counted.
                    If dtpStart.EditValue = dtpStart.MinValue Then
                        dr(4) = CDec(dt.Rows(i)(4))
                    Else
                        dr(4) = 0D
                    End If

                    ' The class code indexes lstAccountClass; a code at or past the list's count
                    ' throws and the Catch marks the load as failed.
                    dr(5) = lstAccountClass(CInt(dt.Rows(i)(5)))
                    dr(6) = CInt(dt.Rows(i)(5))
                    ' Column 7 is the end-of-run marker and column 8 the running subtotal, both
                    ' reset here; column 9 copies the GL number so grouping in OK can join them
                    ' later.
                    dr(7) = 0
                    dr(8) = 0D
                    dr(9) = CStr(dt.Rows(i)(0))
                End If
                Step1 = 13
            Next

            'This then futher extracts ONLY the relevant GLNo's
            'So that the RunningTotal readings are accurate, otherwise
            'if irrelevant Tx's interspersed with the ones that are wanted
            'they will be skipped over.

            If myDataSet.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            Dim dt1 As DataTable = dal.ucRptIncomeMiniLoadQuery_2(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID, Me.dtpStart.DateTime, Me.dtpFinish.DateTime)

            For i = 0 To dt1.Rows.Count - 1
                Dim GLNumber As String
                Dim Balance As Decimal

                GLNumber = dt1.Rows(i)(0)
                ' Amounts are divided by the rate shown in nudExchange, so 150 at a rate of 1.5
                ' becomes 100 in the chosen currency.
                Balance = CType(dt1.Rows(i)(1), Decimal) / nudExchange.Value

                ' Each balance row is added to every dataset row with the same GL number, so
                ' several balance rows for one account accumulate.
                For Each row As DataRow In myDataSet.tblIncomeMini.Rows
                    If CStr(row(0)) = GLNumber Then
                        row(4) = CDec(row(4)) + Balance
                    End If
                Next
            Next

            'Remove rows with zero balances
            'This should not occur, but [...does due to imprecise arithmetic]
            For i = myDataSet.tblIncomeMini.Rows.Count - 1 To 0 Step -1
                ' The loop runs from the last row down so that removing row i never shifts the
                ' rows still to be checked. Only an exact zero is removed.
                If CType(myDataSet.tblIncomeMini.Rows(i)(4), Decimal) = 0 Then  '<- Refine by Estimate Rate [1 Cent??]
                    myDataSet.tblIncomeMini.Rows.RemoveAt(i)
                End If
            Next
            'After loading the data, calculate Sub-Account-Totals
            Dim blnSubAccFound As Boolean = False
            ' Holds the previous row's column-6 class code despite its name; a change of class
            ' ends a sub-account run. Example: rows A(code 2, 10), B(code 2, 5), C(code 1, 7) in
            ' one class. A and B add up to 15, and at C row B gets marker 1 and subtotal 15.
            Dim intLastGLNo As Integer = -1
            Dim decSubAccTotal As Decimal
            For i = 0 To myDataSet.tblIncomeMini.Rows.Count - 1
                Dim dr As DataRow = myDataSet.tblIncomeMini.Rows(i)

                If i = 0 Then
                    ' Seeding with the first row's class stops row 0 from looking like a class
                    ' change.
                    intLastGLNo = CInt(dr(6))
                End If
                ' A run of group-code-2 rows closes when the current row is not code 2 or its
                ' class differs; the total goes on the run's last row, i - 1. If the closing row
                ' is itself code 2, the check below starts a new run with it.
                If (blnSubAccFound = True And (CInt(dr(3)) <> 2 Or intLastGLNo <> CInt(dr(6)))) Then
                    Dim drPREVIOUS As DataRow = myDataSet.tblIncomeMini.Rows(i - 1)
                    drPREVIOUS(7) = 1   'Row Type 3 = 1
                    drPREVIOUS(8) = decSubAccTotal 'Row Type 4 = decRunningTotal
                    blnSubAccFound = False
                    decSubAccTotal = 0
                Else
                    ' Outside a run close, a group-code-1 row writes its own amount into the
                    ' previous row's subtotal, or into its own when it is row 0.
                    If CInt(dr(3)) = 1 Then   'Step1
                        myDataSet.tblIncomeMini.Rows(CType(IIf(i = 0, 0, i - 1), Integer))(8) = CDec(dr(4))
                    End If
                End If
                If CInt(dr(3)) = 2 Then   'Step1
                    blnSubAccFound = True
                    decSubAccTotal += CType(dr(4), Decimal)
                End If
                intLastGLNo = CInt(dr(6))
            Next

            ' A run still open after the last row is closed on that row, unless it is already
            ' marked.
            If blnSubAccFound = True Then
                Dim dr As DataRow = myDataSet.tblIncomeMini.Rows(myDataSet.tblIncomeMini.Rows.Count - 1)
                If CInt(dr(7)) = 0 Then
                    dr(7) = 1   'Row Type 3 = 1
                    dr(8) = decSubAccTotal 'Row Type 4 = decRunningTotal
                End If
            End If

        Catch ex As Exception 'Step1
            blnLoadQueryFailed = True
            Dim childErrorDialog As New DXChildErrorDialog
            childErrorDialog.Show(ex)
            childErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Prepares the form once: account classes, the latest journal dates per year, the history-year
    ''' list and the currency combos. It then clamps the dates and connects the segment filter
    ''' control.
    ''' </summary>
    Private Sub ucRptIncomeMini_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Dim dt As DataTable
        Dim dt1 As DataTable
        Dim dt2 As DataTable

        Dim lvi1 As clsComboboxHistoryIncomeMini
        Dim lvi2 As clsComboboxCurrencyIncomeMini

        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                ' On a redo the existing selections and data are kept, so nothing is reloaded.
                Exit Sub
            End If

            'This prepares data in DS for input into the Combo [must be here otherwise .Now used inside Conditional IF routines]
            FetchAccountClassDB()

            ' Columns 0, 1 and 2 are the latest journal dates for the current, previous and
            ' history years; with several rows, the last row wins.
            dt = dal.ucRptBusinessLogicOnLoaded_1()

            For i = 0 To dt.Rows.Count - 1
                'Their Maximum is really to be Tomo in the db, due to diff. timezone, which will cause times to be different as well.
                'It must be covered as the Maximum Date always, becuase SQL adds an Extra Day end when comparing Dates!
                Try
                    ' A DBNull column is not Nothing, so it reaches the assignment; the cast fails
                    ' there, and the Catch applies the same fallback as the Else branch.
                    If Not IsNothing(dt.Rows(i)(0)) Then
                        dteMaxJourDate = dt.Rows(i)(0)
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                End Try
                Try
                    If Not IsNothing(dt.Rows(i)(1)) Then
                        dteMaxJourDateLY = dt.Rows(i)(1)
                    Else
                        Me.optPreviousYear.IsEnabled = False
                    End If

                Catch
                    optPreviousYear.IsEnabled = False
                End Try
                Try
                    If Not IsNothing(dt.Rows(i)(2)) Then
                        dteMaxJourDateHist = dt.Rows(i)(2)
                    Else
                        optHistoryYear.IsEnabled = False
                    End If
                    ' History years are listed only while the history option is still enabled,
                    ' i.e. its date column was readable.
                    If optHistoryYear.IsEnabled = True Then
                        'Clear the listview control before re-creating

                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistoryIncomeMini = New List(Of clsComboboxHistoryIncomeMini)

                        dt2 = dal.ucRptBusinessLogicOnLoaded_2()

                        For j = 0 To dt2.Rows.Count - 1

                            lvi1 = New clsComboboxHistoryIncomeMini
                            lvi1.intFiscalYr = dt2.Rows(j)(0)

                            lstComboboxHistoryIncomeMini.Add(lvi1)

                        Next
                        cboHistoryYear.ItemsSource = lstComboboxHistoryIncomeMini

                    End If
                Catch
                    ' Any failure loading history years leaves that option disabled with an empty
                    ' list.
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistoryIncomeMini = New List(Of clsComboboxHistoryIncomeMini)
                End Try

            Next

            'Populate Combo's before displaying Form so can only display from the current year forwards.
            'Clear the listview control before re-creating

            cboCurrency.ItemsSource = Nothing
            lstComboboxCurrencyIncomeMini = New List(Of clsComboboxCurrencyIncomeMini)

            ' cboCurrencyCodes holds codes in step with the names in cboCurrency, so the same
            ' index selects the same currency in both.
            cboCurrencyCodes.Items.Clear()

            Dim HomeCurr As Integer = 0

            dt1 = dal.ucRptBusinessLogicOnLoaded_4()

            'Add items to the new ListView control
            For i = 0 To dt1.Rows.Count - 1
                lvi2 = New clsComboboxCurrencyIncomeMini
                lvi2.strCurrName = dt1.Rows(i)(1)
                lstComboboxCurrencyIncomeMini.Add(lvi2)

                Dim x As Integer = lstComboboxCurrencyIncomeMini.Count - 1
                cboCurrencyCodes.Items.Add(CStr(dt1.Rows(i)(0)))

                'Set Home Currency as Default
                If CBool(dt1.Rows(i)(2)) Then
                    ' The row whose column 2 is true becomes the default; if several are true the
                    ' last one wins, and if none, index 0 is used.
                    HomeCurr = x
                End If
            Next

            cboCurrency.ItemsSource = lstComboboxCurrencyIncomeMini
            cboCurrency.SelectedIndex = HomeCurr
            cboCurrencyCodes.SelectedIndex = HomeCurr

        Catch ex As Exception
            'We need to still  open the reports even if these vars are mising.  We'll just assume this date.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Dates earlier than the start of their period are treated as unusable. The previous-year
        ' date is reset to the year's end, and the history date to the day before last year
        ' started.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        End If

        ' Defaults to the current year when no year option is chosen yet.
        If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then
            optCurrentYear.IsChecked = True
        End If

        ' Gives the filter control the dataset and the name of the GL column, and reruns LoadQuery
        ' whenever the control raises ExecuteMethod.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent


    End Sub

    ''' <summary>
    ''' LoadQuery builds a new dataset, so the filter control is handed the new instance afterwards.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        'Refresh subaccounts datarows shown in the grid according to filter segments/subaccounts choices
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Order matters: LoadQuery creates the dataset, the segment rows go into it, the filter
    ''' control trims it and adds sub-account data, then the report copies are built. An early Exit
    ''' Sub still runs the Finally, which resets IsLoading.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click


        If Not IsLoading Then

            Try
                'change loading value to true
                IsLoading = True

                If dtpStart.EditValue > dtpFinish.EditValue Then
                    System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                'Prepare the data myDataset tables for the reports to load
                LoadQuery()
                ' A failed query has already shown its error, so no report is built.
                If blnLoadQueryFailed Then
                    Exit Sub
                End If

                'Get sub-accounts segments data from tblSubAcctDetails table
                LoadQuerySegmentsData()

                'Filter data with user filter choices
                ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

                'add subaccounts data from the filter
                ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

                'Check if there is any data to report
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    ' The Catch below shows this message in the error dialog, and the report is
                    ' not opened.
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                Dim dt As DataTable = myDataSet.Tables(0)
                ' Without the main-account-only option the report uses the filtered dataset
                ' itself.
                Dim myDataSet2 As dsIncomeMini = myDataSet

                'remove subaccounts row if the option is active
                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                    myDataSet2 = New dsIncomeMini
                    ' Rows are grouped by GLNumber. Descriptive fields come from the group's first
                    ' row, the three amount columns are summed and the GLNumber2 values are joined
                    ' with commas, so rows with GLNumber2 A and B and balances 100 and 50 give one
                    ' row with "A,B" and 150.
                    Dim groupedItems As Object = (From row In dt.AsEnumerable()
                                                  Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                                                  Select New With {GLNumber,
                                                                   .Description = GLNumberGroup(0).Field(Of String)("Description"),
                                                                   .Type = GLNumberGroup(0).Field(Of Integer)("Type"),
                                                                   .GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                                                   .AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                                                   .intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                                                   .SubAccTotal = GLNumberGroup.Sum(Function(r) r.Field(Of Integer)("SubAccTotal")),
                                                                   .SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                                                   .Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                                                   .GLNumber2 = String.Join(",", GLNumberGroup.Select(Function(r) r.Field(Of String)("GLNumber2")).ToArray)}).ToList()

                    'add the selected clientlist to the dataset
                    For i As Integer = 0 To groupedItems.Count - 1
                        Dim dr As DataRow = myDataSet2.tblIncomeMini.Rows.Add()
                        dr(0) = CStr(groupedItems(i).GLNumber)
                        dr(1) = CStr(groupedItems(i).Description)
                        dr(2) = CInt(groupedItems(i).Type)
                        dr(3) = CInt(groupedItems(i).GroupCode)
                        dr(4) = CDec(groupedItems(i).Balance)
                        dr(5) = CStr(groupedItems(i).AccountClass)
                        dr(6) = CInt(groupedItems(i).intAccClass)
                        dr(7) = CDec(groupedItems(i).SubAccTotal)
                        dr(8) = CDec(groupedItems(i).SubAccBalance)
                        dr(9) = CStr(groupedItems(i).GLNumber2)

                    Next
                End If

                ' The export copy is built and run from the same dataset before the viewer copy is
                ' filled.
                LoadReportToExport(myDataSet2)

                ' aReport is the instance LoadQuery created for this run, so it starts empty
                ' before the merge.
                aReport.DsIncomeMini1.Merge(myDataSet2)

                aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                aReport.DisplayAccCode.Value = chkAccountCode.IsChecked
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.Footer.Value = PL_ReportFooter

                ' The currency label with its rate appears only when a non-home currency is
                ' chosen.
                If cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                    aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
                End If

                ' On a redo the viewer already exists, so only the data is refreshed.
                If Not IsRedo Then
                    Dim oRptReportViewer = New RptReportViewer()

                    oRptReportViewer.objUserControl = Me
                    oRptReportViewer.objParentForm = Me

                    oRptReportViewer.strReportFilterName = Common.strMiniIncomeStatement 'Configure "Recreate Filter"

                    oRptReportViewer.btnRedo.Visibility = System.Windows.Visibility.Visible  'Display 'Recreate Filter' button.
                    oRptReportViewer.Title = "Mini Income Statement"
                    oRptReportViewer.vvReport.LoadDocument(aReport)

                    Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, oRptReportViewer)
                    oRptReportViewer.Show()
                    ' Closing the viewer closes this control through RptReportViewerClosed.
                    AddHandler oRptReportViewer.Closed, AddressOf RptReportViewerClosed
                End If

                If IsNothing(Me) Then
                    Exit Sub
                End If

                Result = True

                ' Hidden rather than closed, so the control and its report remain available while
                ' the viewer is open.
                Me.Hide()

                'change loading value to false
                IsLoading = False

            Catch ex As Exception
                Dim childErrorDialog As New DXChildErrorDialog
                childErrorDialog.Show(ex)
                childErrorDialog.ShowDialog()
            Finally
                Try
                    'change loading value to false
                    IsLoading = False

                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets Result to False and closes this control once its report viewer is gone.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(Me) Then

            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the control with Result set to False, leaving its selections in place.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub
    ''' <summary>
    ''' The bounds are first opened to the full range, so the current-year pair is never applied
    ''' against the other year's narrower pair.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'Switch to Current Year

        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            dtpStart.MinValue = PL_MinDate 'Allow ANY Date Selection.
            dtpStart.MaxValue = PL_MaxDate 'Allow ANY Date Selection.
            dtpFinish.MinValue = PL_MinDate 'Allow ANY Date Selection.
            dtpFinish.MaxValue = PL_MaxDate 'Allow ANY Date Selection.

            dtpStart.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = Settings.mSysVariables.dteCurrentYearEnds


            ' The range defaults from the year's start to the latest journal date found on load.
            dtpStart.EditValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate

            ' The grids are reloaded because the accounts listed depend on the chosen year.
            RefreshForm()

        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, using last year's bounds and its latest journal
    ''' date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'Switch to Previous Year

        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False


            dtpStart.MinValue = PL_MinDate 'Allow ANY Date Selection.
            dtpStart.MaxValue = PL_MaxDate 'Allow ANY Date Selection.
            dtpFinish.MinValue = PL_MinDate 'Allow ANY Date Selection.
            dtpFinish.MaxValue = PL_MaxDate 'Allow ANY Date Selection.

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
    ''' The first historical year is selected; its bounds, dates and uidYearID are set in
    ''' cboHistoryYear_SelectedIndexChanged.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Switch to a Historical Year
        If optHistoryYear.IsChecked = True Then

            dtpStart.MinValue = PL_MinDate 'Allow ANY Date Selection.
            dtpStart.MaxValue = PL_MaxDate 'Allow ANY Date Selection.
            dtpFinish.MinValue = PL_MinDate 'Allow ANY Date Selection.
            dtpFinish.MaxValue = PL_MaxDate 'Allow ANY Date Selection.

            'This set an Initial Date to the selected items Date
            cboHistoryYear.SelectedIndex = 0


            cboHistoryYear.IsEnabled = True

            RefreshForm()

        End If
    End Sub

    ''' <summary>
    ''' Looks up the chosen fiscal year by the combo text. Column 0 gives uidYearID, and columns 1
    ''' and 2 give the start and end used as both bounds and default dates. With several rows the
    ''' last one wins, and errors are ignored.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'HISTORY OPTION KEEPS CHNAGING ITESELF BACK UNTIL THE REFERESH AUTOMATICAL. DOESNT SELECT THE DROP. VALS..ALWAYS PREVIOUS YEAR ON REFRESH. WHY?

        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                Dim dt As DataTable

                dtpStart.MinValue = PL_MinDate 'Allow ANY Date Selection.
                dtpStart.MaxValue = PL_MaxDate 'Allow ANY Date Selection.
                dtpFinish.MinValue = PL_MinDate 'Allow ANY Date Selection.
                dtpFinish.MaxValue = PL_MaxDate 'Allow ANY Date Selection.

                If dal Is Nothing Then
                    dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                End If

                dt = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)

                For i = 0 To dt.Rows.Count - 1
                    uidYearID = dt.Rows(i)(0)

                    dtpStart.MinValue = CDate(dt.Rows(i)(1))
                    dtpStart.MaxValue = CDate(dt.Rows(i)(2))
                    dtpStart.EditValue = CDate(dt.Rows(i)(1))

                    dtpFinish.MinValue = CDate(dt.Rows(i)(1))
                    dtpFinish.MaxValue = CDate(dt.Rows(i)(2))
                    dtpFinish.EditValue = CDate(dt.Rows(i)(2))
                Next
            Catch ex As Exception
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Toggles the revenue grid: when every item is already selected it clears the selection,
    ''' otherwise it selects all. Either way, the segment filter choices are reset.
    ''' </summary>
    Private Sub cmdSelectAllRev_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'Needs phys vrsn: FOR SOME WEIRD REASON, SELECT ALL DOES NOT FIRE THE Lv Highlight Event UNTIL YOU APPLY SOME Key presses like Shift-UpArrow or Ctrl-A! => Palladium has had this forever, so something to do with the Grid/ListView?
        If Me.lvwRevenue.SelectedItems.Count = (TryCast(lvwRevenue.ItemsSource, List(Of clsGridControlClassIncomeMini))).Count Then
            Me.lvwRevenue.UnselectAll()
            Me.lvwRevenue.Focus()
        Else
            Me.lvwRevenue.SelectAll()
            Me.lvwRevenue.Focus()
            Me.lvwRevenue.UpdateLayout()
        End If

        'Reset all filter choice like Segments/SubAccounts when the selection change
        ucSegmentFilterCtrl.ClearAllFilter()

    End Sub

    ''' <summary>
    ''' Same toggle as cmdSelectAllRev_Click for the expense grid.
    ''' </summary>
    Private Sub cmdSelectAllExp_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'Needs phys vrsn: FOR SOME WEIRD REASON, SELECT ALL DOES NOT FIRE THE Lv Highlight Event UNTIL YOU APPLY SOME Key presses like Shift-UpArrow or Ctrl-A! => Palladium has had this forever, so something to do with the Grid/ListView?
        If Me.lvwExpense.SelectedItems.Count = (TryCast(lvwExpense.ItemsSource, List(Of clsGridControlClassIncomeMini))).Count Then
            Me.lvwExpense.UnselectAll()
            Me.lvwExpense.Focus()
        Else
            Me.lvwExpense.SelectAll()
            Me.lvwExpense.Focus()
            Me.lvwExpense.UpdateLayout()
        End If

        'Reset all filter choice like Segments/SubAccounts when the selection change
        ucSegmentFilterCtrl.ClearAllFilter()

    End Sub

    ''' <summary>
    ''' A change of accounts clears the segment filter choices and re-checks whether OK can be
    ''' enabled.
    ''' </summary>
    Private Sub lvwExpense_SelectedItemChanged(ByVal sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        'Reset all filter choice like Segments/SubAccounts when the selection change
        ucSegmentFilterCtrl.ClearAllFilter()
        GoodToGo()
    End Sub

    Private Sub lvwRevenue_SelectedItemChanged(ByVal sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        'Reset all filter choice like Segments/SubAccounts when the selection change
        ucSegmentFilterCtrl.ClearAllFilter()
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps the code combo on the same index, then looks up the code's rate. The last row's rate
    ''' wins, and with no rows the rate stays 1. The rate can be edited only for a non-home
    ''' currency; errors are ignored.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim dt As DataTable

        Try

            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            decRate = 1

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            dt = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)

            For i = 0 To dt.Rows.Count - 1
                decRate = dt.Rows(i)(0)
            Next

            nudExchange.Value = decRate

            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If

        Catch
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the rate from the last currency lookup.
    ''' </summary>
    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        nudExchange.Value = decRate  'Resets the exch rt to the original


    End Sub

    ''' <summary>
    ''' Builds the export report from the given dataset with the same parameters as the viewer
    ''' report. It sets every TextBox and Label, matched by type name, to NoWrap, attaches the
    ''' PageStart handler and runs the report so that its pages exist.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        'report pages for export
        reportPageCount = 0
        aReportExport = New arIncomeMini
        aReportExport.DsIncomeMini1.Merge(dataSet)

        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.DisplayAccCode.Value = chkAccountCode.IsChecked
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.Footer.Value = PL_ReportFooter

        If cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
        End If

        'fix batch export text fields
        Dim myTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim myLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For indexSection As Integer = 0 To aReportExport.Sections.Count - 1
            For indexControl As Integer = 0 To aReportExport.Sections(indexSection).Controls.Count - 1
                If aReportExport.Sections(indexSection).Controls.Item(indexControl).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(indexSection).Controls.Item(indexControl), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(indexSection).Controls.Item(indexControl).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(indexSection).Controls.Item(indexControl), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        'to run the report and generate pages
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs at each page start of the export report: Section2 stays only on page 1, so a 3-page run
    ''' shows it once. Section5 and the ReportInfo1 control are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        'hide the report header after the first page
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arIncomeMini).Sections.Item("Section2").Visible = False
        End If
        TryCast(sender, arIncomeMini).Sections.Item("Section5").Visible = False
        TryCast(sender, arIncomeMini).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
    End Sub

    Private Sub nudExchange_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ''TRIED THIS BUT NEVER COMES HERE !!?!
    End Sub

    Private Sub dtpStart_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    Private Sub dtpFinish_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub


    Private Sub chkAccountCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Double-clicking a row runs the report only when OK is enabled, i.e. both grids have a
    ''' selection.
    ''' </summary>
    Private Sub TblRevenueView_MouseDoubleClick(ByVal sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled = True Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
