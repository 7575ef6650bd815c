' A modal dialog that collects a fiscal year (current, previous or a historical year), a start and
' finish date, and a set of accounts, then closes with OK or Cancel. Load reads the latest journal
' date from three journal tables to seed default finish dates and to enable the year options. It
' then checks default options, which raises their handlers. Each year handler narrows the date
' pickers and calls RefreshForm, which rebuilds the account list from the matching accounts table.
' GoodToGo runs after each list or selection change to decide whether OK is enabled, and every
' database step opens the shared cn connection and closes it again.
Imports NorreLio.Palladium.UserInterface
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptGeneralSetup
    ''' <summary>
    ''' Latest journal date of the current year, clamped at load to no earlier than the year start;
    ''' optCurrentYear_CheckedChanged uses it as the default finish date.
    ''' </summary>
    Dim dteMaxJourDate As Date
    Dim dteMaxJourDateLY As Date = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded                   'Default date to last year ending date
    ''' <summary>
    ''' Both history defaults derive from the last-year start: the minimum is one year earlier and
    ''' the maximum is the day before, e.g. a start of 1 Jan gives 1 Jan of the prior year and 31
    ''' Dec.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    Friend uidYearID As Guid
    Dim decRate As Decimal = 1

    ''' <summary>
    ''' Runs once when the form loads and must finish before the user acts, because it decides which
    ''' year options stay enabled and sets the dates that the year handlers copy into the pickers.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim iDPI, iDPIY As Integer
        Dim lstfonts As List(Of String)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' MAX returns one row even for an empty table, holding NULL; CDate on that DBNull
            ' throws, so the inner Catch blocks supply the defaults or disable the option.
            Dim Cmd As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim CmdLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim CmdHist As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            'Current Year Journal Last Date
            Try
                Using Read As SqlDataReader = Cmd.ExecuteReader
                    If Read.HasRows Then
                        Read.Read()
                        dteMaxJourDate = CDate(Read.Item(0))
                    Else
                        ' With no current-year date the finish date falls back to the year start;
                        ' this block never disables optCurrentYear.
                        dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    Read.Close()
                End Using
            Catch
                dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try

            'Previous Year Journal Last Date
            Try
                Using Read As SqlDataReader = CmdLY.ExecuteReader
                    If Read.HasRows Then
                        Read.Read()
                        dteMaxJourDateLY = CDate(Read.Item(0))
                    Else
                        ' Without a readable previous-year date the Previous Year option is turned
                        ' off, so the user cannot pick a year that has no journals.
                        optPreviousYear.Enabled = False
                    End If
                    Read.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

            'Historical Years
            Try
                ' Journal entry existed in Historical year
                Using Read As SqlDataReader = CmdHist.ExecuteReader
                    If Read.HasRows Then
                        Read.Read()
                        dteMaxJourDateHist = CDate(Read.Item(0))
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    Read.Close()
                End Using

                ' Get List of available Historical Years
                If optHistoryYear.Enabled = True Then
                    ' Cleared first so the combo never holds the same year twice; years come
                    ' newest first, so index 0 is the latest year.
                    cboHistoryYear.Items.Clear()
                    Dim cmdHistoryYear As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using Read As SqlDataReader = cmdHistoryYear.ExecuteReader
                        While Read.Read
                            Me.cboHistoryYear.Items.Add(CStr(Read.Item(0)))
                        End While
                        Read.Close()
                    End Using
                End If
            Catch
                ' Any failure in reading history dates or years leaves the History option off with
                ' an empty year list.
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try
        Catch ex As Exception
            ' Reached when the connection cannot be opened or another error escapes the inner
            ' blocks; every date goes back to the field defaults derived from the system year
            ' settings.
            dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                ' Closed in Finally so a failed read still releases the shared connection; the
                ' Catch swallows close errors so Load goes on.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Clamps each date to its year: a current-year date before the year start becomes the
        ' start, while a previous-year date before that year's start becomes its end date, not its
        ' start.
        If dteMaxJourDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
        ' A history date earlier than one year before the last-year start is reset to the day
        ' before that start.
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)

        ' Sets defaults only when no year option is checked; each option that changes raises its
        ' CheckedChanged handler, so the date range is set and the account list filled here.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            optCurrentYear.Checked = True
            optSortDate.Checked = True
            optAll.Checked = True
            optAllJournals.Checked = True
        End If

        ' Font size adjustment based on DPI
        Using g As Graphics = Me.CreateGraphics()
            iDPI = CInt(g.DpiX)
            iDPIY = CInt(g.DpiY)
        End Using
        ' Only a horizontal DPI above 100 and below 125 triggers the call, e.g. 120 does and 96
        ' does not.
        If (iDPI > 100 And iDPI < 125) Then
            lstfonts = New List(Of String)
            Dim _Font = New FontResize()
            FontResize.ChangeFontSize(Me, lstfonts)
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke requeries the database and rebuilds the list.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwAccounts from the accounts table of the chosen year, applying the inactive
    ''' filter, the search text and per-user account security, then updates OK through GoodToGo.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' BeginUpdate stops repainting while rows are cleared and added; the matching
            ' EndUpdate sits in Finally so the list repaints even after an error.
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            Dim clsSec As New clAcctSecurity
            Dim Cmd As New SqlCommand
            Cmd.Connection = cn

            If optCurrentYear.Checked Then
                ' When GLAccountAccess returns True the queries return 0 and an empty string as
                ' the last two columns, so the filter in the read loop keeps every row.
                If clsSec.GLAccountAccess("", "") Then
                    ' With Show Inactive unchecked the query adds bitInactive = 0; checking it
                    ' drops that condition, and both forms share the bitLinkCEarnings and
                    ' intGroupCode limits.
                    If chkInactive.Checked = False Then
                        Cmd.CommandText = "SELECT intGLNumber, strDesc, 0, '' FROM tblAccounts WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY intGLNumber"
                    Else
                        Cmd.CommandText = "SELECT intGLNumber, strDesc, 0, '' FROM tblAccounts WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY intGLNumber"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        ' Column 2 counts security rows for the account across all users; column 3
                        ' is the current user's name when that user has a row for it, otherwise an
                        ' empty string.
                        Cmd.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccounts.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') FROM tblAccounts LEFT JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName WHERE tblAccounts.bitLinkCEarnings = 0 AND tblAccounts.intGroupCode < 3 AND tblAccounts.bitInactive = 0 AND (tblAccounts.intGLNumber LIKE @SQSearchBy OR tblAccounts.strDesc LIKE @SQSearchBy) ORDER BY tblAccounts.intGLNumber"
                    Else
                        Cmd.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccounts.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') FROM tblAccounts LEFT JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName WHERE tblAccounts.bitLinkCEarnings = 0 AND tblAccounts.intGroupCode < 3 AND (tblAccounts.intGLNumber LIKE @SQSearchBy OR tblAccounts.strDesc LIKE @SQSearchBy) ORDER BY tblAccounts.intGLNumber"
                    End If
                    ' Only the restricted queries use @SQstrUserName, so it is added only in this
                    ' branch.
                    Cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' The text is wrapped in % for a contains match, and an empty box gives "%%",
                ' which matches every row. It is applied only while Search is chosen, and %,
                ' _ and [ typed by the user act as LIKE wildcards.
                Cmd.Parameters.AddWithValue("@SQSearchBy", "%" & IIf(optSearch.Checked, txtSearch.Text, "") & "%")
            ElseIf optPreviousYear.Checked Then
                If clsSec.GLAccountAccess("", "") Then
                    If chkInactive.Checked = False Then
                        Cmd.CommandText = "SELECT intGLNumber, strDesc, 0, '' FROM tblAccountsLY WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY intGLNumber"
                    Else
                        Cmd.CommandText = "SELECT intGLNumber, strDesc, 0, '' FROM tblAccountsLY WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY intGLNumber"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        Cmd.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsLY.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') FROM tblAccountsLY LEFT JOIN tblAccountsSec ON tblAccountsLY.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName WHERE tblAccountsLY.bitLinkCEarnings = 0 AND tblAccountsLY.intGroupCode < 3 AND tblAccountsLY.bitInactive = 0 AND (tblAccountsLY.intGLNumber LIKE @SQSearchBy OR tblAccountsLY.strDesc LIKE @SQSearchBy) ORDER BY tblAccountsLY.intGLNumber"
                    Else
                        Cmd.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsLY.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') FROM tblAccountsLY LEFT JOIN tblAccountsSec ON tblAccountsLY.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName WHERE tblAccountsLY.bitLinkCEarnings = 0 AND tblAccountsLY.intGroupCode < 3 AND (tblAccountsLY.intGLNumber LIKE @SQSearchBy OR tblAccountsLY.strDesc LIKE @SQSearchBy) ORDER BY tblAccountsLY.intGLNumber"
                    End If
                    Cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                Cmd.Parameters.AddWithValue("@SQSearchBy", "%" & IIf(optSearch.Checked, txtSearch.Text, "") & "%")
            ElseIf optHistoryYear.Checked Then
                If clsSec.GLAccountAccess("", "") Then
                    If chkInactive.Checked = False Then
                        ' History queries also filter on uidYearID, so the list holds only the
                        ' accounts of the year chosen in cboHistoryYear.
                        Cmd.CommandText = "SELECT intGLNumber, strDesc, 0, '' FROM tblAccountsHist WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND uidYearID = @SQuidYearID AND bitInactive = 0 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY intGLNumber"
                    Else
                        Cmd.CommandText = "SELECT intGLNumber, strDesc, 0, '' FROM tblAccountsHist WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND uidYearID = @SQuidYearID AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY intGLNumber"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        Cmd.CommandText = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsHist.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') FROM tblAccountsHist LEFT JOIN tblAccountsSec ON tblAccountsHist.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName WHERE tblAccountsHist.bitLinkCEarnings = 0 AND tblAccountsHist.intGroupCode < 3 AND tblAccountsHist.uidYearID = @SQuidYearID AND tblAccountsHist.bitInactive = 0 AND (tblAccountsHist.intGLNumber LIKE @SQSearchBy OR tblAccountsHist.strDesc LIKE @SQSearchBy) ORDER BY tblAccountsHist.intGLNumber"
                    Else
                        Cmd.CommandText = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsHist.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') FROM tblAccountsHist LEFT JOIN tblAccountsSec ON tblAccountsHist.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName WHERE tblAccountsHist.bitLinkCEarnings = 0 AND tblAccountsHist.intGroupCode < 3 AND tblAccountsHist.uidYearID = @SQuidYearID AND (tblAccountsHist.intGLNumber LIKE @SQSearchBy OR tblAccountsHist.strDesc LIKE @SQSearchBy) ORDER BY tblAccountsHist.intGLNumber"
                    End If
                    Cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                Cmd.Parameters.AddWithValue("@SQSearchBy", "%" & IIf(optSearch.Checked, txtSearch.Text, "") & "%")
                ' uidYearID comes from cboHistoryYear_SelectedIndexChanged, which runs before this
                ' call when a year is chosen.
                Cmd.Parameters.AddWithValue("@SQuidYearID", uidYearID)
            End If

            Using Read As SqlDataReader = Cmd.ExecuteReader
                Do While Read.Read
                    ' An account with no security rows is open to all; one with rows shows only if
                    ' the current user is among them, e.g. count 2 with an empty user column is
                    ' hidden, while count 2 with the user's name is shown.
                    If CInt(Read.Item(2)) = 0 Or (CInt(Read.Item(2)) > 0 And CStr(Read.Item(3)) <> "") Then
                        lvwAccounts.Items.Add(CStr(Read.Item(0))).SubItems.Add(CStr(Read.Item(1)))
                    End If
                Loop
                Read.Close()
            End Using

            ' Clearing the list drops the selection, so OK is recomputed after every rebuild.
            Call GoodToGo()
        Catch ex As Exception
            ' Errors are shown to the user instead of thrown, so event handlers calling
            ' RefreshForm never fail.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwAccounts.EndUpdate()
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Checks the dates, selects all listed accounts when All is chosen, then returns OK; the range
    ''' check blocks closing until the start is on or before the finish.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            ' Every listed account is selected so SelectedItems holds them all. Only accounts
            ' currently listed are included, so the inactive filter still applies.
            If optAll.Checked Then
                lvwAccounts.Enabled = True
                For Each lvwItem As ListViewItem In lvwAccounts.Items
                    lvwItem.Selected = True
                Next
            End If

            ' With DialogResult set, a ShowDialog caller gets OK; Cancel_Button_Click returns
            ' Cancel the same way.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' The -1 index raises cboHistoryYear_SelectedIndexChanged, which ignores it, so no
            ' history lookup runs.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            ' The pickers are widened to the global limits first, because narrowing straight to a
            ' range that does not overlap the current one would make DateTimePicker throw on
            ' MinDate above MaxDate.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            dtpStart.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            ' Default range runs from the year start to the latest journal date found at load.
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            Call RefreshForm()
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            dtpStart.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dtpFinish.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            ' Finish defaults to the latest previous-year journal date, or to the previous-year
            ' end if that date was missing or clamped.
            dtpFinish.Value = dteMaxJourDateLY

            Call RefreshForm()
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            ' Index 0 is the newest year, and the change raises
            ' cboHistoryYear_SelectedIndexChanged, which sets uidYearID and the date range before
            ' this handler refreshes the list.
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the chosen fiscal year's key and start and end dates, limits both pickers to that
    ''' span and defaults them to the full year.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpStart.MinDate = PL_MinDate
                dtpStart.MaxDate = PL_MaxDate
                dtpFinish.MinDate = PL_MinDate
                dtpFinish.MaxDate = PL_MaxDate
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' The combo text is the fiscal year number shown in the list, matched against
                ' intFiscalYr.
                Dim cmd As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)

                cmd.Parameters.AddWithValue("@SQintFiscalYr", Me.cboHistoryYear.Text)
                Using Read As SqlDataReader = cmd.ExecuteReader
                    ' If several rows match, the last one wins; if none match, the pickers keep
                    ' the wide limits and uidYearID keeps its earlier value.
                    Do While Read.Read
                        Me.uidYearID = Read.Item(0)
                        ' Minimums are set before maximums and values last; the earlier widening
                        ' keeps each step inside a valid range.
                        dtpStart.MinDate = Read.Item(1)
                        dtpFinish.MinDate = Read.Item(1)
                        dtpStart.MaxDate = Read.Item(2)
                        dtpFinish.MaxDate = Read.Item(2)
                        dtpStart.Value = Read.Item(1)
                        dtpFinish.Value = Read.Item(2)
                    Loop
                    Read.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            ' Called after Finally has closed the connection; RefreshForm opens it again itself.
            Call RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the whole selection: when every item is selected all are cleared, otherwise all are
    ''' selected, e.g. 3 of 5 selected becomes 5 of 5.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim objCurrent As ListViewItem

        If lvwAccounts.Items.Count <> 0 Then
            If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
                For Each objCurrent In lvwAccounts.Items
                    objCurrent.Selected = False
                Next
            Else
                For Each objCurrent In lvwAccounts.Items
                    objCurrent.Selected = True
                Next
                lvwAccounts.Focus()
            End If
            Call GoodToGo()
        End If
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled when All is chosen, or when at least one listed account is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If optAll.Checked = False Then
            If lvwAccounts.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The search box is editable only while Search is chosen; clearing Search does not refresh
    ''' here, since optAll and optSelected refresh when they become checked.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            Call RefreshForm()
        End If
    End Sub


    ''' <summary>
    ''' All disables the list and Select All, since OK_Button_Click selects every listed account
    ''' itself; the refresh drops any search text because Search is no longer checked.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvwAccounts.Enabled = False
            cmdSelectAll.Enabled = False
            Call RefreshForm()
        Else
            lvwAccounts.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshing rebuilds the list without the search text, since Search is no longer checked.
    ''' </summary>
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The journal range panel shows only while Journal Range is chosen; each handler acts only on
    ''' its own option becoming checked.
    ''' </summary>
    Private Sub optAllJournals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllJournals.CheckedChanged
        If optAllJournals.Checked Then pnlJournal.Visible = False
    End Sub

    Private Sub optJournalRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optJournalRange.CheckedChanged
        If optJournalRange.Checked Then pnlJournal.Visible = True
    End Sub
End Class
End Namespace
