' Builds a department ledger report in an ActiveReports viewer from SQL Server journal and account
' tables, for the current year, the previous year or a history year. RefreshForm has two paths:
' options picked in the frmRptGeneralDptSetup dialog (one department, many accounts), or a
' drill-down set up by the constructors from account/department keys, dates, a year and an
' exchange rate. Both paths fill one dsGeneralDept table with balance-forward rows and journal
' lines, every amount divided by the exchange rate. LoadReportToExport then builds the second
' report that Excel output uses. Clicking a journal link opens frmRptJournal with the dates, year
' and rate of whichever path produced the report.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptGeneralDpt

#Region "Options Form Variables"
    ''' <summary>
    ''' The setup dialog is kept after its first OK, so Redo reopens it with the earlier choices.
    ''' While it is Nothing outside a drill-down, RefreshForm shows the dialog instead of running
    ''' queries.
    ''' </summary>
    Dim OptionsForm As frmRptGeneralDptSetup
    ''' <summary>
    ''' The report shown in Viewer1. A fresh instance is made on every refresh.
    ''' </summary>
    Dim aReport As arGeneralDept
    ''' <summary>
    ''' The Shown fields record the options of the last report that loaded. Hyperlinks use them, not
    ''' the dialog, so cancelling the dialog later does not change what a journal link opens. They
    ''' are set only after LoadDocument succeeds.
    ''' </summary>
    Dim ShownStart As Date
    Dim ShownFinish As Date
    Dim ShownYear As String
    Dim ShownYearID As Guid
    Dim ShownExchange As Decimal

    'Variables used when called as a drill-down
    Private _boolFromDrillDown As Boolean = False
    ''' <summary>
    ''' This is a comma-separated list of account/department keys such as "4000/2". It is split in
    ''' the opening query and in the journal queries.
    ''' </summary>
    Private _intGLNumber As String = String.Empty
    Private _strDescription As String = ""
    ''' <summary>
    ''' Left at the default Date value when the caller passes none. Both the journal SQL and the
    ''' report header test against that default.
    ''' </summary>
    Private _dteJournalDate As Date = Nothing
    Private _dteJournalDate2 As Date = Nothing
    ''' <summary>
    ''' Must be "Current", "Previous" or "History". It chooses the table family and where the
    ''' balance-forward date comes from.
    ''' </summary>
    Private _strYear As String = ""
    Private _uidYear As Guid
    ''' <summary>
    ''' Divisor for every amount in drill-down mode. The default of 1 leaves amounts unchanged, and
    ''' a zero rate raises DivideByZeroException inside RefreshForm's Try.
    ''' </summary>
    Private _decExchange As Decimal = 1
    ''' <summary>
    ''' Comma-separated department numbers used only for the Department header text, where "0" is
    ''' shown as Unallocated.
    ''' </summary>
    Private _intDept As String
    Private _intGLNumberArray() As String    'Account numbers passed in by the caller.

#End Region

    ''' <summary>
    ''' Counts PageStart events of the export report so that RemovePageHeader can tell the first
    ''' page from the rest. LoadReportToExport resets it to 0 before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Report used only by the Excel handlers. PDF and Word take Viewer1.Document instead.
    ''' </summary>
    Public aReportExport As arGeneralDept

    ''' <summary>
    ''' Used for the dialog-driven report. Since _boolFromDrillDown stays False, the Load event
    ''' opens the setup dialog first.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub

    ''' <summary>
    ''' Drill-down constructor for the current or previous year. Only dates that differ from the
    ''' default Date value are copied, so an omitted date keeps the field's default and switches its
    ''' SQL filter off.
    ''' </summary>
    Sub New(ByVal intGLNumber As String, ByVal strDescription As String, Optional ByVal dteJournalDate As Date = Nothing, Optional ByVal dteJournalDate2 As Date = Nothing, Optional ByVal strYear As String = "Current", Optional ByVal decExchange As Decimal = 1, Optional intDept As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()


        _boolFromDrillDown = True  'Used to identify a call from the TB report
        _intGLNumber = intGLNumber
        _intGLNumberArray = intGLNumber.Split(","c)
        _strDescription = strDescription
        If dteJournalDate <> Nothing Then
            _dteJournalDate = dteJournalDate
        End If
        If dteJournalDate2 <> Nothing Then
            _dteJournalDate2 = dteJournalDate2
        End If
        _strYear = strYear
        _decExchange = decExchange
        _intDept = intDept

    End Sub

    ''' <summary>
    ''' Drill-down constructor for a history year. YearID fills _uidYear, which the history queries
    ''' and the journal drill-down need. _intGLNumberArray is not filled here.
    ''' </summary>
    Sub New(ByVal intGLNumber As String, ByVal strDescription As String, ByVal YearID As Guid, Optional ByVal dteJournalDate As Date = Nothing, Optional ByVal dteJournalDate2 As Date = Nothing, Optional ByVal strYear As String = "Current", Optional ByVal decExchange As Decimal = 1, Optional intDept As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

        _boolFromDrillDown = True  'Used to identify a call from the TB report
        _intGLNumber = intGLNumber
        _strDescription = strDescription
        _uidYear = YearID
        If dteJournalDate <> Nothing Then
            _dteJournalDate = dteJournalDate
        End If
        If dteJournalDate2 <> Nothing Then
            _dteJournalDate2 = dteJournalDate2
        End If
        _strYear = strYear
        _decExchange = decExchange
        _intDept = intDept

    End Sub

    ''' <summary>
    ''' Restores MainForm if it is minimized and brings it to the front; this form stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the kept dialog so earlier selections show again. A new dialog is made only on the
    ''' first run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim OptionsDialog As frmRptGeneralDptSetup

        If OptionsForm Is Nothing Then
            OptionsDialog = New frmRptGeneralDptSetup
        Else
            OptionsDialog = OptionsForm
        End If

        ' The dialog is adopted only on OK, so a cancel after an earlier OK keeps the previous
        ' options.
        If OptionsDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = OptionsDialog
            ' Choices made in the dialog replace a drill-down's fixed account and dates.
            _boolFromDrillDown = False
            RefreshForm()
        Else
            ' Closes the form on cancel when no options were ever accepted or nothing is
            ' displayed, so the user is not left with an empty viewer.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Builds the report as soon as the form loads. Outside a drill-down this opens the setup
    ''' dialog first.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Opens the connection, fills a dsGeneralDept, builds the export copy and the displayed
    ''' report, and closes the connection in Finally. Any exception, including NoDataFoundException
    ''' for a blank result, shows ErrorDialog and reopens the setup dialog.
    ''' </summary>
    Sub RefreshForm()

        ' With no accepted options, the dialog's OK handler calls RefreshForm again. Returning
        ' here stops the first call from reading a missing OptionsForm.
        If OptionsForm Is Nothing And Not _boolFromDrillDown Then
            btnRedo.PerformClick()
            Return
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arGeneralDept()
            Dim dsGeneralDept1 As New dsGeneralDept
            Dim dr As DataRow
            Dim lngRelI As Integer
            Dim dept As String = ""

            ' Dialog path: one department from lvwDepartment, and one group of rows for each
            ' selected account.
            If Not _boolFromDrillDown Then
                ' Needs a selected department, or SelectedItems(0) throws and the Catch reopens
                ' the dialog. The integer goes to the opening-balance query, and its string form
                ' goes to the journal queries, which split @SQDept.
                Dim strDep As Integer = CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text)
                Dim PreviousIntGLNumber As String = CStr(strDep)
                For Each itm As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                    ' Group number: 1 for the first selected account, 2 for the next, and so on,
                    ' written to column 0 of every row of that account.
                    lngRelI = lngRelI + 1
                    Dim strAcct As String = itm.Text

                    Dim cmdDeptOpening As New SqlCommand
                    cmdDeptOpening.CommandTimeout = PL_ReportTimeout
                    cmdDeptOpening.Connection = cn
                    ' Picks the table family from the year option. Only the history tables also
                    ' filter on the year ID picked in the dialog.
                    If OptionsForm.optCurrentYear.Checked Then
                        cmdDeptOpening.CommandText = "SELECT decOpenBalance, (SELECT intAccType FROM tblAccounts WHERE intGLNumber = tblAccountsDept.intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAcct AND intDept = @SQDept"
                    ElseIf OptionsForm.optPreviousYear.Checked Then
                        cmdDeptOpening.CommandText = "SELECT decOpenBalance, (SELECT intAccType FROM tblAccountsLY WHERE intGLNumber = tblAccountsDeptLY.intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAcct AND intDept = @SQDept"
                    ElseIf OptionsForm.optHistoryYear.Checked Then
                        cmdDeptOpening.CommandText = "SELECT decOpenBalance, (SELECT intAccType FROM tblAccountsHist WHERE intGLNumber = tblAccountsDeptHist.intGLNumber AND uidYearID = tblAccountsDeptHist.uidYearID) FROM tblAccountsDeptHist WHERE intGLNumber = @SQAcct AND intDept = @SQDept AND uidYearID = @SQuidYearID"
                        cmdDeptOpening.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                    End If
                    cmdDeptOpening.Parameters.AddWithValue("@SQAcct", strAcct)
                    cmdDeptOpening.Parameters.AddWithValue("@SQDept", strDep)
                    Dim Opening As Decimal = 0
                    Dim AccType As Integer = 0
                    ' Only the last row read is kept. With no row, Opening and AccType stay 0.
                    Using Reader As SqlDataReader = cmdDeptOpening.ExecuteReader()
                        While Reader.Read
                            ' Converts to the chosen currency. For example, a stored 1000 with a
                            ' rate of 1.25 becomes 800.
                            Opening = CDec(Reader(0)) / OptionsForm.nudExchange.Value
                            AccType = CInt(Reader(1))
                        End While
                        Reader.Close()
                    End Using

                    ' Sums journal amounts for this account and department dated before the start
                    ' date. ISNULL makes the sum 0 when there are none, so CDec never sees DBNull.
                    Dim cmdB2F As New SqlCommand
                    cmdB2F.CommandTimeout = PL_ReportTimeout
                    cmdB2F.Connection = cn
                    If OptionsForm.optCurrentYear.Checked Then
                        cmdB2F.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct) AND (tblJournalEnt.intDept IN (SELECT CAST(Value AS INT) FROM [fnSplitStringAsTable]((@SQDept),(','))))"
                    ElseIf OptionsForm.optPreviousYear.Checked Then
                        cmdB2F.CommandText = "SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate < @SQStart) AND (tblJournalEntLY.intGLNumber = @SQAcct) AND (tblJournalEntLY.intDept IN (SELECT CAST(Value AS INT) FROM [fnSplitStringAsTable]((@SQDept),(','))))"
                    ElseIf OptionsForm.optHistoryYear.Checked Then
                        cmdB2F.CommandText = "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate < @SQStart) AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalEntHist.intDept IN (SELECT CAST(Value AS INT) FROM [fnSplitStringAsTable]((@SQDept),(',')))) AND (tblJournalEntHist.uidYearID = @SQuidYearID)"
                        cmdB2F.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                    End If
                    cmdB2F.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdB2F.Parameters.AddWithValue("@SQAcct", strAcct)
                    cmdB2F.Parameters.AddWithValue("@SQDept", PreviousIntGLNumber)
                    Dim BroughtForward As Decimal = CDec(cmdB2F.ExecuteScalar()) / OptionsForm.nudExchange.Value

                    ' Example: an opening of 500 and 300 of earlier entries at rate 2 give 250 +
                    ' 150 = 400 as the starting balance.
                    Dim Balance As Decimal = Opening + BroughtForward

                    ' Every selected account gets this balance-forward row even when it has no
                    ' journal lines in the period. Columns are group, account type, account,
                    ' description, date, comment, reference, journal, debit, credit and amount,
                    ' with zeros where no journal applies.
                    dr = dsGeneralDept1.tblGeneral.Rows.Add
                    dr.Item(0) = lngRelI
                    dr.Item(1) = AccType
                    dr.Item(2) = strAcct
                    dr.Item(3) = itm.SubItems(1).Text
                    dr.Item(4) = OptionsForm.dtpStart.Value
                    dr.Item(5) = "Balance Forward"
                    dr.Item(6) = " "
                    dr.Item(7) = 0
                    dr.Item(8) = 0
                    dr.Item(9) = 0
                    dr.Item(10) = Balance


                    ' All three year variants are built, and the year option picks one below. Each
                    ' filters start to finish inclusive, on this account and the department list.
                    Dim cmd As String
                    cmd = "SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQEnd) AND (tblJournalEnt.intGLNumber = @SQAcct) AND (tblJournalEnt.intDept IN (SELECT CAST(Value AS INT) FROM [fnSplitStringAsTable]((@SQDept),(','))))"
                    Dim cmdLY As String
                    cmdLY = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.strComment, tblJournalLY.strSource, tblJournalLY.lngJourID, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decAmount FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQEnd) AND (tblJournalEntLY.intGLNumber = @SQAcct) AND (tblJournalEntLY.intDept IN (SELECT CAST(Value AS INT) FROM [fnSplitStringAsTable]((@SQDept),(','))))"
                    Dim cmdH As String
                    cmdH = "SELECT tblJournalHist.dteJournalDate, tblJournalHist.strComment, tblJournalHist.strSource, tblJournalHist.lngJourID, tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalEntHist.decAmount FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQEnd) AND (tblJournalHist.uidYearID = @SQuidYearID) AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalEntHist.intDept IN (SELECT CAST(Value AS INT) FROM [fnSplitStringAsTable]((@SQDept),(','))))"
                    ' Lines come back either by date or by journal number.
                    If OptionsForm.optSortDate.Checked Then
                        cmd = cmd + " ORDER BY tblJournal.dteJournalDate"
                        cmdLY = cmdLY + " ORDER BY tblJournalLY.dteJournalDate"
                        cmdH = cmdH + " ORDER BY tblJournalHist.dteJournalDate"
                    Else
                        cmd = cmd + " ORDER BY tblJournal.lngJourID"
                        cmdLY = cmdLY + " ORDER BY tblJournalLY.lngJourID"
                        cmdH = cmdH + " ORDER BY tblJournalHist.lngJourID"
                    End If

                    Dim cmdPeriodTotal As New SqlCommand
                    cmdPeriodTotal.CommandTimeout = PL_ReportTimeout
                    cmdPeriodTotal.Connection = cn
                    If OptionsForm.optCurrentYear.Checked Then
                        cmdPeriodTotal.CommandText = cmd
                    ElseIf OptionsForm.optPreviousYear.Checked Then
                        cmdPeriodTotal.CommandText = cmdLY
                    ElseIf OptionsForm.optHistoryYear.Checked Then
                        cmdPeriodTotal.CommandText = cmdH
                        cmdPeriodTotal.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                    End If
                    cmdPeriodTotal.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdPeriodTotal.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    cmdPeriodTotal.Parameters.AddWithValue("@SQAcct", strAcct)
                    cmdPeriodTotal.Parameters.AddWithValue("@SQDept", PreviousIntGLNumber)

                    ' Adds one row per journal line after the balance-forward row. Debit, credit
                    ' and amount go through the same exchange divisor as the balances.
                    Using Reader2 As SqlDataReader = cmdPeriodTotal.ExecuteReader()
                        While Reader2.Read
                            dr = dsGeneralDept1.tblGeneral.Rows.Add
                            dr.Item(0) = lngRelI
                            dr.Item(1) = AccType
                            dr.Item(2) = strAcct
                            dr.Item(3) = itm.SubItems(1).Text
                            dr.Item(4) = CDate(Reader2(0))                                           'Date
                            dr.Item(5) = CStr(Reader2(1))                                            'Comment
                            dr.Item(6) = CStr(Reader2(2))                                            'Reference
                            dr.Item(7) = CLng(Reader2(3))                                            'Journal
                            dr.Item(8) = CDec(Reader2(4)) / OptionsForm.nudExchange.Value            'Debit
                            dr.Item(9) = CDec(Reader2(5)) / OptionsForm.nudExchange.Value            'Credit
                            dr.Item(10) = CDec(Reader2(6)) / OptionsForm.nudExchange.Value           'Transaction
                        End While
                        Reader2.Close()
                    End Using

                Next

                ' Each selected account already added a balance-forward row, so this throws only
                ' when no account was selected.
                If dsGeneralDept1.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                'Builds a copy of the report with repeated sections hidden for Excel export.
                LoadReportToExport(dsGeneralDept1)

                ' The export copy is built from the same filled dataset before the displayed
                ' report gets its merged copy.
                aReport.DsGeneralDept1.Merge(dsGeneralDept1)

                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

                Dim dep As String = OptionsForm.lvwDepartment.SelectedItems(0).Text + " - " + OptionsForm.lvwDepartment.SelectedItems(0).SubItems(1).Text
                aReport.Department.Value = dep

                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.Footer.Value = PL_ReportFooter

                ' The currency label is filled only when the chosen currency code differs from the
                ' home currency, showing the name and the rate used as divisor.
                If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                    aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
                End If

                Viewer1.LoadDocument(aReport)
                ShownStart = OptionsForm.dtpStart.Value
                ShownFinish = OptionsForm.dtpFinish.Value
                ' Turns the year option into the same "Current", "Previous" or "History" names the
                ' drill-down uses, so the hyperlink handler can treat both paths alike.
                ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
                ShownYearID = OptionsForm.uidYearID
                ShownExchange = OptionsForm.nudExchange.Value

            Else    'This is a call from the trial balance dialog.  Only need data for selected account.
                ' Drill-down path: all rows share group number 1, and the account column carries
                ' the account/department key instead.
                lngRelI = lngRelI + 1
                Dim strAcct As String = _intGLNumber

                ' Date written on balance-forward rows: the start of the chosen year, not a
                ' journal date.
                Dim ToDate As Date

                Dim cmdDeptOpening As New SqlCommand
                cmdDeptOpening.CommandTimeout = PL_ReportTimeout
                cmdDeptOpening.Connection = cn
                ' The "Current" query puts strAcctDept at a different column position than the
                ' other two, which is why that column is read by name below.
                If _strYear = "Current" Then
                    cmdDeptOpening.CommandText = "SELECT tblAccountsDept.decOpenBalance, tblAccounts.intAccType, tblAccounts.strDesc, tblAccountsDept.strAcctDept FROM tblAccountsDept INNER JOIN tblAccounts ON tblAccountsDept.intGLNumber = tblAccounts.intGLNumber WHERE tblAccountsDept.strAcctDept IN (SELECT Value FROM [fnSplitStringAsTable]((@SQAcct),(',')))"
                    ToDate = mSysVariables.dteCurrentYearBegan
                ElseIf _strYear = "Previous" Then
                    cmdDeptOpening.CommandText = "SELECT tblAccountsDeptLY.decOpenBalance, tblAccountsLY.intAccType, tblAccountsLY.strDesc, tblAccountsDeptLY.intGLNumber, tblAccountsDeptLY.strAcctDept FROM tblAccountsDeptLY INNER JOIN tblAccountsLY ON tblAccountsDeptLY.intGLNumber = tblAccountsLY.intGLNumber WHERE tblAccountsDeptLY.strAcctDept IN (SELECT Value FROM [fnSplitStringAsTable]((@SQAcct),(',')))"
                    ToDate = mSysVariables.dteLYStarted
                ElseIf _strYear = "History" Then
                    ' History years read their start date from tblAcctHist by year ID. CDate
                    ' throws if no row matches, which is handled in the Catch.
                    Dim HistCmd As New SqlCommand("SELECT dteYearStart FROM tblAcctHist WHERE uidYearID = @SQuidYearID", cn)
                    HistCmd.Parameters.AddWithValue("@SQuidYearID", _uidYear)
                    ToDate = CDate(HistCmd.ExecuteScalar)

                    cmdDeptOpening.CommandText = "SELECT tblAccountsDeptHist.decOpenBalance, tblAccountsHist.intAccType, tblAccountsHist.strDesc, tblAccountsDeptHist.intGLNumber, tblAccountsDeptHist.strAcctDept FROM tblAccountsDeptHist INNER JOIN tblAccountsHist ON tblAccountsDeptHist.uidYearID = tblAccountsHist.uidYearID AND tblAccountsDeptHist.intGLNumber = tblAccountsHist.intGLNumber WHERE tblAccountsDeptHist.strAcctDept IN (SELECT Value FROM [fnSplitStringAsTable]((@SQAcct),(','))) AND tblAccountsDeptHist.uidYearID = @SQuidYearID"
                    cmdDeptOpening.Parameters.AddWithValue("@SQuidYearID", _uidYear)
                End If
                cmdDeptOpening.Parameters.AddWithValue("@SQAcct", strAcct)

                ' Adds one balance-forward row for each matching key, with the account type,
                ' description and opening balance from the joined account tables.
                Using Reader As SqlDataReader = cmdDeptOpening.ExecuteReader()
                    While Reader.Read
                        dr = dsGeneralDept1.tblGeneral.Rows.Add
                        dr.Item(0) = lngRelI
                        dr.Item(1) = CInt(Reader(1))
                        ' Each key's row carries that key, so it heads the same group as its entries.
                        dr.Item(2) = CStr(Reader("strAcctDept"))
                        dr.Item(3) = (Reader(2))
                        dr.Item(4) = ToDate
                        dr.Item(5) = "Balance Forward"
                        dr.Item(6) = " "
                        dr.Item(7) = 0
                        dr.Item(8) = 0
                        dr.Item(9) = 0
                        ' Opening balance divided by the drill-down rate, for example 900 at rate
                        ' 3 gives 300.
                        dr.Item(10) = CDec(CDec(Reader(0))) / _decExchange
                    End While
                    Reader.Close()
                End Using

                Dim cmd As String
                ' Rebuilds each entry's account/department key as account + "/" + department, with
                ' a missing department counted as 0 (so "4000/0"), and keeps entries whose key is
                ' in @SQAcct. The key also fills the account column.
                cmd = "SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount,tblAccounts.intAccType,(tblJournalEnt.intGLNumber + '/' + Cast(isnull(tblJournalEnt.intDept,0) as nvarchar(50))) AS strAcctDept FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber WHERE (((tblJournalEnt.intGLNumber + '/' + Cast(isnull(tblJournalEnt.intDept,0) as nvarchar(50))) IN (SELECT Value FROM [fnSplitStringAsTable]((@SQAcct),(',')))))"
                ' With only a start date, the entries run up to and including it. With both dates,
                ' they run between them inclusive. With neither, no date filter is added.
                If _dteJournalDate <> Nothing And _dteJournalDate2 = Nothing Then
                    cmd = cmd & "AND (tblJournal.dteJournalDate <= @SQStart) "
                End If
                If _dteJournalDate2 <> Nothing Then
                    cmd = cmd & "AND (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                End If

                Dim cmdLY As String
                cmdLY = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.strComment, tblJournalLY.strSource, tblJournalLY.lngJourID, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decAmount,tblAccountsLY.intAccType,(tblJournalEntLY.intGLNumber + '/' + Cast(isnull(tblJournalEntLY.intDept,0) as nvarchar(50))) AS strAcctDept FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber WHERE (((tblJournalEntLY.intGLNumber + '/' + Cast(isnull(tblJournalEntLY.intDept,0) as nvarchar(50))) IN (SELECT Value FROM [fnSplitStringAsTable]((@SQAcct),(',')))))"
                If _dteJournalDate <> Nothing And _dteJournalDate2 = Nothing Then
                    cmdLY = cmdLY & "AND (tblJournalLY.dteJournalDate <= @SQStart) "
                End If
                If _dteJournalDate2 <> Nothing Then
                    cmdLY = cmdLY & "AND (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                End If

                Dim cmdH As String
                cmdH = "SELECT tblJournalHist.dteJournalDate, tblJournalHist.strComment, tblJournalHist.strSource, tblJournalHist.lngJourID, tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalEntHist.decAmount,tblAccountsHist.intAccType,(tblJournalEntHist.intGLNumber + '/' + Cast(isnull(tblJournalEntHist.intDept,0) as nvarchar(50))) AS strAcctDept FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID INNER JOIN tblAccountsHist ON tblAccountsHist.intGLNumber = tblJournalEntHist.intGLNumber AND tblAccountsHist.uidYearID = tblJournalEntHist.uidYearID WHERE (tblJournalHist.uidYearID = @SQuidYearID) AND (((tblJournalEntHist.intGLNumber + '/' + Cast(isnull(tblJournalEntHist.intDept,0) as nvarchar(50))) IN (SELECT Value FROM [fnSplitStringAsTable]((@SQAcct),(',')))))"
                If _dteJournalDate <> Nothing And _dteJournalDate2 = Nothing Then
                    cmdH = cmdH & "AND (tblJournalHist.dteJournalDate <= @SQStart) "
                End If
                If _dteJournalDate2 <> Nothing Then
                    cmdH = cmdH & "AND (tblJournalHist.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                End If

                ' Orders by key first so each key's lines stay together, then by date within the
                ' key.
                cmd = cmd + " ORDER BY strAcctDept,tblJournal.dteJournalDate"
                cmdLY = cmdLY + " ORDER BY strAcctDept,tblJournalLY.dteJournalDate"
                cmdH = cmdH + " ORDER BY strAcctDept,tblJournalHist.dteJournalDate"

                Dim cmdPeriodTotal As New SqlCommand
                cmdPeriodTotal.CommandTimeout = PL_ReportTimeout
                cmdPeriodTotal.Connection = cn
                If _strYear = "Current" Then
                    cmdPeriodTotal.CommandText = cmd
                ElseIf _strYear = "Previous" Then
                    cmdPeriodTotal.CommandText = cmdLY
                ElseIf _strYear = "History" Then
                    cmdPeriodTotal.CommandText = cmdH
                    cmdPeriodTotal.Parameters.AddWithValue("@SQuidYearID", _uidYear)
                End If
                ' @SQStart and @SQEnd are added only for dates that were given, following the same
                ' tests that added them to the SQL.
                If _dteJournalDate <> Nothing Then
                    cmdPeriodTotal.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                End If
                If _dteJournalDate2 <> Nothing Then
                    cmdPeriodTotal.Parameters.AddWithValue("@SQEnd", _dteJournalDate2)
                End If
                cmdPeriodTotal.Parameters.AddWithValue("@SQAcct", _intGLNumber)

                ' Every journal line takes the caller's description rather than one read from the
                ' database.
                Using Reader2 As SqlDataReader = cmdPeriodTotal.ExecuteReader()
                    While Reader2.Read
                        dr = dsGeneralDept1.tblGeneral.Rows.Add
                        dr.Item(0) = lngRelI
                        dr.Item(1) = CInt(Reader2(7))                                            'acct type
                        dr.Item(2) = CStr(Reader2(8))                                            'acct
                        dr.Item(3) = _strDescription                                             'description
                        dr.Item(4) = CDate(Reader2(0))                                           'Date
                        dr.Item(5) = CStr(Reader2(1))                                            'Comment
                        dr.Item(6) = CStr(Reader2(2))                                            'Reference
                        dr.Item(7) = CLng(Reader2(3))                                            'Journal
                        dr.Item(8) = CDec(Reader2(4)) / _decExchange            'Debit
                        dr.Item(9) = CDec(Reader2(5)) / _decExchange            'Credit
                        dr.Item(10) = CDec(Reader2(6)) / _decExchange           'Transaction
                    End While
                    Reader2.Close()
                End Using

                ' Blank only when no opening row and no journal line matched any key.
                If dsGeneralDept1.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' ToTable(False) keeps every row, including rows that are identical in every
                ' column. The table is then cleared and refilled, so the report gets the
                ' rows in account order.
                dsGeneralDept1.Tables(0).DefaultView.Sort = "Account asc"
                Dim table = dsGeneralDept1.Tables(0).DefaultView.ToTable(False)
                dsGeneralDept1.Tables(0).Clear()
                dsGeneralDept1.Tables(0).Merge(table)

                'Builds a copy of the report with repeated sections hidden for Excel export.
                LoadReportToExport(dsGeneralDept1)

                aReport.DsGeneralDept1.Merge(dsGeneralDept1)

                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = _dteJournalDate
                If _dteJournalDate2 <> Nothing Then
                    aReport.FinishDate.Value = _dteJournalDate2
                Else
                    aReport.FinishDate.Value = ""
                End If

                ' Builds ",a,b," with each department once, writing every "0" as a single
                ' Unallocated, then strips the outer commas. For example, "2,0,2,0,5" becomes
                ' "2,Unallocated,5". An empty _intDept gives ",," and so an empty header.
                Dim Departments As String = ","
                Dim arrDept() As String = _intDept.Split(","c)
                For Y As Integer = 0 To arrDept.Length - 1
                    If Not Departments.Contains("," & arrDept(Y) & ",") Then
                        If arrDept(Y) <> "0" Then
                            Departments &= arrDept(Y) & ","
                        Else
                            If Not Departments.Contains(",Unallocated,") Then Departments &= "Unallocated,"
                        End If
                    End If
                Next
                If Departments.Length > 1 Then
                    aReport.Department.Value = Departments.Substring(1, Departments.Length - 2)
                Else
                    aReport.Department.Value = ""
                End If

                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.Footer.Value = PL_ReportFooter

                Viewer1.LoadDocument(aReport)

            End If

        Catch ex As Exception
            ' After the error dialog, the setup dialog opens. OK there switches to dialog mode,
            ' and cancel closes the form if nothing is displayed.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the connection whatever happened. A failure to close is ignored so it
                ' cannot hide the original error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' E-mails the displayed document as PDF. It differs from the export handler only in the third
    ''' argument, True here.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Excel output uses aReportExport, the copy built without text wrapping and without the
    ''' repeated header sections.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Saves the displayed document as PDF. The third argument, False, is the only difference from
    ''' the e-mail handler.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' CInt turns the clicked link value into a journal number for frmRptJournal. The journal form
    ''' then opens with the same year, dates and rate as this report.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        Dim frmRptJournal As frmRptJournal

        If _boolFromDrillDown Then
            'This deals with calling the journal report from the General Ledger by Department report when called from the TB report.
            If _strYear <> "History" Then
                ' A default second date is passed as Nothing, so the journal report gets only the
                ' start date.
                If _dteJournalDate2 = Nothing Then
                    frmRptJournal = New frmRptJournal(CInt(e.HyperLink), _dteJournalDate, Nothing, _strYear, _decExchange, False)
                Else
                    frmRptJournal = New frmRptJournal(CInt(e.HyperLink), _dteJournalDate, _dteJournalDate2, _strYear, _decExchange, False)
                End If
            Else
                ' History years also pass _uidYear, through the frmRptJournal overload that takes
                ' a year ID.
                If _dteJournalDate2 = Nothing Then
                    frmRptJournal = New frmRptJournal(CInt(e.HyperLink), _uidYear, _dteJournalDate, Nothing, _strYear, _decExchange, False)
                Else
                    frmRptJournal = New frmRptJournal(CInt(e.HyperLink), _uidYear, _dteJournalDate, _dteJournalDate2, _strYear, _decExchange, False)
                End If
            End If

        Else
            ' Dialog-made reports use the Shown values recorded at the last successful load.
            If ShownYear = "History" Then
                frmRptJournal = New frmRptJournal(CInt(e.HyperLink), ShownYearID, ShownStart, ShownFinish, ShownYear, ShownExchange, False)
            Else
                frmRptJournal = New frmRptJournal(CInt(e.HyperLink), ShownStart, ShownFinish, ShownYear, ShownExchange, False)
            End If
        End If

        frmRptJournal.Show(Me)

    End Sub

    ''' <summary>
    ''' Needs the filled dataset and, outside a drill-down, OptionsForm. It repeats the header
    ''' values set on aReport, turns wrapping off and runs the report right away so
    ''' aReportExport.Document is ready before any Excel click.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arGeneralDept()
        If Not _boolFromDrillDown Then
            aReportExport.DsGeneralDept1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            Dim dep As String = OptionsForm.lvwDepartment.SelectedItems(0).Text + " - " + OptionsForm.lvwDepartment.SelectedItems(0).SubItems(1).Text
            aReportExport.Department.Value = dep
            aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportExport.Footer.Value = PL_ReportFooter
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If
        Else
            aReportExport.DsGeneralDept1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = _dteJournalDate
            If _dteJournalDate2 <> Nothing Then
                aReportExport.FinishDate.Value = _dteJournalDate2
            Else
                aReportExport.FinishDate.Value = ""
            End If

            ' Same department-list logic as in RefreshForm, so both reports show the same header.
            Dim Departments As String = ","
            Dim Dept() As String = _intDept.Split(","c)
            For Y As Integer = 0 To Dept.Length - 1
                If Not Departments.Contains("," & Dept(Y) & ",") Then
                    If Dept(Y) <> "0" Then
                        Departments &= Dept(Y) & ","
                    Else
                        If Not Departments.Contains(",Unallocated,") Then Departments &= "Unallocated,"
                    End If
                End If
            Next
            If Departments.Length > 1 Then
                aReportExport.Department.Value = Departments.Substring(1, Departments.Length - 2)
            Else
                aReportExport.Department.Value = ""
            End If

            aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportExport.Footer.Value = PL_ReportFooter
        End If

        Dim chart As New GrapeCity.ActiveReports.SectionReportModel.TextBox

        Dim chart1 As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Walks every control in every section. Controls are matched by short type name, so only
        ' controls whose type is named exactly TextBox or Label lose wrapping.
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                    chart = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                    chart.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                    chart1 = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                    chart1.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' The handler is attached before Run so that it fires on every page the run produces.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs at the start of each page of the export report. Section5 and the ReportInfo1 control
    ''' are hidden on every page, and Section2 is hidden from the second page onward, so it appears
    ''' once, at the top.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arGeneralDept).Sections("Section2").Visible = False
        End If
        TryCast(sender, arGeneralDept).Sections("Section5").Visible = False
        TryCast(sender, arGeneralDept).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
