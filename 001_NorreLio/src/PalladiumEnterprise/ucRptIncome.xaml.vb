' Builds an income statement report from user choices of fiscal year, date range, currency and
' exchange rate. OK_Button_Click runs LoadQuery to fill a dsBalSheet with account rows and period
' balances, drop surplus zero rows and mark subtotals. LoadQuerySegmentsData, the segment filter
' control and an optional roll-up by GL number then reshape that data before it is merged into two
' arIncome reports: one shown in a viewer and one run for export. myDataSet is shared with
' ucSegmentFilterCtrl but is replaced on every LoadQuery, so the control's reference is handed
' back after each run. Each database step closes the shared mSystemVariables.cn connection in its
' Finally block.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports DevExpress.XtraPrinting
Imports NorreLio.PalladiumEnterprise
Imports C1.Win.C1Olap
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Layout
Imports DevComponents.DotNetBar.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptIncome
    ''' <summary>
    ''' Default end date for the current-year option; ucRptIncome_Loaded fills it and keeps it no
    ''' earlier than the start of the current year.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Default end date for the previous-year option; it starts at last year's end and is replaced
    ''' by the loaded value when one exists.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower and upper dates for the history range, worked out from last year's start; the Catch in
    ''' ucRptIncome_Loaded sets them back to these same values.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Year key passed to both income queries; it is set when a history year is chosen and set to
    ''' Guid.Empty if that lookup fails.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Rate last read for the chosen currency; btnExchange_Click puts it back into nudExchange
    ''' after a manual edit.
    ''' </summary>
    Private decRate As Decimal = 1
    ''' <summary>
    ''' Kept in the same order as cboCurrencyCodes.Items, so one index selects both a currency name
    ''' and its code.
    ''' </summary>
    Private lstComboboxCurrencyIncome As New List(Of clsComboboxCurrencyIncome)
    Private lstComboboxHistoryIncome As New List(Of clsComboboxHistoryIncome)
    Public aReport As arIncome
    ''' <summary>
    ''' Working data set shared with ucSegmentFilterCtrl; LoadQuery replaces it, and the report data
    ''' is merged from it.
    ''' </summary>
    Dim myDataSet As New dsBalSheet
    Public IsRedo As Boolean = False
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Report captions read by FetchNamingConvention; they stay empty strings if no naming row is
    ''' found.
    ''' </summary>
    Dim strProfitAfterTax As String = ""
    Dim strProfitBeforeTax As String = ""
    Dim strGrossProfit As String = ""
    Dim strOperatingProfit As String = ""
    ''' <summary>
    ''' Account class captions; LoadQuery uses the value in the query's account-class column as an
    ''' index into this list, so each caption's position must match that number.
    ''' </summary>
    Private lstAccountClass As List(Of String)
    ''' <summary>
    ''' Page counter for the export report; RemovePageHeader increments it and LoadReportToExport
    ''' sets it back to zero before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arIncome


    ''' <summary>
    ''' Reads the four profit captions. If several rows come back, the values from the last row are
    ''' kept; if none come back, the earlier captions stay.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim myDatatable As New DataTable
        If dal Is Nothing Then
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        End If

        myDatatable = dal.ucRptFetchNamingConvention()

        If myDatatable.Rows.Count > 0 Then
            For intRowIndex As Integer = 0 To myDatatable.Rows.Count - 1
                strProfitAfterTax = myDatatable.Rows(intRowIndex)("strRptProfitAfterTaxLabel")
                strProfitBeforeTax = myDatatable.Rows(intRowIndex)("strRptProfitBeforeTaxLabel")
                strGrossProfit = myDatatable.Rows(intRowIndex)("strRptGrossProfitLabel")
                strOperatingProfit = myDatatable.Rows(intRowIndex)("strRptOperatingProfitLabel")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lstAccountClass in the order rows are returned, since LoadQuery looks captions up
    ''' by position. It relies on dal already being created; ucRptIncome_Loaded creates it first. On
    ''' an error the list stays empty or partly filled, and the error is shown in a dialog.
    ''' </summary>
    Private Function FetchAccountClassDB()

        Try
            lstAccountClass = New List(Of String)
            Dim myData As DataTable
            myData = dal.LoadListData()
            If myData.Rows.Count > 0 Then
                For Each sRow As DataRow In myData.Rows
                    lstAccountClass.Add(sRow("strCustomLabel"))
                Next
            End If

        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                ' Errors while closing the shared connection are swallowed so they cannot hide the
                ' original exception or the data already loaded.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Adds sub-account detail rows to tblSubAcctDetails of the current myDataSet. LoadQuery
    ''' replaces myDataSet with a new instance, so this must run after LoadQuery or its rows are
    ''' lost.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()

        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            Dim dt As DataTable = dal.ucRptLoadQuerySegmentData()

            For intC As Integer = 0 To dt.Rows.Count - 1
                Dim NewSubAcctRow As DataRow
                NewSubAcctRow = myDataSet.tblSubAcctDetails.Rows.Add
                NewSubAcctRow(0) = CStr(dt.Rows(intC)(0))
                NewSubAcctRow(1) = CStr(dt.Rows(intC)(1))
                NewSubAcctRow(2) = CInt(dt.Rows(intC)(2))
            Next
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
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
    ''' Creates a new aReport and myDataSet. It then makes one tblBalSheet row per record from the
    ''' first query, adds period balances from the second query, removes surplus zero-balance rows
    ''' and writes run subtotals into the SubAccTotal and SubAccBalance columns. Any exception,
    ''' including a zero exchange rate in the Decimal division, is shown in a dialog and leaves the
    ''' partly built data set in place.
    ''' </summary>
    Private Sub LoadQuery()
        Dim dt As DataTable
        Dim idt As DataTable

        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            aReport = New arIncome
            myDataSet = New dsBalSheet
            Dim intHideSub As Integer = 0

            'Add SQL Parameters
            If chkShowOIAsGP.IsChecked = False Then
                ' With the option unchecked, the query gets 2 for this argument instead of 0.
                intHideSub = 2
            End If

            ' Passes the chosen year option, a fixed list of account grouping codes and the year
            ' key. The same codes come back in the fifth column, where the Select Case below
            ' matches them.
            dt = dal.ucRptIncomeLoadQuery_1_1(optCurrentYear.IsChecked.Value,
                                        optPreviousYear.IsChecked.Value,
                                        optHistoryYear.IsChecked.Value,
                                        CStr(35),
                                        CStr(42),
                                        CStr(43),
                                        CStr(4),
                                        CStr(30),
                                        CStr(intHideSub),
                                        CStr(5),
                                        uidYearID)

            'Create a datarow for all Account Groupings
            For intC As Integer = 0 To dt.Rows.Count - 1
                Dim NewROw As DataRow
                NewROw = myDataSet.tblBalSheet.Rows.Add
                NewROw(0) = CStr(dt.Rows(intC)(0))
                NewROw(1) = CStr(dt.Rows(intC)(1))
                NewROw(2) = CInt(dt.Rows(intC)(2))
                NewROw(3) = CInt(dt.Rows(intC)(3))

                ' When the start date is on the picker's lower bound, the row starts from the
                ' amount in the query's fifth column, converted by the rate. Any other start date
                ' begins the row at zero, so only the balances added in the second pass count.
                If dtpStart.EditValue = dtpStart.MinValue Then
                    NewROw(4) = CDec(dt.Rows(intC)(4)) / nudExchange.Value
                Else
                    NewROw(4) = 0D
                End If

                ' The account class caption is found by position, using the numeric class in the
                ' same column stored as intAccClass just below.
                NewROw(5) = lstAccountClass(dt.Rows(intC)(5))

                'Convert Account Grouping Nos. to Account Class Nos. for the Income Statement
                'from
                '42: Expense from Operating Activities 
                '43: Other Expense from Non Operating Activities 
                NewROw(6) = CInt(dt.Rows(intC)(5))
                ' SubAccTotal and SubAccBalance start empty; the subtotal pass at the end fills
                ' them for the rows that close a run.
                NewROw(7) = 0
                NewROw(8) = 0D

                ' Sets GroupSeq: codes 35, 42 and 43 map to 1, 4 and 5. Other type-4 rows get 0,
                ' or 2 when the option is off and the class is not 30. Type-5 rows get 3, and any
                ' other type leaves the column untouched.
                Select Case CInt(dt.Rows(intC)(5))
                    Case 35
                        NewROw(9) = 1
                    Case 42
                        NewROw(9) = 4
                    Case 43
                        NewROw(9) = 5
                    Case Else
                        If CInt(dt.Rows(intC)(2)) = 4 Then
                            If chkShowOIAsGP.IsChecked = True Then
                                NewROw(9) = 0
                            Else
                                If CInt(dt.Rows(intC)(5)) = 30 Then
                                    NewROw(9) = 0
                                Else
                                    NewROw(9) = 2
                                End If
                            End If
                        ElseIf CInt(dt.Rows(intC)(2)) = 5 Then
                            NewROw(9) = 3
                        End If
                End Select

                ' GLNumber2 starts as a copy of the GL number; the main-account roll-up in
                ' OK_Button_Click later joins these values.
                NewROw(10) = CStr(dt.Rows(intC)(0))
            Next

            ' With no rows the later passes have nothing to work on. aReport is already replaced,
            ' and OK_Button_Click reports the empty result.
            If myDataSet.Tables(0).Rows.Count = 0 Then   'if no record found, exit
                Exit Sub
            End If

            ' Each flag records whether its bucket of rows received any balance. It is reset below
            ' when the bucket's total is zero, and the pruning pass then uses it to decide which
            ' zero rows to keep.
            Dim blnIncome As Boolean = False
            Dim blnOtherIncome As Boolean = False
            Dim blnCostOfGoodsSold As Boolean = False
            Dim blnExpense As Boolean = False
            Dim blnOtherExpense As Boolean = False
            Dim blnTax As Boolean = False

            ' Assigning Nothing to a Decimal gives 0, so each bucket total starts at zero.
            Dim dec1stIncSum As Decimal = Nothing
            Dim dec2ndIncSum As Decimal = Nothing
            Dim dec3rdIncSum As Decimal = Nothing
            Dim dec1stOICBeforeTaxSum As Decimal = Nothing
            Dim dec2ndOICBeforeTaxSum As Decimal = Nothing
            Dim dec3rdTaxSum As Decimal = Nothing

            ' Returns one balance per GL number for the chosen year and the picker dates; each
            ' balance is divided by the rate and added to every tblBalSheet row with that GL
            ' number.
            idt = dal.ucRptIncomeLoadQuery_1_2(optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value, uidYearID, dtpStart.DateTime, dtpFinish.DateTime)

            For i As Integer = 0 To idt.Rows.Count - 1
                Dim strGLNo As String = idt.Rows(i)(0)
                'Add exchange rate to the Balance fields for conversion from home to selected currency
                Dim decGLBal As Decimal = CDec(idt.Rows(i)(1)) / nudExchange.Value

                ' This is a linear scan, so one GL number that appears on several rows adds its
                ' balance to each of them.
                For Each tblrow As DataRow In myDataSet.tblBalSheet.Rows
                    If CStr(tblrow(0)) = strGLNo Then
                        tblrow(4) = CDec(tblrow(4)) + decGLBal

                        ' The bucket is chosen the same way as GroupSeq above, so each balance
                        ' lands in exactly one of the six totals.
                        Select Case CInt(tblrow(6))
                            Case 35
                                dec1stIncSum += decGLBal
                                If Not blnCostOfGoodsSold Then
                                    blnCostOfGoodsSold = True
                                End If
                            Case 42
                                dec2ndIncSum += decGLBal
                                If Not blnOtherExpense Then
                                    blnOtherExpense = True
                                End If
                            Case 43
                                dec3rdIncSum += decGLBal
                                If Not blnTax Then
                                    blnTax = True
                                End If
                            Case Else

                                If CInt(tblrow(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        dec1stOICBeforeTaxSum += decGLBal
                                        If Not blnIncome Then
                                            blnIncome = True
                                        End If
                                    Else
                                        If CInt(tblrow(6)) = 30 Then
                                            dec1stOICBeforeTaxSum += decGLBal
                                            If Not blnIncome Then
                                                blnIncome = True
                                            End If
                                        Else
                                            dec2ndOICBeforeTaxSum += decGLBal
                                            If Not blnOtherIncome Then
                                                blnOtherIncome = True
                                            End If
                                        End If
                                    End If

                                ElseIf CInt(tblrow(2)) = 5 Then
                                    dec3rdTaxSum += decGLBal
                                    If Not blnExpense Then
                                        blnExpense = True
                                    End If
                                End If

                        End Select

                    End If
                Next

            Next

            ' A flag stays set only if its bucket's total is non-zero. For example, balances of
            ' +100 and -100 total 0 and clear the flag, so the bucket is handled as empty in the
            ' pruning pass.
            If dec1stIncSum = 0 Then
                blnCostOfGoodsSold = False
            End If
            If dec2ndIncSum = 0 Then
                blnOtherExpense = False
            End If
            If dec3rdIncSum = 0 Then
                blnTax = False
            End If

            If dec1stOICBeforeTaxSum = 0 Then
                blnIncome = False
            End If
            If dec2ndOICBeforeTaxSum = 0 Then
                blnOtherIncome = False
            End If
            If dec3rdTaxSum = 0 Then
                blnExpense = False
            End If

            Dim blnRemoveRow As Boolean

            ' Walks backwards so RemoveAt does not shift rows still to be visited. In a bucket
            ' whose total is zero, the first zero row met, which is the last in table order, is
            ' kept and the flag set, so the bucket still prints once. Example: three class-42 rows
            ' at 0, 0 and 0 keep only the third. In a non-zero bucket every zero row is removed,
            ' and zero rows of any type other than 4 or 5 outside the fixed codes are always
            ' removed.
            For k As Integer = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1
                blnRemoveRow = False
                Dim row As DataRow = myDataSet.tblBalSheet.Rows(k)
                Dim decSubtotal2 As Decimal = CDec(row(4))
                If decSubtotal2 = 0 Then
                    Select Case CInt(row(6))
                        Case 35
                            If blnCostOfGoodsSold = False Then
                                blnCostOfGoodsSold = True
                                blnRemoveRow = False
                            Else
                                blnRemoveRow = True
                            End If
                        Case 42
                            If blnOtherExpense = False Then
                                blnOtherExpense = True
                                blnRemoveRow = False
                            Else
                                blnRemoveRow = True
                            End If
                        Case 43
                            If blnTax = False Then
                                blnTax = True
                                blnRemoveRow = False
                            Else
                                blnRemoveRow = True
                            End If
                        Case Else

                            If CInt(row(2)) = 4 Then
                                If chkShowOIAsGP.IsChecked = True Then
                                    If Not blnIncome Then
                                        blnIncome = True
                                        blnRemoveRow = False
                                    Else
                                        blnRemoveRow = True
                                    End If
                                Else
                                    If CInt(row(6)) = 30 Then
                                        If Not blnIncome Then
                                            blnIncome = True
                                            blnRemoveRow = False
                                        Else
                                            blnRemoveRow = True
                                        End If
                                    Else
                                        If Not blnOtherIncome Then
                                            blnOtherIncome = True
                                            blnRemoveRow = False
                                        Else
                                            blnRemoveRow = True
                                        End If
                                    End If
                                End If

                            ElseIf CInt(row(2)) = 5 Then
                                If Not blnExpense Then
                                    blnExpense = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If

                            Else
                                blnRemoveRow = True
                            End If

                    End Select

                    If blnRemoveRow Then
                        myDataSet.tblBalSheet.Rows.RemoveAt(k)
                    End If
                End If
            Next

            ' Subtotal pass over rows in table order. Consecutive GroupCode 2 rows of the same
            ' intAccClass form a run, and the row that closes it gets SubAccTotal 1 and the run's
            ' sum. Example: A(code 2, 10), B(code 2, 5), C(code 1, 7): the sum reaches 15 at B,
            ' and C closes the run, so B gets 1 and 15.
            Dim blnFirstRunDone As Boolean = False
            Dim intIncomeAccClass As Integer = -1
            Dim decSubTotal As Decimal = Nothing

            For i As Integer = 0 To myDataSet.tblBalSheet.Rows.Count - 1
                Dim row As DataRow = myDataSet.tblBalSheet.Rows(i)
                If i = 0 Then
                    intIncomeAccClass = CInt(row(6))
                End If

                ' A run closes when the current row is not GroupCode 2 or its class differs from
                ' the previous row's. If the current row is GroupCode 2, it then starts a new run
                ' from zero just below.
                If (blnFirstRunDone = True) And ((CInt(row(3)) <> 2) Or (intIncomeAccClass <> CInt(row(6)))) Then
                    Dim RowX1 As DataRow = myDataSet.tblBalSheet.Rows(i - 1)
                    RowX1(7) = 1
                    RowX1(8) = decSubTotal

                    blnFirstRunDone = False
                    decSubTotal = Nothing
                ElseIf CInt(row(3)) = 1 Then
                    ' A GroupCode 1 row that does not close a run copies its own balance into the
                    ' previous row's SubAccBalance, or into its own on the first row. Because of
                    ' the ElseIf, a row that closes a run does not do this.
                    Dim row1 As DataRow = myDataSet.tblBalSheet.Rows(IIf(i = 0, 0, i - 1))
                    row1(8) = CDec(row(4))
                End If

                If CInt(row(3)) = 2 Then
                    blnFirstRunDone = True
                    decSubTotal += CDec(row(4))
                End If

                intIncomeAccClass = CInt(row(6))
            Next

            'if blnFirstRunDone = true then update the last row in the sub-total field for printing
            If blnFirstRunDone Then
                ' A run still open at the end belongs to the last row, which is marked unless the
                ' loop already marked it.
                Dim row1 As DataRow = myDataSet.tblBalSheet.Rows(myDataSet.tblBalSheet.Rows.Count - 1)
                If CInt(row1(7)) = 0 Then
                    row1(7) = 1
                    row1(8) = decSubTotal
                End If

            End If

        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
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
    ''' Sets up the form when it is shown. It loads account classes, the latest journal dates per
    ''' year option, history years and currencies, then clamps the dates and connects the segment
    ''' filter. On a redo it only passes the flag to the filter control and returns before any of
    ''' this setup.
    ''' </summary>
    Private Sub ucRptIncome_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try
            Dim dt As DataTable
            Dim idt As DataTable
            Dim cdt As DataTable

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            'Generate the account class list
            FetchAccountClassDB()

            ' Expects columns for the current, previous and history year end dates. If several
            ' rows come back, the last row's values win.
            dt = dal.ucRptBusinessLogicOnLoaded_1()

            For intC As Integer = 0 To dt.Rows.Count - 1
                Try
                    ' IsNothing is False for DBNull.Value and CDate then throws, so a NULL date
                    ' reaches the Catch. That falls back to the year start or disables the
                    ' matching year option.
                    If Not IsNothing(dt.Rows(intC)(0)) Then
                        dteMaxJourDate = CDate(dt.Rows(intC)(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    If Not IsNothing(dt.Rows(intC)(1)) Then
                        dteMaxJourDateLY = CDate(dt.Rows(intC)(1))
                    Else
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try

                Try

                    If Not IsNothing(dt.Rows(intC)(2)) Then
                        dteMaxJourDateHist = CDate(dt.Rows(intC)(2))
                    Else
                        optHistoryYear.IsEnabled = False
                    End If

                    ' History years are listed only while the history option is enabled; any
                    ' failure empties the list and disables the option.
                    If optHistoryYear.IsEnabled = True Then
                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistoryIncome = New List(Of clsComboboxHistoryIncome)
                        idt = dal.ucRptBusinessLogicOnLoaded_2()

                        For intHistRow As Integer = 0 To idt.Rows.Count - 1
                            Dim clsNew As New clsComboboxHistoryIncome

                            clsNew.intFiscalYr = idt.Rows(intHistRow)(0)
                            lstComboboxHistoryIncome.Add(clsNew)
                        Next
                        cboHistoryYear.ItemsSource = lstComboboxHistoryIncome
                    End If
                Catch
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistoryIncome = New List(Of clsComboboxHistoryIncome)
                End Try
            Next

            Dim intDefaultRow As Integer = 0
            cboCurrency.ItemsSource = Nothing
            lstComboboxCurrencyIncome = New List(Of clsComboboxCurrencyIncome)
            cboCurrencyCodes.Items.Clear()

            ' Columns are code, name and a default flag. The name list and the code list are
            ' filled in step so their indexes match; the last row flagged as default is selected.
            cdt = dal.ucRptBusinessLogicOnLoaded_4()

            For intCurr As Integer = 0 To cdt.Rows.Count - 1
                Dim clsNew As New clsComboboxCurrencyIncome

                clsNew.strCurrName = cdt.Rows(intCurr)(1)
                lstComboboxCurrencyIncome.Add(clsNew)

                Dim intAddedItemIndex As Integer = lstComboboxCurrencyIncome.Count - 1
                cboCurrencyCodes.Items.Add(CStr(cdt.Rows(intCurr)(0)))
                If cdt.Rows(intCurr)(2) Then
                    intDefaultRow = intAddedItemIndex
                End If
            Next
            cboCurrency.ItemsSource = lstComboboxCurrencyIncome
            cboCurrency.SelectedIndex = intDefaultRow
            cboCurrencyCodes.SelectedIndex = intDefaultRow

        Catch ex As Exception
            ' If any step above throws, all date defaults go back to the values worked out from
            ' the system year boundaries.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan

            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        ' The loaded dates are clamped: a current-year date before the year start becomes the year
        ' start, and an earlier previous-year or history date becomes that period's fixed end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If

        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If

        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End If

        ' If no year option is selected, the current year is checked.
        If optCurrentYear.IsChecked = False AndAlso optPreviousYear.IsChecked = False AndAlso optHistoryYear.IsChecked = False Then
            optCurrentYear.IsChecked = True
        End If

        ' The filter control gets the present data set; FilterSelectionChangeEvent hands it the
        ' new one after every reload.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' Runs whenever the segment filter changes. LoadQuery replaces myDataSet, so the new instance
    ''' must be passed back or the control keeps filtering the old one.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        Call LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Runs the whole report. The order matters: LoadQuery builds aReport and myDataSet,
    ''' LoadQuerySegmentsData adds to that data set, and the filter then works on it. An empty
    ''' result is thrown as NoDataFoundException and shown through the error dialog. IsLoading
    ''' blocks a second run while one is in progress.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then Exit Sub
        Try
            IsLoading = True
            ' The date check exits inside the Try; the Finally block still clears IsLoading.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Call LoadQuery()
            Call LoadQuerySegmentsData()

            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                Call ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            End If

            FetchNamingConvention()
            ' Commits the filter's changes to the table before the row count is tested and the
            ' table is copied.
            myDataSet.Tables(0).AcceptChanges()

            If myDataSet.Tables(0).Rows.Count = 0 Then  'if no record found, exit
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim dtTemp As DataTable
            Dim newDataSet As dsBalSheet
            dtTemp = myDataSet.Tables(0)
            newDataSet = myDataSet
            ' Main-account-only mode rolls rows up by GL number. Text fields come from the first
            ' row of each group; SubAccTotal, SubAccBalance and Balance are summed, and GLNumber2
            ' values are joined with commas. Example: two rows for one GL number with balances 100
            ' and 50 become a single row with Balance 150.
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                newDataSet = New dsBalSheet
                Dim lstDataRow = (From myRow As DataRow In dtTemp
                                  Group myRow By GLNumber = myRow.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                                  Select GLNumber,
                                      Description = GLNumberGroup(0).Field(Of String)("Description"),
                                      [Type] = GLNumberGroup(0).Field(Of Integer)("Type"),
                                      GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                      AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                      intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                      SubAccTotal = GLNumberGroup.Sum(Function(r) r.Field(Of Integer)("SubAccTotal")),
                                      SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                      GroupSeq = GLNumberGroup(0).Field(Of Integer)("GroupSeq"),
                                      Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                      GLNumber2 = String.Join(",", GLNumberGroup.Select(Function(r) r.Field(Of String)("GLNumber2")).ToArray),
                                      Dept = GLNumberGroup(0).Field(Of String)("Dept")
                                  ).ToList

                For iCount As Integer = 0 To lstDataRow.Count - 1
                    Dim rowDataSource As DataRow = newDataSet.tblBalSheet.Rows.Add
                    rowDataSource(0) = CStr(lstDataRow(iCount).GLNumber)
                    rowDataSource(1) = CStr(lstDataRow(iCount).Description)
                    rowDataSource(2) = CInt(lstDataRow(iCount).Type)
                    rowDataSource(3) = CInt(lstDataRow(iCount).GroupCode)
                    rowDataSource(4) = CDec(lstDataRow(iCount).Balance)
                    rowDataSource(5) = CStr(lstDataRow(iCount).AccountClass)
                    rowDataSource(6) = CInt(lstDataRow(iCount).intAccClass)
                    rowDataSource(7) = CInt(lstDataRow(iCount).SubAccTotal)
                    rowDataSource(8) = CDec(lstDataRow(iCount).SubAccBalance)
                    rowDataSource(9) = CInt(lstDataRow(iCount).GroupSeq)
                    rowDataSource(10) = CStr(lstDataRow(iCount).GLNumber2)
                    rowDataSource(11) = CStr(lstDataRow(iCount).Dept)
                Next

            End If


            ' The export copy is built and run before the viewer report receives the same data set
            ' and parameters.
            Call LoadReportToExport(newDataSet)
            aReport.DsBalSheet1.Merge(newDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStart.DateTime
            aReport.FinishDate.Value = dtpFinish.DateTime
            aReport.DisplayAccCode.Value = chkAccountCode.IsChecked.Value
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ProfitAfterTax.Value = strProfitAfterTax
            aReport.ProfitBeforeTax.Value = strProfitBeforeTax
            aReport.GrossProfit.Value = strGrossProfit
            aReport.OperatingProfit.Value = strOperatingProfit
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            ' The currency caption with its rate is set only for a currency other than the home
            ' currency; otherwise the report keeps its own value.
            If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If


            ' On a redo, no new viewer is opened; the report data is refreshed in aReport for the
            ' viewer that already holds this control.
            If IsRedo = False Then
                Dim rptForm As New RptReportViewer(Nothing)
                rptForm.objUserControl = Me
                rptForm.objParentForm = Me
                rptForm.strReportFilterName = Common.strIncomeStatement
                rptForm.btnRedo.Visibility = Windows.Visibility.Visible
                rptForm.Title = "Income Statement"
                rptForm.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptForm)
                rptForm.Show()
                ' Closing the viewer closes this control too, through RptReportViewerClosed.
                AddHandler rptForm.Closed, AddressOf RptReportViewerClosed
            End If

            If Not IsNothing(Me) Then
                ' Result True tells the caller the report ran; the control is only hidden, so the
                ' viewer can still reach it through objUserControl.
                Result = True
                Me.Hide()
            End If
            IsLoading = False
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                IsLoading = False
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Closes this control with Result False once its report viewer is closed.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the control and sets Result to False without running any query.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Sets the pickers for the current fiscal year. The bounds are first widened to the
    ''' system-wide range and then narrowed, so no bound from a previously chosen year is kept. The
    ''' finish date defaults to dteMaxJourDate, which ucRptIncome_Loaded keeps inside the current
    ''' year.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year option, using last year's boundaries and dteMaxJourDateLY as
    ''' the default finish date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optPreviousYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            dtpStart.MinValue = mSysVariables.dteLYStarted
            dtpStart.MaxValue = mSysVariables.dteLYEnded
            dtpFinish.MinValue = mSysVariables.dteLYStarted
            dtpFinish.MaxValue = mSysVariables.dteLYEnded
            dtpStart.EditValue = mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Opens the pickers to the system-wide range and selects the first loaded history year; the
    ''' year-specific bounds come from cboHistoryYear_SelectedIndexChanged.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If optHistoryYear.IsChecked Then
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' An index of -1 is set when another year option is chosen, and is ignored here so those
    ''' options keep their own bounds.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If cboHistoryYear.SelectedIndex = -1 Then
            Exit Sub
        End If

        Try
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dt As DataTable
            ' If several rows come back, the last one wins. On an error the year ID is cleared, the
            ' error is shown, and the bounds stay at the system-wide range set above.
            dt = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)

            For intC As Integer = 0 To dt.Rows.Count - 1
                uidYearID = dt.Rows(intC)(0)
                dtpStart.MinValue = CDate(dt.Rows(intC)(1))
                dtpStart.MaxValue = CDate(dt.Rows(intC)(2))
                dtpStart.EditValue = CDate(dt.Rows(intC)(1))
                dtpFinish.MinValue = CDate(dt.Rows(intC)(1))
                dtpFinish.MaxValue = CDate(dt.Rows(intC)(2))
                dtpFinish.EditValue = CDate(dt.Rows(intC)(2))
            Next
        Catch ex As Exception
            uidYearID = Guid.Empty
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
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
    ''' Keeps the code list on the same index as the name list, then looks up the rate for that
    ''' code. If several rows come back, the last row's rate is used; if none come back, the rate
    ''' stays 1. The rate field is editable only for a currency other than the home currency, and
    ''' any error resets the rate to 1.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Dim dt As DataTable
            decRate = 1

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            dt = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)

            For intC As Integer = 0 To dt.Rows.Count - 1
                decRate = dt.Rows(intC)(0)
            Next

            nudExchange.Value = decRate

            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If

        Catch ex1 As Exception
            decRate = 1
            nudExchange.Value = decRate
            Dim frm As New DXChildErrorDialog
            frm.Show(ex1, False)
            frm.ShowDialog()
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
    ''' Puts the rate last looked up back into the field, undoing a manual change.
    ''' </summary>
    Private Sub btnExchange_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        nudExchange.Value = decRate
    End Sub

    ''' <summary>
    ''' Builds a second arIncome from the given data set with the same parameters as the viewer
    ''' report. It turns off wrapping for every TextBox and Label, matched by type name, and runs
    ''' the report at once. The page counter is reset first because RemovePageHeader uses it during
    ''' this run.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arIncome
        aReportExport.DsBalSheet1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.DisplayAccCode.Value = chkAccountCode.IsChecked.Value
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.ProfitAfterTax.Value = strProfitAfterTax
        aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
        aReportExport.GrossProfit.Value = strGrossProfit
        aReportExport.OperatingProfit.Value = strOperatingProfit
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
        End If

        Dim objText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
        For k As Integer = 0 To aReportExport.Sections.Count - 1
            For i As Integer = 0 To aReportExport.Sections(k).Controls.Count - 1
                If CType(aReportExport.Sections(k).Controls(i), Object).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(k).Controls(i), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If CType(aReportExport.Sections(k).Controls(i), Object).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(k).Controls(i), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' The handler must be attached before Run so it fires on every page this run produces.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs at each page start of the export report. Section2 is hidden from the second page on,
    ''' while Section5 and the ReportInfo1 control in Section2 are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arIncome).Sections("Section2").Visible = False
        End If
        TryCast(sender, arIncome).Sections("Section5").Visible = False
        TryCast(sender, arIncome).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

#Region "Used for Enabling Apply Button"
    ''' <summary>
    ''' IsLoading stops OK_Button_Click from starting again while a run is in progress. Result tells
    ''' the caller whether the report was produced.
    ''' </summary>
    Public IsLoading As Boolean = False
    Public Result As Boolean = False
    Private Sub dtpStart_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpFinish_EditValueChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub chkAccountCode_CheckedChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub chkShowOIAsGP_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub
#End Region

End Class
End Namespace
