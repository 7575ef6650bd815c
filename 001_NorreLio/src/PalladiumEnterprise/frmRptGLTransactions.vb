' Builds and shows a general-ledger transaction report for one or more account numbers, over the
' current year, the previous year or a chosen history year. The constructors store the account
' list, dates, year set and exchange rate, and the Load handler then reads them. Load opens the
' shared connection and fills a dsGeneral dataset, first with one balance-forward row per account
' and then with one row per journal line that passes the date filter. That dataset feeds the
' on-screen report and also a second copy reshaped for Excel export. The hyperlink handler reuses
' the same fields and dataset to open a journal drill-down, and the export and email handlers take
' the report that suits each format.
Imports DevExpress.Docs
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptGLTransactions

    Private _intGLNumber As String = CInt(0)
    Private _strDescription As String = ""
    Private _dteJournalDate As Date = Nothing
    Private _dteJournalDate2 As Date = Nothing
    Private _strYear As String = ""
    Private _uidYear As Guid
    ''' <summary>
    ''' Every amount written to the dataset is divided by this rate, so the default of 1 leaves
    ''' amounts unchanged; with a rate of 2, an entry of 1000 is shown as 500.
    ''' </summary>
    Private _decExchange As Decimal = 1
    Private _blnProfitCenters As Boolean = False
    Private _intGLNumberArray As String()

    ''' <summary>
    ''' Filled in Load and read again by the hyperlink handler to find the date of a clicked
    ''' journal.
    ''' </summary>
    Private myDataSet As dsGeneral
    Private aReport As arGeneral
    ''' <summary>
    ''' Page counter for the export report's PageStart handler. It is reset to 0 before each export
    ''' run, so the first page of a run keeps its header sections.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Built by LoadReportToExport and used only by the Excel handlers. It stays Nothing if Load
    ''' fails before that call, and those handlers then do nothing.
    ''' </summary>
    Public aReportExport As arGeneral

    ''' <summary>
    ''' The second constructor adds a history year id. This one leaves _uidYear unset, so it matches
    ''' the "Current" and "Previous" paths, which never read that id.
    ''' </summary>
    Public Sub New(ByVal intGLNumber As String, ByVal strDescription As String, Optional ByVal dteJournalDate As Date = Nothing, Optional ByVal dteJournalDate2 As Date = Nothing, Optional ByVal strYear As String = "Current", Optional ByVal decExchange As Decimal = 1, Optional ByVal blnProfitCenters As Boolean = False)
        InitializeComponent()
        Me.CenterToScreen()
        _intGLNumberArray = intGLNumber.Split(","c)
        ' A Date set to Nothing is its minimum value, so a date is stored only when the caller
        ' passes one; the rest of the form uses "= Nothing" to tell a single cut-off date from a
        ' date range.
        If dteJournalDate <> Nothing Then _dteJournalDate = dteJournalDate
        If dteJournalDate2 <> Nothing Then _dteJournalDate2 = dteJournalDate2
        _strYear = strYear
        _decExchange = decExchange
        _blnProfitCenters = blnProfitCenters
    End Sub

    Public Sub New(ByVal intGLNumber As String, ByVal strDescription As String, ByVal YearID As Guid, Optional ByVal dteJournalDate As Date = Nothing, Optional ByVal dteJournalDate2 As Date = Nothing, Optional ByVal strYear As String = "Current", Optional ByVal decExchange As Decimal = 1)
        InitializeComponent()
        Me.CenterToScreen()
        _intGLNumberArray = intGLNumber.Split(","c)
        _uidYear = YearID
        If dteJournalDate <> Nothing Then _dteJournalDate = dteJournalDate
        If dteJournalDate2 <> Nothing Then _dteJournalDate2 = dteJournalDate2
        _strYear = strYear
        _decExchange = decExchange
    End Sub

    Private Sub frmRptGLTransactions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Runs pending finalizers and then forces a collection as the report closes; any
            ' exception from this is ignored.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' A minimized main form is restored first, because BringToFront alone would leave it
        ' minimized; this report form stays open.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub frmRptGLTransactions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim R As Integer
        Try
            ' cn is a shared connection, opened here only if needed and closed again in the
            ' Finally block whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arGeneral
            myDataSet = New dsGeneral

            ' Both readers below add rows with the same column layout: 0 is the run counter R, 1
            ' is the account type, 2 is the GL number, 3 is the description, 4 is the date, 5 is
            ' the comment, 6 is the reference, 7 is the journal id, 8 is the debit, 9 is the
            ' credit and 10 is the amount.
            Dim dtRow As DataRow

            '==================================================================================================+
            R = R + 1
            '==================================================================================================+
            Dim BalCmd As New SqlClient.SqlCommand
            BalCmd.CommandTimeout = PL_ReportTimeout
            BalCmd.Connection = cn
            Dim strCommand As String = ""

            ' Each year set has its own tables: plain names for "Current", the LY suffix for
            ' "Previous", and the Hist suffix filtered by @SQuidYearID for "History". The
            ' profit-centre variants also inner-join the centre entries.
            If _strYear = "Current" Then
                If _blnProfitCenters = True Then
                    ' Returns one row per listed account. The opening column is decOpenBalance
                    ' plus the sum of entries dated before the earliest journal date in the same
                    ' journal table, and ISNULL turns a missing sum into 0.
                    strCommand = "SELECT ISNULL((SELECT ISNULL(SUM(DTL.decAmount),0) FROM tblJournalEnt DTL INNER JOIN tblJournal HDR ON DTL.lngJourID = HDR.lngJourID INNER JOIN tblCenterEnt CTR ON HDR.lngJourID = CTR.lngJourID AND DTL.intLineNum = CTR.intLineNum WHERE (HDR.dteJournalDate < (SELECT TOP 1 dteJournalDate FROM tblJournal ORDER BY dteJournalDate)) AND (DTL.intGLNumber = tblAccounts.intGLNumber)),0), decOpenBalance, intAccType, intGLNumber, strDesc FROM tblAccounts WHERE (intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ',')))"
                Else
                    strCommand = "SELECT ISNULL((SELECT ISNULL(SUM(DTL.decAmount),0) FROM tblJournalEnt DTL INNER JOIN tblJournal HDR ON DTL.lngJourID = HDR.lngJourID WHERE (HDR.dteJournalDate < (SELECT TOP 1 dteJournalDate FROM tblJournal ORDER BY dteJournalDate)) AND (DTL.intGLNumber = tblAccounts.intGLNumber)),0), decOpenBalance, intAccType, intGLNumber, strDesc FROM tblAccounts WHERE (intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ',')))"
                End If
            ElseIf _strYear = "Previous" Then
                If _blnProfitCenters = True Then
                    strCommand = "SELECT ISNULL((SELECT ISNULL(SUM(DTL.decAmount),0) FROM tblJournalEntLY DTL INNER JOIN tblJournalLY HDR ON DTL.lngJourID = HDR.lngJourID INNER JOIN tblCenterEntLY CTR ON HDR.lngJourID = CTR.lngJourID AND DTL.intLineNum = CTR.intLineNum WHERE (HDR.dteJournalDate < (SELECT TOP 1 dteJournalDate FROM tblJournalLY ORDER BY dteJournalDate)) AND (DTL.intGLNumber = tblAccountsLY.intGLNumber)),0), decOpenBalance, intAccType, intGLNumber, strDesc FROM tblAccountsLY WHERE (intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ',')))"
                Else
                    strCommand = "SELECT ISNULL((SELECT ISNULL(SUM(DTL.decAmount),0) FROM tblJournalEntLY DTL INNER JOIN tblJournalLY HDR ON DTL.lngJourID = HDR.lngJourID WHERE (HDR.dteJournalDate < (SELECT TOP 1 dteJournalDate FROM tblJournalLY ORDER BY dteJournalDate)) AND (DTL.intGLNumber = tblAccountsLY.intGLNumber)),0), decOpenBalance, intAccType, intGLNumber, strDesc FROM tblAccountsLY WHERE (intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ',')))"
                End If
            ElseIf _strYear = "History" Then
                strCommand = "SELECT ISNULL((SELECT ISNULL(SUM(DTL.decAmount),0) FROM tblJournalEntHist DTL INNER JOIN tblJournalHist HDR ON DTL.lngJourID = HDR.lngJourID AND DTL.uidYearID = HDR.uidYearID WHERE (HDR.dteJournalDate < (SELECT TOP 1 dteJournalDate FROM tblJournalHist ORDER BY dteJournalDate)) AND (DTL.intGLNumber = tblAccountsHist.intGLNumber) AND (DTL.uidYearID = tblAccountsHist.uidYearID)),0), decOpenBalance, intAccType, intGLNumber, strDesc FROM tblAccountsHist WHERE (intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ','))) AND uidYearID = @SQuidYearID"
                BalCmd.Parameters.AddWithValue("@SQuidYearID", _uidYear)
            End If
            BalCmd.CommandText = strCommand

            BalCmd.Parameters.AddWithValue("@SQAcct", String.Join(",", _intGLNumberArray))

            ' Falls back to the report start date; for "History" it is replaced by the year start
            ' read below.
            Dim dteCurrentStart As Date = _dteJournalDate

            ' Reads the year start and end for _uidYear. If several rows come back, the last one
            ' read sets dteCurrentStart.
            Dim PrevCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT  dteYearStart, dteYearEnd " &
                                      "FROM tblAcctHist WHERE uidYearID = @SQuidYearID", cn)
            PrevCommand.Parameters.AddWithValue("SQuidYearID", _uidYear)

            Using reader As SqlClient.SqlDataReader = PrevCommand.ExecuteReader
                While reader.Read()
                    dteCurrentStart = CDate(reader(0))
                End While
                reader.Close()
            End Using

            Using reader As SqlClient.SqlDataReader = BalCmd.ExecuteReader
                While reader.Read()
                    ' Column indexes follow the SELECT order above: 0 is the prior sum, 1 the
                    ' opening balance, 2 the account type, 3 the GL number and 4 the description.
                    Dim tmpGL As Integer = reader(2)
                    ' For example, an opening balance of 1500 and a prior sum of -200 give 1300;
                    ' divided by an exchange rate of 1 it stays 1300 in column 10.
                    Dim tmpOpenBalance As Decimal = CDec(reader(1)) + CDec(reader(0))
                    dtRow = myDataSet.tblGeneral.Rows.Add()
                    dtRow(0) = R
                    dtRow(1) = CInt(reader(2))
                    dtRow(2) = CStr(reader(3))
                    dtRow(3) = CStr(reader(4))
                    ' The start date is only a default, replaced by the start of whichever year
                    ' set is chosen; any other _strYear value keeps it.
                    dtRow(4) = _dteJournalDate
                    If _strYear = "Current" Then
                        dtRow(4) = mSysVariables.dteCurrentYearBegan
                    ElseIf _strYear = "Previous" Then
                        dtRow(4) = mSysVariables.dteLYStarted
                    ElseIf _strYear = "History" Then
                        dtRow(4) = dteCurrentStart
                    End If
                    dtRow(5) = "Balance Forward"
                    dtRow(6) = " "
                    ' The balance-forward row has no journal id, debit or credit, only the carried
                    ' balance in column 10.
                    dtRow(7) = 0
                    dtRow(8) = 0
                    dtRow(9) = 0
                    dtRow(10) = tmpOpenBalance / _decExchange
                End While
                reader.Close()
            End Using

            Dim strCMDCY As String
            Dim strCMDLY As String
            Dim strCMDH As String

            ' One query per year set is built, but only the one matching _strYear runs. Each
            ' returns per journal line the date, comment, source, journal id, debit, credit,
            ' amount, allocated and unallocated amounts, reference, GL number, description and
            ' account type, in that order.
            strCMDCY = "SELECT tblJournal.dteJournalDate, " &
                        "CASE WHEN tblJournal.intModule = @SQModule THEN " &
                        "CASE WHEN tblJournalEnt.strComment = '' THEN tblJournal.strComment " &
                        "ELSE tblJournalEnt.strComment END ELSE tblJournal.strComment END, " &
                        "CASE WHEN tblJournal.strSource = 'Stock Count' THEN( " &
                        "CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngJourID = tblJournal.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournal.dteJournalDate) = 0 " &
                        "THEN tblJournal.strSource ELSE (SELECT ISNULL(CONCAT ('SC/',strAdjDocID), tblJournal.strSource) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngJourID = tblJournal.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournal.dteJournalDate) " &
                        "END) ELSE tblJournal.strSource END, " &
                        "tblJournal.lngJourID, tblJournalEnt.decDebits, " &
                        "tblJournalEnt.decCredits, tblJournalEnt.decAmount, " &
                        "tblJournalEnt.decAllocatedAmtToDate, tblJournalEnt.decUnAllocatedAmt, " &
                        "CASE WHEN ISNULL(tblBankRecTrans.strSource, '') = '' THEN " &
                        "ISNULL((SELECT JDT.strLineReference " &
                            "FROM tblJournalEntryDoc JHR " &
                            "INNER JOIN tblJournalEntryDocDT JDT ON JHR.strJEDocID = JDT.strJEDocID " &
                            "WHERE JHR.lngJourID = tblJournal.lngJourID " &
                            "AND JHR.strJEDocID = tblJournal.strSource " &
                            "AND JDT.intGLNumber = tblJournalEnt.intGLNumber " &
                            "AND JDT.intLineNo = tblJournalEnt.intLineNum),'') " &
                        "ELSE ISNULL(tblBankRecTrans.strSource, '') END," &
                        "tblAccounts.intGLNumber,tblAccounts.strDesc,tblAccounts.intAccType FROM tblJournal INNER JOIN " &
                        "tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " &
                        "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber= tblAccounts.intGLNumber " &
                        "LEFT OUTER JOIN tblBankRecTrans ON tblBankRecTrans.lngJourID = tblJournalEnt.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEnt.intLineNum AND tblBankRecTrans.dteJourDate = tblJournal.dteJournalDate "
            ' The inner join keeps only the lines that have a profit-centre entry.
            If _blnProfitCenters = True Then
                strCMDCY += "INNER JOIN tblCenterEnt " &
                "ON tblJournal.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum "
            End If
            strCMDCY += "WHERE (tblJournalEnt.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ',')))"
            ' With only a start date, entries dated on or before it are taken; with an end date as
            ' well, the inclusive range from start to end is taken. With neither date, no date
            ' filter is added.
            If _dteJournalDate <> Nothing And _dteJournalDate2 = Nothing Then
                strCMDCY += "AND (tblJournal.dteJournalDate <= @SQStart) "
            End If
            If _dteJournalDate2 <> Nothing Then
                strCMDCY += "AND (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            End If

            strCMDLY = "SELECT tblJournalLY.dteJournalDate, " &
                        "CASE WHEN tblJournalLY.intModule = @SQModule THEN " &
                        "CASE WHEN tblJournalEntLY.strComment = '' THEN tblJournalLY.strComment " &
                        "ELSE tblJournalEntLY.strComment END ELSE tblJournalLY.strComment END, " &
                        "CASE WHEN tblJournalLY.strSource = 'Stock Count' THEN( " &
                        "CASE WHEN ( SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngJourID = tblJournalLY.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalLY.dteJournalDate) = 0 " &
                        "THEN tblJournalLY.strSource ELSE " &
                        "( SELECT ISNULL(CONCAT ( 'SC/' ,strAdjDocID ), tblJournalLY.strSource) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngJourID = tblJournalLY.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalLY.dteJournalDate) " &
                        "END " &
                        ") ELSE tblJournalLY.strSource END, " &
                        "tblJournalLY.lngJourID, tblJournalEntLY.decDebits, " &
                        "tblJournalEntLY.decCredits, tblJournalEntLY.decAmount, " &
                        "tblJournalEntLY.decAllocatedAmtToDate, tblJournalEntLY.decUnAllocatedAmt, " &
                        "CASE WHEN ISNULL(tblBankRecTrans.strSource, '') = '' THEN " &
                        "ISNULL((SELECT JDT.strLineReference " &
                            "FROM tblJournalEntryDoc JHR " &
                            "INNER JOIN tblJournalEntryDocDT JDT ON JHR.strJEDocID = JDT.strJEDocID " &
                            "WHERE JHR.lngJourID = tblJournalLY.lngJourID " &
                            "AND JHR.strJEDocID = tblJournalLY.strSource " &
                            "AND JDT.intGLNumber = tblJournalEntLY.intGLNumber " &
                            "AND JDT.intLineNo = tblJournalEntLY.intLineNum),'') " &
                        "ELSE ISNULL(tblBankRecTrans.strSource, '') END," &
                        "tblAccountsLY.intGLNumber,tblAccountsLY.strDesc,tblAccountsLY.intAccType FROM tblJournalLY INNER JOIN " &
                        "tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " &
                        "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber= tblAccountsLY.intGLNumber " &
                        "LEFT OUTER JOIN tblBankRecTrans ON tblBankRecTrans.lngJourID = tblJournalEntLY.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEntLY.intLineNum AND tblBankRecTrans.dteJourDate = tblJournalLY.dteJournalDate "
            If _blnProfitCenters = True Then
                strCMDLY += "INNER JOIN tblCenterEntLY " &
                "ON tblJournalLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum "
            End If
            strCMDLY += "WHERE (tblJournalEntLY.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ','))) " &
                " "
            If _dteJournalDate <> Nothing And _dteJournalDate2 = Nothing Then
                strCMDLY += "AND (tblJournalLY.dteJournalDate <= @SQStart) "
            End If
            If _dteJournalDate2 <> Nothing Then
                strCMDLY += "AND (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            End If

            strCMDH = "SELECT tblJournalHist.dteJournalDate, " &
                        "CASE WHEN tblJournalHist.intModule = @SQModule THEN " &
                        "CASE WHEN tblJournalEntHist.strComment = '' THEN tblJournalHist.strComment " &
                        "ELSE tblJournalEntHist.strComment END ELSE tblJournalHist.strComment END, " &
                        "CASE WHEN tblJournalHist.strSource = 'Stock Count' THEN( " &
                        "CASE WHEN ( SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngJourID = tblJournalHist.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalHist.dteJournalDate) = 0 " &
                        "THEN tblJournalHist.strSource ELSE " &
                        "( SELECT ISNULL(CONCAT ( 'SC/' ,strAdjDocID ), tblJournalHist.strSource) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngJourID = tblJournalHist.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalHist.dteJournalDate) " &
                        "END " &
                        ") ELSE tblJournalHist.strSource END, " &
                        "tblJournalHist.lngJourID, tblJournalEntHist.decDebits, " &
                        "tblJournalEntHist.decCredits, tblJournalEntHist.decAmount, " &
                        "tblJournalEntHist.decAllocatedAmtToDate, tblJournalEntHist.decUnAllocatedAmt, " &
                        "CASE WHEN ISNULL(tblBankRecTrans.strSource, '') = '' THEN " &
                        "ISNULL((SELECT JDT.strLineReference " &
                            "FROM tblJournalEntryDoc JHR " &
                            "INNER JOIN tblJournalEntryDocDT JDT ON JHR.strJEDocID = JDT.strJEDocID " &
                            "WHERE JHR.lngJourID = tblJournalHist.lngJourID " &
                            "AND JHR.strJEDocID = tblJournalHist.strSource " &
                            "AND JDT.intGLNumber = tblJournalEntHist.intGLNumber " &
                            "AND JDT.intLineNo = tblJournalEntHist.intLineNum),'') " &
                        "ELSE ISNULL(tblBankRecTrans.strSource, '') END ," &
                        "tblAccountsHist.intGLNumber,tblAccountsHist.strDesc,tblAccountsHist.intAccType FROM tblJournalHist INNER JOIN " &
                        "tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID " &
                        "INNER JOIN tblAccountsHist ON tblJournalEntHist.intGLNumber= tblAccountsHist.intGLNumber AND tblJournalEntHist.uidYearID = tblAccountsHist.uidYearID " &
                        "LEFT OUTER JOIN tblBankRecTrans ON tblBankRecTrans.lngJourID = tblJournalEntHist.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEntHist.intLineNum AND tblBankRecTrans.dteJourDate = tblJournalHist.dteJournalDate " &
                        "WHERE (tblJournalEntHist.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQAcct, ','))) AND (tblJournalHist.uidYearID = @SQuidYearID) "
            ' The history query has no profit-centre join, so _blnProfitCenters has no effect for
            ' "History".
            If _dteJournalDate <> Nothing And _dteJournalDate2 = Nothing Then
                strCMDH += "AND (tblJournalHist.dteJournalDate <= @SQStart) "
            End If
            If _dteJournalDate2 <> Nothing Then
                strCMDH += "AND (tblJournalHist.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            End If

            ' ORDER BY has to be added after every date condition. It groups the rows by account,
            ' then date, then journal id, so each account's lines follow its balance-forward row.
            strCMDCY += " ORDER BY tblAccounts.intGLNumber,tblJournal.dteJournalDate, tblJournal.lngJourID"
            strCMDLY += " ORDER BY tblAccountsLY.intGLNumber,tblJournalLY.dteJournalDate, tblJournalLY.lngJourID"
            strCMDH += " ORDER BY tblAccountsHist.intGLNumber,tblJournalHist.dteJournalDate, tblJournalHist.lngJourID"

            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            If _strYear = "Current" Then
                cmd.CommandText = strCMDCY
            ElseIf _strYear = "Previous" Then
                cmd.CommandText = strCMDLY
            ElseIf _strYear = "History" Then
                cmd.CommandText = strCMDH
                ' Only the history query uses @SQuidYearID, so this parameter is added only for
                ' that branch.
                cmd.Parameters.AddWithValue("@SQuidYearID", _uidYear)
            End If
            ' These parameters are added under the same conditions that put @SQStart and @SQEnd
            ' into the query text.
            If _dteJournalDate <> Nothing Then cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
            If _dteJournalDate2 <> Nothing Then cmd.Parameters.AddWithValue("@SQEnd", _dteJournalDate2)
            cmd.Parameters.AddWithValue("@SQAcct", String.Join(",", _intGLNumberArray))
            ' Passed as the module value so the comment column above can tell general-journal
            ' lines from lines of other modules.
            cmd.Parameters.AddWithValue("@SQModule", clGLEntry.JournalModule.aecjm_GeneralJournal)
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    dtRow = myDataSet.tblGeneral.Rows.Add()
                    dtRow(0) = R
                    ' The reader indexes here differ from the balance query because this SELECT
                    ' puts the account fields last, at 10 to 12.
                    dtRow(1) = CStr(reader(12))
                    dtRow(2) = CStr(reader(10))
                    dtRow(3) = CStr(reader(11))
                    dtRow(4) = CDate(reader(0))
                    dtRow(5) = CStr(reader(1))
                    ' Uses the reference column when it has text, otherwise the source; for
                    ' example, an empty reference and the source 'SC/123' show 'SC/123'.
                    dtRow(6) = IIf(Len(CStr(reader(9))) > 0, CStr(reader(9)), CStr(reader(2)))
                    dtRow(7) = CLng(reader(3))
                    dtRow(8) = CDec(reader(4)) / _decExchange 'Debit
                    dtRow(9) = CDec(reader(5)) / _decExchange 'Credit
                    dtRow(10) = CDec(reader(6)) / _decExchange 'Balance
                End While
                reader.Close()
            End Using

            ' A balance-forward row is added for each matching account, so this is reached only
            ' when no account matched and no entries were found; the exception is shown by the
            ' Catch below.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built from the same dataset before the on-screen report takes it.
            LoadReportToExport(myDataSet)

            ' The viewer report gets the same company, date, decimal and footer values as the
            ' export copy, but keeps its original layout.
            aReport.DsGeneral1.Merge(myDataSet)
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.StartDate.Value = CStr(_dteJournalDate)
            If _dteJournalDate2 <> Nothing Then
                aReport.FinishDate.Value = CStr(_dteJournalDate2)
            Else
                aReport.FinishDate.Value = ""
            End If
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.Footer.Value = PL_ReportFooter
            Viewer1.LoadDocument(aReport)

        Catch err As Exception
            ErrorDialog.Show(err, Me, False)
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state counts as True here and leads to
                ' Close; errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch
                'Silent Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The hyperlink text is the journal id. History reports pass _uidYear to the journal form so
    ''' that it can read the history tables.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim frm As frmRptJournal
        If _strYear <> "History" Then
            ' With a single cut-off date, the drill-down uses the date of the first dataset row
            ' for that journal; with a date range, the range is passed as it is.
            If _dteJournalDate2 = Nothing Then
                Dim tempDate As Date = _dteJournalDate
                Try
                    ' If the filter expression fails, or no row matches, tempDate keeps the report
                    ' start date.
                    Dim rows = myDataSet.tblGeneral.Select("Journal='" & e.HyperLink & "'")
                    If rows.Length > 0 Then
                        tempDate = CDate(rows(0)("Date"))
                    End If
                Catch ex As Exception

                End Try
                frm = New frmRptJournal(e.HyperLink, tempDate, Nothing, _strYear, _decExchange, False)
            Else
                frm = New frmRptJournal(e.HyperLink, _dteJournalDate, _dteJournalDate2, _strYear, _decExchange, False)
            End If
        Else
            If _dteJournalDate2 = Nothing Then
                Dim tempDate As Date = _dteJournalDate
                Try
                    Dim rows = myDataSet.tblGeneral.Select("Journal='" & e.HyperLink & "'")
                    If rows.Length > 0 Then
                        tempDate = CDate(rows(0)("Date"))
                    End If
                Catch ex As Exception

                End Try


                frm = New frmRptJournal(e.HyperLink, _uidYear, tempDate, Nothing, _strYear, _decExchange, False)
            Else
                frm = New frmRptJournal(e.HyperLink, _uidYear, _dteJournalDate, _dteJournalDate2, _strYear, _decExchange, False)
            End If
        End If

        frm.Show(Me)
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        Dim strReportTitle As String = $"{PL_CurrentCompanyName} - {Me.Text}"
        ' The email handlers differ from the export handlers only in passing True instead of False
        ' as the third argument. PDF and Word use the report shown in the viewer.
        arSectionExportToPDF(strReportTitle, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim strReportTitle As String = $"{PL_CurrentCompanyName} - {Me.Text}"
        ' Excel uses the separately built export report, with wrapped text and single headers,
        ' rather than the viewer's report.
        If aReportExport Is Nothing Then Exit Sub
        arSectionExportToExcel(strReportTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Dim strReportTitle As String = $"{PL_CurrentCompanyName} - {Me.Text}"
        arSectionExportToWord(strReportTitle, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Dim strReportTitle As String = $"{PL_CurrentCompanyName} - {Me.Text}"
        arSectionExportToPDF(strReportTitle, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim strReportTitle As String = $"{PL_CurrentCompanyName} - {Me.Text}"
        If aReportExport Is Nothing Then Exit Sub
        arSectionExportToExcel(strReportTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Dim strReportTitle As String = $"{PL_CurrentCompanyName} - {Me.Text}"
        arSectionExportToWord(strReportTitle, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second arGeneral from the dataset for Excel output. It sets word wrap on every
    ''' TextBox and Label and attaches RemovePageHeader before running, so the handler's changes
    ''' apply page by page.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        reportPageCount = 0
        aReportExport = New arGeneral
        aReportExport.DsGeneral1.Merge(dataSet)
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(_dteJournalDate)
        If _dteJournalDate2 <> Nothing Then
            aReportExport.FinishDate.Value = CStr(_dteJournalDate2)
        Else
            aReportExport.FinishDate.Value = ""
        End If
        aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
        aReportExport.Footer.Value = PL_ReportFooter

        Dim TxtBoxHierarchy As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblHierarchy As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Controls are matched by their runtime type name, so only controls whose type is named
        ' exactly "TextBox" or "Label" get word wrap.
        For S As Integer = 0 To aReportExport.Sections.Count - 1
            For C As Integer = 0 To aReportExport.Sections(S).Controls.Count - 1
                If CObj(aReportExport.Sections(S).Controls(C)).GetType().Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(S).Controls(C), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If

                If CObj(aReportExport.Sections(S).Controls(C)).GetType().Name = "Label" Then
                    DirectCast(aReportExport.Sections(S).Controls(C), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next C
        Next S

        ' The handler has to be attached before Run, because Run is what raises PageStart for each
        ' page.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Called at the start of each page of the export run. From the second page on it hides
    ''' sections 0 and 1. On every page it hides the ReportInfo1 control in Section2 and sections 5
    ''' and 6.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            ' TryCast returns Nothing for any sender other than an arGeneral; this handler is
            ' attached only to aReportExport.
            TryCast(sender, arGeneral).Sections(0).Visible = False
            TryCast(sender, arGeneral).Sections(1).Visible = False
        End If

        TryCast(sender, arGeneral).Sections("Section2").Controls("ReportInfo1").Visible = False

        TryCast(sender, arGeneral).Sections(5).Visible = False
        TryCast(sender, arGeneral).Sections(6).Visible = False
    End Sub

End Class
End Namespace
