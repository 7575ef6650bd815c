' Builds a balance sheet for the current, previous or a stored historical year, as at a chosen
' date, with every amount divided by an exchange rate, and shows it in the report viewer.
' RefreshForm reads the account list for that year and adds journal postings up to the date. It
' puts a computed figure into the linked earnings account, drops zero balances, marks net subtotal
' rows, then loads the dataset into the report. The options dialog held in OptionsForm drives
' every query: btnRedo shows it and calls RefreshForm on OK, and RefreshForm clicks btnRedo
' whenever no options exist yet or a load fails. The Shown fields keep the settings of the last
' load for drill-down links, while the export handlers reuse whatever document the viewer holds.
Imports NorreLio.Palladium.RennoLia
Imports NorreLio.Palladium.Common.Settings.mSysFunctions

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBalSheet
    ''' <summary>
    ''' Options dialog whose control values parameterize every query; it stays Nothing until the
    ''' dialog first returns OK, and RefreshForm uses that to decide whether to show it instead of
    ''' loading.
    ''' </summary>
    Dim OptionsForm As frmRptBalSheetSetup
    Dim aReport As arBalSheet
    ''' <summary>
    ''' ShownAsAt through ShownExchange snapshot the settings of the last load that reached the
    ''' viewer; the hyperlink handler reads these rather than the dialog, whose controls may have
    ''' been edited and then cancelled since.
    ''' </summary>
    Dim ShownAsAt As Date
    ''' <summary>
    ''' Holds "Current", "Previous", "History" or an empty string; only "History" changes which
    ''' drill-down constructor is used.
    ''' </summary>
    Dim ShownYear As String
    Dim ShownYearID As Guid
    Dim ShownExchange As Decimal


    ''' <summary>
    ''' Disposes the viewer and forces a collection before the form goes; any exception is swallowed
    ''' so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Brings the main window forward, restoring it first if minimized, and leaves this report open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub
    ''' <summary>
    ''' Reuses the existing options dialog when there is one, so earlier choices reappear; on OK the
    ''' accepted dialog is stored and the report rebuilt.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim FormToLoadAgain As frmRptBalSheetSetup
        If OptionsForm Is Nothing Then
            FormToLoadAgain = New frmRptBalSheetSetup()
        Else
            FormToLoadAgain = OptionsForm
        End If
        If Not FormToLoadAgain.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes when no options were ever accepted or the viewer has no
            ' pages, so an empty report window is not left behind; otherwise the current report
            ' stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        Else
            OptionsForm = FormToLoadAgain
            Me.RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' With no options yet, RefreshForm opens the dialog through btnRedo, so the first load happens
    ''' only after the user accepts it.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RefreshForm()

    End Sub

    Public Sub RefreshForm()
        ' The Redo click calls RefreshForm again on OK, so this early exit just hands control to
        ' the dialog; cancelling there may close the form.
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        Dim sNormalBalance As Decimal
        Dim sRe As String
        Try

            ' The shared connection is opened only when needed; the Finally block below closes it
            ' whatever the outcome.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            aReport = New arBalSheet
            Dim ds As New dsBalSheet

            ' The three queries differ only in source table (plus a year filter for history); all
            ' keep account types below 4 and sort by type, class and GL number, an order the net
            ' pass relies on because it compares each row with the one before.
            Dim sSQLCurrent As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType < 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim sSQLLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType < 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim sSQLHist As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsHist WHERE (intAccType < 4) AND (uidYearID = @SQuidYearID) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim sCmdMaster As New SqlClient.SqlCommand
            sCmdMaster.Connection = mSystemVariables.cn
            sCmdMaster.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ' Exactly one of the three options is expected to be checked; the same Current,
            ' Previous, History test order recurs in each later branch.
            If OptionsForm.optCurrentYear.Checked Then
                sCmdMaster.CommandText = sSQLCurrent
            ElseIf OptionsForm.optPreviousYear.Checked Then
                sCmdMaster.CommandText = sSQLLY
            ElseIf OptionsForm.optHistoryYear.Checked Then
                sCmdMaster.CommandText = sSQLHist
                sCmdMaster.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            Using sqlMasterReader As SqlClient.SqlDataReader = sCmdMaster.ExecuteReader
                While sqlMasterReader.Read
                    ' Column layout: 0 GL number as text, 1 description, 2 account type, 3 group
                    ' code, 4 balance, 5 class text from AccountClass, 6 raw class number, 7 net
                    ' flag, 8 subtotal.
                    Dim newRow As System.Data.DataRow = ds.tblBalSheet.Rows.Add()
                    newRow(0) = CStr(sqlMasterReader(0))
                    newRow(1) = CStr(sqlMasterReader(1))
                    newRow(2) = CInt(sqlMasterReader(2))
                    newRow(3) = CInt(sqlMasterReader(3))
                    ' Opening balance is divided by the exchange rate, e.g. 1000 at rate 2 becomes
                    ' 500; a rate of zero throws DivideByZeroException, which the Catch shows
                    ' before reopening the options.
                    newRow(4) = CDec(sqlMasterReader(4)) / OptionsForm.nudExchange.Value
                    newRow(5) = AccountClass(CInt(sqlMasterReader(5)))
                    newRow(6) = CInt(sqlMasterReader(5))
                    ' The net pass below sets column 7 to 1 on net rows and fills column 8 with
                    ' subtotals.
                    newRow(7) = 0
                    newRow(8) = 0D
                End While
                sqlMasterReader.Close()
            End Using

            ' An empty account list stops the refresh here, before any of the balance queries run.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Legend entries 3 and 4 supply the GLNumberFrom and GLNumberTo ranges that the four
            ' sums below filter on.
            Dim clCurrentEarn As New clAcctLegend(False, Nothing)
            Dim sCurrentEarn As clAccountLegend = clCurrentEarn(3)

            Dim clIncomeAcc As New clAcctLegend(False, Nothing)
            Dim sIncomeAcc As clAccountLegend = clIncomeAcc(4)

            ' Each of the three branches computes sNormalBalance the same way from that year's own
            ' journal and account tables; the history branch also filters every query on the year
            ' ID.
            If OptionsForm.optCurrentYear.Checked Then

                Dim sCmdGetSegLen As New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", mSystemVariables.cn)
                Dim sCmdGetCurrentEarnAcc As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", mSystemVariables.cn)
                sCmdGetCurrentEarnAcc.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ' SQL Server's SUBSTRING with start 0 and length n + 1 returns the first n
                ' characters, so only the leading segment is compared with the range; with
                ' intSeg1Length 2, '4010' gives '40'.
                Dim sCmdGetCurrentEarnSum As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetCurrentEarnSum.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetIncomeSum As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetIncomeSum.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetSumCurrentOpenBal As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetSumCurrentOpenBal.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetSumIncomeOpenBal As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetSumIncomeOpenBal.CommandTimeout = mSystemVariables.PL_ReportTimeout

                ' sRe is the GL number of the account flagged bitLinkCEarnings (the first match
                ' ExecuteScalar returns); that row later gets sNormalBalance instead of its own
                ' postings.
                sRe = CStr(sCmdGetCurrentEarnAcc.ExecuteScalar)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintGLNumberFrom", sCurrentEarn.GLNumberFrom)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintGLNumberTo", sCurrentEarn.GLNumberTo)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintGLNumberFrom", sIncomeAcc.GLNumberFrom)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintGLNumberTo", sIncomeAcc.GLNumberTo)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintGLNumberFrom", sCurrentEarn.GLNumberFrom)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintGLNumberTo", sCurrentEarn.GLNumberTo)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintGLNumberFrom", sIncomeAcc.GLNumberFrom)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintGLNumberTo", sIncomeAcc.GLNumberTo)
                ' The segment length query runs once for each command and returns the same value
                ' every time.
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))

                ' Every sum is divided by the exchange rate before they are combined, so
                ' sNormalBalance is already in the display currency.
                Dim sCurrOldYrEarn As Decimal = CDec(sCmdGetCurrentEarnSum.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sIncomeYr As Decimal = CDec(sCmdGetIncomeSum.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sCurrOpenBal As Decimal = CDec(sCmdGetSumCurrentOpenBal.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sIncomeOB As Decimal = CDec(sCmdGetSumIncomeOpenBal.ExecuteScalar) / OptionsForm.nudExchange.Value
                ' E.g. earnings postings 200, earnings opening 1000, income postings -300 and
                ' income opening 0 give (200 + 1000) - (-300 + 0) = 1500.
                sNormalBalance = (sCurrOldYrEarn + sCurrOpenBal) - (sIncomeYr + sIncomeOB)
            ElseIf OptionsForm.optPreviousYear.Checked Then

                Dim sCmdGetSegLen As New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", mSystemVariables.cn)
                Dim sCmdGetCurrentEarnAcc As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", mSystemVariables.cn)
                sCmdGetCurrentEarnAcc.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetCurrentEarnSum As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetCurrentEarnSum.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetIncomeSum As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetIncomeSum.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetSumCurrentOpenBal As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetSumCurrentOpenBal.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetSumIncomeOpenBal As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetSumIncomeOpenBal.CommandTimeout = mSystemVariables.PL_ReportTimeout

                sRe = CStr(CInt(sCmdGetCurrentEarnAcc.ExecuteScalar))
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintGLNumberFrom", sCurrentEarn.GLNumberFrom)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintGLNumberTo", sCurrentEarn.GLNumberTo)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintGLNumberFrom", sIncomeAcc.GLNumberFrom)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintGLNumberTo", sIncomeAcc.GLNumberTo)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintGLNumberFrom", sCurrentEarn.GLNumberFrom)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintGLNumberTo", sCurrentEarn.GLNumberTo)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintGLNumberFrom", sIncomeAcc.GLNumberFrom)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintGLNumberTo", sIncomeAcc.GLNumberTo)

                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))

                Dim sCurrOldYrEarn As Decimal = CDec(sCmdGetCurrentEarnSum.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sIncomeYr As Decimal = CDec(sCmdGetIncomeSum.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sCurrOpenBal As Decimal = CDec(sCmdGetSumCurrentOpenBal.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sIncomeOB As Decimal = CDec(sCmdGetSumIncomeOpenBal.ExecuteScalar) / OptionsForm.nudExchange.Value
                sNormalBalance = (sCurrOldYrEarn + sCurrOpenBal) - (sIncomeYr + sIncomeOB)

            ElseIf OptionsForm.optHistoryYear.Checked Then

                Dim sCmdGetSegLen As New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", mSystemVariables.cn)
                ' Unlike the other branches, the earnings account lookup is limited to the chosen
                ' year, with its parameter bound before it executes.
                Dim sCmdGetCurrentEarnAcc As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccountsHist WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", mSystemVariables.cn)
                sCmdGetCurrentEarnAcc.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ' The join matches on year ID as well as journal ID because the history tables
                ' hold entries for several years.
                Dim sCmdGetCurrentEarnSum As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetCurrentEarnSum.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetIncomeSum As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(tblJournalEntHist.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetIncomeSum.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetSumCurrentOpenBal As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetSumCurrentOpenBal.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim sCmdGetSumIncomeOpenBal As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", mSystemVariables.cn)
                sCmdGetSumIncomeOpenBal.CommandTimeout = mSystemVariables.PL_ReportTimeout

                sCmdGetCurrentEarnAcc.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                sRe = CStr(CInt(sCmdGetCurrentEarnAcc.ExecuteScalar))
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintGLNumberFrom", sCurrentEarn.GLNumberFrom)
                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintGLNumberTo", sCurrentEarn.GLNumberTo)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintGLNumberFrom", sIncomeAcc.GLNumberFrom)
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintGLNumberTo", sIncomeAcc.GLNumberTo)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintGLNumberFrom", sCurrentEarn.GLNumberFrom)
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintGLNumberTo", sCurrentEarn.GLNumberTo)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintGLNumberFrom", sIncomeAcc.GLNumberFrom)
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintGLNumberTo", sIncomeAcc.GLNumberTo)

                sCmdGetCurrentEarnSum.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetIncomeSum.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetSumCurrentOpenBal.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))
                sCmdGetSumIncomeOpenBal.Parameters.AddWithValue("@SQintLength", CInt(sCmdGetSegLen.ExecuteScalar))

                Dim sCurrOldYrEarn As Decimal = CDec(sCmdGetCurrentEarnSum.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sIncomeYr As Decimal = CDec(sCmdGetIncomeSum.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sCurrOpenBal As Decimal = CDec(sCmdGetSumCurrentOpenBal.ExecuteScalar) / OptionsForm.nudExchange.Value
                Dim sIncomeOB As Decimal = CDec(sCmdGetSumIncomeOpenBal.ExecuteScalar) / OptionsForm.nudExchange.Value
                sNormalBalance = (sCurrOldYrEarn + sCurrOpenBal) - (sIncomeYr + sIncomeOB)

            End If

            ' Per-account posting totals up to the as-at date from the chosen year's journal
            ' tables; the history query is also limited to the year.
            Dim sCmd As New SqlClient.SqlCommand
            sCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            sCmd.Connection = mSystemVariables.cn
            If OptionsForm.optCurrentYear.Checked Then
                sCmd.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEnt.intGLNumber"

            ElseIf OptionsForm.optPreviousYear.Checked Then
                sCmd.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                sCmd.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) GROUP BY tblJournalEntHist.intGLNumber"
                sCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            sCmd.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
            Using sqlReader As SqlClient.SqlDataReader = sCmd.ExecuteReader
                While sqlReader.Read
                    Dim sGL As String = CStr(sqlReader(0))
                    Dim sAmount As Decimal = CDec(sqlReader(1)) / OptionsForm.nudExchange.Value

                    ' Every posting row scans the whole table, so the work grows with postings
                    ' times accounts. The sRe row is overwritten on each pass and ends with
                    ' sNormalBalance whenever at least one posting row exists. Other rows add the
                    ' sum whose GL text equals theirs.
                    For Each row As DataRow In ds.tblBalSheet.Rows
                        If CStr(row(0)) = sRe Then
                            row(4) = sNormalBalance
                        ElseIf CStr(row(0)) = sGL Then
                            row(4) = CDec(row(4)) + sAmount
                        End If
                    Next row
                End While
                sqlReader.Close()
            End Using

            ' Walks backwards so RemoveAt never shifts a row not yet checked; this drops accounts
            ' with no postings and a zero opening balance as well as ones that net to zero.
            For i As Integer = ds.tblBalSheet.Rows.Count - 1 To 0 Step -1
                If CDec(ds.tblBalSheet.Rows.Item(i)(4)) = 0 Then
                    ds.tblBalSheet.Rows.RemoveAt(i)
                End If
            Next

            ' Sorted rows are scanned in order; runs of group code 2 within one class are totalled
            ' in clsdOpenBals, and the last row of each run is flagged as a net row carrying that
            ' total.
            Dim sNextIsNet As Boolean = False
            Dim clsdAccClass As Integer = -1
            Dim clsdOpenBals As Decimal = 0
            For intCount As Integer = 0 To ds.tblBalSheet.Rows.Count - 1
                Dim row As DataRow = ds.tblBalSheet.Rows(intCount)

                ' The first row seeds the class so it never looks like a class change.
                If intCount = 0 Then clsdAccClass = CInt(row(6))

                ' A run ends when this row is not code 2 or its class differs from the previous
                ' row; e.g. A(2, 100), B(2, -30), C(0) in one class make B the net row with 70 in
                ' column 8.
                If sNextIsNet = True And (CInt(row(3)) <> 2 Or clsdAccClass <> CInt(row(6))) Then
                    Dim rowNet As DataRow = ds.tblBalSheet.Rows(intCount - 1)
                    rowNet(7) = 1
                    rowNet(8) = clsdOpenBals
                    sNextIsNet = False
                    clsdOpenBals = 0
                ElseIf CInt(row(3)) = 1 Then
                    ds.tblBalSheet.Rows(CInt(IIf(intCount = 0, 0, intCount - 1)))(8) = CDec(row(4))
                End If

                ' A code 2 row whose class differs closes the previous run above and then starts a
                ' new total with its own balance.
                If CInt(row(3)) = 2 Then
                    sNextIsNet = True
                    clsdOpenBals = clsdOpenBals + CDec(row(4))
                End If
                clsdAccClass = CInt(row(6))
            Next

            ' A run reaching the end of the table is closed on the last row unless that row was
            ' already flagged.
            If sNextIsNet = True Then
                Dim rowNet As DataRow = ds.tblBalSheet.Rows(ds.tblBalSheet.Rows.Count - 1)
                If CInt(rowNet(7)) = 0 Then
                    rowNet(7) = 1
                    rowNet(8) = clsdOpenBals
                End If
            End If

            ' Checked again because removing zero balances can empty a table that had accounts.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The built rows are merged into the report's own dataset; the header values follow.
            aReport.DsBalSheet1.Merge(ds)
            aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.AsAt.Value = CStr(OptionsForm.dtpAsAt.Value)
            aReport.DecimalSpaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            ' The currency label is filled only when the chosen code differs from the home
            ' currency, showing the selected currency and rate.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            ' The Shown fields are updated only after a successful load, so a failed refresh
            ' leaves drill-down links using the previous report's settings.
            Viewer1.LoadDocument(aReport)
            ShownAsAt = OptionsForm.dtpAsAt.Value
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            ' After the error dialog the options reopen; cancelling them closes the form when the
            ' viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Runs after success or failure; an exception while closing is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The title is "company - form caption"; the three email handlers differ from the export ones
    ''' only in passing True as the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same call as the email version with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' Link text is split on semicolons and its first two parts go to the transaction report;
        ' text with fewer than two parts throws IndexOutOfRangeException, which nothing here
        ' catches.
        Dim sLink As String() = e.HyperLink.Split(";"c)

        Dim FormToLoadAgain As frmRptGLTransactions
        ' History year reports use the constructor that takes the year ID; the others pass
        ' ShownYear and a trailing False.
        If ShownYear = "History" Then
            FormToLoadAgain = New frmRptGLTransactions(sLink(0), sLink(1), ShownYearID, ShownAsAt, Nothing, ShownYear, ShownExchange)
        Else
            FormToLoadAgain = New frmRptGLTransactions(sLink(0), sLink(1), ShownAsAt, Nothing, ShownYear, ShownExchange, False)
        End If
        FormToLoadAgain.Show()
    End Sub

    ''' <summary>
    ''' Centers the form on screen after the designer controls are created.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

End Class
End Namespace
