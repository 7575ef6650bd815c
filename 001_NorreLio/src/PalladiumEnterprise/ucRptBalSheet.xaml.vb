' Builds a balance-sheet report from journal data for a year the user picks (current, previous or
' a history year), an as-at date and a display currency. The Loaded handler must run first: it
' creates the data-access object, fills the account-class labels that LoadQuery indexes into, sets
' the default as-at date for each year and fills the history-year and currency lists. The year,
' history-year and currency handlers then set the date picker's range, uidYearID and the exchange
' rate, and LoadQuery reads them all. On OK, LoadQuery rebuilds the shared myDataSet from three
' queries, converts amounts by the rate, folds in profit figures and marks subtotals. The rows
' then go to a report viewer and to a second report copy built for export, while the segment
' filter control's ExecuteMethod event reruns LoadQuery.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' State shared across the handlers: default as-at dates per year, the selected history year, the
''' rate, and the dataset and report objects that LoadQuery replaces on every run.
''' </summary>
Public Class ucRptBalSheet

    'Report NEW EDIT
    Private dteMaxJourDate As Date 'Maximum journal date of current year
    ''' <summary>
    ''' Loaded replaces this with the second column of its date query. If the result falls before
    ''' the previous year's start, it is reset to the previous year's end. It is the as-at default
    ''' when the previous-year option is checked.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded 'Maximum journal date of previous year
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted) 'Minimum start date in history year
    ''' <summary>
    ''' This is the day before the previous year started, the last day of the year before it. Loaded
    ''' replaces it with the third column of its date query, or resets it when that is earlier than
    ''' the start of that older year.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted) 'Default as at date for history yr
    ''' <summary>
    ''' Set by the history-year lookup and passed to all three LoadQuery queries. It becomes
    ''' Guid.Empty when the lookup fails.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Holds the last rate loaded for the selected currency, or 1 when the lookup returns no rows.
    ''' btnExchange restores nudExchange to this value after a manual edit.
    ''' </summary>
    Private decRate As Decimal = 1 'Exchange rate

    ''' <summary>
    ''' Bound as ItemsSource of cboCurrency, which shows only names. The matching codes sit at the
    ''' same indexes in cboCurrencyCodes.
    ''' </summary>
    Private lstComboboxCurrencyBalSheet As New List(Of clsComboboxCurrencyBalSheet)
    Private lstComboboxHistoryBalSheet As New List(Of clsComboboxHistoryBalSheet)

    ''' <summary>
    ''' Replaced by each LoadQuery run and shown in the viewer once OK merges the final rows into
    ''' it.
    ''' </summary>
    Public aReport As arBalSheet

    Private myDataSet As New dsBalSheet
    ''' <summary>
    ''' When true, Loaded only passes the flag to the filter control and returns, keeping the
    ''' current lists and dates. OK then skips opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False '' This variable will be set visible when something Else calls the form
    Private dataAccess As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Labels indexed by the integer account class that the main query returns. A class number
    ''' outside the list raises an exception in LoadQuery.
    ''' </summary>
    Dim lstAccountClass As List(Of String)
    ''' <summary>
    ''' Reset for each export run and counted up in RemovePageHeader, so only the first page keeps
    ''' its header.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arBalSheet

    ''' <summary>
    ''' Stops a second OK click from starting another run while one is in progress. The Finally
    ''' block always clears it.
    ''' </summary>
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' True after a successful OK, and false after Cancel or when the viewer closes.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' Set when LoadQuery catches an exception, so OK stops before it uses a partly built dataset.
    ''' </summary>
    Private blnQueryFailed As Boolean = False

    ' *******************************************************************
    '  Purpose: Constructs New form
    ' *******************************************************************
    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Appends one row per segment record to tblSubAcctDetails of the current myDataSet. It must
    ''' run after LoadQuery, because LoadQuery replaces myDataSet and would drop these rows.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dataAccess Is Nothing Then
                dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dsData As DataTable = dataAccess.ucRptLoadQuerySegmentData()

            ' A DBNull in any of the three columns makes the conversion throw. The Catch shows the
            ' error, and rows added before the failure stay in the table.
            For i As Integer = 0 To (dsData.Rows.Count - 1)
                Dim drowNew As DataRow = Me.myDataSet.tblSubAcctDetails.Rows.Add
                drowNew.Item(0) = CStr(dsData.Rows(i).Item(0))
                drowNew.Item(1) = CStr(dsData.Rows(i).Item(1))
                drowNew.Item(2) = CInt(dsData.Rows(i).Item(2))
            Next
        Catch ex As Exception
            Dim newError As DXChildErrorDialog = New DXChildErrorDialog
            newError.Show(ex)
            newError.ShowDialog()
        Finally
            Try
                ' ConnectionState converts to Boolean as nonzero, so Closed (0) skips the close
                ' and any other state closes the shared connection. The empty Catch swallows
                ' failures while closing.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills tblBalSheet in this order: the main rows, a combined earnings figure from the profit
    ''' subquery, date-filtered amounts added from the sum query, removal of zero balances and
    ''' marking of subtotals. Each step relies on the columns set by the one before it.
    ''' </summary>
    Private Sub LoadQuery()
        blnQueryFailed = False
        Try
            If dataAccess Is Nothing Then
                dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            ' The report and dataset are replaced before any query runs, so rows from an earlier
            ' run never carry over. A failure leaves them empty.
            aReport = New arBalSheet
            myDataSet = New dsBalSheet

            ' The main query is chosen by the year flags and uidYearID only. The as-at date is
            ' applied later, in the sub and sum queries.
            Dim dtMainQuery As DataTable = _
                dataAccess.ucRptBalSheetLoadQuery_1_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, _
                uidYearID)

            For i As Integer = 0 To (dtMainQuery.Rows.Count - 1)
                Dim drowNew As DataRow = Me.myDataSet.tblBalSheet.Rows.Add
                drowNew.Item(0) = CStr(dtMainQuery.Rows(i).Item(0))
                drowNew.Item(1) = CStr(dtMainQuery.Rows(i).Item(1))
                drowNew.Item(2) = CInt(dtMainQuery.Rows(i).Item(2))
                drowNew.Item(3) = CInt(dtMainQuery.Rows(i).Item(3))
                ' Amounts are converted by dividing by the rate: a balance of 1500 at a rate of
                ' 1.5 becomes 1000. A rate of zero makes the Decimal division throw, which the
                ' Catch turns into blnQueryFailed.
                drowNew.Item(4) = CDec(dtMainQuery.Rows(i).Item(4)) / nudExchange.Value
                ' The class label goes to the display column, and the raw class number goes to
                ' Item(6) so that the subtotal pass can detect a change of class.
                drowNew.Item(5) = lstAccountClass.Item(CInt(dtMainQuery.Rows(i).Item(5)))
                drowNew.Item(6) = CInt(dtMainQuery.Rows(i).Item(5))
                ' The subtotal flag and subtotal amount start at zero, and the subtotal pass below
                ' fills them in.
                drowNew.Item(7) = 0
                drowNew.Item(8) = 0D
                ' This second copy of the GL number is what main-account mode joins with commas
                ' when it merges rows.
                drowNew.Item(10) = CStr(dtMainQuery.Rows(i).Item(0))
            Next
            ' With no main rows the method returns early, and OK later reports the blank result.
            If Me.myDataSet.Tables(0).Rows.Count = 0 Then Exit Sub

            ' Legend items 3 and 4 supply the GL number ranges of the two profit accounts. Those
            ' ranges and the as-at date drive the subquery.
            Dim ReportProfit As New clAcctLegend(False)

            Dim clAcctLegend3 As clAccountLegend = Nothing
            clAcctLegend3 = ReportProfit.Item(3) '' Current Profit A/c

            Dim ReportAccumProfit As New clAcctLegend(False)
            Dim clAcctLegend4 As clAccountLegend = Nothing
            clAcctLegend4 = ReportAccumProfit.Item(4) '' Accumlated Profit A/c

            Dim dtSubQuery As DataTable = dataAccess.ucRptBalSheetLoadQuery_1_2(optCurrentYear.IsChecked,
                                                                              optPreviousYear.IsChecked,
                                                                              optHistoryYear.IsChecked,
                                                                              CDate(dtpAsAt.DateTime),
                                                                              uidYearID,
                                                                              clAcctLegend3.GLNumberFrom,
                                                                              clAcctLegend3.GLNumberTo,
                                                                              clAcctLegend4.GLNumberFrom,
                                                                              clAcctLegend4.GLNumberTo)

            ' All three branches do the same thing. Because the loops overwrite, only the last
            ' subquery row sets the combined figure and strSelectedAcct. For example, profit plus
            ' 500, profit minus 200, accumulated plus 1000 and accumulated minus 300 give 500 +
            ' 1000 - (200 + 300) = 1000. With no rows the figure stays 0 and strSelectedAcct stays
            ' unset.
            Dim decAccumProfitTo As Decimal
            Dim strSelectedAcct As String
            If optCurrentYear.IsChecked Then
                Dim decProfitPlus, decProfitMinus, decAccumPlus, decAccumMinus As Decimal
                For i As Integer = 0 To (dtSubQuery.Rows.Count - 1)
                    decProfitPlus = CDec(dtSubQuery.Rows(i).Item(1)) / nudExchange.Value
                    decProfitMinus = CDec(dtSubQuery.Rows(i).Item(2)) / nudExchange.Value
                    decAccumPlus = CDec(dtSubQuery.Rows(i).Item(3)) / nudExchange.Value
                    decAccumMinus = CDec(dtSubQuery.Rows(i).Item(4)) / nudExchange.Value
                    strSelectedAcct = CStr(dtSubQuery.Rows(i).Item(0))
                Next
                decAccumProfitTo = decProfitPlus + decAccumPlus - (decProfitMinus + decAccumMinus)
            ElseIf optPreviousYear.IsChecked Then
                Dim decProfitPlus, decProfitMinus, decAccumPlus, decAccumMinus As Decimal
                For i As Integer = 0 To (dtSubQuery.Rows.Count - 1)
                    decProfitPlus = CDec(dtSubQuery.Rows(i).Item(1)) / nudExchange.Value
                    decProfitMinus = CDec(dtSubQuery.Rows(i).Item(2)) / nudExchange.Value
                    decAccumPlus = CDec(dtSubQuery.Rows(i).Item(3)) / nudExchange.Value
                    decAccumMinus = CDec(dtSubQuery.Rows(i).Item(4)) / nudExchange.Value
                    strSelectedAcct = CStr(dtSubQuery.Rows(i).Item(0))
                Next
                decAccumProfitTo = decProfitPlus + decAccumPlus - (decProfitMinus + decAccumMinus)
            ElseIf optHistoryYear.IsChecked Then
                Dim decProfitPlus, decProfitMinus, decAccumPlus, decAccumMinus As Decimal
                For i As Integer = 0 To (dtSubQuery.Rows.Count - 1)
                    decProfitPlus = CDec(dtSubQuery.Rows(i).Item(1)) / nudExchange.Value
                    decProfitMinus = CDec(dtSubQuery.Rows(i).Item(2)) / nudExchange.Value
                    decAccumPlus = CDec(dtSubQuery.Rows(i).Item(3)) / nudExchange.Value
                    decAccumMinus = CDec(dtSubQuery.Rows(i).Item(4)) / nudExchange.Value
                    strSelectedAcct = CStr(dtSubQuery.Rows(i).Item(0))
                Next
                decAccumProfitTo = decProfitPlus + decAccumPlus - (decProfitMinus + decAccumMinus)
            End If

            ' Returns a GL number and an amount per row, filtered by the as-at date. Each amount
            ' is converted by the rate before it is applied.
            Dim dtSumQuery As DataTable = dataAccess.ucRptBalSheetLoadQuery_1_3(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked,
                                                                              uidYearID, dtpAsAt.DateTime)

            For i As Integer = 0 To (dtSumQuery.Rows.Count - 1)
                Dim strGLNumberInSum As String = CStr(dtSumQuery.Rows(i).Item(0))
                Dim decAmountInSum As Decimal = CDec(dtSumQuery.Rows(i).Item(1)) / nudExchange.Value
                For Each tblRowDetail As DataRow In Me.myDataSet.tblBalSheet.Rows
                    ' A summed amount is added to its own account. Every other row for
                    ' strSelectedAcct is overwritten with the combined profit on each pass. If the
                    ' sum query returns no rows, the block below sets that account instead.
                    If CStr(tblRowDetail.Item(0)) = strGLNumberInSum Then 'Plus filtered amount of that account using sum function
                        tblRowDetail.Item(4) = CDec(tblRowDetail.Item(4)) + decAmountInSum
                    ElseIf CStr(tblRowDetail.Item(0)) = strSelectedAcct Then 'Fill amount of that Accumulated Earnings for the date range
                        tblRowDetail.Item(4) = decAccumProfitTo
                    End If
                Next
            Next


            If dtSumQuery.Rows.Count = 0 Then
                For Each tblRowDetail As DataRow In Me.myDataSet.tblBalSheet.Rows
                    If CStr(tblRowDetail.Item(0)) = strSelectedAcct Then
                        tblRowDetail.Item(4) = decAccumProfitTo
                    End If
                Next
            End If

            ' The loop walks backwards so that RemoveAt does not shift rows still to be checked. A
            ' balance must equal exactly zero after conversion and summing to be dropped.
            For i As Integer = (Me.myDataSet.tblBalSheet.Rows.Count - 1) To 0 Step -1
                If CDec(Me.myDataSet.tblBalSheet.Rows(i).Item(4)) = 0 Then
                    Me.myDataSet.tblBalSheet.Rows.RemoveAt(i)
                End If
            Next



            ' Rows whose GroupCode is the flag value build up a running total. When the next row
            ' is not flagged, or its class differs, the row before it gets Item(7) = 1 and the
            ' total in Item(8). For example, flagged rows of 100 and 250 followed by an unflagged
            ' row leave the 250 row with flag 1 and 350. A new class that starts with a flagged
            ' row closes the old run and then starts a new one.
            Dim bIsPrev = False
            Dim iPrevClass As Integer = -1
            Dim decSubTotalAmount As Decimal
            For i As Integer = 0 To (Me.myDataSet.tblBalSheet.Rows.Count - 1)
                Dim ReportRows As DataRow = Me.myDataSet.tblBalSheet.Rows(i)

                If i = 0 Then
                    ' Seeding iPrevClass from row 0 means no class change is seen on the first
                    ' row.
                    iPrevClass = CInt(ReportRows.Item(6))
                End If

                ' Because this is an ElseIf, a sum-group row that closes a flagged run does not
                ' also copy its balance back.
                If bIsPrev And (CInt(ReportRows.Item(3)) <> clsOperation.eGroupOP.clsOpGrpFlag Or iPrevClass <> CInt(ReportRows.Item(6))) Then
                    Dim DrNew As DataRow = Me.myDataSet.tblBalSheet.Rows(i - 1)
                    DrNew.Item(7) = 1
                    DrNew.Item(8) = decSubTotalAmount
                    bIsPrev = False
                    decSubTotalAmount = 0
                ElseIf CInt(ReportRows.Item(3)) = clsOperation.eGroupOP.clsOpGrpSum Then
                    ' A sum-group row copies its own balance into the previous row's subtotal
                    ' amount. On the first row it writes onto itself, because the IIf picks index
                    ' 0.
                    Me.myDataSet.tblBalSheet.Rows(IIf(i = 0, 0, (i - 1))).Item(8) = CDec(ReportRows.Item(4))
                End If

                If CInt(ReportRows.Item(3)) = clsOperation.eGroupOP.clsOpGrpFlag Then
                    bIsPrev = True
                    decSubTotalAmount = decSubTotalAmount + CDec(ReportRows.Item(4))
                End If

                iPrevClass = CInt(ReportRows.Item(6))
            Next

            ' A flagged run that reaches the end of the table is closed here. The check on Item(7)
            ' keeps a subtotal that is already marked.
            If bIsPrev Then
                Dim drLastRow As DataRow = Me.myDataSet.tblBalSheet.Rows(Me.myDataSet.tblBalSheet.Rows.Count - 1)
                If CInt(drLastRow.Item(7)) = 0 Then
                    drLastRow.Item(7) = 1
                    drLastRow.Item(8) = decSubTotalAmount
                End If
            End If

        Catch ex As Exception
            ' The flag is set before the dialog, so OK sees the failure as soon as LoadQuery
            ' returns.
            blnQueryFailed = True
            Dim newError As DXChildErrorDialog = New DXChildErrorDialog
            newError.Show(ex)
            newError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Must run before OK. It creates dataAccess, loads lstAccountClass, works out the default
    ''' as-at dates and fills the history and currency lists, then wires the filter control to
    ''' LoadQuery.
    ''' </summary>
    Private Sub ucRptBalSheet_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        'Fix for ID-2020-08-13-01 --Start
        Try
            If dataAccess Is Nothing Then
                dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Return
            End If

            ' Must come before any LoadQuery run, which looks up class labels by index.
            FetchAccountClassDB()

            ' Each row holds the latest journal dates of the current, previous and history years.
            ' A DBNull value is not Nothing, so a null column reaches CDate, throws and takes the
            ' matching Catch fallback. The three columns fall back independently of each other.
            Dim dsData As DataTable = dataAccess.ucRptBusinessLogicOnLoaded_1()
            For i As Integer = 0 To (dsData.Rows.Count - 1)
                Try
                    If Not IsNothing(dsData.Rows(i).Item(0)) Then
                        dteMaxJourDate = CDate(dsData.Rows(i).Item(0))
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                End Try
                'Begin logic if last year not null
                Try
                    If Not IsNothing(dsData.Rows(i).Item(1)) Then
                        dteMaxJourDateLY = CDate(dsData.Rows(i).Item(1))
                    Else
                        Me.optPreviousYear.IsEnabled = False
                    End If
                Catch
                    Me.optPreviousYear.IsEnabled = False
                End Try
                'End logic
                'Begin logic if year history not null
                Try
                    If Not IsNothing(dsData.Rows(i).Item(2)) Then
                        dteMaxJourDateHist = CDate(dsData.Rows(i).Item(2))
                    Else
                        Me.optHistoryYear.IsEnabled = False
                    End If
                    ' The history-year list is filled only while that option is still enabled, so
                    ' a missing history date leaves the list empty.
                    If Me.optHistoryYear.IsEnabled Then
                        Me.cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistoryBalSheet = New List(Of clsComboboxHistoryBalSheet)

                        Dim dsData1 As DataTable = dataAccess.ucRptBusinessLogicOnLoaded_2()
                        For l As Integer = 0 To (dsData1.Rows.Count - 1)
                            Dim clsHistory As New clsComboboxHistoryBalSheet
                            clsHistory.intFiscalYr = (CInt(dsData1.Rows(l).Item(0)))
                            lstComboboxHistoryBalSheet.Add(clsHistory)
                        Next
                        Me.cboHistoryYear.ItemsSource = lstComboboxHistoryBalSheet
                    End If
                Catch
                    Me.optHistoryYear.IsEnabled = False
                    Me.cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistoryBalSheet = New List(Of clsComboboxHistoryBalSheet)
                End Try
                'End logic
            Next

            ''End of NEW EDIT
            Me.cboCurrency.ItemsSource = Nothing
            ' The name list and the code list are filled in the same order, so one index selects
            ' both. The third column marks the default currency: the last marked row wins, and
            ' index 0 is used when no row is marked.
            lstComboboxCurrencyBalSheet = New List(Of clsComboboxCurrencyBalSheet)
            Me.cboCurrencyCodes.Items.Clear()
            Dim intSelectedIndex As Integer = 0
            Dim dtCurrency As DataTable = dataAccess.ucRptBusinessLogicOnLoaded_4()
            For i As Integer = 0 To (dtCurrency.Rows.Count - 1)
                Dim clsCombobox As New clsComboboxCurrencyBalSheet
                clsCombobox.strCurrName = CStr(dtCurrency.Rows(i).Item(1))
                lstComboboxCurrencyBalSheet.Add(clsCombobox)
                Dim intCount1 As Integer = (lstComboboxCurrencyBalSheet.Count - 1)
                Me.cboCurrencyCodes.Items.Add(CStr(dtCurrency.Rows(i).Item(0)))

                If CBool(dtCurrency.Rows(i).Item(2)) Then intSelectedIndex = intCount1
            Next
            Me.cboCurrency.ItemsSource = lstComboboxCurrencyBalSheet
            ' A change of index here runs cboCurrency_SelectedIndexChanged, which moves the code
            ' list to the same index and loads the rate.
            Me.cboCurrency.SelectedIndex = intSelectedIndex
            Me.cboCurrencyCodes.SelectedIndex = intSelectedIndex
        Catch ex As Exception
            ' On any failure all four dates go back to their field defaults, and the lists stay as
            ' far as they were filled.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        'Fix for ID-2020-08-13-01 -- End
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan

        ' A previous-year date before that year's start is replaced with the year's end, not its
        ' start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)

        ' Checking the current-year option by default raises its Checked handler, which sets the
        ' date range and the default as-at date.
        If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then optCurrentYear.IsChecked = True

        ' The filter control receives this form's dataset and the name of the GL column. Its
        ' ExecuteMethod event rebuilds the data through LoadQuery.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"

        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent

    End Sub

    ''' <summary>
    ''' LoadQuery replaces myDataSet, so the filter control has to be given the new instance after
    ''' every run.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click

        If IsLoading Then Exit Sub
        Try
            IsLoading = True
            '-----Load Query-----
            LoadQuery()
            ' Stops on a query failure. Finally still clears IsLoading.
            If blnQueryFailed Then Exit Sub
            ' Segment rows are added after LoadQuery because that method creates the dataset they
            ' go into.
            LoadQuerySegmentsData()

            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            ' An empty table after filtering raises NoDataFoundException, which the Catch shows as
            ' an error dialog.
            If Me.myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim dt = myDataSet.Tables(0)
            Dim ds = myDataSet
            ' In main-account mode the rows are merged into a new dsBalSheet, so myDataSet keeps
            ' the sub-account rows. Rows are grouped by GLNumber: Balance and SubAccBalance are
            ' summed, GLNumber2 values are joined with commas, and every other field comes from
            ' the group's first row. For example, two rows for one GL with 300 and 200 become a
            ' single row of 500.
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                ds = New dsBalSheet
                Dim lstMainAccounts As Object = (From dr In dt
                             Group By GLNumber = dr.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                             Select GLNumber, Description = GLNumberGroup(0).Field(Of String)("Description"),
                                 Type = GLNumberGroup(0).Field(Of Integer)("Type"),
                                 GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                 Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                 AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                 intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                 SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                 SubAccTotal = GLNumberGroup(0).Field(Of Integer)("SubAccTotal"),
                                 GroupSeq = GLNumberGroup(0).Field(Of Integer?)("GroupSeq"),
                                 GLNumber2 = String.Join(",", GLNumberGroup.Select(Function(z) z.Field(Of String)("GLNumber2")).ToArray),
                                 Dept = GLNumberGroup(0).Field(Of String)("Dept")).ToList

                For i As Integer = 0 To lstMainAccounts.Count - 1
                    Dim nRow = ds.tblBalSheet.Rows.Add
                    nRow(0) = CStr(lstMainAccounts(i).GLNumber)
                    nRow(1) = CStr(lstMainAccounts(i).Description)
                    nRow(2) = CInt(lstMainAccounts(i).Type)
                    nRow(3) = CInt(lstMainAccounts(i).GroupCode)
                    nRow(4) = CDec(lstMainAccounts(i).Balance)
                    nRow(5) = CStr(lstMainAccounts(i).AccountClass)
                    nRow(6) = CInt(lstMainAccounts(i).intAccClass)
                    nRow(7) = CInt(lstMainAccounts(i).SubAccTotal)
                    nRow(8) = CDec(lstMainAccounts(i).SubAccBalance)
                    ' GroupSeq can be null. The late-bound CInt turns a null value into 0.
                    nRow(9) = CInt(lstMainAccounts(i).GroupSeq)
                    nRow(10) = CStr(lstMainAccounts(i).GLNumber2)
                    nRow(11) = CStr(lstMainAccounts(i).Dept)
                Next
            End If

            ' The export copy is built and run from the same rows before the viewer shows aReport.
            LoadReportToExport(ds)

            aReport.DsBalSheet1.Merge(ds)
            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.AsAt.Value = dtpAsAt.DateTime
            aReport.DecimalSpaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' The currency caption is set only for a non-home currency and shows the currency name
            ' and the rate used.
            If Me.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", Me.cboCurrency.SelectedItem, nudExchange.Value)
            End If

            ' A new viewer opens only on a first run. The viewer holds this control, and its
            ' Closed event closes this control through RptReportViewerClosed.
            If IsRedo = False Then
                Dim rptID As RptReportViewer = New RptReportViewer
                rptID.objUserControl = Me
                rptID.objParentForm = Me 'mod FA and Budget
                rptID.strReportFilterName = Common.strBalanceSheet
                rptID.btnRedo.Visibility = Windows.Visibility.Visible
                rptID.Title = "Balance Sheet"
                rptID.vvReport.LoadDocument(aReport) 'To display the report
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptID) '--MODAL PARENT CHANGE
                rptID.Show() 'To show the report

                AddHandler rptID.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) Then Exit Sub
            Result = True
            ' The control is hidden rather than closed, and stays alive until the viewer's Closed
            ' event calls Close.
            Me.Hide()
            IsLoading = False
        Catch ex As Exception
            Dim newError As DXChildErrorDialog = New DXChildErrorDialog
            newError.Show(ex)
            newError.ShowDialog()
        Finally
            Try
                IsLoading = False
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub
    ''' <summary>
    ''' Runs when the viewer closes. It sets Result to false and closes this control for good.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click

        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The Unchecked event is also handled but does nothing, so only the newly checked option
    ''' resets the picker. The range is first widened to the system limits and then narrowed to the
    ''' current year. Selecting this option clears the history-year choice so that the history
    ''' handler does not run.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        If optCurrentYear.IsChecked = True Then
            Me.cboHistoryYear.SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False
            dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxValue = Settings.mSysVariables.dteCurrentYearEnds
            dtpAsAt.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the current-year option, using the previous year's bounds and its default
    ''' as-at date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        If optPreviousYear.IsChecked = True Then
            Me.cboHistoryYear.SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False
            dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt.MinValue = Settings.mSysVariables.dteLYStarted
            dtpAsAt.MaxValue = Settings.mSysVariables.dteLYEnded
            dtpAsAt.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Selecting index 0 runs the history-year handler, which sets the picker's range, its as-at
    ''' value and uidYearID from the first listed year.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optHistoryYear.Checked, optHistoryYear.Unchecked
        If optHistoryYear.IsChecked = True Then
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            Me.cboHistoryYear.SelectedIndex = 0
            Me.cboHistoryYear.IsEnabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As RoutedEventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' The other year options set the index to -1, and this exit keeps that from triggering a
        ' lookup.
        If Me.cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            If dataAccess Is Nothing Then
                dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dsData As DataTable = dataAccess.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)

            For i As Integer = 0 To (dsData.Rows.Count - 1)
                ' The lookup uses the displayed fiscal year, and the last matching row wins.
                ' uidYearID feeds every LoadQuery call for the history year. Errors are shown
                ' and leave the widened range in place.
                uidYearID = dsData.Rows(i).Item(0)
                dtpAsAt.MinValue = dsData.Rows(i).Item(1)
                dtpAsAt.MaxValue = dsData.Rows(i).Item(2)
                dtpAsAt.EditValue = CDate(dsData.Rows(i).Item(2))
            Next
        Catch ex As Exception
            uidYearID = Guid.Empty
            Dim newError As DXChildErrorDialog = New DXChildErrorDialog
            newError.Show(ex)
            newError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The rate comes from the first column of the last row returned, and stays 1 when there are no
    ''' rows. The rate editor and its reset button are disabled for the home currency.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            Me.cboCurrencyCodes.SelectedIndex = Me.cboCurrency.SelectedIndex
            ' The shared connection is opened here and closed again in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            decRate = 1
            If dataAccess Is Nothing Then
                dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dtData As DataTable = dataAccess.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)

            For i As Integer = 0 To (dtData.Rows.Count - 1)
                decRate = CDec(dtData.Rows(i).Item(0))
            Next
            Me.nudExchange.Value = decRate
            If mSystemVariables.PL_HomeCurrencyCode = Me.cboCurrencyCodes.Text Then
                Me.nudExchange.IsEnabled = False
                Me.btnExchange.IsEnabled = False
            Else
                Me.nudExchange.IsEnabled = True
                Me.btnExchange.IsEnabled = True

            End If
        Catch ex As Exception
            Dim newError As DXChildErrorDialog = New DXChildErrorDialog
            newError.Show(ex)
            newError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds a second report from the given dataset with the same captions, turns off wrapping on
    ''' every TextBox and Label in every section, and runs it at once. Its page-start hook hides
    ''' header parts as each page is made.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        Me.aReportExport = New arBalSheet

        Me.aReportExport.DsBalSheet1.Merge(dataSet)
        Me.aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        Me.aReportExport.AsAt.Value = dtpAsAt.DateTime
        Me.aReportExport.DecimalSpaces.Value = mSystemVariables.PL_CurrencyDecimal
        Me.aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        If Me.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            Me.aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", Me.cboCurrency.SelectedItem, nudExchange.Value)
        End If

        'Fixes ID-20200820-02
        Dim t As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim l As New GrapeCity.ActiveReports.SectionReportModel.Label
        For s = 0 To Me.aReportExport.Sections.Count - 1
            For c = 0 To Me.aReportExport.Sections(s).Controls.Count - 1
                If Me.aReportExport.Sections(s).Controls(c).GetType().Name = "TextBox" Then
                    CType(Me.aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If Me.aReportExport.Sections(s).Controls(c).GetType().Name = "Label" Then
                    CType(Me.aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        'End of fix ID-20200820-02

        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        ' Running the report raises PageStart once per page, and RemovePageHeader handles each
        ' one.
        Me.aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Hides Section5 and ReportInfo1 on every page, and hides Section2 from the second page on. A
    ''' three-page run therefore shows the header only on page 1.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            Dim headerSection = TryCast(sender, arBalSheet).Sections("Section2")
            headerSection.Visible = False

        End If
        TryCast(sender, arBalSheet).Sections("Section5").Visible = False
        TryCast(sender, arBalSheet).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub



    ''' <summary>
    ''' Restores the rate loaded for the selected currency after a manual edit.
    ''' </summary>
    Private Sub btnExchange_Click(sender As Object, e As RoutedEventArgs) Handles btnExchange.Click
        Me.nudExchange.Value = decRate
    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        ' this handler is Not used
    End Sub

    Private Sub dtpAsAt_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub
    ''' <summary>
    ''' Rebuilds lstAccountClass in query row order, so each label's position is the class number it
    ''' stands for. A failure leaves the list empty or partly filled, and a later LoadQuery lookup
    ''' then throws.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)
            Dim dt As DataTable = dataAccess.LoadListData()
            If dt.Rows.Count > 0 Then

                For Each row As DataRow In dt.Rows
                    lstAccountClass.Add(row.Item("strCustomLabel"))
                Next
            End If
        Catch ex As Exception
            Dim newError As DXChildErrorDialog = New DXChildErrorDialog
            newError.Show(ex)
            newError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try
    End Function
End Class
End Namespace
