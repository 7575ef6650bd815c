' Sets up and produces a two-period comparative income statement. For each of two columns the user
' picks a current, previous or history fiscal year and a date range, then a currency, a rate and
' display options. On load the control reads the latest journal dates, the history years and the
' currencies; picking a year or a currency then moves the date pickers or the exchange rate.
' OK_Button_Click runs LoadQuery to build tblIncome from account rows plus each period's
' trial-balance postings converted by the rate. It then adds segment details, applies the segment
' filter, optionally collapses rows to main accounts, and feeds two report instances:
' aReportExport, run at once with page-header handling, and aReportVar, shown in a viewer. Each
' method that queries the database closes the shared connection in its Finally block and shows
' errors in DXChildErrorDialog rather than rethrowing them.
Imports System.Windows
Imports GrapeCity.ActiveReports.Document.Section
Imports DevExpress.Xpf.Editors
Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' State between calls lives in fields: myDataSet and aReportVar are rebuilt by each LoadQuery,
    ''' while the label strings, account classes, year IDs and rate must be filled before
    ''' OK_Button_Click reads them.
    ''' </summary>
    Public Class ucRptIncomeCompSetup

#Region "Data Members"
        ''' <summary>
        ''' Clamped in the Loaded handler to no earlier than the current year's start, and used as
        ''' the default finish date whenever a current-year option is checked.
        ''' </summary>
        Dim dteMaxJourDate As Date '/// Latest date with GL data.
        ''' <summary>
        ''' Latest last-year posting date; it defaults to last year's end and becomes the default
        ''' finish date for the previous-year options.
        ''' </summary>
        Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
        ''' <summary>
        ''' One year before last year started, used as the lower bound when the history date is
        ''' clamped.
        ''' </summary>
        Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
        ''' <summary>
        ''' Latest history posting date; it defaults to the day before last year started, the last
        ''' day of the year before last year.
        ''' </summary>
        Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        ''' <summary>
        ''' Fiscal-year key for the first column, set by the history-year lookup and passed to both
        ''' queries in LoadQuery; cleared to Guid.Empty when that lookup fails.
        ''' </summary>
        Friend uidYearID1 As Guid
        ''' <summary>
        ''' Fiscal-year key for the second column, set and cleared the same way by
        ''' cboHistoryYear2_SelectedIndexChanged.
        ''' </summary>
        Friend uidYearID2 As Guid
        ''' <summary>
        ''' Exchange rate last read for the selected currency; it is 1 when no rate row is found,
        ''' and btnExchange_Click copies it back into nudExchange.
        ''' </summary>
        Dim decRate As Decimal = 1
        ''' <summary>
        ''' Currency names shown in cboCurrency, kept in the same positions as the codes added to
        ''' cboCurrencyCodes.
        ''' </summary>
        Dim lstComboboxCurrencyIncomeComp As New List(Of clsComboboxCurrencyIncomeComp)
        ''' <summary>
        ''' Fiscal years offered in cboHistoryYear1; the list for cboHistoryYear2 below is filled
        ''' from the same query rows.
        ''' </summary>
        Dim lstComboboxHistory1IncomeComp As New List(Of clsComboboxHistory1IncomeComp)
        Dim lstComboboxHistory2IncomeComp As New List(Of clsComboboxHistory2IncomeComp)
        ''' <summary>
        ''' Report shown in the viewer; recreated at the start of every LoadQuery and filled with
        ''' data and parameters in OK_Button_Click.
        ''' </summary>
        Public aReportVar As arIncomeCompVar
        ''' <summary>
        ''' Working dataset; LoadQuery replaces the whole object, so anything holding the old
        ''' reference, such as the segment filter control, must be handed the new one.
        ''' </summary>
        Dim myDataSet As New dsIncomeComp
        ''' <summary>
        ''' When True, the Loaded handler only passes the flag to the segment filter and skips all
        ''' loading, and OK_Button_Click opens no new viewer.
        ''' </summary>
        Public IsRedo As Boolean = False
        ''' <summary>
        ''' Data layer, created from the current connection string by whichever method needs it
        ''' first.
        ''' </summary>
        Private dal As Global.Palladium.DAL.DAL
        ''' <summary>
        ''' Report labels filled by FetchNamingConvention; they stay empty until that call finds at
        ''' least one row.
        ''' </summary>
        Dim strProfitAfterTax As String = ""
        Dim strProfitBeforeTax As String = ""
        Dim strGrossProfit As String = ""
        Dim strOperatingProfit As String = ""
        ''' <summary>
        ''' Account class labels in query order; LoadQuery uses an account's class number as a
        ''' position in this list.
        ''' </summary>
        Dim lstAccountClass As List(Of String)
        ''' <summary>
        ''' Pages started by the export run, counted up by RemovePageHeader and reset by
        ''' LoadReportToExport.
        ''' </summary>
        Dim reportPageCount As Integer = 0
        ''' <summary>
        ''' Separate report instance built and run by LoadReportToExport, independent of aReportVar.
        ''' </summary>
        Public aReportExport As arIncomeCompVar
        ''' <summary>
        ''' Set while OK_Button_Click works so repeated clicks return at once; its Finally block
        ''' resets it.
        ''' </summary>
        Public IsLoading As Boolean = False

#End Region

        ''' <summary>
        ''' Reads the four profit label texts for the report. If several rows come back, the last
        ''' row's values win; with no rows the fields keep what they held before.
        ''' </summary>
        Private Sub FetchNamingConvention()
            Dim dtb As New DataTable

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            dtb = dal.ucRptFetchNamingConvention
            If dtb.Rows.Count > 0 Then
                For i As Integer = 0 To dtb.Rows.Count - 1
                    strProfitAfterTax = dtb.Rows(i)("strRptProfitAfterTaxLabel")
                    strProfitBeforeTax = dtb.Rows(i)("strRptProfitBeforeTaxLabel")
                    strGrossProfit = dtb.Rows(i)("strRptGrossProfitLabel")
                    strOperatingProfit = dtb.Rows(i)("strRptOperatingProfitLabel")
                Next
            End If
        End Sub
        ''' <summary>
        ''' Fills lstAccountClass with one entry per list-data row, in row order. It needs dal to
        ''' exist already, which the Loaded handler ensures before calling it. On an error a dialog
        ''' is shown and the list keeps whatever rows were added before the failure.
        ''' </summary>
        Private Function FetchAccountClassDB()
            Try
                ' A new list on every call, so reloading never appends duplicates.
                lstAccountClass = New List(Of String)

                Dim dtb = dal.LoadListData

                '' Fill Data Table.
                If dtb.Rows.Count > 0 Then
                    For Each row As DataRow In dtb.Rows
                        lstAccountClass.Add(row("strCustomLabel"))
                    Next
                End If

            Catch ex As Exception
                Dim dxErrDlg As New DXChildErrorDialog()
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()
            Finally
                Try
                    ' Closing the shared connection has its own Try so a failure here neither
                    ' escapes the Finally nor replaces the error already handled.
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try

        End Function


        ''' <summary>
        ''' Appends three string columns per segment row to tblSubAcctDetails of the current
        ''' myDataSet. It must run after LoadQuery, because LoadQuery replaces myDataSet and would
        ''' discard these rows.
        ''' </summary>
        Private Sub LoadQuerySegmentsData()

            Try

                If (dal Is Nothing) Then
                    dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                End If

                Dim dtb = dal.ucRptLoadQuerySegmentData

                For r As Integer = 0 To dtb.Rows.Count - 1
                    With myDataSet.tblSubAcctDetails.Rows.Add()
                        ' CStr of a DBNull value raises an error, which sends control to the Catch
                        ' and leaves the rows added so far in place.
                        .Item(0) = CStr(dtb.Rows(r).Item(0))
                        .Item(1) = CStr(dtb.Rows(r).Item(1))
                        .Item(2) = CStr(dtb.Rows(r).Item(2))
                    End With
                Next


            Catch ex As Exception
                Dim dxErrDlg As New DXChildErrorDialog()
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()
            Finally
                Try
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try
        End Sub


        ''' <summary>
        ''' Builds tblIncome in a new dataset in four steps: one row per account from the first
        ''' query, the first period's postings added into column 4, the second period's into column
        ''' 5, then pruning of all-zero rows and writing of sub-account totals. Flags shared by both
        ''' posting passes record which categories received postings, and the pruning step uses them
        ''' to keep at most one all-zero row per category. It needs lstAccountClass filled and, for
        ''' history years, uidYearID1 and uidYearID2 set.
        ''' </summary>
        Private Sub LoadQuery()

            Try

                If (dal Is Nothing) Then
                    dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                End If

                ' Both the report and the dataset start fresh, so a repeated run never merges rows
                ' from the previous one.
                aReportVar = New arIncomeCompVar
                myDataSet = New dsIncomeComp

                '/// Filter for "Show Operating Income As Gross Profit."
                Dim intProfitType As Integer
                intProfitType = 0
                'Initialize command
                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn
                ' A Nullable comparison with an unset box gives Nothing, which If treats as False,
                ' so 2 is passed only when the box is plainly unchecked and 0 otherwise.
                If (chkShowOIAsGP.IsChecked = False) Then
                    intProfitType = 2
                End If

                ' The string codes match the class numbers tested later (35, 42, 43, 30) and the
                ' types 4 and 5; the six option flags tell the query which kind of year each
                ' column uses.
                Dim dtb1 = dal.ucRptIncomeCompSetupLoadQuery_1_1(optCurrentYear1.IsChecked, optCurrentYear2.IsChecked, optPreviousYear1.IsChecked,
                                                                 optPreviousYear2.IsChecked, optHistoryYear1.IsChecked, optHistoryYear2.IsChecked,
                                                                 "35", "42", "43", "4", "30", intProfitType, "5",
                                                                 uidYearID1, uidYearID2)

                Dim rowCountTable1 As Integer = dtb1.Rows.Count - 1
                For r As Integer = 0 To rowCountTable1
                    ' Rows with no group sequence in column 7 are skipped entirely and never reach
                    ' tblIncome.
                    If (IsDBNull(dtb1.Rows(r).Item(7))) Then
                        Continue For
                    End If
                    '/// Add new datarow.
                    Dim newDR = myDataSet.tblIncome.Rows.Add()

                    ' Columns hold, in order: GL number, description, type, group code, the two
                    ' period balances, class label, class number, four sub-account fields, group
                    ' sequence, and a second copy of the GL number that survives main-account
                    ' grouping.
                    newDR.Item(0) = CStr(dtb1.Rows(r).Item(0))
                    newDR.Item(1) = CStr(dtb1.Rows(r).Item(1))
                    newDR.Item(2) = CInt(dtb1.Rows(r).Item(2))
                    newDR.Item(3) = CInt(dtb1.Rows(r).Item(3))
                    ' The query's opening figure is kept only when the start date sits exactly on
                    ' the picker's lower bound; any later start date begins the column at zero, so
                    ' only postings from the second query count.
                    If (dtpStart1.EditValue = dtpStart1.MinValue) Then
                        newDR.Item(4) = CDec(dtb1.Rows(r).Item(4))
                    Else
                        newDR.Item(4) = 0D
                    End If
                    If (dtpStart2.EditValue = dtpStart2.MinValue) Then
                        newDR.Item(5) = CDec(dtb1.Rows(r).Item(5))
                    Else
                        newDR.Item(5) = 0D
                    End If
                    ' The class number is a zero-based position in lstAccountClass: class 3 shows
                    ' the fourth label read. A number past the end of the list raises an error,
                    ' and the Catch clears the dataset.
                    newDR.Item(6) = lstAccountClass(CInt(dtb1.Rows(r).Item(6)))
                    newDR.Item(7) = CInt(dtb1.Rows(r).Item(6))
                    ' Sub-account fields start at zero and are filled only by the subtotal pass
                    ' below.
                    newDR.Item(8) = 0
                    newDR.Item(9) = 0D
                    newDR.Item(10) = 0
                    newDR.Item(11) = 0D
                    newDR.Item(12) = CInt(dtb1.Rows(r).Item(7))
                    newDR.Item(13) = CStr(dtb1.Rows(r).Item(0))

                Next

                ' With no account rows there is nothing to post or prune; OK_Button_Click then
                ' reports the blank result.
                If (myDataSet.Tables.Item(0).Rows.Count = 0) Then
                    Exit Sub
                End If

                '/// Flags to determine which values are inserted.
                Dim IsGrossProfitInserted As Boolean = False
                Dim IsSalesForTheYearInserted As Boolean = False
                Dim IsTotalCOGSInserted As Boolean = False
                Dim IsTotalIncomeInserted As Boolean = False
                Dim IsTotalExpenseInserted As Boolean = False
                Dim IsOtherIncomeExpenseInserted As Boolean = False

                ' Postings for the first column, limited to its year choice, year key and date
                ' range.
                Dim dtb2 = dal.ucRptIncomeCompSetupLoadQuery_1_2(optCurrentYear1.IsChecked, optPreviousYear1.IsChecked, optHistoryYear1.IsChecked,
                                                                 uidYearID1, dtpStart1.DateTime, dtpFinish1.DateTime)

                Dim rowCountTable2 As Integer = dtb2.Rows.Count - 1
                For r As Integer = 0 To rowCountTable2

                    Dim strGLNumber As String = dtb2.Rows(r)(0)
                    ' Dividing by the rate converts to the chosen currency: 1,000 at a rate of 2.5
                    ' adds 400. A rate of zero raises an error, and the Catch then leaves an empty
                    ' dataset.
                    Dim decTrialBalance As Decimal = CDec(dtb2.Rows(r)(1)) / nudExchange.Value '// Added on Dec 14 2012.

                    '// Update transaction balances.
                    For Each dr As DataRow In myDataSet.tblIncome.Rows
                        If CStr(dr.Item(0)) = strGLNumber Then

                            ' Column 4 already holds the opening figure or zero, set when the row
                            ' was created, so postings add on top of it.
                            dr.Item(4) = CDec(dr.Item(4)) + decTrialBalance '// Compute balance of account.

                            ' Any matching posting, even one of zero, marks its category as having
                            ' data, which later lets the pruning pass drop every zero row of that
                            ' category.
                            Select Case CInt(dr.Item(7))
                                Case 35 '/// Cost of Goods Sold
                                    If IsTotalCOGSInserted = False Then
                                        IsTotalCOGSInserted = True
                                    End If
                                Case 42 '/// Other Income/Expense
                                    If IsOtherIncomeExpenseInserted = False Then
                                        IsOtherIncomeExpenseInserted = True
                                    End If
                                Case 43 '/// Total Income/Expense
                                    If IsTotalIncomeInserted = False Then
                                        IsTotalIncomeInserted = True
                                    End If
                                Case Else
                                    '/// Determine whether value should be from Gross Profit or Sales For the Year (Operating Income). 
                                    If (CInt(dr.Item(2)) = 4) Then '// Operating Income.

                                        If chkShowOIAsGP.IsChecked = True Then
                                            If IsGrossProfitInserted = False Then
                                                IsGrossProfitInserted = True
                                            End If
                                        ElseIf CInt(dr.Item(7)) = 30 Then '// Gross Profit.
                                            If IsGrossProfitInserted = False Then
                                                IsGrossProfitInserted = True
                                            End If
                                        ElseIf IsSalesForTheYearInserted = False Then
                                            IsSalesForTheYearInserted = True
                                        End If

                                    ElseIf CInt(dr.Item(2)) = 5 Then
                                        If IsTotalExpenseInserted = False Then
                                            IsTotalExpenseInserted = True
                                        End If
                                    End If

                            End Select

                        End If

                    Next
                Next

                ' Same pass for the second column, adding into column 5 and setting the same
                ' shared flags, so a category with postings in either period counts as having
                ' data.
                Dim dtb4 = dal.ucRptIncomeCompSetupLoadQuery_1_2(optCurrentYear2.IsChecked, optPreviousYear2.IsChecked, optHistoryYear2.IsChecked,
                                                                    uidYearID2, dtpStart2.DateTime, dtpFinish2.DateTime)

                Dim rowCountTable3 As Integer = dtb4.Rows.Count - 1
                For t As Integer = 0 To rowCountTable3


                    Dim strGLNumber As String = dtb4.Rows(t)(0)
                    Dim decTrialBalance As Decimal = CDec(dtb4.Rows(t)(1)) / nudExchange.Value '// Added on Dec 14 2012.

                    '// Update transaction balances.
                    For Each dr As DataRow In myDataSet.tblIncome.Rows

                        If CStr(dr.Item(0)) = strGLNumber Then

                            ' Column 5 holds the opening figure kept when dtpStart2 is at its
                            ' lower bound, or zero, before these postings are added.
                            dr.Item(5) = CDec(dr.Item(5)) + decTrialBalance '// Compute balance of account.

                            Select Case CInt(dr.Item(7))
                                Case 35 '/// Cost of Goods Sold
                                    If IsTotalCOGSInserted = False Then
                                        IsTotalCOGSInserted = True
                                    End If
                                Case 42 '/// Other Income/Expense
                                    If IsOtherIncomeExpenseInserted = False Then
                                        IsOtherIncomeExpenseInserted = True
                                    End If
                                Case 43 '/// Total Income/Expense
                                    If IsTotalIncomeInserted = False Then
                                        IsTotalIncomeInserted = True
                                    End If
                                Case Else
                                    '/// Determine whether value should be from Gross Profit or Sales For the Year (Operating Income). 
                                    If (CInt(dr.Item(2)) = 4) Then '// Operating Income.

                                        If chkShowOIAsGP.IsChecked = True Then
                                            If IsGrossProfitInserted = False Then
                                                IsGrossProfitInserted = True
                                            End If
                                        ElseIf CInt(dr.Item(7)) = 30 Then '// Gross Profit.
                                            If IsGrossProfitInserted = False Then
                                                IsGrossProfitInserted = True
                                            End If
                                        ElseIf IsSalesForTheYearInserted = False Then
                                            IsSalesForTheYearInserted = True
                                        End If

                                    ElseIf CInt(dr.Item(2)) = 5 Then
                                        If IsTotalExpenseInserted = False Then
                                            IsTotalExpenseInserted = True
                                        End If
                                    End If

                            End Select

                        End If

                    Next
                Next

                ' Walks backwards so RemoveAt(i) only shifts rows that have already been visited.
                For i As Integer = myDataSet.tblIncome.Rows.Count - 1 To 0 Step -1

                    Dim blnDeleteValueRows As Boolean = False

                    Dim dr As DataRow = myDataSet.tblIncome.Rows(i)

                    ' Only rows zero in both columns are candidates. Within a category whose flag
                    ' was set by postings, every zero row is removed; otherwise the first zero row
                    ' met from the end is kept and the rest go. Example: zero COGS rows at
                    ' positions 3, 5 and 7 with no COGS postings leave only position 7.
                    If CDec(dr.Item(4)) = 0 And CDec(dr.Item(5)) = 0 Then
                        Select Case CInt(dr.Item(7))
                            Case 35 '/// Total COGS
                                If IsTotalCOGSInserted Then
                                    blnDeleteValueRows = True
                                Else
                                    IsTotalCOGSInserted = True
                                End If
                            Case 42 '/// Other Income/Expense
                                If IsOtherIncomeExpenseInserted Then
                                    blnDeleteValueRows = True
                                Else
                                    IsOtherIncomeExpenseInserted = True
                                End If
                            Case 43 '/// Total Income/Expense
                                If IsTotalIncomeInserted Then
                                    blnDeleteValueRows = True
                                Else
                                    IsTotalIncomeInserted = True
                                End If
                            Case Else
                                '/// Determine whether value should be from Gross Profit or Sales For the Year (Operating Income). 
                                If (CInt(dr.Item(2)) = 4) Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        If IsGrossProfitInserted Then
                                            blnDeleteValueRows = True
                                        Else
                                            IsGrossProfitInserted = True
                                        End If

                                    ElseIf CInt(dr.Item(7)) = 30 Then '// Gross Profit.
                                        If IsGrossProfitInserted Then
                                            blnDeleteValueRows = True
                                        Else
                                            IsGrossProfitInserted = True
                                        End If

                                    Else
                                        If IsSalesForTheYearInserted Then
                                            blnDeleteValueRows = True
                                        Else
                                            IsSalesForTheYearInserted = True
                                        End If
                                    End If
                                ElseIf CInt(dr.Item(2)) = 5 Then
                                    If IsTotalExpenseInserted Then
                                        blnDeleteValueRows = True
                                    Else
                                        IsTotalExpenseInserted = True
                                    End If
                                Else
                                    ' Zero rows of a type other than 4 or 5, outside classes 35,
                                    ' 42 and 43, are always removed.
                                    blnDeleteValueRows = True
                                End If

                        End Select

                        If blnDeleteValueRows Then
                            myDataSet.tblIncome.Rows.RemoveAt(i)
                        End If
                    End If


                Next i

                ' Subtotal pass: group code 2 marks sub-accounts. Their balances add up while
                ' consecutive rows stay sub-accounts of one class, and the run's last row gets 1
                ' in columns 8 and 10 and the sums in 9 and 11. Example: sub-accounts of 100 and
                ' 50 followed by an ordinary row give the 50 row totals of 150.
                Dim FlagSA As Boolean = False
                Dim intGroupOLD As Integer = -1
                Dim decSubTotalAccBalance As Decimal = 0
                Dim decSubTotalAccBalance2 As Decimal = 0

                For s As Integer = 0 To myDataSet.tblIncome.Rows.Count - 1
                    Dim drC As DataRow = myDataSet.tblIncome.Rows(s)

                    ' Seeding with the first row's class keeps row 0 from looking like a class
                    ' change.
                    If s = 0 Then
                        intGroupOLD = CInt(drC.Item(7))
                    End If

                    ' A run ends at a row that is not a sub-account or at a class change. In the
                    ' class-change case this row is itself a sub-account, and because accumulation
                    ' happens after the reset, it starts the next run.
                    If FlagSA And (CInt(drC.Item(3)) <> 2 Or intGroupOLD <> CInt(drC.Item(7))) Then 'ie sub account  
                        Dim drSA As DataRow = myDataSet.tblIncome.Rows(s - 1)
                        drSA.Item(8) = 1
                        drSA.Item(9) = decSubTotalAccBalance
                        drSA.Item(10) = 1
                        drSA.Item(11) = decSubTotalAccBalance2

                        FlagSA = False
                        decSubTotalAccBalance = 0
                        decSubTotalAccBalance2 = 0
                    ElseIf CInt(drC.Item(3)) = 1 Then 'ie group account
                        With myDataSet.tblIncome.Rows(IIf(s = 0, 0, s - 1))
                            .Item(9) = CDec(drC.Item(4))
                            .Item(11) = CDec(drC.Item(5))
                        End With
                    End If

                    If CInt(drC.Item(3)) = 2 Then 'ie sub account
                        FlagSA = True
                        decSubTotalAccBalance += CDec(drC.Item(4))
                        decSubTotalAccBalance2 += CDec(drC.Item(5))
                    End If
                    intGroupOLD = CInt(drC.Item(7))
                Next

                ' A run that reaches the end of the table is flushed onto the last row, unless
                ' that row already has its flag in column 8 set.
                If FlagSA Then
                    Dim drSA1 As DataRow = myDataSet.tblIncome.Rows(myDataSet.tblIncome.Rows.Count - 1)
                    If CInt(drSA1.Item(8)) = 0 Then
                        drSA1.Item(8) = 1
                        drSA1.Item(9) = decSubTotalAccBalance
                        drSA1.Item(10) = 1
                        drSA1.Item(11) = decSubTotalAccBalance2
                    End If
                End If
            Catch ex As Exception
                ' A failed load leaves an empty dataset, so no report is built from partial
                ' balances.
                myDataSet = New dsIncomeComp
                Dim dxErrDlg As New DXChildErrorDialog()
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()
            Finally
                Try
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' On first load it reads the account classes, the latest journal dates per kind of year,
        ''' the history years and the currencies. It then clamps the dates, defaults both columns to
        ''' the current year and wires the segment filter. In redo mode it only passes IsRedo to the
        ''' filter control and keeps all existing state.
        ''' </summary>
        Private Sub ucRptIncomeCompSetup_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded

            Try

                If (dal Is Nothing) Then
                    dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                End If

                If (Me.IsRedo = True) Then
                    ucSegmentFilterCtrl.IsRedo = Me.IsRedo
                    Exit Sub
                End If

                FetchAccountClassDB()

                ' If several rows come back, later rows overwrite the dates and lists. A DBNull
                ' value is not Nothing, so a missing date reaches its fallback through the Catch
                ' when the conversion to Date fails.
                Dim dtb = dal.ucRptBusinessLogicOnLoaded_1

                For i = 0 To dtb.Rows.Count - 1

                    Try
                        If Not IsNothing(dtb.Rows(i).Item(0)) Then
                            dteMaxJourDate = dtb.Rows(i).Item(0)
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                    Catch
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End Try
                    Try
                        If Not IsNothing(dtb.Rows(i).Item(1)) Then
                            dteMaxJourDateLY = dtb.Rows(i).Item(1)
                        Else
                            ' Without a last-year date the previous-year options are disabled for
                            ' both columns.
                            optPreviousYear1.IsEnabled = False
                            optPreviousYear2.IsEnabled = False
                        End If


                    Catch
                        optPreviousYear1.IsEnabled = False
                        optPreviousYear2.IsEnabled = False
                    End Try
                    Try
                        If Not IsNothing(dtb.Rows(i).Item(2)) Then
                            dteMaxJourDateHist = dtb.Rows(i).Item(2)


                        Else
                            optHistoryYear1.IsEnabled = False
                            optHistoryYear2.IsEnabled = False
                        End If
                        ' History years are listed only while the option is still enabled; the
                        ' same fiscal years fill both combo lists as separate objects.
                        If optHistoryYear1.IsEnabled Then
                            cboHistoryYear1.ItemsSource = Nothing
                            cboHistoryYear2.ItemsSource = Nothing
                            lstComboboxHistory1IncomeComp = New List(Of clsComboboxHistory1IncomeComp)
                            lstComboboxHistory2IncomeComp = New List(Of clsComboboxHistory2IncomeComp)

                            Dim dtb1 = dal.ucRptBusinessLogicOnLoaded_2


                            For y = 0 To dtb1.Rows.Count - 1
                                Dim comboboxHistory1_Income As New clsComboboxHistory1IncomeComp
                                comboboxHistory1_Income.intFiscalYr = dtb1.Rows(y).Item(0)
                                lstComboboxHistory1IncomeComp.Add(comboboxHistory1_Income)
                                Dim comboboxHistory2_Income As New clsComboboxHistory2IncomeComp
                                comboboxHistory2_Income.intFiscalYr = dtb1.Rows(y).Item(0)
                                lstComboboxHistory2IncomeComp.Add(comboboxHistory2_Income)
                            Next

                            cboHistoryYear1.ItemsSource = lstComboboxHistory1IncomeComp
                            cboHistoryYear2.ItemsSource = lstComboboxHistory2IncomeComp


                        End If
                    Catch
                        ' Any failure in this block disables history for both columns and empties
                        ' both lists.
                        optHistoryYear1.IsEnabled = False
                        optHistoryYear2.IsEnabled = False
                        cboHistoryYear1.ItemsSource = Nothing
                        cboHistoryYear2.ItemsSource = Nothing
                        lstComboboxHistory1IncomeComp = New List(Of clsComboboxHistory1IncomeComp)
                        lstComboboxHistory2IncomeComp = New List(Of clsComboboxHistory2IncomeComp)

                    End Try

                Next


                cboCurrency.ItemsSource = Nothing
                lstComboboxCurrencyIncomeComp = New List(Of clsComboboxCurrencyIncomeComp)
                cboCurrencyCodes.Items.Clear() '// Added on Jan 8 2013.
                ' Holds the index of the currency flagged in the third column; it stays 0, the
                ' first entry, when none is flagged, and the last flagged row wins if several are.
                Dim final_Page As Integer = 0

                Dim dtb2 = dal.ucRptBusinessLogicOnLoaded_4

                For z = 0 To dtb2.Rows.Count - 1
                    Dim comboboxCurrObjIncomeComp As New clsComboboxCurrencyIncomeComp
                    ' Names go to cboCurrency and codes to cboCurrencyCodes in the same order, so
                    ' one index selects the same currency in both.
                    comboboxCurrObjIncomeComp.strCurrName = dtb2.Rows(z).Item(1)
                    lstComboboxCurrencyIncomeComp.Add(comboboxCurrObjIncomeComp)

                    Dim curIndex = lstComboboxCurrencyIncomeComp.Count - 1 '// Added on Jan 8 2013.

                    cboCurrencyCodes.Items.Add(CStr(dtb2.Rows(z).Item(0))) '// Added on Jan 8 2013.

                    If CBool(dtb2.Rows(z).Item(2)) Then '// Added on Jan 8 2013.
                        final_Page = curIndex '// Added on Jan 8 2013.
                    End If '// Added on Jan 8 2013.


                Next

                '// Load registered currency codes. This was moved here on Jan 8 2013.
                '//--------------------------------------------------------------------
                cboCurrency.ItemsSource = lstComboboxCurrencyIncomeComp
                '// Default to HCC.
                '//-------------------
                cboCurrency.SelectedIndex = final_Page '// Added on Jan 7 2013.
                cboCurrencyCodes.SelectedIndex = final_Page '// Added on Jan 7 2013.

            Catch ex As Exception
                ' Any failure restores every date field to the values it was given at field
                ' initialisation.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                dteMaxJourDateLY = mSysVariables.dteLYEnded
                dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
                dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
            Finally
                Try
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try


            ' These clamps run even after a failure. With no journal row, dteMaxJourDate keeps
            ' Date's default, the minimum value, and becomes the current year's start here.
            If (dteMaxJourDate < mSysVariables.dteCurrentYearBegan) Then
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End If

            ' A last-year date earlier than last year's start is replaced by last year's end.
            If (dteMaxJourDateLY < mSysVariables.dteLYStarted) Then
                dteMaxJourDateLY = mSysVariables.dteLYEnded
            End If

            ' A history date more than a year before last year started is replaced by the day
            ' before last year started.
            If (dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)) Then
                dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
            End If

            ' Only the first column's options are tested; when none of them is checked, both
            ' columns default to the current year.
            If (optCurrentYear1.IsChecked <> True AndAlso optPreviousYear1.IsChecked <> True AndAlso optHistoryYear1.IsChecked <> True) Then
                optCurrentYear1.IsChecked = True
                optCurrentYear2.IsChecked = True
            End If
            '//////////////////////Segment
            ucSegmentFilterCtrl.myDataSet = myDataSet
            ' Tells the filter control which column holds the GL number.
            ucSegmentFilterCtrl.strGLNumber = "GLNumber"

            ' Each selection change in the filter reruns LoadQuery through
            ' FilterSelectionChangeEvent.
            AddHandler Me.ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
            '//////////////////////
        End Sub


        ''' <summary>
        ''' Because LoadQuery replaces myDataSet, the filter control is handed the new reference
        ''' after each reload.
        ''' </summary>
        Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
            '/// On change of the selected item load the values again

            LoadQuery()
            ucSegmentFilterCtrl.myDataSet = myDataSet

        End Sub


        ''' <summary>
        ''' Validates the dates, rebuilds the data, filters it, optionally collapses it to main
        ''' accounts, then builds the export report and fills and shows the viewer report. Order
        ''' matters: LoadQuery creates a new myDataSet and aReportVar, LoadQuerySegmentsData adds to
        ''' that dataset, and both filters work on it before any report sees it.
        ''' </summary>
        Private Sub OK_Button_Click(ByVal sender As System.Object,
                                    ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
            '/// Flag to avoid running query multiple times.
            If IsLoading = True Then
                Exit Sub
            End If

            Try

                ' Or evaluates both comparisons; either column with its start after its finish
                ' stops here, before IsLoading is set.
                If (dtpStart1.EditValue > dtpFinish1.EditValue Or dtpStart2.EditValue > dtpFinish2.EditValue) Then
                    System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Set only after validation, so a rejected date range never leaves the guard on.
                IsLoading = True

                '_______________Other SQLs____________________________________________
                LoadQuery()
                LoadQuerySegmentsData()

                Dim dtbTB As DataTable
                Dim myDataSetTB As dsIncomeComp

                '/// Filter data using segment filter control.
                ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables.Item(0))

                '/// Main account only dataset.
                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                    ' Applied only in main-account mode, in addition to the table filter above.
                    ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

                End If

                '/// Load naming convention.
                Call FetchNamingConvention()

                ' The first table is the one LoadQuery filled; an empty result after filtering
                ' raises NoDataFoundException, which the Catch shows in its dialog.
                If (myDataSet.Tables.Item(0).Rows.Count = 0) Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                If (myDataSet.Tables.Item(0).Rows.Count = 0) Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                dtbTB = myDataSet.Tables.Item(0)
                myDataSetTB = myDataSet

                ' Main-account mode collapses rows sharing a GL number into one. Descriptive
                ' fields come from the group's first row, amounts and sub-account fields are
                ' summed, and GLNumber2 values are joined with commas. Example: two rows for 4000
                ' with balances 100 and 50 and GLNumber2 values A and B become one row of 150 with
                ' A,B.
                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                    myDataSetTB = New dsIncomeComp

                    Dim results = (From data In dtbTB
                                   Group data By GLNumber = data.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                                   Select GLNumber,
                                       Description = GLNumberGroup(0).Field(Of String)("Description"),
                                       [Type] = GLNumberGroup(0).Field(Of Integer)("Type"),
                                       GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                       AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                       intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                       SubAccTotal = GLNumberGroup.Sum(Function(r) r.Field(Of Integer)("SubAccTotal")),
                                       SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                       SubAccTotal2 = GLNumberGroup.Sum(Function(r) r.Field(Of Integer)("SubAccTotal2")),
                                       SubAccBalance2 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance2")),
                                       GroupSeq = GLNumberGroup(0).Field(Of Integer)("GroupSeq"),
                                       Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                       Balance2 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance2")),
                                       GLNumber2 = String.Join(",", (From fs In GLNumberGroup Select fs.Field(Of String)("GLNumber2")).ToArray)).ToList


                    ' Rows go into a fresh dataset in group order, which follows each GL number's
                    ' first appearance in the filtered table.
                    For i As Integer = 0 To results.Count - 1

                        Dim dRowIncomeComp As DataRow = myDataSetTB.tblIncome.Rows.Add
                        dRowIncomeComp.Item(0) = CStr(results(i).GLNumber)
                        dRowIncomeComp.Item(1) = CStr(results(i).Description)
                        dRowIncomeComp.Item(2) = CInt(results(i).Type)
                        dRowIncomeComp.Item(3) = CInt(results(i).GroupCode)
                        dRowIncomeComp.Item(4) = CDec(results(i).Balance)
                        dRowIncomeComp.Item(5) = CDec(results(i).Balance2)
                        dRowIncomeComp.Item(6) = CStr(results(i).AccountClass)
                        dRowIncomeComp.Item(7) = CInt(results(i).intAccClass)
                        dRowIncomeComp.Item(8) = CInt(results(i).SubAccTotal)
                        dRowIncomeComp.Item(9) = CDec(results(i).SubAccBalance)
                        dRowIncomeComp.Item(10) = CInt(results(i).SubAccTotal2)
                        dRowIncomeComp.Item(11) = CDec(results(i).SubAccBalance2)
                        dRowIncomeComp.Item(12) = CInt(results(i).GroupSeq)
                        dRowIncomeComp.Item(13) = CStr(results(i).GLNumber2)
                    Next
                End If

                ' The export report gets its own copy of the data and settings and is run at once;
                ' aReportVar then gets the same rows merged into its embedded dataset.
                LoadReportToExport(myDataSetTB)
                aReportVar.DsIncomeComp1.Merge(myDataSetTB)

                aReportVar.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportVar.StartDate.Value = dtpStart1.DateTime
                aReportVar.FinishDate.Value = dtpFinish1.DateTime
                aReportVar.StartDate2.Value = dtpStart2.DateTime
                aReportVar.FinishDate2.Value = dtpFinish2.DateTime
                aReportVar.DisplayAccCode.Value = CStr(chkAccountCode.IsChecked.Value)
                aReportVar.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

                ' The currency caption is set only for a non-home currency, in the form [name
                ' (ROE: 1.25)].
                If (cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode) Then
                    aReportVar.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
                End If

                aReportVar.ProfitAfterTax.Value = strProfitAfterTax
                aReportVar.ProfitBeforeTax.Value = strProfitBeforeTax
                aReportVar.GrossProfit.Value = strGrossProfit
                aReportVar.OperatingProfit.Value = strOperatingProfit

                ' In redo mode no new viewer is opened here; only aReportVar has been rebuilt.
                If (Me.IsRedo = False) Then
                    Dim rptViewer As New RptReportViewer(Nothing)
                    rptViewer.objUserControl = Me
                    rptViewer.objParentForm = Me
                    rptViewer.strReportFilterName = Common.strComparativeIncomeStatementFinance
                    rptViewer.btnRedo.Visibility = Visibility.Visible
                    rptViewer.Title = "Comparative Income Statement"
                    rptViewer.vvReport.LoadDocument(aReportVar)
                    Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptViewer)
                    rptViewer.Show()

                    ' Closing the viewer closes this control through RptReportViewerClosed.
                    AddHandler rptViewer.Closed, AddressOf RptReportViewerClosed
                End If

                If IsNothing(Me) Then
                    Exit Sub
                End If

                ' Hides rather than closes, so the instance and its fields stay available until
                ' the viewer's close handler closes it.
                Result = True
                Me.Hide()
                IsLoading = False

            Catch ex As Exception
                Dim objErr As New DXChildErrorDialog()
                objErr.Show(ex, False)
                objErr.ShowDialog()
            Finally
                Try

                    ' Resetting here releases the guard after an error as well as after success.
                    IsLoading = False

                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Closing the viewer reports False and closes this control.
        ''' </summary>
        Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)

            If IsNothing(Me) Then
                Exit Sub
            End If

            Result = False
            Me.Close()

        End Sub

        ''' <summary>
        ''' Cancel hides the control with Result False; it is not closed here.
        ''' </summary>
        Private Sub Cancel_Button_Click(ByVal sender As System.Object,
                                        ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click

            If IsNothing(Me) Then
                Exit Sub
            End If

            Result = False
            Me.Hide()

        End Sub

        ''' <summary>
        ''' True after a report was produced; set back to False by cancel and by closing the viewer.
        ''' </summary>
        Public Result As Boolean = False

        ''' <summary>
        ''' Current-year option for column 1: clears and disables the history combo, bounds both
        ''' pickers to the current year, and defaults to the year's start through dteMaxJourDate.
        ''' </summary>
        Private Sub optCurrentYear1_CheckedChanged(ByVal sender As System.Object,
                                                   ByVal e As System.Windows.RoutedEventArgs)
            If optCurrentYear1.IsChecked = True Then
                cboHistoryYear1.SelectedIndex = -1
                CType(cboHistoryYear1, DevExpress.Xpf.Editors.LookUpEditBase).IsEnabled = False

                ' Widening to the system limits first means the new year range is never applied
                ' while the old one is still in force.
                dtpStart1.MinValue = mSystemVariables.PL_MinDate
                dtpStart1.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish1.MinValue = mSystemVariables.PL_MinDate
                dtpFinish1.MaxValue = mSystemVariables.PL_MaxDate


                dtpStart1.MinValue = mSysVariables.dteCurrentYearBegan
                dtpStart1.MaxValue = mSysVariables.dteCurrentYearEnds
                dtpFinish1.MinValue = mSysVariables.dteCurrentYearBegan
                dtpFinish1.MaxValue = mSysVariables.dteCurrentYearEnds
                dtpStart1.EditValue = mSysVariables.dteCurrentYearBegan
                dtpFinish1.EditValue = dteMaxJourDate
            End If
        End Sub

        ''' <summary>
        ''' Same as the current-year handler, using last year's bounds and dteMaxJourDateLY as the
        ''' default finish.
        ''' </summary>
        Private Sub optPreviousYear1_CheckedChanged(ByVal sender As System.Object,
                                                    ByVal e As System.Windows.RoutedEventArgs)
            If optPreviousYear1.IsChecked = True Then
                cboHistoryYear1.SelectedIndex = -1
                CType(cboHistoryYear1, DevExpress.Xpf.Editors.LookUpEditBase).IsEnabled = False

                dtpStart1.MinValue = mSystemVariables.PL_MinDate
                dtpStart1.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish1.MinValue = mSystemVariables.PL_MinDate
                dtpFinish1.MaxValue = mSystemVariables.PL_MaxDate


                dtpStart1.MinValue = mSysVariables.dteLYStarted
                dtpStart1.MaxValue = mSysVariables.dteLYEnded
                dtpFinish1.MinValue = mSysVariables.dteLYStarted
                dtpFinish1.MaxValue = mSysVariables.dteLYEnded
                dtpStart1.EditValue = mSysVariables.dteLYStarted
                dtpFinish1.EditValue = dteMaxJourDateLY
            End If
        End Sub
        ''' <summary>
        ''' History option for column 1: opens the pickers to the system limits, enables the combo
        ''' and selects its first year; the year's own dates are set only by
        ''' cboHistoryYear1_SelectedIndexChanged.
        ''' </summary>
        Private Sub optHistoryYear1_CheckedChanged(ByVal sender As System.Object,
                                                   ByVal e As System.Windows.RoutedEventArgs)

            If optHistoryYear1.IsChecked = True Then
                dtpStart1.MinValue = mSystemVariables.PL_MinDate
                dtpStart1.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish1.MinValue = mSystemVariables.PL_MinDate
                dtpFinish1.MaxValue = mSystemVariables.PL_MaxDate
                '//////////////////////
                cboHistoryYear1.SelectedIndex = 0
                CType(cboHistoryYear1, DevExpress.Xpf.Editors.LookUpEditBase).IsEnabled = True
                '//////////////////////
            End If

        End Sub
        ''' <summary>
        ''' Column 2 counterparts of the three handlers above, working on dtpStart2, dtpFinish2 and
        ''' cboHistoryYear2.
        ''' </summary>
        Private Sub optCurrentYear2_CheckedChanged(ByVal sender As System.Object,
                                                   ByVal e As System.Windows.RoutedEventArgs)
            If optCurrentYear2.IsChecked = True Then
                cboHistoryYear2.SelectedIndex = -1
                '//////////////////////
                CType(cboHistoryYear2, DevExpress.Xpf.Editors.LookUpEditBase).IsEnabled = False

                dtpStart2.MinValue = mSystemVariables.PL_MinDate
                dtpStart2.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish2.MinValue = mSystemVariables.PL_MinDate
                dtpFinish2.MaxValue = mSystemVariables.PL_MaxDate


                dtpStart2.MinValue = mSysVariables.dteCurrentYearBegan
                dtpStart2.MaxValue = mSysVariables.dteCurrentYearEnds
                dtpFinish2.MinValue = mSysVariables.dteCurrentYearBegan
                dtpFinish2.MaxValue = mSysVariables.dteCurrentYearEnds
                dtpStart2.EditValue = mSysVariables.dteCurrentYearBegan
                dtpFinish2.EditValue = dteMaxJourDate
            End If
        End Sub
        Private Sub optPreviousYear2_CheckedChanged(ByVal sender As System.Object,
                                                    ByVal e As System.Windows.RoutedEventArgs)
            If optPreviousYear2.IsChecked = True Then
                cboHistoryYear2.SelectedIndex = -1
                '//////////////////////
                CType(cboHistoryYear2, DevExpress.Xpf.Editors.LookUpEditBase).IsEnabled = False

                dtpStart2.MinValue = mSystemVariables.PL_MinDate
                dtpStart2.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish2.MinValue = mSystemVariables.PL_MinDate
                dtpFinish2.MaxValue = mSystemVariables.PL_MaxDate

                dtpStart2.MinValue = mSysVariables.dteLYStarted
                dtpStart2.MaxValue = mSysVariables.dteLYEnded
                dtpFinish2.MinValue = mSysVariables.dteLYStarted
                dtpFinish2.MaxValue = mSysVariables.dteLYEnded
                dtpStart2.EditValue = mSysVariables.dteLYStarted
                dtpFinish2.EditValue = dteMaxJourDateLY
            End If
        End Sub
        Private Sub optHistoryYear2_CheckedChanged(ByVal sender As System.Object,
                                                   ByVal e As System.Windows.RoutedEventArgs)

            If optHistoryYear2.IsChecked = True Then
                '//////////////////////
                dtpStart2.MinValue = mSystemVariables.PL_MinDate
                dtpStart2.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish2.MinValue = mSystemVariables.PL_MinDate
                dtpFinish2.MaxValue = mSystemVariables.PL_MaxDate
                '//////////////////////
                cboHistoryYear2.SelectedIndex = 0
                CType(cboHistoryYear2, DevExpress.Xpf.Editors.LookUpEditBase).IsEnabled = True
            End If

        End Sub


        ''' <summary>
        ''' Looks up the chosen history year by its text and sets uidYearID1 and column 1's bounds
        ''' and dates. Index -1, set by the current-year and previous-year handlers, is ignored.
        ''' </summary>
        Private Sub cboHistoryYear1_SelectedIndexChanged(ByVal sender As System.Object,
                                                         ByVal e As System.Windows.RoutedEventArgs)

            If cboHistoryYear1.SelectedIndex = -1 Then
                Exit Sub
            End If

            Try
                dtpStart1.MinValue = mSystemVariables.PL_MinDate
                dtpStart1.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish1.MinValue = mSystemVariables.PL_MinDate
                dtpFinish1.MaxValue = mSystemVariables.PL_MaxDate

                If (dal Is Nothing) Then
                    dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                End If
                ' If several rows come back, the last one wins. With none, uidYearID1 is unchanged
                ' and the bounds stay at the system limits. On an error a message is shown and
                ' uidYearID1 is cleared.
                Dim dtb = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear1.Text)
                For i = 0 To dtb.Rows.Count - 1
                    uidYearID1 = dtb.Rows(i).Item(0)
                    dtpStart1.MinValue = New Date?(dtb.Rows(i).Item(1))
                    dtpStart1.MaxValue = New Date?(dtb.Rows(i).Item(2))
                    ' Start and finish default to the whole fiscal year read for the selection.
                    dtpStart1.EditValue = CDate(dtb.Rows(i).Item(1))
                    dtpFinish1.MinValue = New Date?(dtb.Rows(i).Item(1))
                    dtpFinish1.MaxValue = New Date?(dtb.Rows(i).Item(2))
                    dtpFinish1.EditValue = CDate(dtb.Rows(i).Item(2))
                Next
            Catch ex As Exception
                uidYearID1 = Guid.Empty
                Dim dxErrDlg As New DXChildErrorDialog()
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()

            Finally
                Try
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Column 2 counterpart of cboHistoryYear1_SelectedIndexChanged, setting uidYearID2; with
        ''' no rows the ID is unchanged, and on an error it is cleared.
        ''' </summary>
        Private Sub cboHistoryYear2_SelectedIndexChanged(ByVal sender As System.Object,
                                                         ByVal e As System.Windows.RoutedEventArgs)

            If cboHistoryYear2.SelectedIndex = -1 Then
                Exit Sub
            End If

            Try
                dtpStart2.MinValue = mSystemVariables.PL_MinDate
                dtpStart2.MaxValue = mSystemVariables.PL_MaxDate
                dtpFinish2.MinValue = mSystemVariables.PL_MinDate
                dtpFinish2.MaxValue = mSystemVariables.PL_MaxDate

                If (dal Is Nothing) Then
                    dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                End If
                Dim dtb = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear2.Text)

                For i = 0 To dtb.Rows.Count - 1
                    uidYearID2 = dtb.Rows(i).Item(0)
                    dtpStart2.MinValue = New Date?(dtb.Rows(i).Item(1))
                    dtpStart2.MaxValue = New Date?(dtb.Rows(i).Item(2))
                    dtpStart2.EditValue = CDate(dtb.Rows(i).Item(1))
                    dtpFinish2.MinValue = New Date?(dtb.Rows(i).Item(1))
                    dtpFinish2.MaxValue = New Date?(dtb.Rows(i).Item(2))
                    dtpFinish2.EditValue = CDate(dtb.Rows(i).Item(2))
                Next
            Catch ex As Exception
                uidYearID2 = Guid.Empty
                Dim dxErrDlg As New DXChildErrorDialog()
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()

            Finally
                Try
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Moves the code combo to the same index as the name combo, then looks up that code's
        ''' rate. The last row's rate wins, and 1 is used when none is found. The rate box and reset
        ''' button are disabled for the home currency.
        ''' </summary>
        Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As System.Object,
                                                     ByVal e As System.Windows.RoutedEventArgs)
            Try
                cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex '// Added on Jan 8 2013.

                ' Opens the shared connection; the Finally closes it again.
                If (mSystemVariables.cn.State <> ConnectionState.Open) Then
                    mSystemVariables.cn.Open()
                End If

                decRate = 1

                If (dal Is Nothing) Then
                    dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                End If
                ' The rate is looked up by the code text, not by the displayed name.
                Dim dtb = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)


                For i As Integer = 0 To dtb.Rows.Count - 1 '// Added on Jan 8 2013.
                    decRate = dtb.Rows(i).Item(0) '// Added on Jan 8 2013.
                Next

                nudExchange.Value = decRate

                If (mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text) Then
                    '// Disable txt if Home Currency Code/Symbol.
                    nudExchange.IsEnabled = False
                    btnExchange.IsEnabled = False
                Else
                    nudExchange.IsEnabled = True
                    btnExchange.IsEnabled = True
                End If

            Catch ex As Exception
                Dim dxErrDlg As New DXChildErrorDialog()
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()
            Finally
                Try
                    If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                        mSystemVariables.cn.Close()
                    End If

                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Restores the rate last read from the database, undoing manual edits to nudExchange.
        ''' </summary>
        Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

            nudExchange.Value = decRate
        End Sub

        ''' <summary>
        ''' These change handlers have empty bodies; the control values are read only when OK is
        ''' clicked.
        ''' </summary>
        Private Sub dtpStart1_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

        End Sub

        Private Sub dtpFinish1_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

        End Sub

        Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

        End Sub

        Private Sub nudExchange_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

        End Sub

        Private Sub chkAccountCode_CheckChanged(sender As Object, e As RoutedEventArgs)
        End Sub

        Private Sub chkShowOIAsGP_CheckChanged(sender As Object, e As RoutedEventArgs)
        End Sub

        Private Sub dtpStart2_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

        End Sub

        Private Sub dtpFinish2_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

        End Sub

        Private Sub chkDisplayVariance_CheckChanged(sender As Object, e As RoutedEventArgs)

        End Sub


        ''' <summary>
        ''' Builds and runs aReportExport from the given dataset with the same parameters as the
        ''' viewer report, with every text box and label set to no wrapping. The page count is reset
        ''' before the run so RemovePageHeader counts from page 1.
        ''' </summary>
        Public Sub LoadReportToExport(dataSet As DataSet)
            '/// Initialize Page Count.
            '/// -----------------------
            reportPageCount = 0

            '/// Load report.
            '/// ------------
            aReportExport = New arIncomeCompVar()
            aReportExport.DsIncomeComp1.Merge(dataSet)

            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = dtpStart1.DateTime
            aReportExport.FinishDate.Value = dtpFinish1.DateTime
            aReportExport.StartDate2.Value = dtpStart2.DateTime
            aReportExport.FinishDate2.Value = dtpFinish2.DateTime
            aReportExport.DisplayAccCode.Value = CStr(chkAccountCode.IsChecked.Value)
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

            If (cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode) Then
                aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If

            aReportExport.ProfitAfterTax.Value = strProfitAfterTax
            aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
            aReportExport.GrossProfit.Value = strGrossProfit
            aReportExport.OperatingProfit.Value = strOperatingProfit
            Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblBox As New GrapeCity.ActiveReports.SectionReportModel.Label

            For s As Integer = 0 To CInt(aReportExport.Sections.Count - 1)
                For c As Integer = 0 To CInt(aReportExport.Sections(s).Controls.Count - 1)

                    ' Matches on the runtime type name, so only controls whose class is named
                    ' exactly TextBox or Label are changed.
                    If aReportExport.Sections(s).Controls(c).GetType().Name = "TextBox" Then
                        Dim setControlTextBox As GrapeCity.ActiveReports.SectionReportModel.TextBox = aReportExport.Sections(s).Controls(c)
                        setControlTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    End If

                    If aReportExport.Sections(s).Controls(c).GetType().Name = "Label" Then
                        Dim setControlLabel As GrapeCity.ActiveReports.SectionReportModel.Label = aReportExport.Sections(s).Controls(c)
                        setControlLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    End If

                Next
            Next


            ' The handler is attached before Run so it sees every page start of this run.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            '/// Exports Displays Page Header on only the first page.
            aReportExport.Run()


        End Sub

        ''' <summary>
        ''' Runs at each page start of the export. From page 2 on, Section2 is hidden, while
        ''' Section5 and the ReportInfo1 control in Section2 are hidden on every page. Example: a
        ''' three-page run shows Section2 on page 1 only.
        ''' </summary>
        Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
            reportPageCount = reportPageCount + 1

            If ((reportPageCount) > 1) Then
                TryCast(sender, arIncomeCompVar).Sections("Section2").Visible = False
            End If

            TryCast(sender, arIncomeCompVar).Sections("Section5").Visible = False
            TryCast(sender, arIncomeCompVar).Sections("Section2").Controls("ReportInfo1").Visible = False

        End Sub
    End Class
End Namespace
