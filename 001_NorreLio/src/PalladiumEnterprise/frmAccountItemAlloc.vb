' Lets the user pick a general ledger account and a date range in the current year, last year or a
' history year, loads that account's journal entry lines into the flxTrans grid, lets allocated
' debit and credit amounts be typed against each line, and writes those allocations back in one
' SQL transaction. Load reads the latest journal dates to bound the date pickers. The year option
' handlers narrow the pickers and call RefreshForm, which fills the grid and then CalcTotals.
' Edits pass through EnterCell and AfterEdit to CalcTotals, and btnRecord_Click saves and
' refreshes. Each database step opens cn if needed and closes it in a Finally block, and
' blnFormLoading keeps these steps from re-entering one another.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmAccountItemAlloc

    ''' <summary>
    ''' Guard flag set during Load and RefreshForm; while it is True, RefreshForm returns at once,
    ''' CalcTotals does nothing and EnterCell skips its prefill.
    ''' </summary>
    Private blnFormLoading As Boolean = False
    ''' <summary>
    ''' True when multicurrency is enabled and the account's currency differs from the home currency
    ''' code, compared without regard to case.
    ''' </summary>
    Private blnIsForeign As Boolean = False
    ''' <summary>
    ''' While False, closing the form or calling ClearForm(False) asks before discarding rows, and
    ''' EnterCell may prefill cells; when True those steps are skipped.
    ''' </summary>
    Friend blnPosted As Boolean = False

    ''' <summary>
    ''' Upper bound for the current-year pickers, read in Load from tblJournal and never earlier
    ''' than the current year's start.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults below hold when Load cannot read better values: last year ends at its recorded end,
    ''' and the history range runs from one year before last year's start to the day before last
    ''' year's start.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

    ''' <summary>
    ''' Id of the fiscal year chosen in cboHistoryYear, read from tblAcctHist together with that
    ''' year's start and end dates.
    ''' </summary>
    Friend uidYearID As Guid

    Private Sub frmAccountItemAlloc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' If the transaction is not posted, allow options to abort transaction
        If blnPosted = False Then

            ' A row counts as entered when column 5 (allocated to date) or column 6 (allocated
            ' debits) holds a positive amount.
            Dim blnAnyRows As Boolean = False
            ' Check for transaction "dirt"
            For lngLoop = 1 To flxTrans.Rows.Count - 1
                If CDec(flxTrans.Item(lngLoop, 5)) > 0 Or CDec(flxTrans.Item(lngLoop, 6)) > 0 Then
                    blnAnyRows = True
                End If
            Next

            If blnAnyRows = True Then

                ' No is the default button, so pressing Enter keeps the form open; answering No
                ' sets e.Cancel and the close is abandoned.
                Dim intAnswer As Short = MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                'If user chooses not to abandon transaction, cancel form unload
                If intAnswer = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmAccountItemAlloc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        blnFormLoading = True

        Try

            ' Open database
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Each of the three MAX queries runs in its own Try, so a failure on one table only
            ' affects that table's fallback and option button.
            Dim cmdMaxJourDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdMaxJourDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdMaxJourDateHist As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            Try
                Using drMaxJourDate As SqlDataReader = cmdMaxJourDate.ExecuteReader
                    ' MAX without GROUP BY returns one row even for an empty table, so an empty
                    ' table yields NULL, CDate throws, and the Catch below applies the fallback.
                    If drMaxJourDate.HasRows Then
                        drMaxJourDate.Read()
                        dteMaxJourDate = CDate(drMaxJourDate.Item(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    drMaxJourDate.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using drMaxJourDateLY As SqlDataReader = cmdMaxJourDateLY.ExecuteReader
                    If drMaxJourDateLY.HasRows Then
                        drMaxJourDateLY.Read()
                        dteMaxJourDateLY = CDate(drMaxJourDateLY.Item(0))
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    drMaxJourDateLY.Close()
                End Using
            Catch
                ' With no readable last-year journal date, the Previous Year option cannot be
                ' chosen.
                optPreviousYear.Enabled = False
            End Try

            Try
                Using drMaxJourDateHist As SqlDataReader = cmdMaxJourDateHist.ExecuteReader
                    If drMaxJourDateHist.HasRows Then
                        drMaxJourDateHist.Read()
                        dteMaxJourDateHist = CDate(drMaxJourDateHist.Item(0))
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    drMaxJourDateHist.Close()
                End Using

                ' Fiscal years are listed newest first, so index 0, which
                ' optHistoryYear_CheckedChanged selects, is the most recent history year.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()

                    Dim cmdAcctHist As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using drAcctHist As SqlDataReader = cmdAcctHist.ExecuteReader
                        Do While drAcctHist.Read
                            Me.cboHistoryYear.Items.Add(CStr(drAcctHist.Item(0)))
                        Loop
                        drAcctHist.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

        Catch ex As Exception
            ' Reached when something outside the inner Try blocks fails, such as cn.Open; all four
            ' bounds go back to their declared defaults.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Failsafe
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        ' Clamps bounds that fall before their year's start. For last year the bound becomes last
        ' year's recorded end rather than its start, and the history bound becomes the day before
        ' last year's start.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' These values are set before the year option below; if checking optCurrentYear raises its
        ' CheckedChanged, that handler replaces them with the current-year range.
        dtpStart.Value = mSysVariables.dteSessionDate
        dtpFinish.Value = mSysVariables.dteCurrentYearEnds
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        cboShowTrans.SelectedIndex = 0
        ' Swaps the "#Rec#" token in the menu text for the record name, and puts an "&" in front
        ' when the name starts with R so that letter becomes the access key.
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))

        ' Set the current year as the default radiobutton
        optCurrentYear.Checked = True

        ' Cleared only after the defaults and the year option are in place, so nothing run during
        ' setup fills or totals the grid early.
        blnFormLoading = False

        Dim intSystemDPI As Integer
        Using g = Me.CreateGraphics
            intSystemDPI = CInt(g.DpiX)
            Dim intV = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96 and 144 do not.
        If 100 < intSystemDPI And 125 > intSystemDPI Then

            ' Update the fonts to the size selected at logon (System DPI)
            Dim lArrFontChangeExcludeList As New List(Of String)
            Dim objFontResize As New FontResize()
            FontResize.ChangeFontSize(Me, lArrFontChangeExcludeList)
        End If

    End Sub

    ''' <summary>
    ''' Each year option first widens both pickers to PL_MinDate..PL_MaxDate. DateTimePicker throws
    ''' when MinDate would exceed MaxDate, so widening first lets the new range be assigned whatever
    ''' the old one was. Setting SelectedIndex to -1 also makes cboHistoryYear_SelectedIndexChanged
    ''' return at once.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate

            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            ' The grid reloads only once an account has been chosen; otherwise RefreshForm would
            ' show its "select an account" error.
            If Len(txtAcct1.Text) > 0 Then RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, bounded by last year's start and the latest date
    ''' found in tblJournalLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY

            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
            If Len(txtAcct1.Text) > 0 Then RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The range is only widened here. Selecting index 0 raises
    ''' cboHistoryYear_SelectedIndexChanged, which narrows both pickers to that fiscal year before
    ''' RefreshForm runs below.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then

            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            cboHistoryYear.SelectedIndex = 0

            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            If Len(txtAcct1.Text) > 0 Then RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the chosen fiscal year and sets both pickers to its start and end dates. If several
    ''' rows match, the last one read wins. If none match, the pickers keep the wide
    ''' PL_MinDate..PL_MaxDate range set just above.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' Change other fields to reflect
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            ' Get YearID
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdYearID As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
            cmdYearID.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
            Using drYearID As SqlDataReader = cmdYearID.ExecuteReader
                Do While drYearID.Read
                    uidYearID = drYearID.Item(0)
                    dtpStart.MinDate = CDate(drYearID.Item(1))
                    dtpFinish.MinDate = CDate(drYearID.Item(1))
                    dtpStart.MaxDate = CDate(drYearID.Item(2))
                    dtpFinish.MaxDate = CDate(drYearID.Item(2))
                    dtpStart.Value = CDate(drYearID.Item(1))
                    dtpFinish.Value = CDate(drYearID.Item(2))
                Loop
                drYearID.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        BackToHome(Me)
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' Passes whether Previous Year is selected to the picker; only an OK result copies the
        ' chosen account and description and reloads the grid.
        Dim acc As frmAccountPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.All, optPreviousYear.Checked, False, "", "", mEnums.PL_DepartmentReq.None_Required, Date.MinValue, False, "", Nothing, False)
        If acc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = acc.strPickedAcctDeptString
            txtDesc1.Text = acc.strPickedAccountDesc
            RefreshForm()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Returns False, leaving the grid untouched, as soon as the user answers No for a row with
    ''' allocation amounts in column 5 or 6. Otherwise it empties the grid and fields, unlocks input
    ''' and returns True. ForceClear skips the question entirely.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        ' If the transaction is not posted AND "ForceClear" isn't set, then allow options to abort clearing of form
        If blnPosted = False And ForceClear = False Then

            ' Check for transaction "dirt"
            For lngLoop = 1 To flxTrans.Rows.Count - 1
                If CDec(flxTrans.Item(lngLoop, 5)) > 0 Or CDec(flxTrans.Item(lngLoop, 6)) > 0 Then
                    Dim intAnswer As Short = MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    'If user chooses not to abandon transaction, cancel form unload
                    If intAnswer = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If
            Next
        End If

        ' Clear the form of existing data so new data can be entered
        flxTrans.Rows.Count = 1

        ' Row 0 is the header, so setting Rows.Count to 1 above removed every data row and any
        ' totals row.
        txtAcct1.Clear()
        txtDesc1.Clear()
        nudAllocatedNet.Value = 0

        ' Make Account & Department selector available
        cmdFind1.Enabled = True
        btnRecord.Enabled = True
        dtpStart.Enabled = True
        dtpFinish.Enabled = True

        ' Re-enables editing and the selectors, and resets both flags so the next load starts from
        ' a clean state.
        flxTrans.AllowEditing = True
        flxTrans.AllowDelete = True
        cboShowTrans.Enabled = True

        ' Set flag as no posted transaction exists
        blnPosted = False

        ' We're now unlocked for input, so lower the flag
        blnFormLoading = False

        Return True

    End Function

    ''' <summary>
    ''' Reloads the grid for the chosen account, year option, date range and show filter, then
    ''' recalculates totals. It exits early, resetting blnFormLoading each time, when no account is
    ''' chosen or the start date is after the finish date.
    ''' </summary>
    Private Sub RefreshForm()
        If blnFormLoading Then Exit Sub
        blnFormLoading = True

        If Len(txtAcct1.Text) = 0 Then
            Dim ex As New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please select an account.")
            ErrorDialog.Show(ex, Me, False)
            blnFormLoading = False
            Exit Sub
        End If

        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            blnFormLoading = False
            Exit Sub
        End If

        Try
            ' Drops all rows except the header before loading new ones.
            flxTrans.Rows.Count = 1

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Check isforeign status of account
            Dim cmdIsForeign As New SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQGlNumber", cn)
            cmdIsForeign.Parameters.AddWithValue("@SQGlNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
            ' Returns Null if account not found (never ?)

            Dim strCurrency As String = CStr(cmdIsForeign.ExecuteScalar)

            ' StrComp with CompareMethod.Text ignores case, so currency codes that differ only in
            ' case count as the same.
            If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCurrency, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                blnIsForeign = True
            Else
                blnIsForeign = False
            End If

            ' Build up a SELECT statement from all the parameters we've been supplied...
            Dim cmdSQ1 As SqlCommand = New SqlCommand
            Dim strSQL As String = ""

            ' The three SELECT statements differ only in their table suffix (none, LY, Hist).
            ' cboShowTrans index 1 keeps lines whose unallocated amount is 0, index 2 keeps the
            ' rest, and index 0 applies no filter. Ordering by journal id and line number keeps
            ' rows in the same order on each refresh.
            If optCurrentYear.Checked = True Then
                strSQL = "SELECT tblJournal.strSource, tblJournalEnt.strComment, tblJournal.dteJournalDate, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decDebitsF, tblJournalEnt.decCreditsF, tblJournalEnt.lngJourID, tblJournalEnt.intLineNum, tblJournalEnt.decAllocatedAmtToDate FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE dteJournalDate BETWEEN @SQStartDate AND @SQEndDate AND intGLNumber = @SQintGLNumber"
                If cboShowTrans.SelectedIndex <> 0 Then
                    If cboShowTrans.SelectedIndex = 1 Then
                        ' Allocated Only
                        strSQL = strSQL & " AND tblJournalEnt.decUnAllocatedAmt = 0"
                    ElseIf cboShowTrans.SelectedIndex = 2 Then
                        ' Unallocated Only
                        strSQL = strSQL & " AND tblJournalEnt.decUnAllocatedAmt <> 0"
                    End If
                End If
                strSQL = strSQL & " ORDER BY tblJournalEnt.lngJourID, tblJournalEnt.intLineNum"
            ElseIf optPreviousYear.Checked = True Then
                strSQL = "SELECT tblJournalLY.strSource, tblJournalEntLY.strComment, tblJournalLY.dteJournalDate, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decDebitsF, tblJournalEntLY.decCreditsF, tblJournalEntLY.lngJourID, tblJournalEntLY.intLineNum, tblJournalEntLY.decAllocatedAmtToDate FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID WHERE dteJournalDate BETWEEN @SQStartDate AND @SQEndDate AND intGLNumber = @SQintGLNumber"
                If cboShowTrans.SelectedIndex <> 0 Then
                    If cboShowTrans.SelectedIndex = 1 Then
                        ' Allocated Only
                        strSQL = strSQL & " AND tblJournalEntLY.decUnAllocatedAmt = 0"
                    ElseIf cboShowTrans.SelectedIndex = 2 Then
                        ' Unallocated Only
                        strSQL = strSQL & " AND tblJournalEntLY.decUnAllocatedAmt <> 0"
                    End If
                End If
                strSQL = strSQL & " ORDER BY tblJournalEntLY.lngJourID, tblJournalEntLY.intLineNum"
            ElseIf optHistoryYear.Checked = True Then
                strSQL = "SELECT tblJournalHist.strSource, tblJournalEntHist.strComment, tblJournalHist.dteJournalDate, tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalEntHist.decDebitsF, tblJournalEntHist.decCreditsF, tblJournalEntHist.lngJourID, tblJournalEntHist.intLineNum, tblJournalEntHist.decAllocatedAmtToDate FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID WHERE dteJournalDate BETWEEN @SQStartDate AND @SQEndDate AND intGLNumber = @SQintGLNumber"
                If cboShowTrans.SelectedIndex <> 0 Then
                    If cboShowTrans.SelectedIndex = 1 Then
                        ' Allocated Only
                        strSQL = strSQL & " AND tblJournalEntHist.decUnAllocatedAmt = 0"
                    ElseIf cboShowTrans.SelectedIndex = 2 Then
                        ' Unallocated Only
                        strSQL = strSQL & " AND tblJournalEntHist.decUnAllocatedAmt <> 0"
                    End If
                End If
                strSQL = strSQL & " ORDER BY tblJournalEntHist.lngJourID, tblJournalEntHist.intLineNum"
            End If

            cmdSQ1.CommandText = strSQL
            cmdSQ1.Connection = cn
            cmdSQ1.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
            ' The end bound is 23:59:58 on the finish day, so an entry stamped at 23:59:59 that
            ' day falls outside the range.
            cmdSQ1.Parameters.AddWithValue("@SQStartDate", dtpStart.Value.ToString("yyyy-MM-dd 00:00:00"))
            cmdSQ1.Parameters.AddWithValue("@SQEndDate", dtpFinish.Value.ToString("yyyy-MM-dd 23:59:58"))
            Using dtrRead As SqlDataReader = cmdSQ1.ExecuteReader

                Do While dtrRead.Read
                    ' pass data to flxTransactions
                    Dim lngFlx As Row = flxTrans.Rows.Add()
                    ' A line is treated as a debit when its gross debit is positive; otherwise it
                    ' is a credit line.
                    Dim blnIsDebit = (CDec(dtrRead(3)) > 0)

                    lngFlx(0) = CStr(dtrRead(0))
                    lngFlx(1) = CDate(dtrRead(2))
                    lngFlx(2) = CStr(dtrRead(1))
                    lngFlx(3) = CDec(dtrRead(3)) 'Gross Debits
                    lngFlx(4) = CDec(dtrRead(4)) 'Gross Credits
                    lngFlx(5) = CDec(dtrRead(9)) 'Allocated to date

                    ' Remaining amounts: a debit line gets gross debit minus allocated to date in
                    ' column 8, and a credit line gets gross credit minus allocated to date in
                    ' column 9. For example, a 500 debit with 200 already allocated shows 300 in
                    ' column 8.
                    If CDec(dtrRead(3)) > 0 Then

                        'GL Debits line
                        lngFlx(8) = CDec(dtrRead(3)) - CDec(dtrRead(9))
                        lngFlx(9) = 0
                    Else
                        'GL Credits line
                        lngFlx(8) = 0 'Unallocated Net
                        lngFlx(9) = CDec(dtrRead(4)) - CDec(dtrRead(9))
                    End If

                    'hidden columns to hold ID and line number after a save and refresh
                    lngFlx(10) = CLng(dtrRead(7))
                    lngFlx(11) = CLng(dtrRead(8))
                    lngFlx(12) = blnIsDebit   'FALSE= Credit; TRUE = Debit
                Loop

                dtrRead.Close()
            End Using
            ' Must be cleared before CalcTotals, which does nothing while the flag is set.
            blnFormLoading = False

            '  Calculate the totals for the selected account transactions found
            CalcTotals()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            blnFormLoading = False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the File menu's record item enabled exactly when the Record button is.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

    ''' <summary>
    ''' Recomputes each row's unallocated columns from its gross amounts, the amounts being
    ''' allocated now and the amount allocated to date. It then sets nudAllocatedNet and redraws the
    ''' grand totals. It does nothing while blnFormLoading is set.
    ''' </summary>
    Private Sub CalcTotals()
        'Recalculates totals at the bottom of record.
        'Totals for non-foreign accounts

        Dim decTotalDebits As Decimal
        Dim decTotalCredits As Decimal

        If Not blnFormLoading Then
            Dim decNetTotal As Decimal = 0

            For lngLoop = 1 To flxTrans.Rows.Count - 1

                decTotalDebits += CDec(flxTrans.Item(lngLoop, 3))
                decTotalCredits += CDec(flxTrans.Item(lngLoop, 4))

                'Calculate adjusting entry Net
                decNetTotal = CDec(flxTrans.Item(lngLoop, 3)) + CDec(flxTrans.Item(lngLoop, 6)) - (CDec(flxTrans.Item(lngLoop, 4)) + CDec(flxTrans.Item(lngLoop, 7))) + CDec(flxTrans.Item(lngLoop, 5))

                ' Net = gross debit + allocated debit - (gross credit + allocated credit) +
                ' allocated to date. For example, a 500 credit line with 500 typed as allocated
                ' debit and nothing allocated to date gives 0+500-(500+0)+0 = 0, so both
                ' unallocated columns become 0.
                If decNetTotal > 0 Then
                    flxTrans.Item(lngLoop, 8) = Math.Abs(decNetTotal) 'Unallocated Net
                    flxTrans.Item(lngLoop, 9) = 0
                ElseIf decNetTotal < 0 Then
                    flxTrans.Item(lngLoop, 8) = 0
                    flxTrans.Item(lngLoop, 9) = Math.Abs(decNetTotal) 'Unallocated Net
                Else
                    flxTrans.Item(lngLoop, 8) = 0 'Unallocated Net
                    flxTrans.Item(lngLoop, 9) = 0
                End If

            Next

            Dim decAllocDebits As Decimal = 0
            Dim decAllocCredits As Decimal = 0
            ' Runs one row short of the grid's last row, the same range btnRecord_Click writes
            ' back.
            For lngLoop = 1 To flxTrans.Rows.Count - 2
                decAllocDebits += CDec(flxTrans.Item(lngLoop, 6))
                decAllocCredits += CDec(flxTrans.Item(lngLoop, 7))
            Next

            ' Absolute difference between allocated debits and credits. For example, debits of 300
            ' and 100 against credits of 400 give 0, which lets Record proceed, while 300 against
            ' 250 gives 50, which blocks it.
            nudAllocatedNet.Value = Math.Abs(decAllocDebits - decAllocCredits)

            ' Set the style of the totals bar before adding the sub-totals
            With flxTrans.Styles(CellStyleEnum.GrandTotal)
                .BackColor = Color.White
                .ForeColor = Color.Black
                .Font = New Font(Me.Font, FontStyle.Bold)
            End With

            ' groupOn -1 produces grand totals over all rows for gross, allocating and unallocated
            ' columns; column 5, allocated to date, is not totalled.
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 3)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 4)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 6)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 7)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 8)
            flxTrans.Subtotal(AggregateEnum.Sum, -1, -1, 9)

        End If


    End Sub

    ''' <summary>
    ''' Saves the typed allocations only when allocated debits and credits net to zero. Every row is
    ''' updated inside one SQL transaction, and the grid is reloaded after a successful commit.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click

        ' Allocate debits against credits and tick off Accounts receivables or Payables
        ' posting for a non-foreign control account

        Me.Cursor = Cursors.WaitCursor

        Dim cmdUpd As SqlCommand
        Dim trnUpd As SqlTransaction = Nothing

        Try

            If nudAllocatedNet.Value <> 0 Then
                ' The throw lands in the Catch below, which shows the message; trnUpd is still
                ' Nothing at that point, so there is nothing to roll back.
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("The Allocated Debits and Credits must balance")
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            trnUpd = cn.BeginTransaction


            ' The subquery reads the line's current allocated amount and adds this allocation to
            ' it, while decUnAllocatedAmt is overwritten with the grid's remaining amount.
            Dim strUpd As String = "UPDATE tblJournalEnt SET decAllocatedAmtToDate = (SELECT decAllocatedAmtToDate FROM tblJournalEnt WHERE lngJourID = @SQlngJourID AND intLineNum = @SQintLineNum) + @SQdecAllocatedAmt, decUnAllocatedAmt = @SQdecUnAllocatedAmt WHERE lngJourID = @SQlngJourID AND intLineNum = @SQintLineNum"

            If optCurrentYear.Checked = True Then
                'No changes to strsql
            ElseIf optPreviousYear.Checked = True Then
                ' Replace renames every occurrence, so the UPDATE target and the subquery both
                ' point at the same year's table.
                strUpd = strUpd.Replace("tblJournalEnt", "tblJournalEntLY")
            ElseIf optHistoryYear.Checked = True Then
                strUpd = strUpd.Replace("tblJournalEnt", "tblJournalEntHist")
            End If

            cmdUpd = New SqlCommand(strUpd, cn, trnUpd)

            For lngLoop = 1 To Me.flxTrans.Rows.Count - 2

                cmdUpd.Parameters.Clear()
                Dim decAllocatedAmount As Decimal = 0
                ' Empty allocation cells count as 0.
                Dim decDebitAmount As Decimal = IIf(Len(flxTrans.Item(lngLoop, 6)) = 0, 0, flxTrans.Item(lngLoop, 6))
                Dim decCreditAmount As Decimal = IIf(Len(flxTrans.Item(lngLoop, 7)) = 0, 0, flxTrans.Item(lngLoop, 7))
                'Calculate adjusting entry Net
                decAllocatedAmount = decDebitAmount - decCreditAmount

                ' The allocation added is debit minus credit. For example, 0 typed as a debit
                ' allocation and 150 as a credit allocation adds -150 to the allocated amount to
                ' date.
                cmdUpd.Parameters.AddWithValue("@SQdecAllocatedAmt", decAllocatedAmount)

                ' Debit lines store their column 8 remainder as is, and credit lines store column
                ' 9 negated, so 300 left on a credit line is saved as -300.
                If CBool(flxTrans.Item(lngLoop, 12)) Then
                    cmdUpd.Parameters.AddWithValue("@SQdecUnAllocatedAmt", flxTrans.Item(lngLoop, 8))
                Else
                    cmdUpd.Parameters.AddWithValue("@SQdecUnAllocatedAmt", flxTrans.Item(lngLoop, 9) * -1)
                End If

                cmdUpd.Parameters.AddWithValue("@SQlngJourID", flxTrans.Item(lngLoop, 10))
                cmdUpd.Parameters.AddWithValue("@SQintLineNum", flxTrans.Item(lngLoop, 11))
                cmdUpd.ExecuteNonQuery()

            Next

            ' The commit happens only after every row has been updated; any failure rolls all rows
            ' back.
            trnUpd.Commit()

        Catch ex As Exception
            Try
                If trnUpd IsNot Nothing Then trnUpd.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Me.Cursor = Cursors.Default
            ' Leaves before RefreshForm, so after a failure the grid keeps the user's typed
            ' amounts.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reloads from the database so the grid shows the saved amounts to date and empty
        ' allocation cells.
        RefreshForm()


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Recomputes the edited row's unallocated columns with the same net formula CalcTotals uses,
    ''' and CalcTotals in Finally then refreshes every row and the totals even if this step fails.
    ''' </summary>
    Private Sub flxTrans_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxTrans.AfterEdit

        Try
            Dim decNetTotal As Decimal = 0

            'Calculate adjusting entry Net
            decNetTotal = CDec(flxTrans.Item(e.Row, 3)) + CDec(flxTrans.Item(e.Row, 6)) - (CDec(flxTrans.Item(e.Row, 4)) + CDec(flxTrans.Item(e.Row, 7))) + CDec(flxTrans.Item(e.Row, 5))

            If decNetTotal > 0 Then
                flxTrans.Item(e.Row, 8) = Math.Abs(decNetTotal) 'Unallocated Net
                flxTrans.Item(e.Row, 9) = 0
            ElseIf decNetTotal < 0 Then
                flxTrans.Item(e.Row, 8) = 0
                flxTrans.Item(e.Row, 9) = Math.Abs(decNetTotal) 'Unallocated Net
            Else
                flxTrans.Item(e.Row, 8) = 0 'Unallocated Net
                flxTrans.Item(e.Row, 9) = 0
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            CalcTotals()
        End Try
    End Sub

    Private Sub flxTrans_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxTrans.EnterCell

        ' No prefilling once posted or while the grid is loading.
        If blnPosted Or blnFormLoading Then Exit Sub

        Dim lngCurrentCol As Integer = flxTrans.Selection.c1
        Dim lngCurrentRow As Integer = flxTrans.Selection.r1

        ' Row 0 is the header and column 0 holds the source, so neither triggers a prefill.
        If (lngCurrentCol > 0 And lngCurrentRow > 0) Then
            ' Prefills from the opposite side. An empty allocated-debit cell takes the line's
            ' unallocated credit (column 9), and an empty allocated-credit cell takes its
            ' unallocated debit (column 8), so accepting the value nets that line to zero.
            If lngCurrentCol = 6 Then
                'Edit allocated debits
                If (Len(flxTrans.Item(lngCurrentRow, 6)) = 0) Then
                    'Place remaining balance of line into the edit cell for convenience.
                    flxTrans.Item(lngCurrentRow, 6) = flxTrans.Item(lngCurrentRow, 9)
                End If
            End If

            If lngCurrentCol = 7 Then
                'Edit allocated credits
                If (Len(flxTrans.Item(lngCurrentRow, 7)) = 0) Then
                    'Place remaining balance of line into the edit cell for convenience.
                    flxTrans.Item(lngCurrentRow, 7) = flxTrans.Item(lngCurrentRow, 8)
                End If
            End If
            CalcTotals()
        End If


    End Sub

    Private Sub cboShowTrans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShowTrans.SelectedIndexChanged
        ' Without an account there is nothing to filter, so changing the filter does not reload.
        If Len(txtAcct1.Text) = 0 Then Exit Sub
        RefreshForm()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Unlike the filter and year handlers, this calls RefreshForm even with no account, so the
        ' user sees its "select an account" message.
        RefreshForm()
    End Sub

    Private Sub GeneralLedgerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeneralLedgerToolStripMenuItem.Click

        ' Opens the general report form without blocking this one.
        Dim myRep As New frmRptGeneral
        myRep.Show()

    End Sub
End Class
End Namespace
