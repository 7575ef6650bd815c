' Builds a balance sheet for one department and shows it in an ActiveReports viewer, with
' drill-down into a departmental ledger form and export or email to PDF, Excel and Word. A kept
' frmRptBalSheetDeptSet dialog supplies every choice: the year source (current, previous or
' history tables), the department, the as-at date, the year id and the exchange rate. RefreshForm
' runs the account query, the company and department earnings sums and the journal totals over the
' shared connection cn. It fills a dsBalSheetDept table, marks group totals and hands the table to
' a fresh arBalSheetDept report. Load, Redo and a failed refresh all pass through the dialog, and
' the Shown fields record the settings of the report on screen for the drill-down.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBalSheetDept
    ''' <summary>
    ''' This stays Nothing until the setup dialog is first accepted. RefreshForm reads every
    ''' report choice from it.
    ''' </summary>
    Dim OptionsForm As frmRptBalSheetDeptSet
    ''' <summary>
    ''' A new instance is created on each refresh and loaded into Viewer1, replacing the one shown
    ''' before.
    ''' </summary>
    Dim aReport As arBalSheetDept
    ''' <summary>
    ''' ShownAsAt, ShownYear, ShownYearID and ShownExchange are written only after
    ''' Viewer1.LoadDocument returns. They therefore describe the last report actually loaded, not
    ''' whatever the dialog holds now. Viewer1_HyperLink reads them to open the matching ledger.
    ''' </summary>
    Dim ShownAsAt As Date
    Dim ShownYear As String
    ''' <summary>
    ''' Year id of a history report, passed to the drill-down only when ShownYear is "History".
    ''' </summary>
    Dim ShownYearID As Guid
    ''' <summary>
    ''' The rate the on-screen figures were divided by. It is handed to the drill-down so the ledger
    ''' amounts use the same rate.
    ''' </summary>
    Dim ShownExchange As Decimal

    ''' <summary>
    ''' Leaves this report open and brings MainForm to the front. MainForm is restored first if it
    ''' is minimized, so there is a visible window to raise.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog, reusing the kept instance so its controls still hold the last
    ''' accepted choices. On OK the report is rebuilt. On Cancel the form closes when no settings
    ''' were ever accepted or the viewer has no pages, so the user is not left facing an empty
    ''' viewer.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim frmSetup As frmRptBalSheetDeptSet
        'If form has been previously called then load the previously selected settings.
        If OptionsForm Is Nothing Then
            frmSetup = New frmRptBalSheetDeptSet
        Else
            frmSetup = OptionsForm
        End If
        ' ShowDialog(Me) blocks until the dialog closes. Only the OK result stores the instance,
        ' so cancelling the very first dialog leaves OptionsForm as Nothing.
        If frmSetup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = frmSetup
            Me.RefreshForm()
        Else
            'If form has been cancelled for the first time then close the parent form.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the first build. OptionsForm is still Nothing at this point, so RefreshForm passes
    ''' control to the Redo button, which opens the setup dialog before any query runs.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.RefreshForm()

    End Sub


    ''' <summary>
    ''' Builds and shows the report from OptionsForm, in a fixed order. First every account is read
    ''' into ds1. Then the company and department retained-earnings figures are computed and journal
    ''' totals are added to the company amount (column 6) and the department amount (column 4).
    ''' After that column 5 is derived, all-zero rows are dropped, group ends are marked and the
    ''' report is loaded. Any exception, including NoDataFoundException and a zero exchange rate, is
    ''' shown by ErrorDialog, and the setup dialog reopens from inside this call.
    ''' </summary>
    Sub RefreshForm()

        ' With no accepted settings nothing can be queried, so control passes to btnRedo_Click,
        ' which calls back into this method after OK. Exit Sub stops this outer call from going on
        ' with a Nothing OptionsForm.
        If OptionsForm Is Nothing Then
            'this will start the re-displayof the form options so we are not left with just a grayed out viewer.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        ' cn is not declared in this class. It is opened here only if it is not already open, and
        ' it is closed in Finally, so every query below shares one connection.
        Try

            'Connection Setup
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Report Setup
            aReport = New arBalSheetDept
            ' cnt1 and cnt2 index rows of ds1.tblBalSheet in the removal loop and the grouping
            ' loop further down.
            Dim cnt1, cnt2 As Integer
            ' Columns of ds1.tblBalSheet are filled by position. 0 is the GL number, 1 the
            ' description, 2 the account type and 3 the group code. 4 is the department amount, 5
            ' the difference, 6 the company amount, 7 the AccountClass result, 8 the class number,
            ' 9 the group-end flag and 10 the group total.
            Dim ds1 As New dsBalSheetDept
            ' The three statements return the same seven columns from the current, LY and Hist
            ' account tables. The sub-select gives the department's own opening balance, or 0
            ' through ISNULL when the department has no row for that account, ahead of the
            ' account-wide decOpenBalance. Only account types below 4 are read, so later journal
            ' totals for other accounts find no row to update.
            Dim SQLPrimary, SQLOpenBal, SQLCurrency As String
            Dim cmdToExecute As SqlClient.SqlCommand

            'Main SQL Statement
            SQLPrimary = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " & _
                         "ISNULL((SELECT decOpenBalance FROM tblAccountsDept " & _
                            "WHERE intGLNumber = tblAccounts.intGLNumber AND " & _
                            "intDept = @SQDept),0), decOpenBalance, " & _
                         "intAccClass " & _
                         "FROM tblAccounts " & _
                         "WHERE (intAccType < 4) ORDER BY intGLNumber"

            ' Same query against the LY tables, chosen when optPreviousYear is checked.
            SQLOpenBal = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " & _
                         "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptLY " & _
                            "WHERE intGLNumber = tblAccountsLY.intGLNumber AND " & _
                            "intDept = @SQDept),0), decOpenBalance, " & _
                         "intAccClass " & _
                         "FROM tblAccountsLY " & _
                         "WHERE (intAccType < 4) ORDER BY intGLNumber"

            ' History version: both the outer rows and the department sub-select are tied to one
            ' year. @SQuidYearID must therefore be supplied as well as @SQDept.
            SQLCurrency = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " & _
                          "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptHist " & _
                            "WHERE intGLNumber = tblAccountsHist.intGLNumber AND " & _
                            "intDept = @SQDept AND uidYearID = tblAccountsHist.uidYearID),0), decOpenBalance, " & _
                          "intAccClass " & _
                          "FROM tblAccountsHist " & _
                          "WHERE (intAccType < 4) AND (uidYearID = @SQuidYearID) ORDER BY intGLNumber"

            'Variable for select command
            cmdToExecute = New System.Data.SqlClient.SqlCommand
            ' PL_ReportTimeout is set on every command built in this method except the
            ' intSeg1Length lookups, which keep the default timeout.
            cmdToExecute.CommandTimeout = PL_ReportTimeout
            cmdToExecute.Connection = cn

            'Which SQL string should be uses
            If OptionsForm.optCurrentYear.Checked Then
                ' One year option is expected to be checked. With none checked, CommandText stays
                ' empty, ExecuteReader throws, and the Catch reopens the setup dialog.
                cmdToExecute.CommandText = SQLPrimary
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmdToExecute.CommandText = SQLOpenBal
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cmdToExecute.CommandText = SQLCurrency
                ' Only the history statement contains the year placeholder, so the parameter is
                ' added on this branch alone.
                cmdToExecute.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            ' SelectedItems(0) needs a selected department; with none selected it throws before
            ' any query runs. CInt also needs the item text to be a whole number, and the same
            ' conversion is repeated wherever the department is bound below.
            Dim strSQDepartment As String = OptionsForm.lvwDepartment.SelectedItems(0).Text
            cmdToExecute.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))

            'Execute SQL Command
            Using dr As SqlClient.SqlDataReader = cmdToExecute.ExecuteReader
                'Convert the SQL data to the data table
                With dr
                    ' Each reader row becomes one table row. Amounts are divided by the exchange
                    ' rate as they are copied, so every figure in the report is in the chosen
                    ' currency. Example: an opening balance of 1000 at rate 1.25 is stored as 800.
                    While .Read
                        With ds1.tblBalSheet.Rows.Add()
                            .Item(0) = CStr(dr(0))
                            .Item(1) = CStr(dr(1))
                            ' CInt on the type, group code and class columns fails if the database
                            ' returns NULL there, and the Catch then handles it.
                            .Item(2) = CInt(dr(2))
                            .Item(3) = CInt(dr(3))
                            .Item(4) = CDec(dr(4)) / OptionsForm.nudExchange.Value
                            ' Column 5 starts at 0 and is overwritten after all journal totals
                            ' have been added.
                            .Item(5) = 0D
                            .Item(6) = CDec(dr(5)) / OptionsForm.nudExchange.Value
                            ' Column 8 keeps the raw class number beside its AccountClass text.
                            ' The grouping pass compares column 8 to detect a change of class.
                            .Item(7) = AccountClass(CInt(dr(6)))
                            .Item(8) = CInt(dr(6))
                            ' The group-end flag and the group total start cleared; only the
                            ' grouping pass sets them.
                            .Item(9) = 0
                            .Item(10) = 0D
                        End With
                    End While
                    .Close()
                End With
            End Using

            'If no data is in the table the cancel before the report runs
            If ds1.Tables(0).Rows.Count = 0 Then
                ' A query that returns no accounts stops the build here. The exception reaches the
                ' Catch, which shows it and reopens the dialog.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Identify account types
            Dim objAcctLegendCE As New clAcctLegend(False, Nothing)
            ' Entry 3 of one clAcctLegend instance supplies the GL range summed as current
            ' earnings. Entry 4 of a second instance supplies the range summed as retained
            ' earnings. Both ranges are compared against the leading GL segment in the queries
            ' below.
            Dim aclCurrentEarnings As clAccountLegend = objAcctLegendCE(3)
            Dim objAcctLegendRE As New clAcctLegend(False, Nothing)
            Dim aclRetainedEarnings As clAccountLegend = objAcctLegendRE(4)

            'Get the balance of Retained Earnings and Current Earnings & Insert Retained Earnings Account Row

            Dim decCurrentEarningsOB, decNetCurrentEarnings, decRetainedEarningsOB, decNetRetainedEarnings As Decimal
            ' The company-wide figure that later replaces column 6 of the retained-earnings
            ' account row.
            Dim decRetainedEarnings As Decimal
            ' GL number of the account flagged bitLinkCEarnings. The journal passes replace this
            ' row's amounts instead of adding to them.
            Dim strREAcctNumber As String

            'Get Retained Earnings account number
            If OptionsForm.optCurrentYear.Checked Then
                Dim cmdRetainedEarnings As SqlClient.SqlCommand
                ' The current-year branch reads tblAccounts and tblJournal. The next two branches
                ' repeat the same steps against the LY and Hist tables, and the history branch
                ' also filters every query by year.
                cmdRetainedEarnings = New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts " & _
                                                               "WHERE bitLinkCEarnings = 1", cn)
                cmdRetainedEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdGLLength As SqlClient.SqlCommand
                cmdGLLength = New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)

                Dim cmdGetCurrentEarnings As SqlClient.SqlCommand
                ' In SQL Server, SUBSTRING from position 0 with length intLength + 1 returns the
                ' first intLength characters, so only the leading GL segment is compared with the
                ' legend range. Example: with intSeg1Length 4, GL number 12345678 is compared as
                ' 1234. ISNULL turns an empty sum into 0, so the CDec below never receives DBNull.
                cmdGetCurrentEarnings = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " &
                                                                 "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                                                 "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " &
                                                                 "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                                 "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetCurrentEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetRetainedEarnings As SqlClient.SqlCommand
                ' The statement is the same as the current-earnings sum. It yields a different
                ' figure only because the retained-earnings range is bound to it below.
                cmdGetRetainedEarnings = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " &
                                                                  "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " &
                                                                  "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                                  "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetRetainedEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetCurrentEarningsOB As SqlClient.SqlCommand
                ' Opening balances for the same GL ranges, summed over every matching account in
                ' the current-year table.
                cmdGetCurrentEarningsOB = New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts " &
                                                                   "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                                   "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetCurrentEarningsOB.CommandTimeout = PL_ReportTimeout

                Dim cmdGetRetainedEarningsOB As SqlClient.SqlCommand
                cmdGetRetainedEarningsOB = New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts " &
                                                                    "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                                    "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetRetainedEarningsOB.CommandTimeout = PL_ReportTimeout

                'Get Retained Earnings GL Number
                strREAcctNumber = CStr(cmdRetainedEarnings.ExecuteScalar)

                'Add parameters to commands
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                ' Each command owns its own parameter collection. The segment length is fetched by
                ' a separate ExecuteScalar for each of the four commands.
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                'Execute commands
                decNetCurrentEarnings = CDec(cmdGetCurrentEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                ' Each sum is divided by nudExchange.Value on its own. A rate of 0 raises
                ' DivideByZeroException, which the Catch handles like any other failure.
                decNetRetainedEarnings = CDec(cmdGetRetainedEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decCurrentEarningsOB = CDec(cmdGetCurrentEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decRetainedEarningsOB = CDec(cmdGetRetainedEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                ' Combines the four converted sums. Example: current-earnings journals 500 and
                ' opening 200, retained-earnings journals 100 and opening 50, at rate 2, give (250
                ' + 100) - (50 + 25) = 275.
                decRetainedEarnings = (decNetCurrentEarnings + decCurrentEarningsOB) - (decNetRetainedEarnings + decRetainedEarningsOB)
            ElseIf OptionsForm.optPreviousYear.Checked Then
                ' Previous-year branch: the same flagged-account lookup and four sums, run against
                ' the LY tables.
                Dim cmdGLLength, cmdRetainedEarnings As SqlClient.SqlCommand
                cmdGLLength = New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                cmdRetainedEarnings = New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccountsLY " &
                                                               "WHERE bitLinkCEarnings = 1", cn)
                cmdRetainedEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetCurrentEarnings As SqlClient.SqlCommand
                cmdGetCurrentEarnings = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " &
                             "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                             "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " &
                             "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                             "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetCurrentEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetRetainedEarnings As SqlClient.SqlCommand
                cmdGetRetainedEarnings = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " &
                             "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                             "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " &
                             "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                             "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetRetainedEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetCurrentEarningsOB As SqlClient.SqlCommand
                cmdGetCurrentEarningsOB = New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY " & _
                                                                   "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                                                                   "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetCurrentEarningsOB.CommandTimeout = PL_ReportTimeout

                Dim cmdGetRetainedEarningsOB As SqlClient.SqlCommand
                cmdGetRetainedEarningsOB = New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY " & _
                                                                    "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                                                                    "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetRetainedEarningsOB.CommandTimeout = PL_ReportTimeout

                'Get Retained Earnings GL Number
                strREAcctNumber = CStr(CInt(cmdRetainedEarnings.ExecuteScalar))

                'Add parameters to commands
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                ' The segment length comes from the same setup table in every branch; only the
                ' ledger tables change with the year option.
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))


                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                'Execute commands
                decNetCurrentEarnings = CDec(cmdGetCurrentEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decNetRetainedEarnings = CDec(cmdGetRetainedEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decCurrentEarningsOB = CDec(cmdGetCurrentEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decRetainedEarningsOB = CDec(cmdGetRetainedEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                ' Same combination as the current-year branch, using last-year figures.
                decRetainedEarnings = (decNetCurrentEarnings + decCurrentEarningsOB) - (decNetRetainedEarnings + decRetainedEarningsOB)

            ElseIf OptionsForm.optHistoryYear.Checked Then
                ' History branch: every query also filters by uidYearID. The journal join matches
                ' on both journal id and year id, so entries from another year that share a
                ' journal id are not joined.
                Dim cmdGLLength, cmdRetainedEarnings As SqlClient.SqlCommand
                cmdGLLength = New SqlClient.SqlCommand( _
                    "SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                ' The flagged account is looked up within the selected year, because the history
                ' account rows carry a year id.
                cmdRetainedEarnings = New SqlClient.SqlCommand( _
                    "SELECT intGLNumber FROM tblAccountsHist " & _
                    "WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", cn)
                cmdRetainedEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetCurrentEarnings As SqlClient.SqlCommand
                cmdGetCurrentEarnings = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist " & _
                         "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND " & _
                         "tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                    "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                         "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                         "SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetCurrentEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetRetainedEarnings As SqlClient.SqlCommand
                cmdGetRetainedEarnings = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist " & _
                         "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND " & _
                         "tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                    "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                         "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                         "SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetRetainedEarnings.CommandTimeout = PL_ReportTimeout

                Dim cmdGetCurrentEarningsOB As SqlClient.SqlCommand
                cmdGetCurrentEarningsOB = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist " & _
                    "WHERE uidYearID = @SQuidYearID AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetCurrentEarningsOB.CommandTimeout = PL_ReportTimeout

                Dim cmdGetRetainedEarningsOB As SqlClient.SqlCommand
                cmdGetRetainedEarningsOB = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist " & _
                    "WHERE uidYearID = @SQuidYearID AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdGetRetainedEarningsOB.CommandTimeout = PL_ReportTimeout

                'Get Retained Earnings GL Number
                cmdRetainedEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                ' The year parameter is added just before this scalar runs. The other commands
                ' receive theirs below, before their own execution.
                strREAcctNumber = CStr(CInt(cmdRetainedEarnings.ExecuteScalar))

                'Add parameters to commands
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                ' The date, year, range and length parameters must all be present on a command
                ' before its ExecuteScalar; a missing placeholder makes the server reject the
                ' statement.
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                'Execute commands
                decNetCurrentEarnings = CDec(cmdGetCurrentEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decNetRetainedEarnings = CDec(cmdGetRetainedEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decCurrentEarningsOB = CDec(cmdGetCurrentEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decRetainedEarningsOB = CDec(cmdGetRetainedEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decRetainedEarnings = (decNetCurrentEarnings + decCurrentEarningsOB) - (decNetRetainedEarnings + decRetainedEarningsOB)

            End If

            ' The department's share of the retained-earnings figure. The department journal pass
            ' writes it into column 4 of the retained-earnings account row.
            Dim decDeptRetainedEarnings As Decimal

            'Get current earnings to date
            If OptionsForm.optCurrentYear.Checked Then
                ' The three branches below mirror the earlier ones. They add intDept = @SQDept to
                ' every query and read opening balances from the department account tables.
                Dim cmdGLLength, cmdGetCurrentEarningsOB, cmdGetRetainedEarningsOB As SqlClient.SqlCommand
                Dim cmdGetCurrentEarnings, cmdGetRetainedEarnings As SqlClient.SqlCommand
                ' DeptCE and DeptRE are the department journal sums for the two GL ranges, and
                ' DeptCEOB and DeptREOB are the department opening balances for them. All four are
                ' divided by the rate.
                Dim DeptCE, DeptRE, DeptCEOB, DeptREOB As Decimal
                cmdGLLength = New SqlClient.SqlCommand( _
                    "SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                cmdGetCurrentEarnings = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " & _
                         "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                    "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                         "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "tblJournalEnt.intDept = @SQDept", cn)
                cmdGetCurrentEarnings.CommandTimeout = PL_ReportTimeout

                cmdGetRetainedEarnings = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " & _
                         "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                    "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                         "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "tblJournalEnt.intDept = @SQDept", cn)
                cmdGetRetainedEarnings.CommandTimeout = PL_ReportTimeout

                cmdGetCurrentEarningsOB = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsDept " & _
                    "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "intDept = @SQDept", cn)
                cmdGetCurrentEarningsOB.CommandTimeout = PL_ReportTimeout

                cmdGetRetainedEarningsOB = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsDept " & _
                    "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "intDept = @SQDept", cn)
                cmdGetRetainedEarningsOB.CommandTimeout = PL_ReportTimeout

                ' Parameters are bound in an interleaved order. Each command only needs all of its
                ' placeholders before its own ExecuteScalar, which is why the opening-balance
                ' commands get @SQDept and their ranges after DeptCE and DeptRE have run.
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                DeptCE = CDec(cmdGetCurrentEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                DeptRE = CDec(cmdGetRetainedEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value

                ' These bindings must stay ahead of the two opening-balance scalars just below.
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)

                DeptCEOB = CDec(cmdGetCurrentEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                DeptREOB = CDec(cmdGetRetainedEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                ' Example: department journals 120 and 30 with department openings 80 and 20, at
                ' rate 1, give (120 + 80) - (30 + 20) = 150.
                decDeptRetainedEarnings = (DeptCE + DeptCEOB) - (DeptRE + DeptREOB)

            ElseIf OptionsForm.optPreviousYear.Checked Then
                ' Previous-year department sums, read from the LY journal tables and
                ' tblAccountsDeptLY.
                Dim cmdGLLength, cmdGetCurrentEarningsOB, cmdGetRetainedEarningsOB As SqlClient.SqlCommand
                Dim cmdGetCurrentEarnings, cmdGetRetainedEarnings As SqlClient.SqlCommand
                Dim DeptCE, DeptRE, DeptCEOB, DeptREOB As Decimal
                cmdGLLength = New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                cmdGetCurrentEarnings = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " & _
                         "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                    "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " &
                         "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                         "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " &
                         "tblJournalEntLY.intDept = @SQDept", cn)
                cmdGetCurrentEarnings.CommandTimeout = PL_ReportTimeout

                cmdGetRetainedEarnings = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " & _
                         "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                    "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                         "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "tblJournalEntLY.intDept = @SQDept", cn)
                cmdGetRetainedEarnings.CommandTimeout = PL_ReportTimeout

                cmdGetCurrentEarningsOB = New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsDeptLY " & _
                    "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "intDept = @SQDept", cn)
                cmdGetCurrentEarningsOB.CommandTimeout = PL_ReportTimeout

                cmdGetRetainedEarningsOB = New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsDeptLY " & _
                    "WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "intDept = @SQDept", cn)
                cmdGetRetainedEarningsOB.CommandTimeout = PL_ReportTimeout

                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)

                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                DeptCE = CDec(cmdGetCurrentEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                DeptRE = CDec(cmdGetRetainedEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value

                ' As in the current-year branch, the opening-balance commands are completed only
                ' after the two journal sums have been read.
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)

                DeptCEOB = CDec(cmdGetCurrentEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                DeptREOB = CDec(cmdGetRetainedEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decDeptRetainedEarnings = (DeptCE + DeptCEOB) - (DeptRE + DeptREOB)
            ElseIf OptionsForm.optHistoryYear.Checked Then
                ' History department sums, restricted to both the selected year and the selected
                ' department.
                Dim cmdGLLength, cmdGetCurrentEarningsOB, cmdGetRetainedEarningsOB As SqlClient.SqlCommand
                Dim cmdGetCurrentEarnings, cmdGetRetainedEarnings As SqlClient.SqlCommand
                Dim DeptCE, DeptRE, DeptCEOB, DeptREOB As Decimal
                cmdGLLength = New SqlClient.SqlCommand( _
                    "SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                cmdGetCurrentEarnings = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist " & _
                         "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND " & _
                         "tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                    "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                         "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                         "SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         " SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "tblJournalEntHist.intDept = @SQDept", cn)
                cmdGetCurrentEarnings.CommandTimeout = PL_ReportTimeout

                cmdGetRetainedEarnings = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist " & _
                         "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND " & _
                         "tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                    "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                         "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                         "SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         " SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "tblJournalEntHist.intDept = @SQDept", cn)
                cmdGetRetainedEarnings.CommandTimeout = PL_ReportTimeout

                cmdGetCurrentEarningsOB = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsDeptHist " & _
                    "WHERE uidYearID = @SQuidYearID AND " & _
                         " SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         " SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "intDept = @SQDept", cn)
                cmdGetCurrentEarningsOB.CommandTimeout = PL_ReportTimeout

                cmdGetRetainedEarningsOB = New SqlClient.SqlCommand( _
                    "SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsDeptHist " & _
                    "WHERE uidYearID = @SQuidYearID AND " & _
                         " SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " & _
                         " SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo AND " & _
                         "intDept = @SQDept", cn)
                cmdGetRetainedEarningsOB.CommandTimeout = PL_ReportTimeout

                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)
                cmdGetCurrentEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetRetainedEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

                DeptCE = CDec(cmdGetCurrentEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                DeptRE = CDec(cmdGetRetainedEarnings.ExecuteScalar) / Me.OptionsForm.nudExchange.Value

                ' Department, year, range and length must all be bound before the two scalars
                ' below; the length was already added above.
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclCurrentEarnings.GLNumberFrom)
                cmdGetCurrentEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclCurrentEarnings.GLNumberTo)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberFrom", aclRetainedEarnings.GLNumberFrom)
                cmdGetRetainedEarningsOB.Parameters.AddWithValue("@SQintGLNumberTo", aclRetainedEarnings.GLNumberTo)

                DeptCEOB = CDec(cmdGetCurrentEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                DeptREOB = CDec(cmdGetRetainedEarningsOB.ExecuteScalar) / Me.OptionsForm.nudExchange.Value
                decDeptRetainedEarnings = (DeptCE + DeptCEOB) - (DeptRE + DeptREOB)
            End If

            'Get the account totals as at the selected date
            cmdToExecute = New System.Data.SqlClient.SqlCommand
            ' A fresh command is used so that no parameters from the account query carry over.
            cmdToExecute.CommandTimeout = PL_ReportTimeout
            cmdToExecute.Connection = cn

            'Which SQL string should be uses
            If OptionsForm.optCurrentYear.Checked Then
                ' Journal totals per GL number across all departments up to the as-at date. Each
                ' total is added to column 6 below.
                cmdToExecute.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                                           "FROM tblJournalEnt " & _
                                           "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                           "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                                           "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmdToExecute.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                                           "FROM tblJournalEntLY " & _
                                           "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                           "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                                           "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cmdToExecute.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                                           "FROM tblJournalEntHist " & _
                                           "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND " & _
                                           "tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                           "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                                 "(tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                           "GROUP BY tblJournalEntHist.intGLNumber"
                ' Only the history statement needs the year id; the date parameter below is shared
                ' by all three branches.
                cmdToExecute.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            ' SqlClient binds placeholders by name, so adding the date after the year parameter
            ' does not matter.
            cmdToExecute.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

            Dim strGLNumber As String
            Dim decAmount As Decimal

            'Execute SQL Command
            Using dr As SqlClient.SqlDataReader = cmdToExecute.ExecuteReader
                'Convert the SQL data to the data table
                With dr
                    ' For each returned GL total the whole table is scanned. The retained-earnings
                    ' row is set to decRetainedEarnings instead of being added to, and the same
                    ' value is reassigned for every reader row. If the query returns no rows, that
                    ' row keeps its opening balance from the first query. A GL number with no
                    ' matching row is skipped.
                    While .Read
                        strGLNumber = CStr(dr(0))
                        ' Totals are converted at the same rate as the opening balances they are
                        ' added to.
                        decAmount = CDec(dr(1)) / OptionsForm.nudExchange.Value
                        For Each drImport As DataRow In ds1.tblBalSheet.Rows
                            If CStr(drImport(0)) = strREAcctNumber Then
                                drImport(6) = decRetainedEarnings
                            ElseIf CStr(drImport(0)) = strGLNumber Then
                                ' Example: a column 6 opening of 800 plus a converted journal
                                ' total of 150 gives 950.
                                drImport(6) = CDec(drImport(6)) + decAmount
                            End If
                        Next
                    End While
                    .Close()
                End With
            End Using

            'Getting Current Month figures for CE or RE
            cmdToExecute = New System.Data.SqlClient.SqlCommand
            ' A second fresh command for the department pass.
            cmdToExecute.CommandTimeout = PL_ReportTimeout
            cmdToExecute.Connection = cn

            'Which SQL string should be uses
            If OptionsForm.optCurrentYear.Checked Then
                ' The same per-account totals, restricted to the selected department. They are
                ' added to column 4, which starts as the department's opening balance.
                cmdToExecute.CommandText = "SELECT tblJournalEnt.intGLNumber, " & _
                                           "ISNULL(SUM(tblJournalEnt.decAmount),0) " & _
                                           "FROM tblJournalEnt " & _
                                           "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                           "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                                                 "(tblJournalEnt.intDept = @SQDept) " & _
                                           "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmdToExecute.CommandText = "SELECT tblJournalEntLY.intGLNumber, " & _
                                           "ISNULL(SUM(tblJournalEntLY.decAmount),0) " & _
                                           "FROM tblJournalEntLY " & _
                                           "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                           "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                                                 "(tblJournalEntLY.intDept = @SQDept) " & _
                                           "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cmdToExecute.CommandText = "SELECT tblJournalEntHist.intGLNumber, " & _
                                           "ISNULL(SUM(tblJournalEntHist.decAmount),0) " & _
                                           "FROM tblJournalEntHist " & _
                                           "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND " & _
                                           "tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                           "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                                 "(tblJournalEntHist.intDept = @SQDept) AND " & _
                                                 "(tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                           "GROUP BY tblJournalEntHist.intGLNumber"
                cmdToExecute.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            cmdToExecute.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
            ' The department parameter is added for all three branches, since each statement
            ' filters by intDept.
            cmdToExecute.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))

            Dim strDeptGLNumber As String
            Dim decDeptAmount As Decimal

            'Execute SQL Command
            Using dr As SqlClient.SqlDataReader = cmdToExecute.ExecuteReader
                'Convert the SQL data to the data table
                With dr
                    ' Mirrors the company pass. Column 4 of the retained-earnings row is replaced
                    ' with decDeptRetainedEarnings, and other matching rows accumulate the
                    ' department total. With no department journals, every row keeps its
                    ' department opening balance.
                    While .Read
                        strDeptGLNumber = CStr(dr(0))
                        decDeptAmount = CDec(dr(1)) / OptionsForm.nudExchange.Value
                        For Each drImport As DataRow In ds1.tblBalSheet.Rows
                            If CStr(drImport(0)) = strREAcctNumber Then
                                drImport(4) = decDeptRetainedEarnings
                            ElseIf CStr(drImport(0)) = strDeptGLNumber Then
                                drImport(4) = CDec(drImport(4)) + decDeptAmount
                            End If
                        Next
                    End While
                    .Close()
                End With
            End Using

            'Calculate Current Amount minus opening balance
            For Each drImport As DataRow In ds1.tblBalSheet.Rows
                ' Column 5 is column 6 less column 4. Example: a company amount of 950 and a
                ' department amount of 300 give 650.
                drImport(5) = CDec(drImport(6)) - CDec(drImport(4))
            Next

            'Take out all rows that have 0.00 value
            For cnt1 = ds1.tblBalSheet.Rows.Count - 1 To 0 Step -1
                ' The loop runs from the last row down, so RemoveAt does not shift rows that are
                ' still to be checked.
                With ds1.tblBalSheet.Rows(cnt1)
                    ' A row is dropped only when columns 4, 5 and 6 are all exactly 0; a row with
                    ' any non-zero amount stays.
                    If CDec(.Item(4)) = 0 And CDec(.Item(5)) = 0 And CDec(.Item(6)) = 0 Then ds1.tblBalSheet.Rows.RemoveAt(cnt1)
                End With
            Next

            'Information for Grouping
            Dim boolInGroup As Boolean = False
            ' intGroup holds the class number of the previous row, and decGroupTotal sums column 4
            ' over a run of consecutive group-code 2 rows.
            Dim intGroup As Integer = -1
            Dim decGroupTotal As New Decimal

            'Work out the Grouping
            With ds1.tblBalSheet
                ' Rows are visited in the GL-number order of the first query. A run of group-code
                ' 2 rows ends at the first row whose code is not 2 or whose class differs, and the
                ' run's last row then gets flag 1 and the total in column 10. Example: three rows
                ' of one class with codes 2, 2, 1 and column 4 values 10, 20 and 5. The first two
                ' add up to 30, and on the third row the second row receives flag 1 and 30.
                For cnt2 = 0 To .Rows.Count - 1
                    Dim BalSht As DataRow = ds1.tblBalSheet.Rows(cnt2)
                    If cnt2 = 0 Then intGroup = CInt(BalSht(8))
                    'Closing out the group from the last loop
                    If boolInGroup = True And (CInt(BalSht(3)) <> 2 Or intGroup <> CInt(BalSht(8))) Then
                        ' The previous row is the one that closes the run, because the current row
                        ' is the first one outside it.
                        With ds1.tblBalSheet.Rows(cnt2 - 1)
                            .Item(9) = 1
                            .Item(10) = decGroupTotal
                            'reset group total
                            boolInGroup = False
                            ' Assigning Nothing to a Decimal gives 0, so the next run starts from
                            ' zero.
                            decGroupTotal = Nothing
                        End With
                        'Work out total
                    ElseIf CInt(BalSht(3)) = 1 Then
                        ' A group-code 1 row copies its column 4 into column 10 of the row before
                        ' it, or of itself when it is the first row. This ElseIf is skipped when
                        ' the same row also closes a run, so a code 1 row straight after a run
                        ' does not write its value.
                        ds1.tblBalSheet.Rows(IIf(cnt2 = 0, 0, cnt2 - 1)).Item(10) = CDec(BalSht(4))
                    End If
                    'put into group mode
                    If CInt(BalSht(3)) = 2 Then
                        ' A code 2 row that has just closed a run of another class starts a new
                        ' run here with its own amount, because the total was just reset.
                        boolInGroup = True
                        decGroupTotal = decGroupTotal + CDec(BalSht(4))
                    End If
                    ' Recorded after the checks, so the next row is compared against this row's
                    ' class.
                    intGroup = CInt(BalSht(8))
                Next
            End With

            'For the last time
            With ds1.tblBalSheet
                ' A run still open after the last row is closed on that row, unless its flag is
                ' already 1.
                If boolInGroup Then
                    With .Rows(.Rows.Count - 1)
                        If CInt(.Item(9)) = 0 Then
                            .Item(9) = 1
                            .Item(10) = decGroupTotal
                        End If
                    End With
                End If
            End With

            'If no data is in the table the cancel before the report runs
            If ds1.Tables(0).Rows.Count = 0 Then
                ' Removing all-zero rows can empty the table even when the first query returned
                ' accounts.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Transfer data to report
            aReport.DsBalSheetDept1.Merge(ds1)
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.AsAt.Value = OptionsForm.dtpAsAt.Value
            ' The department label joins the selected item's text with its second sub-item, for
            ' example "12 - Sales" for an item holding those two values.
            aReport.Department.Value = OptionsForm.lvwDepartment.SelectedItems(0).Text & " - " & _
                                        OptionsForm.lvwDepartment.SelectedItems(0).SubItems(1).Text
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter

            ' A currency caption appears only when the selected code differs from the home
            ' currency. It shows the cboCurrency selection and the rate, for example "[X (ROE:
            ' 1.25)]".
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            ' The Shown fields are written only after the document has loaded, so a failure
            ' anywhere above leaves the drill-down on the previous report's settings.
            Me.Viewer1.LoadDocument(aReport)
            ShownAsAt = OptionsForm.dtpAsAt.Value
            ' Maps the checked year option to the word passed to frmRptGeneralDpt. Only "History"
            ' selects the constructor that also takes a year id.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            ' The error is shown first, then the setup dialog reopens inside this call. Accepting
            ' it runs a nested RefreshForm before this call's Finally closes cn.
            ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True here and the
                ' connection is closed. The empty Catch keeps a failure while closing from
                ' replacing the outcome above.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try


    End Sub


    ''' <summary>
    ''' The email handlers pass True as the third argument to clExportReports, and the export
    ''' handlers below pass False. Otherwise each pair sends the same title, made of the company
    ''' name and the form caption, and the document currently in Viewer1.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click

        'Export to PDF
        clExportReports.arSectionExportToPDF( _
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                    Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' The Excel call takes one more argument than the PDF and Word calls. Its export twin,
    ''' tsmExport_Excel_Click, differs only in the third argument.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click

        'Export to Excel
        clExportReports.arSectionExportToExcel( _
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                    Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Word counterpart of the email pair, with the same argument layout as the PDF call.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click

        'Export to Word
        clExportReports.arSectionExportToWord( _
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                    Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same as tsmEmail_PDF_Click except for False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click

        'Export to PDF
        clExportReports.arSectionExportToPDF( _
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                    Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same as tsmEmail_Excel_Click except for False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click

        'Export to Excel
        clExportReports.arSectionExportToExcel( _
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                    Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same as tsmEmail_Word_Click except for False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click

        'Export to Word
        clExportReports.arSectionExportToWord( _
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                    Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' The year option the report on screen was built with decides which ledger tables the
    ''' drill-down uses.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As System.Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        ' The report's hyperlink text must hold at least three parts separated by semicolons, or
        ' the indexing below throws. Example: "A;B;C D" gives A and B as the first two constructor
        ' arguments, and C, the text before the first space of the third part, as the last.
        Dim datafromReport() As String = e.HyperLink.Split(CChar(";"))

        Dim genLedger As frmRptGeneralDpt
        ' History reports need the year id, so they use the overload that takes ShownYearID; every
        ' other report uses the overload without it.
        If ShownYear = "History" Then
            genLedger = New frmRptGeneralDpt(datafromReport(0), datafromReport(1), _
                                             ShownYearID, ShownAsAt, Nothing, _
                                             ShownYear, ShownExchange, datafromReport(2).Split(CChar(" "))(0))
        Else
            genLedger = New frmRptGeneralDpt(datafromReport(0), datafromReport(1), _
                                             ShownAsAt, Nothing, _
                                             ShownYear, ShownExchange, datafromReport(2).Split(CChar(" "))(0))
        End If

        ' Shown modeless with this form as owner, and a new instance is made for each click, so
        ' several ledger windows can be open from one report.
        genLedger.Show(Me)
    End Sub


    ''' <summary>
    ''' Centres the form once the designer has built its controls. The report itself is not built
    ''' until Load runs.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

End Class
End Namespace
