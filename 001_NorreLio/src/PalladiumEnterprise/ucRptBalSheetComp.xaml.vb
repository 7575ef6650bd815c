' Builds the Comparative Balance Sheet: the user picks two periods, each as the current, previous
' or a history fiscal year with an as-at date, plus a reporting currency and exchange rate. The
' Loaded handler fills the period limits and currency lists. The OK button then runs the queries
' through the DAL, turns the results into balances, removes rows that are zero in both periods,
' and marks the subtotal rows. Segment filtering, and an optional roll-up to main accounts, come
' next. The result is bound into an on-screen report and into a separate export report. The
' segment filter control can also call LoadQuery again through its ExecuteMethod event, and that
' call rebuilds the shared myDataSet.
Imports NorreLio.Palladium.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows
Imports GrapeCity.ActiveReports.Document.Section
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptBalSheetComp
    Inherits Window

    ''' <summary>
    ''' Latest journal date for the current year. Loaded sets it from the first column of the DAL
    ''' result and falls back to the current-year start date; the current-year options use it as the
    ''' default as-at date.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at last year's end date. Loaded overwrites it only when the DAL returns a readable
    ''' date, and resets it to this value when that date falls before last year's start.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' One year before last year's start date. Loaded assigns it again only in its error path, and
    ''' the later clamp uses the same expression as its lower bound.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Fiscal-year ids passed to the queries for the two periods. The history-year combo handlers
    ''' set them; nothing in the code shown sets them for the current or previous year.
    ''' </summary>
    Friend uidYearID1, uidYearID2 As Guid
    ''' <summary>
    ''' Exchange rate last read for the selected currency. It is reset to 1 before each lookup, and
    ''' btnExchange_Click uses it to restore nudExchange after a manual edit.
    ''' </summary>
    Private decRate As Decimal = 1
    Private lstComboboxCurrencyBalSheetComp As New List(Of clsComboboxCurrencyBalSheetComp)
    Private lstComboboxHistory1BalSheetComp As New List(Of clsComboboxHistory1BalSheetComp)
    Private lstComboboxHistory2BalSheetComp As New List(Of clsComboboxHistory2BalSheetComp)
    ''' <summary>
    ''' On-screen report instance; LoadQuery creates a new one on every run, and OK_Button_Click
    ''' fills it with data and parameters.
    ''' </summary>
    Public aReport As arBalSheetComp
    Private myDataSet As New dsBalSheetComp
    ''' <summary>
    ''' When True, Loaded only passes the flag to the segment filter control and skips all list
    ''' loading, and the OK button builds the report without opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Account class labels, in DAL row order; LoadQuery indexes this list with the numeric class
    ''' from each query row, so class n must be the nth (zero-based) row.
    ''' </summary>
    Private lstAccountClass As List(Of String)
    'Export and wordwrap variables
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Second report instance with the same data, with wrapping turned off on every TextBox and
    ''' Label and page sections hidden; it is built and run apart from the viewer report.
    ''' </summary>
    Public aReportExport As arBalSheetComp

    ''' <summary>
    ''' Re-entrancy guard for OK_Button_Click, so a second click while the report is building is
    ''' ignored.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' Set to True after a successful report build and to False on Cancel or when the viewer
    ''' closes, for whatever code opened this window.
    ''' </summary>
    Public Result As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Fills lstAccountClass from the DAL's list data, one strCustomLabel per row. It relies on dal
    ''' already existing, which Loaded ensures before calling it. It has no return type or Return,
    ''' so it yields Nothing.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            ' The list is replaced rather than cleared, so a failed load leaves it empty;
            ' LoadQuery's class lookup would then throw and show the error dialog.
            lstAccountClass = New List(Of String)
            Dim dt As DataTable = dal.LoadListData()
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    lstAccountClass.Add(dr("strCustomLabel"))
                Next
            End If
        Catch ex As Exception
            Dim exDialog As New DXChildErrorDialog
            exDialog.Show(ex)
            exDialog.ShowDialog()
        Finally
            ' Every data method here closes the shared connection cn in Finally and ignores any
            ' error from doing so, so a failing close never hides the original exception.
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Appends sub-account code, description and filter rows to tblSubAcctDetails for the segment
    ''' filter. It must run after LoadQuery, because LoadQuery replaces myDataSet and would discard
    ''' these rows.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dt As DataTable = dal.ucRptLoadQuerySegmentData()

            For ndx As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                dr(0) = CStr(dt.Rows(ndx)(0)) 'strSubAcctCode
                dr(1) = CStr(dt.Rows(ndx)(1)) 'strSubAcctDesc
                dr(2) = CInt(dt.Rows(ndx)(2)) 'intFilter
            Next

        Catch ex As Exception
            Dim exDialog As New DXChildErrorDialog
            exDialog.Show(ex)
            exDialog.ShowDialog()
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try

        End Try

    End Sub


    ''' <summary>
    ''' Builds tblBalSheet for both periods in four steps: opening balances per account, adjustment
    ''' by transactions up to each as-at date, removal of rows that are zero in both periods, and
    ''' subtotal marking. Any exception, including a zero exchange rate, is shown in an error dialog
    ''' and leaves the partly filled dataset in place.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            Dim dr As DataRow
            Dim dt1 As DataTable
            Dim dt2 As DataTable
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' Both objects are created fresh on every call. Callers that kept a reference to the
            ' old dataset, such as the segment filter control, must be given the new one
            ' afterwards.
            aReport = New arBalSheetComp
            myDataSet = New dsBalSheetComp
            Dim command As New SqlCommand
            command.CommandTimeout = mSystemVariables.PL_ReportTimeout
            command.Connection = mSystemVariables.cn
            ' The six option flags and both year ids select which fiscal year each period reads
            ' from.
            Dim dt As DataTable = dal.ucRptBalSheetCompLoadQuery_1(optCurrentYear1.IsChecked, optCurrentYear2.IsChecked, optPreviousYear1.IsChecked, optPreviousYear2.IsChecked, optHistoryYear1.IsChecked, optHistoryYear2.IsChecked, uidYearID1, uidYearID2)

            'Fills some data into the retuned dsBalSheetComp dataset,
            'will fill balance info into the dataset after the balance info is calculated.
            For ndx As Integer = 0 To dt.Rows.Count - 1
                dr = myDataSet.tblBalSheet.Rows.Add()
                dr(0) = CStr(dt.Rows(ndx)(0)) 'GL number
                dr(1) = CStr(dt.Rows(ndx)(1)) 'GL description
                dr(2) = CInt(dt.Rows(ndx)(2)) 'type
                dr(3) = CInt(dt.Rows(ndx)(3)) 'group code
                ' Amounts are converted into the report currency by dividing by the rate; for
                ' example, a balance of 1000 at rate 1.25 becomes 800. A rate of zero throws a
                ' DivideByZeroException.
                dr(4) = CDec(dt.Rows(ndx)(4)) / nudExchange.Value 'account balance
                dr(5) = CDec(dt.Rows(ndx)(5)) / nudExchange.Value 'account balance per prior period
                ' The numeric class is used as a zero-based index into lstAccountClass to get its
                ' label, and the raw number is kept in column 7 for the class-change test in step
                ' 4.
                dr(6) = lstAccountClass(CInt(dt.Rows(ndx)(6))) 'account class such as Asset, Liability
                dr(7) = CInt(dt.Rows(ndx)(6)) 'account class such as Asset, Liability
                ' Columns 8 to 11 start at zero. Step 4 later sets 8 and 10 to 1 on subtotal rows
                ' and fills 9 and 11 with group totals or header balances.
                dr(8) = 0 'total for subacct group
                dr(9) = 0D 'total for subacct balance
                dr(10) = 0 'balance per prior year for subacct group
                dr(11) = 0D 'balance per prior year for subacct balance
                dr(12) = CStr(dt.Rows(ndx)(0)) 'GL number2
            Next

            ' With no account rows, the method stops here, leaving an empty fresh dataset;
            ' OK_Button_Click then reports a blank report.
            If myDataSet.Tables(0).Rows.Count = 0 Then Exit Sub

            Dim tmpAcctLegend As New clAcctLegend(False)
            ' Entries 3 and 4 of the legend give two GL number ranges, which are passed to both
            ' opening-balance queries.
            Dim clLegend As clAccountLegend = tmpAcctLegend(3)

            Dim tmpAcctLegend2 As New clAcctLegend(False)
            Dim clLegend2 As clAccountLegend = tmpAcctLegend2(4)

            'Step 1 Retrieve initial balance
            dt1 = dal.ucRptBalSheetCompLoadQuery_2_1(optCurrentYear1.IsChecked, optPreviousYear1.IsChecked, optHistoryYear1.IsChecked, dtpAsAt1.DateTime, uidYearID1, clLegend.GLNumberFrom, clLegend.GLNumberTo, clLegend2.GLNumberFrom, clLegend2.GLNumberTo)
            ' Period 2 gets the same query with its own option flags, as-at date and year id.
            dt2 = dal.ucRptBalSheetCompLoadQuery_2_2(optCurrentYear2.IsChecked, optPreviousYear2.IsChecked, optHistoryYear2.IsChecked, dtpAsAt2.DateTime, uidYearID2, clLegend.GLNumberFrom, clLegend.GLNumberTo, clLegend2.GLNumberFrom, clLegend2.GLNumberTo)

            'Fill subacct data according to the subacct range specified
            Dim retAccBal1, retAccBal2, retAccBalDiff, retAccBll As Decimal
            Dim subBalGL1, subBalGL2 As Decimal
            Dim glNo1, glNo2 As String
            ' Each of the three branches computes the same value: balance column 1 plus column 3,
            ' minus the sum of columns 2 and 4. For example, 500 + 20 - (100 + 30) = 390. Each row
            ' overwrites glNo1 and subBalGL1, so after the loop they hold the last row's values.
            For ndx1 As Integer = 0 To dt1.Rows.Count - 1
                If optCurrentYear1.IsChecked Then
                    retAccBal1 = CDec(dt1.Rows(ndx1)(1)) / nudExchange.Value
                    retAccBal2 = CDec(dt1.Rows(ndx1)(2)) / nudExchange.Value
                    retAccBalDiff = CDec(dt1.Rows(ndx1)(3)) / nudExchange.Value
                    retAccBll = CDec(dt1.Rows(ndx1)(4)) / nudExchange.Value
                    glNo1 = CStr(dt1.Rows(ndx1)(0))
                    subBalGL1 = retAccBal1 + retAccBalDiff - (retAccBal2 + retAccBll)
                ElseIf optPreviousYear1.IsChecked Then
                    retAccBal1 = CDec(dt1.Rows(ndx1)(1)) / nudExchange.Value
                    retAccBal2 = CDec(dt1.Rows(ndx1)(2)) / nudExchange.Value
                    retAccBalDiff = CDec(dt1.Rows(ndx1)(3)) / nudExchange.Value
                    retAccBll = CDec(dt1.Rows(ndx1)(4)) / nudExchange.Value
                    glNo1 = CStr(dt1.Rows(ndx1)(0))
                    ' The doubled plus is a unary plus, so this is the same formula as the other
                    ' branches.
                    subBalGL1 = retAccBal1 + +retAccBalDiff - (retAccBal2 + retAccBll)
                ElseIf optHistoryYear1.IsChecked Then
                    retAccBal1 = CDec(dt1.Rows(ndx1)(1)) / nudExchange.Value
                    retAccBal2 = CDec(dt1.Rows(ndx1)(2)) / nudExchange.Value
                    retAccBalDiff = CDec(dt1.Rows(ndx1)(3)) / nudExchange.Value
                    retAccBll = CDec(dt1.Rows(ndx1)(4)) / nudExchange.Value
                    glNo1 = CStr(dt1.Rows(ndx1)(0))
                    subBalGL1 = retAccBal1 + retAccBalDiff - (retAccBal2 + retAccBll)
                End If
            Next

            ' Same calculation for period 2; after the loop, glNo2 and subBalGL2 hold the values
            ' of the last row in dt2.
            For ndx1 As Integer = 0 To dt2.Rows.Count - 1
                If optCurrentYear2.IsChecked Then
                    retAccBal1 = CDec(dt2.Rows(ndx1)(1)) / nudExchange.Value
                    retAccBal2 = CDec(dt2.Rows(ndx1)(2)) / nudExchange.Value
                    retAccBalDiff = CDec(dt2.Rows(ndx1)(3)) / nudExchange.Value
                    retAccBll = CDec(dt2.Rows(ndx1)(4)) / nudExchange.Value
                    glNo2 = CStr(dt2.Rows(ndx1)(0))
                    subBalGL2 = retAccBal1 + retAccBalDiff - (retAccBal2 + retAccBll)
                ElseIf optPreviousYear2.IsChecked Then
                    retAccBal1 = CDec(dt2.Rows(ndx1)(1)) / nudExchange.Value
                    retAccBal2 = CDec(dt2.Rows(ndx1)(2)) / nudExchange.Value
                    retAccBalDiff = CDec(dt2.Rows(ndx1)(3)) / nudExchange.Value
                    retAccBll = CDec(dt2.Rows(ndx1)(4)) / nudExchange.Value
                    glNo2 = CStr(dt2.Rows(ndx1)(0))
                    subBalGL2 = retAccBal1 + retAccBalDiff - (retAccBal2 + retAccBll)
                ElseIf optHistoryYear2.IsChecked Then
                    retAccBal1 = CDec(dt2.Rows(ndx1)(1)) / nudExchange.Value
                    retAccBal2 = CDec(dt2.Rows(ndx1)(2)) / nudExchange.Value
                    retAccBalDiff = CDec(dt2.Rows(ndx1)(3)) / nudExchange.Value
                    retAccBll = CDec(dt2.Rows(ndx1)(4)) / nudExchange.Value
                    glNo2 = CStr(dt2.Rows(ndx1)(0))
                    subBalGL2 = retAccBal1 + retAccBalDiff - (retAccBal2 + retAccBll)
                End If
            Next


            '' --- Step 2 Retrieve transaction balance
            dt1 = dal.ucRptBalSheetCompLoadQuery_3_1(optCurrentYear1.IsChecked, optPreviousYear1.IsChecked, optHistoryYear1.IsChecked, uidYearID1, dtpAsAt1.DateTime)

            Dim glNo11, glNo22 As String
            Dim amount1, amount2 As Decimal
            ' For each transaction total, every balance row is scanned. A matching GL number adds
            ' the converted amount to the period 1 balance, and the row whose GL equals glNo1 has
            ' its period 1 balance replaced by subBalGL1.
            For ndx2 As Integer = 0 To dt1.Rows.Count - 1
                glNo11 = CStr(dt1.Rows(ndx2)(0))
                amount1 = CDec(dt1.Rows(ndx2)(1)) / nudExchange.Value
                For Each dr In myDataSet.tblBalSheet.Rows
                    If CStr(dr(0)) = glNo11 Then
                        dr(4) = CDec(dr(4)) + amount1
                    ElseIf CStr(dr(0)) = glNo1 Then
                        dr(4) = subBalGL1
                    End If
                Next
            Next

            ' Period 2 applies the same pass to column 5, using glNo2 and subBalGL2.
            dt2 = dal.ucRptBalSheetCompLoadQuery_3_2(optCurrentYear2.IsChecked, optPreviousYear2.IsChecked, optHistoryYear2.IsChecked, uidYearID2, dtpAsAt2.DateTime)

            For ndx2 As Integer = 0 To dt2.Rows.Count - 1
                glNo22 = CStr(dt2.Rows(ndx2)(0))
                amount2 = CDec(dt2.Rows(ndx2)(1)) / nudExchange.Value
                For Each dr2 As DataRow In myDataSet.tblBalSheet.Rows
                    If CStr(dr2(0)) = glNo22 Then
                        dr2(5) = CDec(dr2(5)) + amount2
                    ElseIf CStr(dr2(0)) = glNo2 Then
                        dr2(5) = subBalGL2
                    End If
                Next
            Next

            '' --- Step 3: Deleting records not in the report
            For ndx2 As Integer = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1
                ' The loop runs backwards so that RemoveAt does not shift rows that have not been
                ' visited yet.
                Dim dr2 As DataRow = myDataSet.tblBalSheet.Rows(ndx2)
                ' A row is dropped only when both periods are exactly zero; a row with a balance
                ' in only one period stays.
                If CDec(dr2(4)) = 0 And CDec(dr2(5)) = 0 Then
                    myDataSet.tblBalSheet.Rows.RemoveAt(ndx2)
                End If
            Next

            '--- Step 4: Creating total line
            Dim flagSubTotTypeExists As Boolean = False
            ' Group code 1 marks a header row and 2 a detail row. A run of detail rows is closed
            ' by a non-detail row or by a change of account class, and the run's totals are then
            ' written onto the last detail row.
            Dim prevAcctType As Integer = -1
            Dim totOne, totTwo As Decimal
            totOne = 0
            totTwo = 0
            ' Example: header H, details D1 (100 and 80) and D2 (50 and 40), then header X in the
            ' same class. D1 starts the run; D2 brings the totals to 150 and 120. At X the run
            ' closes, so D2 gets 1 in columns 8 and 10 and 150 and 120 in columns 9 and 11.
            For ndx3 As Integer = 0 To myDataSet.tblBalSheet.Rows.Count - 1
                Dim dr3 As DataRow = myDataSet.tblBalSheet.Rows(ndx3)

                If ndx3 = 0 Then
                    prevAcctType = CInt(dr3(7))
                End If
                ' This branch writes to row ndx3 - 1 and can be true only once a detail row has
                ' set the flag, so that row always exists.
                If flagSubTotTypeExists And (Not CInt(dr3(3)) = 2 Or Not prevAcctType = CInt(dr3(7))) Then
                    With myDataSet.tblBalSheet.Rows(ndx3 - 1)
                        .Item(8) = 1
                        .Item(9) = totOne
                        .Item(10) = 1
                        .Item(11) = totTwo
                    End With
                    flagSubTotTypeExists = False
                    totOne = 0
                    totTwo = 0
                ElseIf CInt(dr3(3)) = 1 Then 'type: header
                    With myDataSet.tblBalSheet.Rows(IIf(ndx3 = 0, 0, ndx3 - 1))
                        .Item(9) = CDec(dr3(4))
                        .Item(11) = CDec(dr3(5))
                    End With
                End If
                ' The current detail row is added after any closing above, so a detail row that
                ' begins a new class starts the new run's totals.
                If CInt(dr3(3)) = 2 Then 'type: detail
                    flagSubTotTypeExists = True
                    totOne = totOne + CDec(dr3(4))
                    totTwo = totTwo + CDec(dr3(5))
                End If

                prevAcctType = CInt(dr3(7))
            Next
            ' A run still open at the end of the table closes on the last row, unless that row is
            ' already marked as a subtotal.
            If flagSubTotTypeExists Then
                With myDataSet.tblBalSheet.Rows(myDataSet.tblBalSheet.Rows.Count - 1)
                    If CInt(.Item(8)) = 0 Then
                        .Item(8) = 1
                        .Item(9) = totOne
                        .Item(10) = 1
                        .Item(11) = totTwo
                    End If
                End With
            End If
        Catch ex As Exception
            Dim exDialog As New DXChildErrorDialog
            exDialog.Show(ex)
            exDialog.ShowDialog()
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the window. It reads the latest journal dates, works out which period options are
    ''' allowed, fills the history-year and currency lists, picks a default period, and connects the
    ''' segment filter control. It skips all of this on a redo.
    ''' </summary>
    Private Sub ucRptBalSheetComp_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            ' Exit Sub inside Try still runs Finally, but it leaves the whole method. On a redo,
            ' the currency list, date clamps, default options and filter handler below are
            ' therefore not touched again.
            If IsRedo Then

                ucSegmentFilterCtrl.IsRedo = IsRedo

                Exit Sub

            Else
                ' Must run before any LoadQuery call, since LoadQuery turns class numbers into
                ' labels through this list.
                FetchAccountClassDB() 'Fetch class name. such as Asset, Liability to be used in queries
                ' Column 0 holds the current year's latest journal date, column 1 last year's and
                ' column 2 the history date. Each later row overwrites the values from earlier
                ' rows.
                Dim dt As DataTable = dal.ucRptBusinessLogicOnLoaded_1()
                For ndx As Integer = 0 To dt.Rows.Count - 1
                    'Getting the latest journal date for both current fiscal year, last year and the previous year
                    Try
                        ' IsNothing is False for DBNull, so a null database value reaches CDate,
                        ' which throws; the Catch then applies the fallback.
                        If Not IsNothing(dt.Rows(ndx)(0)) Then
                            dteMaxJourDate = CDate(dt.Rows(ndx)(0))
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                    Catch ex As Exception
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End Try
                    Try
                        ' With no readable date for last year, both previous-year options are
                        ' disabled rather than defaulted.
                        If Not IsNothing(dt.Rows(ndx)(1)) Then
                            dteMaxJourDateLY = CDate(dt.Rows(ndx)(1))
                        Else
                            optPreviousYear1.IsEnabled = False
                            optPreviousYear2.IsEnabled = False
                        End If
                    Catch ex As Exception
                        optPreviousYear1.IsEnabled = False
                        optPreviousYear2.IsEnabled = False
                    End Try
                    Try
                        ' With no history date, both history options are disabled, and the
                        ' history-year lists below are loaded only when that option is still
                        ' enabled.
                        If Not IsNothing(dt.Rows(ndx)(2)) Then
                            dteMaxJourDateHist = CDate(dt.Rows(ndx)(2))
                        Else
                            optHistoryYear1.IsEnabled = False
                            optHistoryYear2.IsEnabled = False
                        End If
                        If optHistoryYear1.IsEnabled Then
                            cboHistoryYear1.ItemsSource = Nothing
                            cboHistoryYear2.ItemsSource = Nothing
                            lstComboboxHistory1BalSheetComp = New List(Of clsComboboxHistory1BalSheetComp)
                            lstComboboxHistory2BalSheetComp = New List(Of clsComboboxHistory2BalSheetComp)
                            ' Each history fiscal year goes into two separate lists, so the two
                            ' period combos do not share one item source.
                            Dim dt2 As DataTable = dal.ucRptBusinessLogicOnLoaded_2()

                            For ndx2 As Integer = 0 To dt2.Rows.Count - 1
                                Dim _clsComboboxHistory1BalSheetComp = New clsComboboxHistory1BalSheetComp

                                _clsComboboxHistory1BalSheetComp.intFiscalYr = CInt(dt2.Rows(ndx2)(0))
                                lstComboboxHistory1BalSheetComp.Add(_clsComboboxHistory1BalSheetComp)

                                Dim _clsComboboxHistory2BalSheetComp = New clsComboboxHistory2BalSheetComp

                                _clsComboboxHistory2BalSheetComp.intFiscalYr = CInt(dt2.Rows(ndx2)(0))
                                lstComboboxHistory2BalSheetComp.Add(_clsComboboxHistory2BalSheetComp)

                            Next

                            cboHistoryYear1.ItemsSource = lstComboboxHistory1BalSheetComp
                            cboHistoryYear2.ItemsSource = lstComboboxHistory2BalSheetComp
                        End If
                    Catch ex As Exception
                        optHistoryYear1.IsEnabled = False
                        optHistoryYear2.IsEnabled = False
                        cboHistoryYear1.ItemsSource = Nothing
                        cboHistoryYear2.ItemsSource = Nothing
                        lstComboboxHistory1BalSheetComp = New List(Of clsComboboxHistory1BalSheetComp)
                        lstComboboxHistory2BalSheetComp = New List(Of clsComboboxHistory2BalSheetComp)

                    End Try
                Next
            End If

            ' Currency names go to cboCurrency and codes to cboCurrencyCodes in the same order, so
            ' one SelectedIndex identifies the same currency in both.
            cboCurrency.ItemsSource = Nothing
            lstComboboxCurrencyBalSheetComp = New List(Of clsComboboxCurrencyBalSheetComp)
            cboCurrencyCodes.Items.Clear()

            ' Starts at row 0, and each row whose flag in column 2 is set overwrites it; the last
            ' flagged row wins, and with none flagged the first currency is chosen.
            Dim defaultCurrencyRowNumber As Integer = 0
            Dim dt4 As DataTable = dal.ucRptBusinessLogicOnLoaded_4()
            For ndx4 As Integer = 0 To dt4.Rows.Count - 1
                Dim _clsComboboxCurrencyBalSheetComp = New clsComboboxCurrencyBalSheetComp()
                _clsComboboxCurrencyBalSheetComp.strCurrName = CStr(dt4.Rows(ndx4)(1))
                lstComboboxCurrencyBalSheetComp.Add(_clsComboboxCurrencyBalSheetComp)

                Dim rNo As Integer = lstComboboxCurrencyBalSheetComp.Count - 1

                cboCurrencyCodes.Items.Add(CStr(dt4.Rows(ndx4)(0)))
                'Here if isdefault is checked then show as default
                If CBool(dt4.Rows(ndx4)(2)) Then
                    defaultCurrencyRowNumber = rNo
                End If

            Next

            cboCurrency.ItemsSource = lstComboboxCurrencyBalSheetComp
            cboCurrency.SelectedIndex = defaultCurrencyRowNumber
            cboCurrencyCodes.SelectedIndex = defaultCurrencyRowNumber

        Catch ex As Exception

            ' Any failure while loading resets the four date fields to their starting values; the
            ' lists that were already filled stay as they are.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally

            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try

        End Try

        ' These three clamps run after the Try, even after an error. Each date is raised to a
        ' floor when it falls below that floor: the current date to the year start, last year's
        ' date to last year's end, and the history date to the day before last year's start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If

        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If

        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End If

        ' When no period 1 option is checked, both periods default to the current year.
        If (optCurrentYear1.IsChecked = False) And (optPreviousYear1.IsChecked = False) And (optHistoryYear1.IsChecked = False) Then
            optCurrentYear1.IsChecked = True
            optCurrentYear2.IsChecked = True
        End If

        ' The filter control is given the dataset it works on and the name of its GL column; its
        ' ExecuteMethod event then reruns LoadQuery through FilterSelectionChangeEvent.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent

    End Sub

    ''' <summary>
    ''' Called by the segment filter control. It rebuilds the balance data and hands over the new
    ''' dataset, because LoadQuery replaces myDataSet with a new object.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)

        LoadQuery()

        ucSegmentFilterCtrl.myDataSet = myDataSet

    End Sub

    ''' <summary>
    ''' Builds and shows the report. The order matters: LoadQuery, then the segment data, then
    ''' filtering, then the blank check, then the optional roll-up to main accounts, then the export
    ''' copy, then the viewer report.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As RoutedEventArgs) Handles OK_Button.Click

        ' Ignores clicks while a build is in progress; Finally clears the flag whether the build
        ' succeeds or fails.
        If IsLoading = False Then

            Try

                IsLoading = True

                LoadQuery() 'this will run the query using the inputs provided on the screen 

                'Load inputs data fro sub acct range
                LoadQuerySegmentsData()

                ' The filter control filters the balance table and the dataset by the current
                ' segment selection before the row count is checked.
                ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
                ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

                ' An empty result throws, and the Catch below reports it in the same error dialog
                ' as any other failure.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                Dim dt As DataTable
                Dim myDataSet1 As dsBalSheetComp

                dt = myDataSet.Tables(0)

                ' Without the main-account option, the dataset is used directly; with it,
                ' myDataSet1 is replaced by a new grouped copy.
                myDataSet1 = myDataSet

                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                    myDataSet1 = New dsBalSheetComp()

                    ' Rows are grouped by GLNumber, so all sub-account rows of one main account
                    ' fall into one group.
                    Dim data = From row In dt Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group

                    ' Descriptive fields and the SubAccTotal flags come from each group's first
                    ' row. Balance, BalancePer2, SubAccBalance and SubAccBalance2 are summed; for
                    ' example, rows with 30 and 70 give 100. The GLNumber2 values are joined with
                    ' commas.
                    Dim result1 As Object = (From row In data Select row.GLNumber, Description = row.GLNumberGroup(0).Field(Of String)("Description"), Type = row.GLNumberGroup(0).Field(Of Integer)("Type"), GroupCode = row.GLNumberGroup(0).Field(Of Integer)("GroupCode"), Balance = (Aggregate rows In row.GLNumberGroup Into Sum(rows.Field(Of Decimal)("Balance"))), BalancePer2 = (Aggregate rows In row.GLNumberGroup Into Sum(rows.Field(Of Decimal)("BalancePer2"))), AccountClass = row.GLNumberGroup(0).Field(Of String)("AccountClass"), intAccClass = row.GLNumberGroup(0).Field(Of Integer)("intAccClass"), SubAccTotal = row.GLNumberGroup(0).Field(Of Integer)("SubAccTotal"), SubAccBalance = (Aggregate rows In row.GLNumberGroup Into Sum(rows.Field(Of Decimal)("SubAccBalance"))), SubAccTotal2 = row.GLNumberGroup(0).Field(Of Integer)("SubAccTotal2"), SubAccBalance2 = (Aggregate rows In row.GLNumberGroup Into Sum(rows.Field(Of Decimal)("SubAccBalance2"))), GLNumber2 = String.Join(",", (From dr In row.GLNumberGroup Select dr.Field(Of String)("GLNumber2")).ToArray())).ToList()

                    ' result1 is typed Object, so Count and the member access in this loop are
                    ' resolved at run time by late binding.
                    For ndx As Integer = 0 To result1.Count - 1
                        Dim dr As DataRow = myDataSet1.tblBalSheet.Rows.Add()
                        dr(0) = CStr(result1(ndx).GLNumber)
                        dr(1) = CStr(result1(ndx).Description)
                        dr(2) = CInt(result1(ndx).Type)
                        dr(3) = CInt(result1(ndx).GroupCode)
                        dr(4) = CDec(result1(ndx).Balance)
                        dr(5) = CDec(result1(ndx).BalancePer2)
                        dr(6) = CStr(result1(ndx).AccountClass)
                        dr(7) = CInt(result1(ndx).intAccClass)
                        dr(8) = CDec(result1(ndx).SubAccTotal)
                        dr(9) = CDec(result1(ndx).SubAccBalance)
                        dr(10) = CDec(result1(ndx).SubAccTotal2)
                        dr(11) = CDec(result1(ndx).SubAccBalance2)
                        dr(12) = CStr(result1(ndx).GLNumber2)
                    Next

                End If

                ' The export report gets the same data as the viewer report but is built and run
                ' on its own.
                LoadReportToExport(myDataSet1)
                ' The data is merged into the report's own dataset, so aReport does not share the
                ' rows of myDataSet1.
                aReport.DsBalSheetComp1.Merge(myDataSet1)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.Period1.Value = dtpAsAt1.DateTime
                aReport.Period2.Value = dtpAsAt2.DateTime
                aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                ' The currency label, showing the currency name and the rate, is set only when the
                ' selected code differs from the home currency.
                If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                    aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
                End If

                ' On a redo the existing viewer already holds this window, so a new viewer is
                ' opened only on the first build.
                If Not (IsRedo) Then

                    Dim Report As New RptReportViewer
                    Report.objUserControl = Me
                    Report.objParentForm = Me
                    Report.strReportFilterName = strComparativeBalanceSheet
                    Report.btnRedo.Visibility = Visibility.Visible
                    Report.Title = "Comparative Balance Sheet"
                    Report.vvReport.LoadDocument(aReport)
                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, Report)
                    Report.Show()

                    ' Closing the viewer closes this window through RptReportViewerClosed.
                    AddHandler Report.Closed, AddressOf RptReportViewerClosed

                End If

                If Not IsNothing(Me) Then
                    Result = True
                    ' The window is hidden rather than closed, so the viewer can reach it again
                    ' through objUserControl.
                    Hide()
                    IsLoading = False
                End If

            Catch ex As Exception
                Dim exDialog As New DXChildErrorDialog
                exDialog.Show(ex)
                exDialog.ShowDialog()
            Finally
                Try
                    IsLoading = False
                    If (cn.State <> ConnectionState.Closed) Then cn.Close()
                Catch

                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Ends the dialog when its report viewer closes: Result is set to False and the window is
    ''' closed for good.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)

        If Not IsNothing(Me) Then
            Result = False
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Hides the window without building a report and sets Result to False.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Hide()
        End If
    End Sub

    ''' <summary>
    ''' Selecting the current year for period 1 turns off the history combo and limits the as-at
    ''' date to the current fiscal year, defaulting it to the latest journal date.
    ''' </summary>
    Private Sub optCurrentYear1_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear1.IsChecked Then
            cboHistoryYear1.SelectedIndex = -1
            cboHistoryYear1.IsEnabled = False
            ' The bounds are first reset to the system-wide range and then narrowed to the fiscal
            ' year on the next two lines.
            dtpAsAt1.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt1.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt1.MinValue = mSysVariables.dteCurrentYearBegan
            dtpAsAt1.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpAsAt1.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same as the current-year handler, but limits the period 1 date to last year and defaults it
    ''' to dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear1_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear1.IsChecked Then
            cboHistoryYear1.SelectedIndex = -1
            cboHistoryYear1.IsEnabled = False
            dtpAsAt1.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt1.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt1.MinValue = mSysVariables.dteLYStarted
            dtpAsAt1.MaxValue = mSysVariables.dteLYEnded
            dtpAsAt1.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Selecting a history year opens the date range fully and selects the first history year. That
    ''' selection raises cboHistoryYear1_SelectedIndexChanged, which narrows the range again.
    ''' </summary>
    Private Sub optHistoryYear1_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear1.IsChecked Then
            dtpAsAt1.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt1.MaxValue = mSystemVariables.PL_MaxDate
            ' Setting the index to 0 needs the history list to be loaded, which Loaded does only
            ' when the history option is enabled.
            cboHistoryYear1.SelectedIndex = 0
            cboHistoryYear1.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Period 2 version of the current-year handler, working on dtpAsAt2 and cboHistoryYear2.
    ''' </summary>
    Private Sub optCurrentYear2_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear2.IsChecked Then
            cboHistoryYear2.SelectedIndex = -1
            cboHistoryYear2.IsEnabled = False
            dtpAsAt2.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt2.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt2.MinValue = mSysVariables.dteCurrentYearBegan
            dtpAsAt2.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpAsAt2.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Period 2 version of the previous-year handler.
    ''' </summary>
    Private Sub optPreviousYear2_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear2.IsChecked Then
            cboHistoryYear2.SelectedIndex = -1
            cboHistoryYear2.IsEnabled = False
            dtpAsAt2.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt2.MaxValue = mSystemVariables.PL_MaxDate
            dtpAsAt2.MinValue = mSysVariables.dteLYStarted
            dtpAsAt2.MaxValue = mSysVariables.dteLYEnded
            dtpAsAt2.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Period 2 version of the history-year handler.
    ''' </summary>
    Private Sub optHistoryYear2_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear2.IsChecked Then
            dtpAsAt2.MinValue = mSystemVariables.PL_MinDate
            dtpAsAt2.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear2.SelectedIndex = 0
            cboHistoryYear2.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the selected history fiscal year by its displayed text. It stores the year's id for
    ''' LoadQuery and limits the period 1 date to that year's start and end, defaulting it to the
    ''' end. Any error is swallowed, which leaves the range wide open.
    ''' </summary>
    Private Sub cboHistoryYear1_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

        If cboHistoryYear1.SelectedIndex <> -1 Then
            Try
                dtpAsAt1.MinValue = mSystemVariables.PL_MinDate
                dtpAsAt1.MaxValue = mSystemVariables.PL_MaxDate
                If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim dt As DataTable = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear1.Text)

                For ndx As Integer = 0 To dt.Rows.Count - 1
                    ' If more than one row comes back, the last row's id and dates are the ones
                    ' kept.
                    uidYearID1 = dt.Rows(ndx)(0)
                    dtpAsAt1.MinValue = CDate(dt.Rows(ndx)(1))
                    dtpAsAt1.MaxValue = CDate(dt.Rows(ndx)(2))
                    dtpAsAt1.EditValue = CDate(dt.Rows(ndx)(2))
                Next


            Catch ex As Exception
            Finally

                Try
                    If (cn.State <> ConnectionState.Closed) Then cn.Close()
                Catch

                End Try

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Period 2 version of the handler above; it sets uidYearID2 and the limits of dtpAsAt2.
    ''' </summary>
    Private Sub cboHistoryYear2_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

        If cboHistoryYear2.SelectedIndex <> -1 Then
            Try
                dtpAsAt2.MinValue = mSystemVariables.PL_MinDate
                dtpAsAt2.MaxValue = mSystemVariables.PL_MaxDate
                If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim dt As DataTable = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear2.Text)

                For ndx As Integer = 0 To dt.Rows.Count - 1
                    uidYearID2 = dt.Rows(ndx)(0)
                    dtpAsAt2.MinValue = CDate(dt.Rows(ndx)(1))
                    dtpAsAt2.MaxValue = CDate(dt.Rows(ndx)(2))
                    dtpAsAt2.EditValue = CDate(dt.Rows(ndx)(2))
                Next


            Catch ex As Exception
            Finally

                Try
                    If (cn.State <> ConnectionState.Closed) Then cn.Close()
                Catch

                End Try

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Keeps the code combo on the same index as the name combo, looks up that currency's rate, and
    ''' enables manual rate entry only for currencies other than the home currency. Errors are
    ''' ignored, so the rate stays at its reset value of 1 when the lookup fails.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Reset before the lookup, so a currency with no rate row shows 1; with several rows,
            ' the last one wins.
            decRate = 1

            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dt As DataTable = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)

            For ndx As Integer = 0 To dt.Rows.Count - 1
                decRate = CDec(dt.Rows(ndx)(0))
            Next

            nudExchange.Value = decRate
            ' For the home currency the rate box and its reset button are disabled, so report
            ' amounts keep their original values when the looked-up rate is 1.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If


        Catch ex As Exception
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds the export copy of the report from the given dataset, with the same parameters as the
    ''' viewer report. It turns off wrapping on every TextBox and Label in every section and
    ''' attaches the page handler before Run.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' The counter must be reset before Run, so that RemovePageHeader can tell the first page
        ' from later ones.
        reportPageCount = 0
        aReportExport = New arBalSheetComp()
        aReportExport.DsBalSheetComp1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.Period1.Value = dtpAsAt1.DateTime
        aReportExport.Period2.Value = dtpAsAt2.DateTime
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
        End If
        Dim objText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For aSectionNum As Integer = 0 To aReportExport.Sections.Count - 1
            For aCtrlNum As Integer = 0 To aReportExport.Sections(aSectionNum).Controls.Count - 1
                ' Controls are matched by their runtime type name, so only controls whose class is
                ' named exactly TextBox or Label are changed.
                If aReportExport.Sections(aSectionNum).Controls(aCtrlNum).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(aSectionNum).Controls(aCtrlNum), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                End If
                If aReportExport.Sections(aSectionNum).Controls(aCtrlNum).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(aSectionNum).Controls(aCtrlNum), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler must be attached before Run, because Run is what raises PageStart.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub


    ''' <summary>
    ''' PageStart handler for the export report. Section2 is shown only on page 1, while Section5
    ''' and the ReportInfo1 control inside Section2 are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)

        reportPageCount = reportPageCount + 1
        ' The first page gives a count of 1, so Section2 stays visible there and is hidden from
        ' page 2 on.
        If reportPageCount > 1 Then
            TryCast(sender, arBalSheetComp).Sections("Section2").Visible = False
        End If
        TryCast(sender, arBalSheetComp).Sections("Section5").Visible = False
        TryCast(sender, arBalSheetComp).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' Sets the rate box back to the rate last looked up for the selected currency, undoing any
    ''' manual edit.
    ''' </summary>
    Private Sub btnExchange_Click(sender As Object, e As RoutedEventArgs)
        nudExchange.Value = decRate
    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub dtpAsAt1_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpAsAt2_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub
End Class
End Namespace
