' Builds a budget balance sheet report and shows it in an ActiveReports viewer, with drill-down to
' GL transactions and export or e-mail of the result. Opening the form makes RefreshForm call the
' Redo handler, which shows the setup dialog; its OK result calls RefreshForm again, this time
' with options. RefreshForm copies current-year or previous-year account rows into a dataset and
' adds journal totals for the chosen dates. It then computes a current earnings figure, drops zero
' rows, marks group nets and sums budget periods before loading the report. The shared connection
' cn is opened at the start and closed in every outcome.
Imports GrapeCity.ActiveReports.Export
Imports GrapeCity.ActiveReports.Export.Pdf
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.clExportReports
Imports GrapeCity.ActiveReports.Viewer.Win


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetBalanceSheet
    ''' <summary>
    ''' Setup dialog kept after its first OK, so a later Redo reopens it with the previous choices;
    ''' while it is Nothing, RefreshForm opens the dialog instead of building.
    ''' </summary>
    Dim OptionsForm As frmRptBudgetBalanceSheetSetup
    Dim aReport As arBudgetBalSheet
    ''' <summary>
    ''' Dates and year of the report now shown, saved only after a successful load and passed on by
    ''' the hyperlink drill-down, so a failed rerun does not change them.
    ''' </summary>
    Dim ShownStart As Date
    Dim ShownFinish As Date
    Dim ShownYear As String

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimized before bringing it forward, since bringing a
        ' minimized window to the front would leave it invisible.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' OK stores the dialog and rebuilds the report. Cancel closes this form only if no options
    ''' were ever accepted or the viewer holds no pages, so cancelling a rerun keeps the report
    ''' already shown.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim TempForm As frmRptBudgetBalanceSheetSetup
        If OptionsForm Is Nothing Then
            TempForm = New frmRptBudgetBalanceSheetSetup
        Else
            TempForm = OptionsForm
        End If
        If TempForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = TempForm
            RefreshForm()
        Else
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' OptionsForm is still Nothing here, so RefreshForm's first act is to open the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Re-entrant with btnRedo_Click: with no options it only opens the dialog, whose OK calls back
    ''' into this method. On a period error or any failure it reopens the dialog, which again calls
    ''' back here on OK.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
        Else
            Dim intStartPeriod As Integer, intFinishPeriod As Integer

            ' The budget dates become fiscal period numbers, which are later used as column
            ' ordinals in the budget table; the LY function maps dates for the previous year.
            If OptionsForm.optCurrentYear.Checked Then
                intStartPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpStartBudget.Value)
                intFinishPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpFinishBudget.Value)
            Else
                intStartPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
                intFinishPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
            End If
            ' Only the finish period is tested. For example, a finish period of 13 shows the
            ' warning, reopens the dialog and leaves without touching the data or the connection.
            If intFinishPeriod > 12 Then
                MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btnRedo.PerformClick()
                Exit Sub
            End If
            Dim dsBudgetBalSheet As dsBudgetBalSheet, strSQ1 As String, strSQ2 As String, SQ As SqlCommand, decCurrentEarningsValue As Decimal, strCurrentEarningsGLNo As String
            Dim AcctsCEarnings As clAccountLegend, AcctsPYCEarnings As clAccountLegend
            Dim SQD As SqlCommand

            Try
                ' cn is shared and may already be open; the Finally block closes it whatever
                ' happens.
                If cn.State <> ConnectionState.Open Then cn.Open()
                aReport = New arBudgetBalSheet
                dsBudgetBalSheet = New dsBudgetBalSheet

                ' Only accounts with intAccType below 4 are read. The ordering by type, class and
                ' GL number matters: the grouping pass below finds group ends by comparing each
                ' row with the one before it.
                strSQ1 = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType < 4) ORDER BY intAccType, intAccClass, intGLNumber"
                strSQ2 = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType < 4) ORDER BY intAccType, intAccClass, intGLNumber"
                SQ = New SqlCommand
                SQ.CommandTimeout = PL_ReportTimeout
                SQ.Connection = cn
                If OptionsForm.optCurrentYear.Checked Then
                    SQ.CommandText = strSQ1
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    SQ.CommandText = strSQ2
                End If

                Using dr0 As SqlDataReader = SQ.ExecuteReader
                    Do While dr0.Read
                        ' Columns 0 to 8 receive the GL number as text, description, type, group
                        ' code, opening balance, class name, raw class number, a zero group flag
                        ' and a zero group net. Column 4 starts as the opening balance and has
                        ' journal totals added later.
                        With dsBudgetBalSheet.tblBudgetBalSheet.Rows.Add
                            .Item(0) = CStr(dr0.Item(0))
                            .Item(1) = CStr(dr0.Item(1))
                            .Item(2) = CInt(dr0.Item(2))
                            .Item(3) = CInt(dr0.Item(3))
                            .Item(4) = CDec(dr0.Item(4))
                            .Item(5) = mSysFunctions.AccountClass(CInt(dr0.Item(5)))
                            .Item(6) = CInt(dr0.Item(5))
                            .Item(7) = 0
                            .Item(8) = 0D
                        End With
                    Loop
                    dr0.Close()
                End Using
                ' An empty account table throws; the Catch shows the message and reopens the setup
                ' dialog.
                If dsBudgetBalSheet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                ' Entries 3 and 4 of a fresh clAcctLegend give the GL ranges (GLNumberFrom to
                ' GLNumberTo) whose balances are netted into the current earnings value.
                AcctsCEarnings = (New clAcctLegend(False, Nothing))(3)
                AcctsPYCEarnings = (New clAcctLegend(False, Nothing))(4)
                If OptionsForm.optCurrentYear.Checked Then
                    'Get Current Earnings
                    SQD = New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)
                    SQD.CommandTimeout = PL_ReportTimeout
                    ' Reads the length of the first GL segment. The range queries compare only
                    ' that leading part of each GL number with the legend bounds.
                    Dim cmd1 As New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                    ' SUBSTRING with start 0 in SQL Server returns one character fewer than the
                    ' length given, so @SQintLength + 1 keeps exactly the first segment. With a
                    ' length of 4, "12345678" becomes "1234".
                    Dim cmd2 As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN " _
                                            & "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE " _
                                           & "(tblJournal.dteJournalDate BETWEEN " _
                                      & "@SQStartDate AND @SQFinishDate) " _
                                          & "AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                         & "AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)


                    cmd2.CommandTimeout = PL_ReportTimeout

                    Dim cmd3 As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN " _
                                           & "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE " _
                                          & "(tblJournal.dteJournalDate BETWEEN " _
                                     & "@SQStartDate AND @SQFinishDate) " _
                                         & "AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                        & "AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                    cmd3.CommandTimeout = PL_ReportTimeout
                    ' Opening balances of the same GL range, so that each side of the earnings
                    ' figure is opening balance plus journal movement.
                    Dim cmdOB1 As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                      & "AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    cmdOB1.CommandTimeout = PL_ReportTimeout

                    Dim cmdOB2 As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                  & "AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                    cmdOB2.CommandTimeout = PL_ReportTimeout
                    ' cmd1 runs again for each parameter below; each run returns the same segment
                    ' length.
                    strCurrentEarningsGLNo = CStr(SQD.ExecuteScalar)
                    cmd2.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                    cmd2.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                    cmd2.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsCEarnings.GLNumberFrom)
                    cmd2.Parameters.AddWithValue("@SQintGLNumberTo", AcctsCEarnings.GLNumberTo)
                    cmd2.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))
                    cmd3.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                    cmd3.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                    cmd3.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsPYCEarnings.GLNumberFrom)
                    cmd3.Parameters.AddWithValue("@SQintGLNumberTo", AcctsPYCEarnings.GLNumberTo)
                    cmd3.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))
                    cmdOB1.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsCEarnings.GLNumberFrom)
                    cmdOB1.Parameters.AddWithValue("@SQintGLNumberTo", AcctsCEarnings.GLNumberTo)
                    cmdOB1.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))
                    cmdOB2.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsPYCEarnings.GLNumberFrom)
                    cmdOB2.Parameters.AddWithValue("@SQintGLNumberTo", AcctsPYCEarnings.GLNumberTo)
                    cmdOB2.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))

                    ' ISNULL in each query makes an empty range return 0 rather than DBNull, which
                    ' CDec could not convert.
                    Dim tempAmount1 As Decimal = CDec(cmd2.ExecuteScalar)
                    Dim tempAmount2 As Decimal = CDec(cmd3.ExecuteScalar)
                    Dim tempOBal1 As Decimal = CDec(cmdOB1.ExecuteScalar)
                    Dim tempOBal2 As Decimal = CDec(cmdOB2.ExecuteScalar)
                    ' Example: journals of 500 and openings of 200 in the first range, journals of
                    ' 100 and openings of 50 in the second, give (500 + 200) - (100 + 50) = 550.
                    decCurrentEarningsValue = (tempAmount1 + tempOBal1) - (tempAmount2 + tempOBal2)
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    'Get Current Earnings
                    SQD = New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)
                    SQD.CommandTimeout = PL_ReportTimeout
                    Dim cmd1 As New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                    Dim cmd2 As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN " _
                                               & "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE " _
                                              & "(tblJournalLY.dteJournalDate BETWEEN " _
                                         & "@SQStartDate AND @SQFinishDate) " _
                                             & "AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                            & "AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)


                    cmd2.CommandTimeout = PL_ReportTimeout
                    Dim cmd3 As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN " _
                                           & "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE " _
                                          & "(tblJournalLY.dteJournalDate BETWEEN " _
                                     & "@SQStartDate AND @SQFinishDate) " _
                                         & "AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                        & "AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                    cmd3.CommandTimeout = PL_ReportTimeout
                    Dim cmdOB1 As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                               & "AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                    cmdOB1.CommandTimeout = PL_ReportTimeout
                    Dim cmdOB2 As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom " _
                                               & "AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                    cmdOB2.CommandTimeout = PL_ReportTimeout

                    strCurrentEarningsGLNo = CInt(SQD.ExecuteScalar)
                    cmd2.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                    cmd2.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                    cmd2.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsCEarnings.GLNumberFrom)
                    cmd2.Parameters.AddWithValue("@SQintGLNumberTo", AcctsCEarnings.GLNumberTo)
                    cmd3.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                    cmd3.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                    cmd3.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsPYCEarnings.GLNumberFrom)
                    cmd3.Parameters.AddWithValue("@SQintGLNumberTo", AcctsPYCEarnings.GLNumberTo)
                    cmdOB1.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsCEarnings.GLNumberFrom)
                    cmdOB1.Parameters.AddWithValue("@SQintGLNumberTo", AcctsCEarnings.GLNumberTo)
                    cmdOB2.Parameters.AddWithValue("@SQintGLNumberFrom", AcctsPYCEarnings.GLNumberFrom)
                    cmdOB2.Parameters.AddWithValue("@SQintGLNumberTo", AcctsPYCEarnings.GLNumberTo)

                    ' The segment length is added last here, but every parameter is set before any
                    ' of the four commands runs, so the order does not matter.
                    cmd2.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))
                    cmd3.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))
                    cmdOB1.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))
                    cmdOB2.Parameters.AddWithValue("@SQintLength", CInt(cmd1.ExecuteScalar))


                    Dim tempAmount1 As Decimal = CDec(cmd2.ExecuteScalar)
                    Dim tempAmount2 As Decimal = CDec(cmd3.ExecuteScalar)
                    Dim tempOBal1 As Decimal = CDec(cmdOB1.ExecuteScalar)
                    Dim tempOBal2 As Decimal = CDec(cmdOB2.ExecuteScalar)
                    ' Same formula as the current-year branch: (journals + openings of the first
                    ' range) minus (journals + openings of the second).
                    decCurrentEarningsValue = (tempAmount1 + tempOBal1) - (tempAmount2 + tempOBal2)
                End If

                'NOW Flag GROUPS.
                'GETS Transactions for THAT PERIOD Only. (Before Actual Versus What this does is Actual versus Budget - all for the defined period of time from : (TO THE NEAREST PERIOD)
                'dtpStartBudget and dtpFinishBudget.

                SQ = New SqlCommand
                SQ.CommandTimeout = PL_ReportTimeout
                SQ.Connection = cn

                If OptionsForm.optCurrentYear.Checked Then
                    ' Actual movements use dtpStart to dtpFinish, not the budget dates, so actuals
                    ' and budget can cover different spans.
                    SQ.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN " _
                    & "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE " _
                     & "(tblJournal.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) " & _
                    "GROUP BY tblJournalEnt.intGLNumber"
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    SQ.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN " _
                    & "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE " _
                     & "(tblJournalLY.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) " & _
                    "GROUP BY tblJournalEntLY.intGLNumber"
                End If
                SQ.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                SQ.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                Dim str1 As String, dec1 As Decimal
                ' Every journal total scans all account rows. Totals for GL numbers with no
                ' account row, such as accounts of type 4 or higher, are dropped.
                Using dr As SqlDataReader = SQ.ExecuteReader
                    Do While dr.Read
                        str1 = CStr(dr(0))
                        dec1 = CDec(dr(1))
                        ' Each journal total is added to the account row with the same GL number,
                        ' compared as strings. The row holding the current earnings GL number is
                        ' set to decCurrentEarningsValue after this loop, whether or not the
                        ' period has journal rows.
                        For Each row As DataRow In dsBudgetBalSheet.tblBudgetBalSheet.Rows
                            If CStr(row.Item(0)) = str1 Then
                                row.Item(4) = CDec(row.Item(4)) + dec1
                            ElseIf CStr(row.Item(0)) = strCurrentEarningsGLNo Then
                                row.Item(4) = decCurrentEarningsValue
                            End If
                        Next
                    Loop
                    dr.Close()
                End Using
                For Each row As DataRow In dsBudgetBalSheet.tblBudgetBalSheet.Rows
                    If CStr(row.Item(0)) = strCurrentEarningsGLNo Then row.Item(4) = decCurrentEarningsValue
                Next

                ' Runs backwards so that RemoveAt does not shift rows not yet visited. Rows
                ' netting to exactly zero are removed before the group pass, so the report shows
                ' no zero accounts and group nets include only listed rows.
                For k As Integer = dsBudgetBalSheet.tblBudgetBalSheet.Rows.Count - 1 To 0 Step -1
                    If CDec(dsBudgetBalSheet.tblBudgetBalSheet.Rows(k).Item(4)) = 0 Then
                        dsBudgetBalSheet.tblBudgetBalSheet.Rows.RemoveAt(k)
                    End If
                Next

                ' Marks the group nets. Rows with group code 2 add their balance to decBalance.
                ' When a later row has another code, or its raw class (column 6) differs from the
                ' previous row's, the previous row gets flag 1 in column 7 and the running total
                ' in column 8.
                Dim blnGroupReached As Boolean = False, intPrevGroup As Integer = -1, decBalance As Decimal = 0
                For i As Integer = 0 To dsBudgetBalSheet.tblBudgetBalSheet.Rows.Count - 1
                    With dsBudgetBalSheet.tblBudgetBalSheet.Rows.Item(i)
                        ' Seeding the previous class from the first row stops row 0 from looking
                        ' like a class change.
                        If i = 0 Then intPrevGroup = .Item(6)
                        ' Example: codes 2, 2, 0 with balances 100, 50, 30 in one class. Rows 0
                        ' and 1 build decBalance to 150, and row 2 flags row 1 with net 150. A
                        ' code-2 row that closes the previous group starts the next total with its
                        ' own balance.
                        If blnGroupReached And (CInt(.Item(3)) <> 2 Or intPrevGroup <> CInt(.Item(6))) Then        'All records up till a new group start are flagged with the grouping.
                            With dsBudgetBalSheet.tblBudgetBalSheet.Rows.Item(i - 1)
                                .Item(7) = 1        'Flag group Net
                                .Item(8) = decBalance    'Show group Net
                                blnGroupReached = False
                                decBalance = 0
                            End With
                            'ALSO FLAG groups
                        ElseIf CInt(.Item(3)) = 1 Then
                            dsBudgetBalSheet.tblBudgetBalSheet.Rows.Item(IIf(i = 0, 0, i - 1)).Item(8) = CDec(.Item(4))
                        End If
                        If CInt(.Item(3)) = 2 Then
                            blnGroupReached = True
                            decBalance += CDec(.Item(4))
                        End If
                        intPrevGroup = .Item(6)
                    End With
                Next
                ' A group still open after the last row is closed on the last row, unless that row
                ' is already flagged.
                If blnGroupReached Then
                    With dsBudgetBalSheet.tblBudgetBalSheet.Rows.Item(dsBudgetBalSheet.tblBudgetBalSheet.Rows.Count - 1)
                        If CInt(.Item(7)) = 0 Then
                            .Item(7) = 1
                            .Item(8) = decBalance
                        End If
                    End With
                End If


                'Now Budget Amounts.

                SQ = New SqlCommand

                SQ.CommandTimeout = PL_ReportTimeout

                SQ.Connection = cn
                ' SELECT * is read by column position, so the ordinals from intStartPeriod to
                ' intFinishPeriod must line up with the period columns of the budget table.
                If OptionsForm.optCurrentYear.Checked Then
                    SQ.CommandText = "SELECT * FROM tblAcctBudgets WHERE intGLNumber = @SQGLNumber"
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    SQ.CommandText = "SELECT * FROM tblAcctBudgetsLY WHERE intGLNumber = @SQGLNumber"
                End If

                ' Budget lookups run only for rows that survived the zero-balance removal, so an
                ' account with a budget but no balance is not listed.
                For Each row As DataRow In dsBudgetBalSheet.tblBudgetBalSheet.Rows
                    Dim decAmount As Decimal = 0

                    SQ.Parameters.Clear()
                    SQ.Parameters.AddWithValue("@SQGLNumber", CStr(row.Item(0)))

                    Using dr As SqlDataReader = SQ.ExecuteReader
                        Do While dr.Read
                            ' Example: periods 3 to 5 add columns 3, 4 and 5 of each matching
                            ' budget row. An account with no budget row keeps 0.
                            For c As Integer = intStartPeriod To intFinishPeriod
                                decAmount += CDec(dr.Item(c))
                            Next
                        Loop
                        dr.Close()
                    End Using
                    ' Column 10 holds the budget total for the row.
                    row.Item(10) = decAmount
                Next



                ' Checked again because removing zero rows can empty a table that was not empty at
                ' the first check.
                If dsBudgetBalSheet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                aReport.DsBudgetBalSheet1.Merge(dsBudgetBalSheet)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName

                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                ' Only the month names of the budget dates are shown, matching the period rounding
                ' of the budget sums.
                aReport.BudgetStart.Value = Format(OptionsForm.dtpStartBudget.Value, "MMMM")
                aReport.BudgetFinish.Value = Format(OptionsForm.dtpFinishBudget.Value, "MMMM")
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReport)
                ' Set only after a successful LoadDocument, so drill-down uses the parameters of
                ' the report actually displayed.
                ShownStart = OptionsForm.dtpStart.Value
                ShownFinish = OptionsForm.dtpFinish.Value
                ' The empty string is used only when neither year option is checked.
                ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", ""))
            Catch ex As Exception
                ' The error is shown and the setup dialog reopened. Cancelling it closes the form
                ' if no report pages exist.
                ErrorDialog.Show(ex, Me, False)
                btnRedo.PerformClick()
            Finally
                ' Errors while closing are ignored, so they cannot hide an earlier exception or
                ' the normal end of the method.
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
    ''' The e-mail items pass True as the third argument and the export items pass False; otherwise
    ''' each pair makes the same call. All titles are the company name plus this form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Viewer1.Document, GrapeCity.ActiveReports.Document.SectionDocument), True, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Viewer1.Document, GrapeCity.ActiveReports.Document.SectionDocument), True, Nothing, "", False, "", False, EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Viewer1.Document, GrapeCity.ActiveReports.Document.SectionDocument), True, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Viewer1.Document, GrapeCity.ActiveReports.Document.SectionDocument), False, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Viewer1.Document, GrapeCity.ActiveReports.Document.SectionDocument), False, Nothing, "", False, "", False, EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Viewer1.Document, GrapeCity.ActiveReports.Document.SectionDocument), False, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The link text is split on semicolons, and its first two parts go to the GL transactions
        ' form with the saved dates and year; a link with fewer than two parts fails on link(1).
        Dim link() As String = e.HyperLink.Split(";"c)
        Dim RPT = New frmRptGLTransactions(link(0), link(1), ShownStart, ShownFinish, ShownYear, 1D, False)
        RPT.Show()
    End Sub


    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub
End Class
End Namespace
