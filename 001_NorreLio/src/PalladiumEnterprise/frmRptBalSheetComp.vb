' Builds a report that compares two periods, side by side, for the accounts whose intAccType is
' below 4. Each period can read from the current year, the previous year or a chosen history year.
' RefreshForm takes its choices from a setup dialog that is reused between runs and builds one
' dsBalSheetComp table: it loads opening balances for both periods, adds journal postings dated up
' to each period's as-at date, and overwrites the retained-earnings account with a figure netted
' from two legend GL ranges. It then deletes rows that are zero in both periods, marks sub-totals
' and loads the result into the viewer. The setup dialog reopens through btnRedo when no choices
' exist yet or a refresh fails. The settings of the report on screen are copied into the Shown
' fields so that hyperlink drill-down uses the same year, date and rate.
#Region " Imports "

Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

#End Region

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Form around one report viewer. Its state lives in the fields below and is rebuilt by RefreshForm
''' each time the setup dialog is confirmed.
''' </summary>
Public Class frmRptBalSheetComp
#Region " Declarations "

    ''' <summary>
    ''' Setup dialog, kept after its first OK so later runs of btnRedo reopen it with the earlier
    ''' choices. While it is Nothing, RefreshForm opens the dialog instead of querying.
    ''' </summary>
    Private OptionsForm As frmRptBalSheetCompSetup
    ''' <summary>
    ''' Created anew on every refresh, so each run merges its rows into the dataset of a fresh
    ''' report object.
    ''' </summary>
    Private aReport As arBalSheetComp
    ''' <summary>
    ''' Snapshot of the settings behind the report now on screen, written only after LoadDocument
    ''' succeeds. The hyperlink handler reads these rather than OptionsForm, whose controls may have
    ''' been changed in a later dialog that was cancelled or failed.
    ''' </summary>
    Private ShownAsAt1 As Date
    Private ShownAsAt2 As Date
    Private ShownYear1 As String
    Private ShownYear2 As String
    Private ShownYearID1 As Guid
    Private ShownYearID2 As Guid
    Private ShownExchange As Decimal
#End Region

#Region " Functions & Procedures "

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it forward, leaving this report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the setup dialog modally, reusing the stored one so earlier choices are kept. On OK
    ''' the dialog is stored and the report is rebuilt. On cancel the form closes when there is no
    ''' stored dialog or the viewer has no pages, so the window does not stay open with nothing to
    ''' show. RefreshForm also calls this handler, so the two can alternate until the user confirms
    ''' workable choices or cancels.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim ReportForm As frmRptBalSheetCompSetup

        If OptionsForm Is Nothing Then
            ReportForm = New frmRptBalSheetCompSetup
        Else
            ReportForm = OptionsForm
        End If

        ' The dialog is stored only once it is confirmed, so cancelling it the first time leaves
        ' OptionsForm Nothing and closes the form.
        If ReportForm.ShowDialog(Me) = DialogResult.OK Then
            OptionsForm = ReportForm
            RefreshForm()


        Else
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If


    End Sub
    ''' <summary>
    ''' On first load OptionsForm is still Nothing, so RefreshForm goes straight to the setup
    ''' dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the report from the database using the stored setup choices. The stages run in a
    ''' fixed order, and each relies on columns the one before filled: load balances, compute
    ''' retained earnings per period, add postings, overwrite the retained-earnings rows, delete
    ''' empty rows, mark sub-totals, then load the viewer. Any exception, including the blank-report
    ''' one, is shown and sends the user back to the setup dialog; the shared connection is closed
    ''' in every case.
    ''' </summary>
    Public Sub RefreshForm()
        Dim DsData As dsBalSheetComp


        Dim cmdMain As SqlCommand
        Dim SQL As String
        Dim cmdSQL As SqlCommand

        ' Without confirmed choices there is nothing to query; the dialog's OK path calls back
        ' into this method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is a shared connection; it is opened here only if needed and is closed again in
            ' the Finally block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arBalSheetComp
            DsData = New dsBalSheetComp
            SQL = ""

            'Find Current Years P&L Account
            Dim strCEarningsGLNumber1 As String
            Dim strCEarningsGLNumber2 As String
            Dim decCEarningsAmt1 As Decimal
            Dim decCEarningsAmt2 As Decimal

            Dim PLAcctCurr As clAccountLegend
            Dim PLAcctHist As clAccountLegend

            'Retrieve Data

            cmdMain = New SqlCommand
            cmdMain.CommandTimeout = PL_ReportTimeout
            cmdMain.Connection = cn
            ' Picks one of nine queries, one for each pairing of the period 1 and period 2 year
            ' choices. Each query returns seven columns in the same order: GL number, description,
            ' type, group code, period 1 opening balance, period 2 opening balance and account
            ' class. That fixed order is what lets the reader loop below read every query by
            ' position. Where the two periods use different tables, the first table named supplies
            ' the rows and the other is left-joined by GL number. A missing match then gives 0
            ' through ISNULL, and the class falls back to the joined table's.
            If OptionsForm.optCurrentYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' Both periods use the same table, so decOpenBalance is selected twice and columns
                ' 4 and 5 start from the same figure; only the postings added later make them
                ' differ.
                SQL = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                SQL = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' tblAccountsHist is joined to itself. The base copy is filtered to year 1 in
                ' WHERE, while the year 2 copy is restricted inside the ON clause. A GL missing
                ' from year 2 therefore stays listed with a 0 balance instead of being dropped.
                SQL = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, tblAccountsHist.intGroupCode, tblAccountsHist.decOpenBalance, ISNULL(tblAccountsHist2.decOpenBalance,0) AS Expr1, ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) FROM tblAccountsHist LEFT OUTER JOIN tblAccountsHist AS tblAccountsHist2 ON tblAccountsHist.intGLNumber = tblAccountsHist2.intGLNumber AND tblAccountsHist2.uidYearID = @SQuidYearID2 WHERE (tblAccountsHist.intAccType < 4) AND (tblAccountsHist.uidYearID = @SQuidYearID1) ORDER BY intGLNumber"
                cmdMain.Parameters.AddWithValue("@SQuidYearID1", OptionsForm.uidYearID1)
                cmdMain.Parameters.AddWithValue("@SQuidYearID2", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                SQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass)  FROM tblAccounts LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber WHERE (tblAccounts.intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' The current table still supplies the rows, but the last-year balance is selected
                ' first so that column 4 stays period 1's figure. The same swap is made in every
                ' branch where period 1 is the joined table.
                SQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber WHERE (tblAccounts.intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                SQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType < 4) ORDER BY intGLNumber"
                ' Only the history side is filtered by year, so a single year ID parameter is
                ' enough; here it is period 2's.
                cmdMain.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                SQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType < 4) ORDER BY intGLNumber"
                cmdMain.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' When neither period is the current year, the last-year table supplies the rows.
                SQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, tblAccountsLY.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) FROM tblAccountsLY LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType < 4) ORDER BY intGLNumber"
                cmdMain.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                SQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccountsLY.decOpenBalance, ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) FROM tblAccountsLY LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType < 4) ORDER BY intGLNumber"
                cmdMain.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)

            End If
            ' If no pairing matched, SQL is still empty, so ExecuteReader fails and control goes
            ' to the Catch, which reopens the setup dialog.
            cmdMain.CommandText = (SQL)

            'Load Accounts
            Using dtrMain As SqlDataReader = cmdMain.ExecuteReader
                ' Each account becomes one tblBalSheet row with twelve positional columns. Columns
                ' 8 to 11 start at zero and are filled later by the sub-total pass.
                Do While dtrMain.Read = True
                    Dim drNew As DataRow = DsData.tblBalSheet.Rows.Add(New Object() {})
                    drNew.Item(0) = CStr(dtrMain.Item(0))
                    drNew.Item(1) = CStr(dtrMain.Item(1))
                    drNew.Item(2) = CInt(dtrMain.Item(2))
                    drNew.Item(3) = CInt(dtrMain.Item(3))
                    ' Amounts are stored in the report currency by dividing by the chosen rate;
                    ' for example, a balance of 1000 at a rate of 2.5 becomes 400. A rate of 0
                    ' throws DivideByZeroException, which the Catch reports before reopening
                    ' setup.
                    drNew.Item(4) = (CDec(dtrMain.Item(4))) / OptionsForm.nudExchange.Value
                    drNew.Item(5) = (CDec(dtrMain.Item(5))) / OptionsForm.nudExchange.Value
                    ' Column 6 holds the class text from mSysFunctions.AccountClass for display.
                    ' Column 7 holds the raw class number, which the sub-total pass compares
                    ' between neighbouring rows.
                    drNew.Item(6) = mSysFunctions.AccountClass(CInt(dtrMain.Item(6)))
                    drNew.Item(7) = CInt(dtrMain.Item(6))
                    drNew.Item(8) = 0
                    drNew.Item(9) = 0D
                    drNew.Item(10) = 0
                    drNew.Item(11) = 0D
                Loop
                dtrMain.Close()
            End Using
            ' An empty account list is treated as a cancelled report: the Catch shows this message
            ' and reopens the setup dialog.
            If DsData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Get Current Years P&L Account
            PLAcctCurr = New clAcctLegend(False, Nothing).Item(3)
            PLAcctHist = New clAcctLegend(False, Nothing).Item(4)

            ' Period 1 retained earnings are computed from the tables of the chosen year. The two
            ' journal queries share their SQL and differ only in GL range: cmdPLAcct1 uses the
            ' PLAcctCurr range and cmdPLAcct2 the PLAcctHist range, and both sum postings up to
            ' the period 1 date. The two balance queries sum opening balances over the same two
            ' ranges.
            If OptionsForm.optCurrentYear1.Checked = True Then
                'Find Current Years P&L Account
                cmdMain = New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                cmdSQL = New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)
                cmdSQL.CommandTimeout = PL_ReportTimeout
                ' GL numbers are compared by their first segment. In SQL Server, SUBSTRING from
                ' position 0 with length n + 1 returns the first n characters, so with a segment
                ' length of 4 the GL 12345678 is compared as 1234 against the range bounds.
                Dim cmdPLAcct1 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct1.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct2 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct2.CommandTimeout = PL_ReportTimeout
                Dim cmdClosingEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdClosingEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdOpeningEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdOpeningEarnings.CommandTimeout = PL_ReportTimeout
                ' ExecuteScalar returns the first column of the first row, so if several accounts
                ' carry bitLinkCEarnings, only one of them receives the computed figure.
                strCEarningsGLNumber1 = CStr(cmdSQL.ExecuteScalar)

                'Calculate Current Year Profit
                cmdPLAcct1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdPLAcct2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                ' The segment-length query runs once per command, and all four commands get the
                ' same value, read from the first row of tblGLSegmentFormatSetup.
                cmdPLAcct1.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdPLAcct2.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdClosingEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                ' Each sum is divided by the same exchange rate as the account balances, so the
                ' overwrite below is in the same currency.
                Dim decPLPeriod1 As Decimal = (CDec(cmdPLAcct1.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decPLPeriod1_YTD As Decimal = (CDec(cmdPLAcct2.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decOpeningEarnings1 As Decimal = (CDec(cmdOpeningEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decClosingEarnings1 As Decimal = (CDec(cmdClosingEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                ' Nets the PLAcctCurr range against the PLAcctHist range, counting journals plus
                ' opening balances on each side. For example, journals 500 and openings 100 in the
                ' first range against journals 200 and openings 50 in the second give (500 + 100)
                ' - (200 + 50) = 350.
                decCEarningsAmt1 = (decPLPeriod1 + decOpeningEarnings1) - (decPLPeriod1_YTD + decClosingEarnings1)
            ElseIf OptionsForm.optPreviousYear1.Checked = True Then
                'Find Current Years P&L Account
                cmdMain = New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                ' Same calculation as the current-year branch, reading the last-year account and
                ' journal tables instead.
                cmdSQL = New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)
                cmdSQL.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct1 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct1.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct2 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct2.CommandTimeout = PL_ReportTimeout
                Dim cmdClosingEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdClosingEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdOpeningEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdOpeningEarnings.CommandTimeout = PL_ReportTimeout
                strCEarningsGLNumber1 = CStr(cmdSQL.ExecuteScalar)

                'Calculate Current Year Profit
                cmdPLAcct1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdPLAcct2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdPLAcct1.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdPLAcct2.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdClosingEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                Dim decPLPeriod1 As Decimal = (CDec(cmdPLAcct1.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decPLPeriod1_YTD As Decimal = (CDec(cmdPLAcct2.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decOpeningEarnings1 As Decimal = (CDec(cmdOpeningEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decClosingEarnings1 As Decimal = (CDec(cmdClosingEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                decCEarningsAmt1 = (decPLPeriod1 + decOpeningEarnings1) - (decPLPeriod1_YTD + decClosingEarnings1)

            ElseIf OptionsForm.optHistoryYear1.Checked = True Then
                'Find Current Years P&L Account
                cmdMain = New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                ' History tables hold several years, so each query here is limited to uidYearID1.
                ' The journal join also matches on year ID, so an entry is paired only with the
                ' journal of its own year.
                cmdSQL = New SqlCommand("SELECT intGLNumber FROM tblAccountsHist WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", cn)
                cmdSQL.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct1 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct1.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct2 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct2.CommandTimeout = PL_ReportTimeout
                Dim cmdClosingEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdClosingEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdOpeningEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdOpeningEarnings.CommandTimeout = PL_ReportTimeout
                cmdSQL.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                strCEarningsGLNumber1 = CStr(cmdSQL.ExecuteScalar)

                'Calculate Current Year Profit
                cmdPLAcct1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdPLAcct1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdPLAcct2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdPLAcct2.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdClosingEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                ' In this branch cmdClosingEarnings takes the PLAcctCurr range and
                ' cmdOpeningEarnings the PLAcctHist range, the reverse of the other branches.
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdPLAcct1.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdPLAcct2.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdClosingEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                Dim decPLPeriod1 As Decimal = (CDec(cmdPLAcct1.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decPLPeriod1_YTD As Decimal = (CDec(cmdPLAcct2.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decClosingEarnings1 As Decimal = (CDec(cmdClosingEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decOpeningEarnings1 As Decimal = (CDec(cmdOpeningEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                ' Because the two balance queries swapped ranges, the formula swaps them too. The
                ' result is the same PLAcctCurr-range total minus PLAcctHist-range total as in the
                ' other branches.
                decCEarningsAmt1 = (decPLPeriod1 + decClosingEarnings1) - (decPLPeriod1_YTD + decOpeningEarnings1)

            End If

            ' Period 2 repeats the period 1 calculation with dtpAsAt2 and, for history,
            ' uidYearID2. The local names keep the 1 suffix, but the result goes to
            ' decCEarningsAmt2.
            If OptionsForm.optCurrentYear2.Checked = True Then
                'Find Current Years P&L Account
                'Get Report Date Account Length 
                cmdMain = New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                cmdSQL = New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)
                cmdSQL.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct1 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct1.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct2 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct2.CommandTimeout = PL_ReportTimeout
                Dim cmdClosingEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdClosingEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdOpeningEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdOpeningEarnings.CommandTimeout = PL_ReportTimeout
                strCEarningsGLNumber2 = CStr(cmdSQL.ExecuteScalar)

                'Calculate Current Year Profit
                cmdPLAcct1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdPLAcct2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdPLAcct1.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdPLAcct2.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdClosingEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                Dim decPLPeriod1 As Decimal = (CDec(cmdPLAcct1.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decPLPeriod1_YTD As Decimal = (CDec(cmdPLAcct2.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decOpeningEarnings1 As Decimal = (CDec(cmdOpeningEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decClosingEarnings1 As Decimal = (CDec(cmdClosingEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                decCEarningsAmt2 = (decPLPeriod1 + decOpeningEarnings1) - (decPLPeriod1_YTD + decClosingEarnings1)

            ElseIf OptionsForm.optPreviousYear2.Checked = True Then
                'Find Current Years P&L Account
                cmdMain = New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                ' Last-year tables for period 2, computed as in the current-year branch.
                cmdSQL = New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)
                cmdSQL.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct1 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct1.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct2 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct2.CommandTimeout = PL_ReportTimeout
                Dim cmdClosingEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdClosingEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdOpeningEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdOpeningEarnings.CommandTimeout = PL_ReportTimeout
                strCEarningsGLNumber2 = CStr(cmdSQL.ExecuteScalar)

                'Calculate Current Year Profit
                cmdPLAcct1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdPLAcct2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdPLAcct1.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdPLAcct2.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdClosingEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                Dim decPLPeriod1 As Decimal = (CDec(cmdPLAcct1.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decPLPeriod1_YTD As Decimal = (CDec(cmdPLAcct2.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decOpeningEarnings1 As Decimal = (CDec(cmdOpeningEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decClosingEarnings1 As Decimal = (CDec(cmdClosingEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                decCEarningsAmt2 = (decPLPeriod1 + decOpeningEarnings1) - (decPLPeriod1_YTD + decClosingEarnings1)

            ElseIf OptionsForm.optHistoryYear2.Checked = True Then
                'Find Current Years P&L Account
                'Get Report Date Account Length 
                cmdMain = New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)
                ' Year-limited history queries for period 2, with the same range swap between the
                ' two balance queries as the period 1 history branch.
                cmdSQL = New SqlCommand("SELECT intGLNumber FROM tblAccountsHist WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", cn)
                cmdSQL.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct1 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct1.CommandTimeout = PL_ReportTimeout
                Dim cmdPLAcct2 As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdPLAcct2.CommandTimeout = PL_ReportTimeout
                Dim cmdClosingEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdClosingEarnings.CommandTimeout = PL_ReportTimeout
                Dim cmdOpeningEarnings As SqlCommand = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)
                cmdOpeningEarnings.CommandTimeout = PL_ReportTimeout
                cmdSQL.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                strCEarningsGLNumber2 = CStr(cmdSQL.ExecuteScalar)

                'Calculate Current Year Profit
                cmdPLAcct1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdPLAcct1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdPLAcct1.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdPLAcct2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdPLAcct2.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdPLAcct2.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdClosingEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctCurr.GLNumberFrom)
                cmdClosingEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctCurr.GLNumberTo)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberFrom", PLAcctHist.GLNumberFrom)
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintGLNumberTo", PLAcctHist.GLNumberTo)
                cmdPLAcct1.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdPLAcct2.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdClosingEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                cmdOpeningEarnings.Parameters.AddWithValue("@SQintLength", CInt(cmdMain.ExecuteScalar))
                Dim decPLPeriod1 As Decimal = (CDec(cmdPLAcct1.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decPLPeriod1_YTD As Decimal = (CDec(cmdPLAcct2.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decClosingEarnings1 As Decimal = (CDec(cmdClosingEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                Dim decOpeningEarnings1 As Decimal = (CDec(cmdOpeningEarnings.ExecuteScalar) / OptionsForm.nudExchange.Value)
                ' Same net as the period 1 history branch: the PLAcctCurr-range total minus the
                ' PLAcctHist-range total.
                decCEarningsAmt2 = (decPLPeriod1 + decClosingEarnings1) - (decPLPeriod1_YTD + decOpeningEarnings1)

            End If


            'Post Transactions
            cmdMain = Nothing
            ' A new command drops the parameters added for the earlier queries, so the period 1
            ' postings query starts with an empty parameter list.
            cmdMain = New SqlCommand
            cmdMain.CommandTimeout = PL_ReportTimeout
            cmdMain.Connection = cn

            'Get Period 1 Transaction Postings
            If OptionsForm.optCurrentYear1.Checked = True Then
                cmdMain.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear1.Checked = True Then
                cmdMain.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear1.Checked = True Then
                cmdMain.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) GROUP BY tblJournalEntHist.intGLNumber"
                cmdMain.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            End If
            ' The date parameter is added after the branch because all three queries use it.
            cmdMain.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)

            ' Each grouped total is added on top of the opening balance already in column 4.
            ' Totals for GL numbers that are not in the account list match no row and are dropped.
            ' The inner loop scans every row for each total, so the work grows with accounts times
            ' posted GL numbers.
            Using dtrTransactions As SqlDataReader = cmdMain.ExecuteReader
                Dim strGLNumber As String
                Dim decAmount As Decimal
                Do While dtrTransactions.Read = True
                    strGLNumber = CStr(dtrTransactions.Item(0))
                    decAmount = (CDec(dtrTransactions.Item(1)) / OptionsForm.nudExchange.Value)
                    'Load Account
                    For Each drAccount As DataRow In DsData.tblBalSheet.Rows
                        If CStr(drAccount.Item(0)) = strGLNumber Then
                            drAccount.Item(4) = CDec(drAccount.Item(4)) + decAmount
                        End If
                    Next
                Loop
                dtrTransactions.Close()
            End Using
            ' Column 4 of the retained-earnings account is overwritten, not added to, so its
            ' posted total is replaced by decCEarningsAmt1.
            For Each drAccount As DataRow In DsData.tblBalSheet.Rows
                If CStr(drAccount.Item(0)) = strCEarningsGLNumber1 Then
                    drAccount.Item(4) = decCEarningsAmt1
                End If
            Next

            'Get Period 2 Transaction Postings
            cmdMain.Parameters.Clear()
            ' The period 1 command is reused for period 2, so its parameters were cleared first;
            ' otherwise @SQAsAtDate would be added a second time. The query choice mirrors period
            ' 1, using the period 2 options.
            If OptionsForm.optCurrentYear2.Checked = True Then
                cmdMain.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear2.Checked = True Then
                cmdMain.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear2.Checked = True Then
                cmdMain.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) GROUP BY tblJournalEntHist.intGLNumber"
                cmdMain.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
            End If
            cmdMain.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
            ' Period 2 totals are added into column 5 in the same way.
            Using dtrTransactions2 As SqlDataReader = cmdMain.ExecuteReader
                Dim strGLNumber2 As String
                Dim decAmount2 As Decimal
                Do While dtrTransactions2.Read = True
                    strGLNumber2 = CStr(dtrTransactions2.Item(0))
                    decAmount2 = (CDec(dtrTransactions2.Item(1)) / OptionsForm.nudExchange.Value)
                    'Load Account
                    For Each drAccount As DataRow In DsData.tblBalSheet.Rows
                        If CStr(drAccount.Item(0)) = strGLNumber2 Then
                            drAccount.Item(5) = CDec(drAccount.Item(5)) + decAmount2
                        End If
                    Next
                Loop
                dtrTransactions2.Close()
            End Using
            ' Overwrites column 5 of the period 2 retained-earnings account, as was done for
            ' period 1.
            For Each drAccount As DataRow In DsData.tblBalSheet.Rows
                If CStr(drAccount.Item(0)) = strCEarningsGLNumber2 Then
                    drAccount.Item(5) = decCEarningsAmt2
                End If
            Next

            'Remove Zero Variance Transactions
            Dim TotalRows As Integer = DsData.tblBalSheet.Rows.Count
            ' Walks backwards so that RemoveAt does not shift rows still to be checked. A row is
            ' removed only when both periods are exactly zero, so an account with 0 in period 1
            ' and 25 in period 2 stays.
            For I = TotalRows - 1 To 0 Step -1
                Dim R = DsData.tblBalSheet.Rows(I)
                If CDec(R(4)) = 0 And CDec(R(5)) = 0 Then DsData.tblBalSheet.Rows.RemoveAt(I)
            Next


            'Calculate Sub Totals
            Dim bolCalcSubTotals As Boolean = False
            ' Sub-total pass over the remaining rows in GL order. A run of consecutive
            ' group-code-2 rows within one account class is summed. When the run ends, because the
            ' next row has another group code or class, the run's last row gets flag 1 in columns
            ' 8 and 10 and the sums in columns 9 and 11. Example: rows A (code 2, 100/80), B (code
            ' 2, 50/40) and C (code 1) give B the totals 150/120 when C is reached.
            Dim intAccClass As Integer = -1
            Dim decSubTotal1 As Decimal = 0
            Dim decSubTotal2 As Decimal = 0
            For I = 0 To DsData.tblBalSheet.Rows.Count - 1
                Dim R = DsData.tblBalSheet.Rows(I)
                ' Seeding the class from the first row keeps the class-change test from closing a
                ' run at row 0.
                If I = 0 Then intAccClass = CInt(R(7))

                ' Closing a run takes the If branch, so a group-code-1 row that ends a run does
                ' not also copy its amounts.
                If bolCalcSubTotals = True And (CInt(R(3)) <> 2 Or intAccClass <> CInt(R(7))) Then
                    'Add Sub-Total Row
                    Dim R2 = DsData.tblBalSheet.Rows(I - 1)
                    R2(8) = 1
                    R2(9) = decSubTotal1
                    R2(10) = 1
                    R2(11) = decSubTotal2
                    bolCalcSubTotals = False
                    decSubTotal1 = 0
                    decSubTotal2 = 0
                Else
                    ' A group-code-1 row copies its own two amounts into columns 9 and 11 of the
                    ' row before it, or of itself when it is the first row.
                    If CInt(R(3)) = 1 Then
                        'Add Debit / Credit Balaances
                        Dim R2 = DsData.tblBalSheet.Rows(CInt(IIf(I = 0, 0, I - 1)))
                        R2(9) = CDec(R(4))
                        R2(11) = CDec(R(5))
                    End If
                End If

                'Add Sub Total
                If CInt(R(3)) = 2 Then
                    ' This test comes after the closing test, so a group-code-2 row in a new class
                    ' first closes the old run and then starts a new one with its own amounts.
                    bolCalcSubTotals = True
                    decSubTotal1 += CDec(R(4))
                    decSubTotal2 += CDec(R(5))
                End If

                ' Remembered for the class-change test on the next row.
                intAccClass = CInt(R(7))

            Next

            'Final Sub Total Entry
            If bolCalcSubTotals = True Then
                ' A run still open after the last row is closed on the final row, unless that row
                ' already carries a sub-total flag.
                Dim LastRow = DsData.tblBalSheet.Rows(DsData.tblBalSheet.Rows.Count - 1)
                If CInt(LastRow(8)) = 0 Then
                    'Add Sub-Total Row
                    LastRow(8) = 1
                    LastRow(9) = decSubTotal1
                    LastRow(10) = 1
                    LastRow(11) = decSubTotal2
                End If
            End If


            ' Checked again because the zero-row removal can empty the table.
            If DsData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The built rows are merged into the report's own dataset; header values follow as
            ' report fields.
            aReport.DsBalSheetComp1.Merge(DsData)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' Each period is labelled with its as-at date converted to text.
            aReport.Period1.Value = CStr(OptionsForm.dtpAsAt1.Value)
            aReport.Period2.Value = CStr(OptionsForm.dtpAsAt2.Value)
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.Footer.Value = PL_ReportFooter
            ' A currency label showing the rate is set only when the chosen currency differs from
            ' the home currency.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If
            ' The Shown fields are updated only after the document loads, so a failure earlier in
            ' this method leaves drill-down tied to the previous report.
            Me.Viewer1.LoadDocument(aReport)
            ShownAsAt1 = OptionsForm.dtpAsAt1.Value
            ShownAsAt2 = OptionsForm.dtpAsAt2.Value
            ' These labels are the strings the hyperlink handler compares. A group with no option
            ' checked gives an empty label.
            ShownYear1 = If(OptionsForm.optCurrentYear1.Checked, "Current", If(OptionsForm.optPreviousYear1.Checked, "Previous", If(OptionsForm.optHistoryYear1.Checked, "History", "")))
            ShownYear2 = If(OptionsForm.optCurrentYear2.Checked, "Current", If(OptionsForm.optPreviousYear2.Checked, "Previous", If(OptionsForm.optHistoryYear2.Checked, "History", "")))
            ShownYearID1 = OptionsForm.uidYearID1
            ShownYearID2 = OptionsForm.uidYearID2
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            ' The error is shown with this form as owner, then the setup dialog is offered again;
            ' cancelling it there may close this form.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' A failure while closing the connection is swallowed so it does not escape this
                ' method.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The email actions export the viewer's current document, titled with the company name and the
    ''' window caption. They differ from the matching export actions only in passing True rather
    ''' than False as the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel form of the email action. This exporter's arguments after the document come in a
    ''' different order from the PDF and Word ones.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same as the PDF email action, but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Drill-down for a clicked report link. The link text is split on semicolons into GL from, GL
    ''' to and a period tag; Per1 selects period 1's snapshot and any other tag selects period 2's.
    ''' History years open frmRptGLTransactions with the stored year ID, and other years use the
    ''' overload without one. Both pass the stored as-at date and exchange rate, so the detail
    ''' matches the figures clicked. A link with fewer than three parts throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim strAccountType As String = ShownYear1

        Dim strSplitHyperLink() As String = e.HyperLink.Split(";"c)
        Dim strGLNumberFrom As String = strSplitHyperLink(0)
        Dim strGLNumberTo As String = strSplitHyperLink(1)
        Dim strPeriod As String = strSplitHyperLink(2)
        If strPeriod <> "Per1" Then
            strAccountType = ShownYear2
        End If


        Dim Form As frmRptGLTransactions
        If strAccountType = "History" Then

            If strPeriod = "Per1" Then
                Form = New frmRptGLTransactions(strGLNumberFrom, strGLNumberTo, ShownYearID1, ShownAsAt1, Nothing, strAccountType, ShownExchange)
            Else
                Form = New frmRptGLTransactions(strGLNumberFrom, strGLNumberTo, ShownYearID2, ShownAsAt2, Nothing, strAccountType, ShownExchange)
            End If
        Else
            If strPeriod = "Per1" Then
                Form = New frmRptGLTransactions(strGLNumberFrom, strGLNumberTo, ShownAsAt1, Nothing, strAccountType, ShownExchange, False)
            Else
                Form = New frmRptGLTransactions(strGLNumberFrom, strGLNumberTo, ShownAsAt2, Nothing, strAccountType, ShownExchange, False)
            End If

        End If
        Form.Show()
    End Sub

    ''' <summary>
    ''' Centres the form on screen after the designer has built its controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region


End Class
End Namespace
