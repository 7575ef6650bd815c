' Builds and shows a budget income report that compares each account's actual figures with its
' budget. It covers the current and the previous fiscal year, both month-to-date and year-to-date,
' as at the date picked on the options form. RefreshForm loads the accounts into a dsBudgetIncomeF
' table, adds journal totals from four date ranges and budget totals from two budget tables, drops
' zero rows, and hands the data to an ActiveReports report shown in Viewer1. The accepted options
' form and the current report are kept in fields, so Redo can reopen the options with their old
' values and the export items can work on the report on screen. The shared connection
' mSystemVariables.cn is opened at the start of each refresh and closed in its Finally block.
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Report viewer form. The constructor centres it, Load triggers the first refresh, and every later
''' refresh passes through the options dialog opened by btnRedo.
''' </summary>
Public Class frmRptBudgetIncomeF

    ''' <summary>
    ''' Options dialog from the last accepted run. It stays Nothing until the user first presses OK,
    ''' and RefreshForm tests it to decide whether it must ask for options before building anything.
    ''' </summary>
    Private OptionsForm As frmRptBudgetIncomeFSet
    ''' <summary>
    ''' Report currently shown in the viewer. The export handlers use its Document, and a failed
    ''' refresh puts back the instance that was showing before.
    ''' </summary>
    Private aReport As arBudgetIncomeF

    ''' <summary>
    ''' Restores the main window if it is minimized and raises it, leaving this report form open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the options dialog, reusing the kept instance so the previous selections reappear. On
    ''' OK the instance is stored and the report is rebuilt.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim mForm As frmRptBudgetIncomeFSet

        ' On first use a fresh dialog is created. It only becomes OptionsForm once accepted, so a
        ' cancelled first dialog leaves OptionsForm as Nothing.
        If OptionsForm Is Nothing Then

            mForm = New frmRptBudgetIncomeFSet()

        Else

            mForm = OptionsForm

        End If

        ' Modal to this form. The result decides between rebuilding the report and possibly
        ' closing the form.
        If mForm.ShowDialog(Me) <> DialogResult.OK Then

            ' On cancel the form closes only when it has nothing to show: no options were ever
            ' accepted, or the viewer holds no pages. Otherwise the report already on screen
            ' stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()

        Else

            ' Storing the dialog before the refresh is required, because RefreshForm reads every
            ' setting from OptionsForm.
            OptionsForm = mForm

            ' RefreshForm may call btnRedo again, for example on a bad period range or an error.
            ' The dialog can therefore keep reappearing until a valid report is built or the user
            ' cancels.
            Me.RefreshForm()

        End If

    End Sub
    ''' <summary>
    ''' Builds the first report. OptionsForm is still Nothing at this point, so RefreshForm goes
    ''' straight to the options dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.RefreshForm()

    End Sub
    ''' <summary>
    ''' Rebuilds the report from OptionsForm: checks the period range, fills one row per account,
    ''' sums amounts into columns 4 to 11, prunes zero rows and loads the result into the viewer.
    ''' Columns: 4 CY month-to-date actual, 5 CY closing-period budget, 6 LY month-to-date actual, 7
    ''' LY closing-period budget, 8 CY opening balance plus YTD actual, 9 CY budget summed over the
    ''' period range, 10 LY opening balance plus YTD actual, 11 LY summed budget. Any exception
    ''' restores the previous report and reopens the options.
    ''' </summary>
    Public Sub RefreshForm()

        'If the report is called directly we will not have the options form so we need to get it...
        If OptionsForm Is Nothing Then

            ' With no options, the button handler shows the dialog and, on OK, calls back into
            ' this method. This call must therefore stop here instead of carrying on with Nothing.
            btnRedo.PerformClick()

            Exit Sub

        End If

        ' Kept so the Catch block can restore the report that was showing before this attempt.
        Dim aPrevReport As arBudgetIncomeF = aReport

        Try

            ' Opens the shared connection only if it is not already open. The Finally below closes
            ' it whatever the outcome.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Comparison date one year earlier. DateAdd clamps to the month end, so an as-at date
            ' of 29 Feb 2024 gives 28 Feb 2023.
            Dim dteLYAsAt As Date = DateAdd(DateInterval.Year, -1, OptionsForm.dtpAsAt.Value)
            ' Period numbers for the start and end of the current-year range. They are later used
            ' directly as column ordinals into each budget row, so the open-to-close span picks
            ' which budget columns are summed.
            Dim iAmtCYOpen As Integer = Settings.mSysFunctions.FiscalPeriod(Settings.mSysVariables.dteCurrentYearBegan)
            Dim iAmtCYClose As Integer = Settings.mSysFunctions.FiscalPeriod(OptionsForm.dtpAsAt.Value)
            ' The same pair for the previous year, taken from last year's start and the shifted
            ' as-at date.
            Dim iAmtLYOpen As Integer = Settings.mSysFunctions.FiscalPeriodLY(Settings.mSysVariables.dteLYStarted)
            Dim iAmtLYClose As Integer = Settings.mSysFunctions.FiscalPeriodLY(dteLYAsAt)

            ' Budget rows are read by period ordinal up to the close period, so a close period
            ' above 12 is refused before any data work. The user is sent back to the options and
            ' the Finally still closes the connection.
            If iAmtCYClose > 12 Then

                MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                btnRedo.PerformClick()

                Exit Sub

            End If

            ' Same limit for the previous year's close period.
            If iAmtLYClose > 12 Then

                MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                btnRedo.PerformClick()

                Exit Sub

            End If

            ' The report always compares with last year, so an empty tblAccountsLY stops the run.
            ' The exception lands in the Catch below, which shows it and reopens the options.
            If CLng(New SqlClient.SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", mSystemVariables.cn).ExecuteScalar) = 0 Then

                Throw New Settings.InvalidUserOperationException("Financial data for the previous fiscal year was not found.")

            End If

            ' A new report instance is made each run. It reaches the screen only through
            ' LoadDocument, and the Catch restores aPrevReport otherwise.
            aReport = New arBudgetIncomeF()

            Dim ds As New dsBudgetIncomeF()

            ' Group sequence the query gives ordinary revenue accounts. It is 0, sharing the
            ' ControlInvCost revenue group, when chkShowOIAsGP is checked, and 2, a group of its
            ' own, when it is unchecked.
            Dim iCode_Type5 As Integer = 0

            If OptionsForm.chkShowOIAsGP.Checked = False Then iCode_Type5 = 2

            'Now LOAD the accounts to this incomplete unbound DataSet...
            Dim cmdSQ2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intGLNumber, strDesc, intAccType, intGroupCode, " _
                                                                        + "decOpenBalance, " _
                                                                        + "ISNULL((SELECT decOpenBalance FROM tblAccountsLY WHERE intGLNumber = tblAccounts.intGLNumber),0), " _
                                                                        + "intAccClass, " _
                                                                        + "'GroupSeq' = CASE WHEN intAccClass = " & CInt(Settings.AccountClasses.SalesReturns) & " THEN 1 " _
                                                                        + "WHEN intAccClass = " & CInt(Settings.AccountClasses.DiscountAllowed) & " THEN 4 " _
                                                                        + "WHEN intAccClass = " & CInt(Settings.AccountClasses.DiscountReceived) & " THEN 5 " _
                                                                        + "WHEN intAccType = " & CInt(Settings.AccountTypes.Revenue) & " AND intAccClass = " & CInt(Settings.AccountClasses.ControlInvCost) & " THEN 0 " _
                                                                        + "WHEN intAccType = " & CInt(Settings.AccountTypes.Revenue) & " THEN " & iCode_Type5 & "" _
                                                                        + "WHEN intAccType = " & CInt(Settings.AccountTypes.COGS) & " THEN 3 " _
                                                                        + "ELSE NULL END " _
                                                                        + "FROM tblAccounts " _
                                                                        + "WHERE (intAccType >= " & CInt(Settings.AccountTypes.Revenue) & ") AND (intGroupCode <= 2) " _
                                                                        + "ORDER BY GroupSeq, intGLNumber", mSystemVariables.cn)

            ' Every command in this method uses the report timeout from mSystemVariables.
            cmdSQ2.CommandTimeout = mSystemVariables.PL_ReportTimeout

            ' The account query returns GL number, description, type, group code, this year's
            ' opening balance, last year's opening balance (0 when the account is absent from
            ' tblAccountsLY) and class. Rows are sorted by the computed group sequence and then GL
            ' number, so the table comes out already grouped.
            Using rdr As SqlClient.SqlDataReader = cmdSQ2.ExecuteReader

                While rdr.Read

                    ' Rows.Add with no values appends a default row and returns it, so the columns
                    ' are filled after the row is already in the table. Column 0 holds the GL
                    ' number as text, and every later match is a string comparison against it.
                    Dim drNew As DataRow = ds.tblBudget.Rows.Add

                    drNew(0) = CStr(rdr(0))
                    drNew(1) = CStr(rdr(1))
                    drNew(2) = CInt(rdr(2))
                    drNew(3) = CInt(rdr(3))

                    ' Every amount column starts at zero because later passes add to it with
                    ' CDec(column) + amount, which would fail on DBNull.
                    drNew(4) = 0D
                    drNew(5) = 0D
                    drNew(6) = 0D
                    drNew(7) = 0D
                    drNew(8) = 0D
                    drNew(9) = 0D
                    drNew(10) = 0D
                    drNew(11) = 0D

                    ' The LY balance cannot be NULL because the query wraps its subquery in
                    ' ISNULL.
                    Dim dOB As Decimal = CDec(rdr(4))
                    Dim dLY As Decimal = CDec(rdr(5))

                    ' Opening balances seed the year-to-date columns, so adding the YTD journal
                    ' totals gives closing figures. For example, an opening balance of 1,000 and a
                    ' journal total of -250 leave 750 in column 8.
                    drNew(8) = dOB
                    drNew(10) = dLY

                    ' Column 12 gets the class text from AccountClass. Column 13 gets the raw
                    ' class number that every later Select Case tests.
                    drNew(12) = Settings.mSysFunctions.AccountClass(CInt(rdr(6)))
                    drNew(13) = CInt(rdr(6))

                    ' Column 14 repeats the query's GroupSeq in code. The three special classes
                    ' win over the account type, revenue gets 0 or 2 as in the query, COGS gets 3,
                    ' and any other row leaves column 14 unset.
                    Select Case CInt(rdr(6))

                        Case Settings.AccountClasses.SalesReturns

                            drNew(14) = 1

                        Case Settings.AccountClasses.DiscountAllowed

                            drNew(14) = 4

                        Case Settings.AccountClasses.DiscountReceived

                            drNew(14) = 5

                        Case Else

                            If CInt(rdr(2)) = Settings.AccountTypes.Revenue Then

                                If OptionsForm.chkShowOIAsGP.Checked Then

                                    drNew(14) = 0

                                ElseIf CInt(rdr(6)) = Settings.AccountClasses.ControlInvCost Then

                                    drNew(14) = 0

                                Else

                                    drNew(14) = 2

                                End If

                            ElseIf CInt(rdr(2)) = Settings.AccountTypes.COGS Then

                                drNew(14) = 3

                            End If

                    End Select

                End While

                rdr.Close()

            End Using


            ' No matching accounts at all ends the run with NoDataFoundException, which the Catch
            ' handles like any other error.
            If ds.Tables(0).Rows.Count = 0 Then

                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            End If

            ' One flag per category: 1 SalesReturns, 2 DiscountAllowed, 3 DiscountReceived, 4
            ' revenue in group 0 (ControlInvCost revenue, or all revenue when chkShowOIAsGP is
            ' checked), 5 other revenue, 6 COGS. By the pruning pass a flag is True when its
            ' category had a nonzero total in some date slice, and that decides whether its
            ' all-zero rows may be dropped.
            Dim iFirst_ReportGRCat_1_Rec As Boolean = False
            Dim iFirst_ReportGRCat_2_Rec As Boolean = False
            Dim iFirst_ReportGRCat_3_Rec As Boolean = False
            Dim iFirst_ReportGRCat_4_Rec As Boolean = False
            Dim iFirst_ReportGRCat_5_Rec As Boolean = False
            Dim iFirst_ReportGRCat_6_Rec As Boolean = False

            ' Category totals for the current-year YTD slice. Only whether each is zero is used
            ' later, to settle the flags.
            Dim dAmtType_1 As Decimal = 0.0
            Dim dAmtType_2 As Decimal = 0.0
            Dim dAmtType_3 As Decimal = 0.0
            Dim dAmtType_4 As Decimal = 0.0
            Dim dAmtType_5 As Decimal = 0.0
            Dim dAmtType_6 As Decimal = 0.0

            ' Sums journal entries per GL number between @SQStart and @SQFinish, both ends
            ' included. It runs twice: once for the year to date and once for the month to date.
            Dim cmdSQ As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " _
                                                                       + "FROM tblJournalEnt " _
                                                                       + "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                                                                       + "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) " _
                                                                       + "GROUP BY tblJournalEnt.intGLNumber", mSystemVariables.cn)

            cmdSQ.CommandTimeout = mSystemVariables.PL_ReportTimeout

            ' The same grouping over the previous-year journal tables, run for last year's YTD and
            ' month-to-date ranges.
            Dim cmdSQx As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " _
                                                                       + "FROM tblJournalEntLY " _
                                                                       + "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                                                                       + "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) " _
                                                                       + "GROUP BY tblJournalEntLY.intGLNumber", mSystemVariables.cn)

            cmdSQx.CommandTimeout = mSystemVariables.PL_ReportTimeout

            ' Parameters are cleared before each reuse so the command never carries two @SQStart
            ' values.
            cmdSQ.Parameters.Clear()

            ' Current-year YTD range runs from the date the current year began to the as-at date.
            cmdSQ.Parameters.AddWithValue("@SQStart", Settings.mSysVariables.dteCurrentYearBegan)
            cmdSQ.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)

            Using rdr As SqlClient.SqlDataReader = cmdSQ.ExecuteReader

                While rdr.Read

                    ' The reader values are converted implicitly. The GL number becomes text so it
                    ' can be compared with column 0.
                    Dim sAcct As String = rdr(0)
                    Dim dAmt As Decimal = rdr(1)

                    ' Each journal total is matched by scanning every account row. The scan does
                    ' not stop at the first match, so every row with that GL number gets the
                    ' amount. Totals for GL numbers not in the account list are ignored.
                    For Each drAcct As DataRow In ds.tblBudget.Rows

                        If CStr(drAcct(0)) = sAcct Then

                            ' Update the account for this date value. 
                            drAcct(8) = CDec(drAcct(8)) + dAmt

                            ' Determine the cell in the report to update.
                            Select Case CInt(drAcct(13))

                                ' The special classes are tested first, and Continue For skips the
                                ' type test. Such an account therefore counts only in categories 1
                                ' to 3, even when its type is revenue or COGS.
                                Case Settings.AccountClasses.SalesReturns


                                    dAmtType_1 += dAmt

                                    If iFirst_ReportGRCat_1_Rec = False Then iFirst_ReportGRCat_1_Rec = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountAllowed

                                    dAmtType_2 += dAmt

                                    If iFirst_ReportGRCat_2_Rec = False Then iFirst_ReportGRCat_2_Rec = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountReceived

                                    dAmtType_3 += dAmt

                                    If iFirst_ReportGRCat_3_Rec = False Then iFirst_ReportGRCat_3_Rec = True

                                    Continue For

                            End Select

                            ' Remaining rows are split by type. Revenue goes to category 4 when
                            ' chkShowOIAsGP is checked or the class is ControlInvCost, and to 5
                            ' otherwise. COGS goes to 6. Any other type still updates its row but
                            ' adds to no category.
                            Select Case CInt(drAcct(2))


                                Case Settings.AccountTypes.Revenue

                                    If OptionsForm.chkShowOIAsGP.Checked Then

                                        dAmtType_4 += dAmt

                                        If iFirst_ReportGRCat_4_Rec = False Then iFirst_ReportGRCat_4_Rec = True

                                    Else

                                        If CInt(drAcct(13)) = Settings.AccountClasses.ControlInvCost Then

                                            dAmtType_4 += dAmt

                                            If iFirst_ReportGRCat_4_Rec = False Then iFirst_ReportGRCat_4_Rec = True

                                        Else

                                            dAmtType_5 += dAmt

                                            If iFirst_ReportGRCat_5_Rec = False Then iFirst_ReportGRCat_5_Rec = True

                                        End If

                                    End If


                                ' COGS accounts always count in category 6, whatever chkShowOIAsGP
                                ' says.
                                Case Settings.AccountTypes.COGS

                                    dAmtType_6 += dAmt

                                    If iFirst_ReportGRCat_6_Rec = False Then iFirst_ReportGRCat_6_Rec = True

                            End Select

                        End If

                    Next

                End While

                rdr.Close()

            End Using


            ' A category whose amounts net to zero is treated as having no activity. For example,
            ' +300 and -300 in sales returns leave flag 1 False.
            If dAmtType_1 = 0 Then iFirst_ReportGRCat_1_Rec = False
            If dAmtType_2 = 0 Then iFirst_ReportGRCat_2_Rec = False
            If dAmtType_3 = 0 Then iFirst_ReportGRCat_3_Rec = False
            If dAmtType_4 = 0 Then iFirst_ReportGRCat_4_Rec = False
            If dAmtType_5 = 0 Then iFirst_ReportGRCat_5_Rec = False
            If dAmtType_6 = 0 Then iFirst_ReportGRCat_6_Rec = False

            ' Previous-year YTD slice. It follows the same rules but fills column 10 and keeps its
            ' own flags and totals.
            Dim iFirst_ReportGRCat_1_Rec_LY As Boolean = False
            Dim iFirst_ReportGRCat_2_Rec_LY As Boolean = False
            Dim iFirst_ReportGRCat_3_Rec_LY As Boolean = False
            Dim iFirst_ReportGRCat_4_Rec_LY As Boolean = False
            Dim iFirst_ReportGRCat_5_Rec_LY As Boolean = False
            Dim iFirst_ReportGRCat_6_Rec_LY As Boolean = False

            Dim dAmtType_1_LY As Decimal = 0.0
            Dim dAmtType_2_LY As Decimal = 0.0
            Dim dAmtType_3_LY As Decimal = 0.0
            Dim dAmtType_4_LY As Decimal = 0.0
            Dim dAmtType_5_LY As Decimal = 0.0
            Dim dAmtType_6_LY As Decimal = 0.0

            cmdSQx.Parameters.Clear()

            ' LY YTD range runs from last year's start to the as-at date moved back one year.
            cmdSQx.Parameters.AddWithValue("@SQStart", Settings.mSysVariables.dteLYStarted)
            cmdSQx.Parameters.AddWithValue("@SQFinish", dteLYAsAt)

            ' The scan and category rules match the current-year pass exactly, so a given account
            ' lands in the same category in every slice.
            Using rdr As SqlClient.SqlDataReader = cmdSQx.ExecuteReader

                While rdr.Read

                    Dim sAcct As String = rdr(0)
                    Dim dAmt As Decimal = rdr(1)

                    For Each drAcct As DataRow In ds.tblBudget.Rows

                        If CStr(drAcct(0)) = sAcct Then

                            'Update the account for this date value.
                            drAcct(10) = CDec(drAcct(10)) + dAmt

                            'Determine the cell in the report to update.
                            Select Case CInt(drAcct(13))
                                Case Settings.AccountClasses.SalesReturns


                                    dAmtType_1_LY += dAmt

                                    If iFirst_ReportGRCat_1_Rec_LY = False Then iFirst_ReportGRCat_1_Rec_LY = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountAllowed

                                    dAmtType_2_LY += dAmt

                                    If iFirst_ReportGRCat_2_Rec_LY = False Then iFirst_ReportGRCat_2_Rec_LY = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountReceived

                                    dAmtType_3_LY += dAmt

                                    If iFirst_ReportGRCat_3_Rec_LY = False Then iFirst_ReportGRCat_3_Rec_LY = True

                                    Continue For

                            End Select

                            Select Case CInt(drAcct(2))

                                Case Settings.AccountTypes.Revenue

                                    If OptionsForm.chkShowOIAsGP.Checked Then

                                        dAmtType_4_LY += dAmt

                                        If iFirst_ReportGRCat_4_Rec_LY = False Then iFirst_ReportGRCat_4_Rec_LY = True

                                    Else

                                        If CInt(drAcct(13)) = Settings.AccountClasses.ControlInvCost Then

                                            dAmtType_4_LY += dAmt

                                            If iFirst_ReportGRCat_4_Rec_LY = False Then iFirst_ReportGRCat_4_Rec_LY = True

                                        Else

                                            dAmtType_5_LY += dAmt

                                            If iFirst_ReportGRCat_5_Rec_LY = False Then iFirst_ReportGRCat_5_Rec_LY = True

                                        End If

                                    End If

                                Case Settings.AccountTypes.COGS

                                    dAmtType_6_LY += dAmt

                                    If iFirst_ReportGRCat_6_Rec_LY = False Then iFirst_ReportGRCat_6_Rec_LY = True

                            End Select

                        End If

                    Next

                End While

                rdr.Close()

            End Using

            ' Folds in the LY slice. A category still False takes the LY flag when the LY total is
            ' nonzero, and a nonzero total means some amount was added, so the flag becomes True.
            ' Each later slice repeats this pattern.
            If iFirst_ReportGRCat_1_Rec = False And dAmtType_1_LY <> 0 Then iFirst_ReportGRCat_1_Rec = iFirst_ReportGRCat_1_Rec_LY
            If iFirst_ReportGRCat_2_Rec = False And dAmtType_2_LY <> 0 Then iFirst_ReportGRCat_2_Rec = iFirst_ReportGRCat_2_Rec_LY
            If iFirst_ReportGRCat_3_Rec = False And dAmtType_3_LY <> 0 Then iFirst_ReportGRCat_3_Rec = iFirst_ReportGRCat_3_Rec_LY
            If iFirst_ReportGRCat_4_Rec = False And dAmtType_4_LY <> 0 Then iFirst_ReportGRCat_4_Rec = iFirst_ReportGRCat_4_Rec_LY
            If iFirst_ReportGRCat_5_Rec = False And dAmtType_5_LY <> 0 Then iFirst_ReportGRCat_5_Rec = iFirst_ReportGRCat_5_Rec_LY
            If iFirst_ReportGRCat_6_Rec = False And dAmtType_6_LY <> 0 Then iFirst_ReportGRCat_6_Rec = iFirst_ReportGRCat_6_Rec_LY

            ' Current month-to-date slice, added into column 4.
            Dim iFirst_ReportGRCat_1_Rec_Q As Boolean = False
            Dim iFirst_ReportGRCat_2_Rec_Q As Boolean = False
            Dim iFirst_ReportGRCat_3_Rec_Q As Boolean = False
            Dim iFirst_ReportGRCat_4_Rec_Q As Boolean = False
            Dim iFirst_ReportGRCat_5_Rec_Q As Boolean = False
            Dim iFirst_ReportGRCat_6_Rec_Q As Boolean = False

            Dim dAmtType_1_Q As Decimal = 0.0
            Dim dAmtType_2_Q As Decimal = 0.0
            Dim dAmtType_3_Q As Decimal = 0.0
            Dim dAmtType_4_Q As Decimal = 0.0
            Dim dAmtType_5_Q As Decimal = 0.0
            Dim dAmtType_6_Q As Decimal = 0.0

            ' Month start of the as-at date. For example, an as-at date of 17 March gives a range
            ' from 1 March to 17 March.
            Dim dteQCOBegan As Date = New Date(OptionsForm.dtpAsAt.Value.Year, OptionsForm.dtpAsAt.Value.Month, 1)

            cmdSQ.Parameters.Clear()

            cmdSQ.Parameters.AddWithValue("@SQStart", dteQCOBegan)
            cmdSQ.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)

            ' Same matching and category rules as the YTD pass; only the target column differs.
            Using rdr As SqlClient.SqlDataReader = cmdSQ.ExecuteReader

                While rdr.Read

                    Dim sAcct As String = rdr(0)
                    Dim dAmt As Decimal = rdr(1)

                    For Each drAcct As DataRow In ds.tblBudget.Rows

                        If CStr(drAcct(0)) = sAcct Then

                            'Update the account for this date value.
                            drAcct(4) = CDec(drAcct(4)) + dAmt

                            'Determine the cell in the report to update.
                            Select Case CInt(drAcct(13))

                                Case Settings.AccountClasses.SalesReturns


                                    dAmtType_1_Q += dAmt

                                    If iFirst_ReportGRCat_1_Rec_Q = False Then iFirst_ReportGRCat_1_Rec_Q = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountAllowed

                                    dAmtType_2_Q += dAmt

                                    If iFirst_ReportGRCat_2_Rec_Q = False Then iFirst_ReportGRCat_2_Rec_Q = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountReceived

                                    dAmtType_3_Q += dAmt

                                    If iFirst_ReportGRCat_3_Rec_Q = False Then iFirst_ReportGRCat_3_Rec_Q = True

                                    Continue For

                            End Select

                            Select Case CInt(drAcct(2))

                                Case Settings.AccountTypes.Revenue

                                    If OptionsForm.chkShowOIAsGP.Checked Then

                                        dAmtType_4_Q += dAmt

                                        If iFirst_ReportGRCat_4_Rec_Q = False Then iFirst_ReportGRCat_4_Rec_Q = True

                                    Else

                                        If CInt(drAcct(13)) = Settings.AccountClasses.ControlInvCost Then

                                            dAmtType_4_Q += dAmt

                                            If iFirst_ReportGRCat_4_Rec_Q = False Then iFirst_ReportGRCat_4_Rec_Q = True

                                        Else

                                            dAmtType_5_Q += dAmt

                                            If iFirst_ReportGRCat_5_Rec_Q = False Then iFirst_ReportGRCat_5_Rec_Q = True

                                        End If

                                    End If

                                Case Settings.AccountTypes.COGS

                                    dAmtType_6_Q += dAmt

                                    If iFirst_ReportGRCat_6_Rec_Q = False Then iFirst_ReportGRCat_6_Rec_Q = True

                            End Select

                        End If

                    Next

                End While

                rdr.Close()

            End Using

            ' Folds the current month-to-date totals into the category flags.
            If iFirst_ReportGRCat_1_Rec = False And dAmtType_1_Q <> 0 Then iFirst_ReportGRCat_1_Rec = iFirst_ReportGRCat_1_Rec_Q
            If iFirst_ReportGRCat_2_Rec = False And dAmtType_2_Q <> 0 Then iFirst_ReportGRCat_2_Rec = iFirst_ReportGRCat_2_Rec_Q
            If iFirst_ReportGRCat_3_Rec = False And dAmtType_3_Q <> 0 Then iFirst_ReportGRCat_3_Rec = iFirst_ReportGRCat_3_Rec_Q
            If iFirst_ReportGRCat_4_Rec = False And dAmtType_4_Q <> 0 Then iFirst_ReportGRCat_4_Rec = iFirst_ReportGRCat_4_Rec_Q
            If iFirst_ReportGRCat_5_Rec = False And dAmtType_5_Q <> 0 Then iFirst_ReportGRCat_5_Rec = iFirst_ReportGRCat_5_Rec_Q
            If iFirst_ReportGRCat_6_Rec = False And dAmtType_6_Q <> 0 Then iFirst_ReportGRCat_6_Rec = iFirst_ReportGRCat_6_Rec_Q

            ' Previous-year month-to-date slice, added into column 6.
            Dim iFirst_ReportGRCat_1_Rec_QLY As Boolean = False
            Dim iFirst_ReportGRCat_2_Rec_QLY As Boolean = False
            Dim iFirst_ReportGRCat_3_Rec_QLY As Boolean = False
            Dim iFirst_ReportGRCat_4_Rec_QLY As Boolean = False
            Dim iFirst_ReportGRCat_5_Rec_QLY As Boolean = False
            Dim iFirst_ReportGRCat_6_Rec_QLY As Boolean = False

            Dim dAmtType_1_QLY As Decimal = 0.0
            Dim dAmtType_2_QLY As Decimal = 0.0
            Dim dAmtType_3_QLY As Decimal = 0.0
            Dim dAmtType_4_QLY As Decimal = 0.0
            Dim dAmtType_5_QLY As Decimal = 0.0
            Dim dAmtType_6_QLY As Decimal = 0.0

            ' Same month-start rule, applied to last year's shifted as-at date.
            Dim dteQLYBegan As Date = New Date(dteLYAsAt.Year, dteLYAsAt.Month, 1)

            cmdSQx.Parameters.Clear()

            cmdSQx.Parameters.AddWithValue("@SQStart", dteQLYBegan)
            cmdSQx.Parameters.AddWithValue("@SQFinish", dteLYAsAt)

            Using rdr As SqlClient.SqlDataReader = cmdSQx.ExecuteReader

                While rdr.Read

                    Dim sAcct As String = rdr(0)
                    Dim dAmt As Decimal = rdr(1)

                    For Each drAcct As DataRow In ds.tblBudget.Rows

                        If CStr(drAcct(0)) = sAcct Then

                            'Update the account for this date value.
                            drAcct(6) = CDec(drAcct(6)) + dAmt

                            'Determine the cell in the report to update.
                            Select Case CInt(drAcct(13))

                                Case Settings.AccountClasses.SalesReturns

                                    dAmtType_1_QLY += dAmt

                                    If iFirst_ReportGRCat_1_Rec_QLY = False Then iFirst_ReportGRCat_1_Rec_QLY = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountAllowed

                                    dAmtType_2_QLY += dAmt

                                    If iFirst_ReportGRCat_2_Rec_QLY = False Then iFirst_ReportGRCat_2_Rec_QLY = True

                                    Continue For

                                Case Settings.AccountClasses.DiscountReceived

                                    dAmtType_3_QLY += dAmt

                                    If iFirst_ReportGRCat_3_Rec_QLY = False Then iFirst_ReportGRCat_3_Rec_QLY = True

                                    Continue For

                            End Select

                            Select Case CInt(drAcct(2))

                                Case Settings.AccountTypes.Revenue

                                    If OptionsForm.chkShowOIAsGP.Checked Then

                                        dAmtType_4_QLY += dAmt

                                        If iFirst_ReportGRCat_4_Rec_QLY = False Then iFirst_ReportGRCat_4_Rec_QLY = True

                                    Else

                                        If CInt(drAcct(13)) = Settings.AccountClasses.ControlInvCost Then

                                            dAmtType_4_QLY += dAmt

                                            If iFirst_ReportGRCat_4_Rec_QLY = False Then iFirst_ReportGRCat_4_Rec_QLY = True

                                        Else

                                            dAmtType_5_QLY += dAmt

                                            If iFirst_ReportGRCat_5_Rec_QLY = False Then iFirst_ReportGRCat_5_Rec_QLY = True

                                        End If

                                    End If

                                Case Settings.AccountTypes.COGS

                                    dAmtType_6_QLY += dAmt

                                    If iFirst_ReportGRCat_6_Rec_QLY = False Then iFirst_ReportGRCat_6_Rec_QLY = True

                            End Select

                        End If

                    Next

                End While

                rdr.Close()

            End Using

            ' Folds the LY month-to-date totals into the category flags.
            If iFirst_ReportGRCat_1_Rec = False And dAmtType_1_QLY <> 0 Then iFirst_ReportGRCat_1_Rec = iFirst_ReportGRCat_1_Rec_QLY
            If iFirst_ReportGRCat_2_Rec = False And dAmtType_2_QLY <> 0 Then iFirst_ReportGRCat_2_Rec = iFirst_ReportGRCat_2_Rec_QLY
            If iFirst_ReportGRCat_3_Rec = False And dAmtType_3_QLY <> 0 Then iFirst_ReportGRCat_3_Rec = iFirst_ReportGRCat_3_Rec_QLY
            If iFirst_ReportGRCat_4_Rec = False And dAmtType_4_QLY <> 0 Then iFirst_ReportGRCat_4_Rec = iFirst_ReportGRCat_4_Rec_QLY
            If iFirst_ReportGRCat_5_Rec = False And dAmtType_5_QLY <> 0 Then iFirst_ReportGRCat_5_Rec = iFirst_ReportGRCat_5_Rec_QLY
            If iFirst_ReportGRCat_6_Rec = False And dAmtType_6_QLY <> 0 Then iFirst_ReportGRCat_6_Rec = iFirst_ReportGRCat_6_Rec_QLY

            'Update periodic budget amounts.
            Dim cmdSQ3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblAcctBudgets WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn)

            ' cmdSQ3 and cmdSQ4 read every budget row for one GL number from the current and
            ' previous year's budget tables. Periods are then picked out by column ordinal.
            cmdSQ3.CommandTimeout = mSystemVariables.PL_ReportTimeout

            Dim cmdSQ4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblAcctBudgetsLY WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn)

            cmdSQ4.CommandTimeout = mSystemVariables.PL_ReportTimeout

            ' Flags and totals for the current-year budget slice. The _PR totals add the range sum
            ' dLPB and the _LPB totals add the closing-period value dPR. Only the _PR totals are
            ' tested afterward.
            Dim iFirst_ReportGRCat_1_Rec_PR As Boolean = False
            Dim iFirst_ReportGRCat_2_Rec_PR As Boolean = False
            Dim iFirst_ReportGRCat_3_Rec_PR As Boolean = False
            Dim iFirst_ReportGRCat_4_Rec_PR As Boolean = False
            Dim iFirst_ReportGRCat_5_Rec_PR As Boolean = False
            Dim iFirst_ReportGRCat_6_Rec_PR As Boolean = False

            Dim dAmtType_1_PR As Decimal = 0.0
            Dim dAmtType_2_PR As Decimal = 0.0
            Dim dAmtType_3_PR As Decimal = 0.0
            Dim dAmtType_4_PR As Decimal = 0.0
            Dim dAmtType_5_PR As Decimal = 0.0
            Dim dAmtType_6_PR As Decimal = 0.0

            Dim dAmtType_1_LPB As Decimal = 0.0
            Dim dAmtType_2_LPB As Decimal = 0.0
            Dim dAmtType_3_LPB As Decimal = 0.0
            Dim dAmtType_4_LPB As Decimal = 0.0
            Dim dAmtType_5_LPB As Decimal = 0.0
            Dim dAmtType_6_LPB As Decimal = 0.0

            ' One budget query runs per account row, with the GL number from column 0 as text.
            For Each drAcct As DataRow In ds.tblBudget.Rows

                'Get the periodic budget figures for this account.
                Dim dLPB As Decimal = 0.0
                Dim dPR As Decimal = 0.0

                cmdSQ3.Parameters.Clear()

                cmdSQ3.Parameters.AddWithValue("@SQGLNumber", CStr(drAcct(0)))

                Using rdr As SqlClient.SqlDataReader = cmdSQ3.ExecuteReader

                    While rdr.Read

                        ' Sums the budget columns from the opening to the closing period
                        ' inclusive. With open 1 and close 3 that is rdr(1) + rdr(2) + rdr(3). If
                        ' the account has several budget rows, all are added; with none, both
                        ' values stay zero.
                        For i As Integer = iAmtCYOpen To iAmtCYClose

                            dLPB += CDec(rdr(i))

                        Next

                        ' The close-period column on its own gives dPR. With close 3 that is
                        ' rdr(3).
                        dPR += CDec(rdr(iAmtCYClose))

                    End While

                    rdr.Close()

                End Using

                ' Column 5 gets the closing-period budget and column 9 gets the range sum.
                drAcct(5) = dPR
                drAcct(9) = dLPB

                ' An account with no budget over the range leaves the category totals and flags
                ' alone, though its columns were already written.
                If dLPB <> 0 Then

                    Select Case CInt(drAcct(13))

                        Case Settings.AccountClasses.SalesReturns


                            ' Same rule as the journal passes: special classes take Continue For
                            ' so the type test is skipped.
                            dAmtType_1_PR += dLPB
                            dAmtType_1_LPB += dPR
                            If iFirst_ReportGRCat_1_Rec_PR = False Then iFirst_ReportGRCat_1_Rec_PR = True
                            Continue For

                        Case Settings.AccountClasses.DiscountAllowed

                            dAmtType_2_PR += dLPB
                            dAmtType_2_LPB += dPR
                            If iFirst_ReportGRCat_2_Rec_PR = False Then iFirst_ReportGRCat_2_Rec_PR = True
                            Continue For

                        Case Settings.AccountClasses.DiscountReceived

                            dAmtType_3_PR += dLPB
                            dAmtType_3_LPB += dPR
                            If iFirst_ReportGRCat_3_Rec_PR = False Then iFirst_ReportGRCat_3_Rec_PR = True
                            Continue For

                    End Select

                    Select Case CInt(drAcct(2))

                        Case Settings.AccountTypes.Revenue

                            If OptionsForm.chkShowOIAsGP.Checked Then

                                dAmtType_4_PR += dLPB
                                dAmtType_4_LPB += dPR

                                If iFirst_ReportGRCat_4_Rec_PR = False Then iFirst_ReportGRCat_4_Rec_PR = True

                            Else

                                If CInt(drAcct(13)) = Settings.AccountClasses.ControlInvCost Then

                                    dAmtType_4_PR += dLPB
                                    dAmtType_4_LPB += dPR
                                    If iFirst_ReportGRCat_4_Rec_PR = False Then iFirst_ReportGRCat_4_Rec_PR = True

                                Else

                                    dAmtType_5_PR += dLPB
                                    dAmtType_5_LPB += dPR
                                    If iFirst_ReportGRCat_5_Rec_PR = False Then iFirst_ReportGRCat_5_Rec_PR = True

                                End If

                            End If

                        Case Settings.AccountTypes.COGS

                            dAmtType_6_PR += dLPB
                            dAmtType_6_LPB += dPR
                            If iFirst_ReportGRCat_6_Rec_PR = False Then iFirst_ReportGRCat_6_Rec_PR = True

                    End Select

                End If


            Next

            ' Folds the current-year budget slice into the category flags.
            If iFirst_ReportGRCat_1_Rec = False And dAmtType_1_PR <> 0 Then iFirst_ReportGRCat_1_Rec = iFirst_ReportGRCat_1_Rec_PR
            If iFirst_ReportGRCat_2_Rec = False And dAmtType_2_PR <> 0 Then iFirst_ReportGRCat_2_Rec = iFirst_ReportGRCat_2_Rec_PR
            If iFirst_ReportGRCat_3_Rec = False And dAmtType_3_PR <> 0 Then iFirst_ReportGRCat_3_Rec = iFirst_ReportGRCat_3_Rec_PR
            If iFirst_ReportGRCat_4_Rec = False And dAmtType_4_PR <> 0 Then iFirst_ReportGRCat_4_Rec = iFirst_ReportGRCat_4_Rec_PR
            If iFirst_ReportGRCat_5_Rec = False And dAmtType_5_PR <> 0 Then iFirst_ReportGRCat_5_Rec = iFirst_ReportGRCat_5_Rec_PR
            If iFirst_ReportGRCat_6_Rec = False And dAmtType_6_PR <> 0 Then iFirst_ReportGRCat_6_Rec = iFirst_ReportGRCat_6_Rec_PR

            Dim iFirst_ReportGRCat_1_Rec_PR_LY As Boolean = False
            Dim iFirst_ReportGRCat_2_Rec_PR_LY As Boolean = False
            Dim iFirst_ReportGRCat_3_Rec_PR_LY As Boolean = False
            Dim iFirst_ReportGRCat_4_Rec_PR_LY As Boolean = False
            Dim iFirst_ReportGRCat_5_Rec_PR_LY As Boolean = False
            Dim iFirst_ReportGRCat_6_Rec_PR_LY As Boolean = False

            Dim dAmtType_1_PR_LY As Decimal = 0.0
            Dim dAmtType_2_PR_LY As Decimal = 0.0
            Dim dAmtType_3_PR_LY As Decimal = 0.0
            Dim dAmtType_4_PR_LY As Decimal = 0.0
            Dim dAmtType_5_PR_LY As Decimal = 0.0
            Dim dAmtType_6_PR_LY As Decimal = 0.0

            Dim dAmtType_1_LPB_LY As Decimal = 0.0
            Dim dAmtType_2_LPB_LY As Decimal = 0.0
            Dim dAmtType_3_LPB_LY As Decimal = 0.0
            Dim dAmtType_4_LPB_LY As Decimal = 0.0
            Dim dAmtType_5_LPB_LY As Decimal = 0.0
            Dim dAmtType_6_LPB_LY As Decimal = 0.0

            ' Previous-year budget pass. It reuses the logic above with cmdSQ4 and the LY period
            ' range, and writes columns 7 and 11.
            For Each drAcct As DataRow In ds.tblBudget.Rows

                'Get the periodic budget figures for this account.
                Dim dLPB As Decimal = 0.0
                Dim dPR As Decimal = 0.0

                cmdSQ4.Parameters.Clear()

                cmdSQ4.Parameters.AddWithValue("@SQGLNumber", CStr(drAcct(0)))

                Using rdr As SqlClient.SqlDataReader = cmdSQ4.ExecuteReader

                    While rdr.Read

                        ' LY period numbers select columns from the LY budget row in the same way,
                        ' e.g. open 1 and close 2 sum rdr(1) + rdr(2).
                        For i As Integer = iAmtLYOpen To iAmtLYClose

                            dLPB += CDec(rdr(i))

                        Next

                        dPR += CDec(rdr(iAmtLYClose))

                    End While

                    rdr.Close()

                End Using

                ' Column 7 gets last year's closing-period budget and column 11 last year's range
                ' sum.
                drAcct(7) = dPR
                drAcct(11) = dLPB

                If dLPB <> 0 Then


                    Select Case CInt(drAcct(13))
                        Case Settings.AccountClasses.SalesReturns


                            dAmtType_1_PR_LY += dLPB
                            dAmtType_1_LPB_LY += dPR
                            If iFirst_ReportGRCat_1_Rec_PR_LY = False Then iFirst_ReportGRCat_1_Rec_PR_LY = True
                            Continue For

                        Case Settings.AccountClasses.DiscountAllowed

                            dAmtType_2_PR_LY += dLPB
                            dAmtType_2_LPB_LY += dPR
                            If iFirst_ReportGRCat_2_Rec_PR_LY = False Then iFirst_ReportGRCat_2_Rec_PR_LY = True
                            Continue For

                        Case Settings.AccountClasses.DiscountReceived

                            dAmtType_3_PR_LY += dLPB
                            dAmtType_3_LPB_LY += dPR
                            If iFirst_ReportGRCat_3_Rec_PR_LY = False Then iFirst_ReportGRCat_3_Rec_PR_LY = True
                            Continue For

                    End Select

                    Select Case CInt(drAcct(2))


                        Case Settings.AccountTypes.Revenue

                            If OptionsForm.chkShowOIAsGP.Checked Then

                                dAmtType_4_PR_LY += dLPB
                                dAmtType_4_LPB_LY += dPR

                                If iFirst_ReportGRCat_4_Rec_PR_LY = False Then iFirst_ReportGRCat_4_Rec_PR_LY = True

                            Else

                                If CInt(drAcct(13)) = Settings.AccountClasses.ControlInvCost Then

                                    dAmtType_4_PR_LY += dLPB
                                    dAmtType_4_LPB_LY += dPR
                                    If iFirst_ReportGRCat_4_Rec_PR_LY = False Then iFirst_ReportGRCat_4_Rec_PR_LY = True

                                Else

                                    dAmtType_5_PR_LY += dLPB
                                    dAmtType_5_LPB_LY += dPR
                                    If iFirst_ReportGRCat_5_Rec_PR_LY = False Then iFirst_ReportGRCat_5_Rec_PR_LY = True

                                End If

                            End If

                        Case Settings.AccountTypes.COGS

                            dAmtType_6_PR_LY += dLPB
                            dAmtType_6_LPB_LY += dPR
                            If iFirst_ReportGRCat_6_Rec_PR_LY = False Then iFirst_ReportGRCat_6_Rec_PR_LY = True

                    End Select

                End If


            Next

            ' After this last fold, each flag is True exactly when its category had a nonzero
            ' total in at least one slice.
            If iFirst_ReportGRCat_1_Rec = False And dAmtType_1_PR_LY <> 0 Then iFirst_ReportGRCat_1_Rec = iFirst_ReportGRCat_1_Rec_PR_LY
            If iFirst_ReportGRCat_2_Rec = False And dAmtType_2_PR_LY <> 0 Then iFirst_ReportGRCat_2_Rec = iFirst_ReportGRCat_2_Rec_PR_LY
            If iFirst_ReportGRCat_3_Rec = False And dAmtType_3_PR_LY <> 0 Then iFirst_ReportGRCat_3_Rec = iFirst_ReportGRCat_3_Rec_PR_LY
            If iFirst_ReportGRCat_4_Rec = False And dAmtType_4_PR_LY <> 0 Then iFirst_ReportGRCat_4_Rec = iFirst_ReportGRCat_4_Rec_PR_LY
            If iFirst_ReportGRCat_5_Rec = False And dAmtType_5_PR_LY <> 0 Then iFirst_ReportGRCat_5_Rec = iFirst_ReportGRCat_5_Rec_PR_LY
            If iFirst_ReportGRCat_6_Rec = False And dAmtType_6_PR_LY <> 0 Then iFirst_ReportGRCat_6_Rec = iFirst_ReportGRCat_6_Rec_PR_LY


            ' Walks the rows from last to first so RemoveAt(i) never shifts a row that is still to
            ' be visited.
            For i As Integer = ds.tblBudget.Rows.Count - 1 To 0 Step -1

                Dim bRemove As Boolean = False

                Dim dr As DataRow = ds.tblBudget.Rows(i)

                ' Only rows whose eight amount columns sum to zero are candidates; any other row
                ' stays. The test is on the sum, so a row with +100 in one column and -100 in
                ' another also qualifies.
                If CDec(dr(4)) + CDec(dr(5)) + CDec(dr(6)) + CDec(dr(7)) + CDec(dr(8)) + CDec(dr(9)) + CDec(dr(10)) + CDec(dr(11)) = 0 Then

                    ' For a category with no activity, the first zero row met is kept and its flag
                    ' is set. Exactly one zero row survives, the last in table order since the
                    ' walk is backward, so the category still appears on the report. For a
                    ' category with activity, all zero rows go.
                    Select Case CInt(dr(13))

                        Case Settings.AccountClasses.SalesReturns

                            If iFirst_ReportGRCat_1_Rec = False Then

                                iFirst_ReportGRCat_1_Rec = True

                                bRemove = False

                            Else

                                bRemove = True

                            End If

                        Case Settings.AccountClasses.DiscountAllowed

                            If iFirst_ReportGRCat_2_Rec = False Then

                                iFirst_ReportGRCat_2_Rec = True

                                bRemove = False

                            Else

                                bRemove = True

                            End If

                        Case Settings.AccountClasses.DiscountReceived

                            If iFirst_ReportGRCat_3_Rec = False Then

                                iFirst_ReportGRCat_3_Rec = True

                                bRemove = False

                            Else

                                bRemove = True

                            End If

                        ' Ordinary classes fall through to the same type rules used in every
                        ' slice, so a row's category here matches the one its amounts were counted
                        ' under.
                        Case Else

                            Select Case CInt(dr(2))
                                Case Settings.AccountTypes.Revenue

                                    If OptionsForm.chkShowOIAsGP.Checked Then

                                        If iFirst_ReportGRCat_4_Rec = False Then

                                            iFirst_ReportGRCat_4_Rec = True

                                            bRemove = False

                                        Else

                                            bRemove = True

                                        End If

                                    Else

                                        If CInt(dr(13)) = Settings.AccountClasses.ControlInvCost Then

                                            If iFirst_ReportGRCat_4_Rec = False Then

                                                iFirst_ReportGRCat_4_Rec = True

                                                bRemove = False

                                            Else

                                                bRemove = True

                                            End If

                                        Else

                                            If iFirst_ReportGRCat_5_Rec = False Then

                                                iFirst_ReportGRCat_5_Rec = True

                                                bRemove = False

                                            Else

                                                bRemove = True

                                            End If

                                        End If

                                    End If

                                Case Settings.AccountTypes.COGS

                                    If iFirst_ReportGRCat_6_Rec = False Then

                                        iFirst_ReportGRCat_6_Rec = True

                                        bRemove = False

                                    Else

                                        bRemove = True

                                    End If

                                ' A zero row whose type is neither revenue nor COGS belongs to no
                                ' category and is always dropped.
                                Case Else

                                    bRemove = True

                            End Select

                    End Select

                    ' Kept rows are left exactly as they are.
                    If bRemove = True Then

                        ds.tblBudget.Rows.RemoveAt(i)

                    End If

                End If

            Next

            'If the dataset has zero records at this point then it means there are no GL transactions
            'Or budgets that could be used. In this case report cancelled and the form is closed...
            If ds.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")


            ' The filled table is merged into the report's own dataset. The report's text fields
            ' then get the company name, as-at date, currency decimal places and footer.
            aReport.DsBudgetIncomeF1.Merge(ds)

            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            ' The as-at date is converted with CStr, so its format follows the current culture.
            aReport.FinishDate.Value = CStr(OptionsForm.dtpAsAt.Value)
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' Only here does the new report reach the screen; an error before this leaves the
            ' viewer unchanged.
            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception

            ' Restoring the previous report keeps the export items pointing at what the viewer
            ' still shows.
            aReport = aPrevReport

            mSystemVariables.ErrorDialog.Show(ex, Me, False)

            ' After an error the options dialog reopens; cancelling it closes the form if nothing
            ' has been shown yet.
            btnRedo.PerformClick()

        Finally

            Try

                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed. Errors from Close are swallowed so they cannot replace the
                ' outcome of the Try.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()

            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' The three Email and three Export handlers differ only in format and in the Boolean after the
    ''' document: True in the Email items, False in the Export items. All name the output from the
    ''' company name and the form caption and use no password.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        'Export and Email the report to PDF format...
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReport.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    ''' <summary>
    ''' Excel call with the email Boolean set to True; its argument order differs from the PDF and
    ''' Word calls.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        'Export and Email the report to Excel format...
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        'Export and Email the report to Word format...
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReport.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    ''' <summary>
    ''' Same PDF call as the Email item but with False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        'Export the report to PDF format...
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        'Export the report to Excel format...
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        'Export the report to Word format...
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    ''' <summary>
    ''' The designer controls must be created before the form is centred.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.CenterToScreen()
    End Sub
End Class
End Namespace
