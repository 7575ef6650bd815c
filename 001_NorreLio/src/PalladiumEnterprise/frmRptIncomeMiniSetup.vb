' Setup dialog that collects the options for an income report: a period (current year, last year
' or a history fiscal year), a date range inside it, the revenue and expense accounts to include,
' and a currency with an exchange rate. Load reads the latest journal date from each of three
' journal tables and fills the history-year and currency lists. It then ensures a period option is
' checked, and that option's handler sets the date pickers and calls RefreshForm to fill both
' account lists. Every database step shares mSystemVariables.cn, opening it when needed and
' closing it in a Finally block, so a handler raised in the middle of another step can close it
' early. OK stays disabled until at least one revenue and one expense account are checked.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeMiniSetup

    ''' <summary>
    ''' Default finish dates for each period, replaced in Load by the latest journal date found; the
    ''' history pair defaults to the year before last year's start, ending the day before it.
    ''' </summary>
    Dim dteMaxJourDate As Date,
        dteMaxJourDateLY As Date = mSysVariables.dteLYEnded,
        dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted),
        dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Toggle state for the select-all buttons; it is not reset when the lists are refilled, so the
    ''' first click after a refresh applies the opposite of the last click rather than always
    ''' checking.
    ''' </summary>
    Dim blnAllRev As Boolean = False, blnAllExp As Boolean = False
    ''' <summary>
    ''' Key of the history fiscal year chosen in cboHistoryYear, used as the query parameter when
    ''' RefreshForm reads tblAccountsHist.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Latest exchange rate looked up for the selected currency, kept so btnExchange can restore it
    ''' after the user edits nudExchange.
    ''' </summary>
    Dim decRate As Decimal = 1

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdMaxJourDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn),
                cmdMaxJourDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn),
                cmdMaxJourDateHist As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", mSystemVariables.cn)
            Try
                ' MAX without GROUP BY returns one row even on an empty table, with a NULL value,
                ' so CDate then throws and the Catch below applies the fallback rather than the
                ' Else branch.
                Using dr As SqlDataReader = cmdMaxJourDate.ExecuteReader
                    If dr.HasRows = True Then
                        dr.Read()
                        dteMaxJourDate = CDate(dr.Item(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    dr.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                Using dr As SqlDataReader = cmdMaxJourDateLY.ExecuteReader
                    If dr.HasRows = True Then
                        dr.Read()
                        dteMaxJourDateLY = CDate(dr.Item(0))
                    Else
                        ' With no last-year journal the previous-year option cannot be picked; the
                        ' same happens through the Catch when the MAX value is NULL.
                        optPreviousYear.Enabled = False
                    End If
                    dr.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try
            Try
                Using dr As SqlDataReader = cmdMaxJourDateHist.ExecuteReader
                    If dr.HasRows = True Then
                        dr.Read()
                        dteMaxJourDateHist = CDate(dr.Item(0))
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    dr.Close()
                End Using
                If optHistoryYear.Enabled = True Then
                    cboHistoryYear.Items.Clear()
                    ' Newest fiscal year comes first, so index 0, which optHistoryYear selects, is
                    ' the most recent history year.
                    Dim cmdHistYears As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", mSystemVariables.cn)
                    Using dr As SqlDataReader = cmdHistYears.ExecuteReader
                        Do While dr.Read
                            cboHistoryYear.Items.Add(CStr(dr.Item(0)))
                        Loop
                        dr.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim cmdCurrencies As New SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", mSystemVariables.cn)
            Dim intHomeCurr As Integer = 0
            Using dr As SqlDataReader = cmdCurrencies.ExecuteReader
                Do While dr.Read
                    ' cboCurrency shows names and cboCurrencyCodes holds the matching codes at the
                    ' same index; cboCurrency_SelectedIndexChanged relies on this to find the code
                    ' for the chosen name.
                    Dim intIndex As Integer = cboCurrency.Items.Add(CStr(dr.Item(1)))
                    cboCurrencyCodes.Items.Add(CStr(dr.Item(0)))
                    ' If several rows are flagged home, the last one read wins; if none is, index
                    ' 0 is used.
                    If CBool(dr.Item(2)) = True Then intHomeCurr = intIndex
                Loop
                dr.Close()
            End Using
            ' Setting the index runs cboCurrency_SelectedIndexChanged, which looks up the rate and
            ' closes the shared connection in its Finally, so any query added after this line must
            ' reopen it.
            cboCurrency.SelectedIndex = intHomeCurr
            cboCurrencyCodes.SelectedIndex = intHomeCurr
        Catch ex As Exception
            ' On any unexpected failure all four dates return to their field defaults so the
            ' period handlers still have usable finish dates.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
        ' Clamp each finish date to its period: for example a last-year maximum that falls before
        ' dteLYStarted is replaced by dteLYEnded, the end of that year, not its start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        ' Checking an option raises its CheckedChanged handler, which sets the picker ranges and
        ' fills the account lists; without this the lists stay empty.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then optCurrentYear.Checked = True
        Dim height As Integer
        Dim width As Integer
        Using g As Graphics = Me.CreateGraphics
            width = CInt(g.DpiX)
            height = CInt(g.DpiY)
        End Using

        ' Only a DPI strictly between 100 and 125 triggers the font change: 120 does, while 96 and
        ' 125 do not; the height reading is not used.
        If 100 < width And 125 > width Then
            Dim control As New List(Of String)
            Dim FontResize As New FontResize()
            FontResize.ChangeFontSize(Me, control)
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate pairs with EndUpdate in the Finally so the lists repaint even when a
            ' query fails.
            lvwExpense.BeginUpdate()
            lvwRevenue.BeginUpdate()
            lvwExpense.Items.Clear()
            lvwRevenue.Items.Clear()
            Dim cmdRevenue As New SqlCommand
            cmdRevenue.Connection = mSystemVariables.cn
            If optCurrentYear.Checked = True Then
                ' Type 4 fills the revenue list and type 5 the expense list; both are limited to
                ' group codes 1 and 2, and the table is chosen by the checked period option.
                cmdRevenue.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE intAccType = 4 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optPreviousYear.Checked = True Then
                cmdRevenue.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE intAccType = 4 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optHistoryYear.Checked Then
                ' Only the history table is keyed by year, so only this branch needs the uidYearID
                ' parameter set by cboHistoryYear_SelectedIndexChanged.
                cmdRevenue.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsHist WHERE intAccType = 4 AND uidYearID = @SQuidYearID AND (intGroupCode = 1 OR intGroupCode = 2)"
                cmdRevenue.Parameters.AddWithValue("@SQuidYearID", uidYearID)
            End If
            ' The filter is appended after the closing parenthesis, so it applies to the whole
            ' condition; this holds only while every query above ends that way.
            If chkInactive.Checked = False Then cmdRevenue.CommandText += " AND bitInactive = 0"
            Using dr As SqlDataReader = cmdRevenue.ExecuteReader
                Do While dr.Read
                    lvwRevenue.Items.Add(CStr(dr.Item(0))).SubItems.Add(CStr(dr.Item(1)))
                Loop
                dr.Close()
            End Using
            Dim cmdExpense As New SqlCommand
            cmdExpense.Connection = mSystemVariables.cn
            If optCurrentYear.Checked = True Then
                cmdExpense.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE intAccType = 5 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optPreviousYear.Checked = True Then
                cmdExpense.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE intAccType = 5 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optHistoryYear.Checked Then
                cmdExpense.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsHist WHERE intAccType = 5 AND uidYearID = @SQuidYearID AND (intGroupCode = 1 OR intGroupCode = 2)"
                cmdExpense.Parameters.AddWithValue("@SQuidYearID", uidYearID)
            End If
            If chkInactive.Checked = False Then cmdExpense.CommandText += " AND bitInactive = 0"
            Using dr As SqlDataReader = cmdExpense.ExecuteReader
                Do While dr.Read
                    lvwExpense.Items.Add(CStr(dr.Item(0))).SubItems.Add(CStr(dr.Item(1)))
                Loop
                dr.Close()
            End Using
            ' Refilled items are all unchecked, so OK is disabled here until an ItemChecked event
            ' runs GoodToGo again.
            OK_Button.Enabled = False
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwExpense.EndUpdate()
            lvwRevenue.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Both pickers are held inside the period range by their MinDate and MaxDate, so this is
        ' the only check left on the range itself.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' Clearing the history selection raises cboHistoryYear_SelectedIndexChanged, which
            ' returns at once on index -1.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' Widening both pickers to the full allowed range first lets the narrower range be set
            ' in any order; a DateTimePicker throws when MinDate would exceed MaxDate, for example
            ' setting last year's MaxDate while MinDate still holds this year's start.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            ' Finish defaults to the latest current-year journal date, so the report covers posted
            ' entries only.
            dtpFinish.Value = dteMaxJourDate
            RefreshForm()
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = mSysVariables.dteLYEnded
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = mSysVariables.dteLYEnded
            dtpStart.Value = mSysVariables.dteLYStarted
            ' Finish defaults to the latest last-year journal date, or to dteLYEnded when Load
            ' found none earlier than the year start.
            dtpFinish.Value = dteMaxJourDateLY
            RefreshForm()
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            ' The index was -1 after the other options ran, so setting 0 raises
            ' cboHistoryYear_SelectedIndexChanged, which loads the year and its range and
            ' refreshes; RefreshForm below then runs a second time.
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Loads the key and date range of the chosen fiscal year and, when the history option is
    ''' active, refills the account lists for that year.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex = -1 Then
            Exit Sub
        End If
        Try
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdGetHistYears As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", mSystemVariables.cn)
            ' The year is matched by the combo's text; if several rows share a fiscal year, the
            ' last one read sets the key and the dates.
            cmdGetHistYears.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
            Using dr As SqlDataReader = cmdGetHistYears.ExecuteReader
                Do While dr.Read
                    uidYearID = dr.Item(0)
                    ' MinDate is set before MaxDate here; this works because the range was widened
                    ' above, so the new minimum never exceeds the old maximum.
                    dtpStart.MinDate = CDate(dr.Item(1))
                    dtpStart.MaxDate = CDate(dr.Item(2))
                    dtpStart.Value = CDate(dr.Item(1))
                    dtpFinish.MinDate = CDate(dr.Item(1))
                    dtpFinish.MaxDate = CDate(dr.Item(2))
                    dtpFinish.Value = CDate(dr.Item(2))
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
        ' RefreshForm runs after the Finally has closed the connection and opens its own.
        If optHistoryYear.Checked = True Then RefreshForm()
    End Sub

    Private Sub cmdSelectAllRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllRev.Click
        ' One click checks every item and the next unchecks them; each change raises ItemChecked,
        ' so GoodToGo runs once per item.
        blnAllRev = Not blnAllRev
        For Each Item As ListViewItem In lvwRevenue.Items
            Item.Checked = blnAllRev
        Next
    End Sub

    Private Sub cmdSelectAllExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllExp.Click
        blnAllExp = Not blnAllExp
        For Each Item As ListViewItem In lvwExpense.Items
            Item.Checked = blnAllExp
        Next
    End Sub

    Private Sub GoodToGo()
        Try
            ' OK needs at least one revenue and at least one expense account checked.
            If lvwRevenue.CheckedItems.Count = 0 Or lvwExpense.CheckedItems.Count = 0 Then OK_Button.Enabled = False Else OK_Button.Enabled = True
        Catch
            OK_Button.Enabled = False
        End Try
    End Sub

    Private Sub lvwExpense_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwExpense.ItemChecked
        GoodToGo()
    End Sub

    Private Sub lvwRevenue_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwRevenue.ItemChecked
        GoodToGo()
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeps the hidden code list on the same index as the visible name list so its Text is
            ' the code of the chosen currency.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Reset before the query so a currency with no rate rows gets 1; otherwise the most
            ' recent rate by dteDate is used.
            decRate = 1
            Dim cmd1 As New SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", mSystemVariables.cn)
            cmd1.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using dr = cmd1.ExecuteReader()
                Do While dr.Read
                    decRate = CDec(dr.Item(0))
                Loop
            End Using
            nudExchange.Value = decRate
            ' The home currency's rate cannot be edited or reset; any other currency can be
            ' overridden by hand.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.Enabled = False
                btnExchange.Enabled = False
            Else
                nudExchange.Enabled = True
                btnExchange.Enabled = True
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click
        ' Restores the rate last looked up for the selected currency, undoing any manual edit in
        ' nudExchange.
        nudExchange.Value = decRate
    End Sub

End Class
End Namespace
