' A setup dialog for the cash book report: the user picks a fiscal year (current, previous or a
' history year), a date range, and which bank accounts to include. Load reads the latest journal
' date from the current, last-year and history journal tables to set the default finish dates, and
' it disables year options whose data can't be read. Each year option and the history combo reset
' the date pickers' bounds and call RefreshForm, which rebuilds the account list from the matching
' accounts table. GoodToGo enables OK only when accounts are chosen or All is set. Every database
' step opens the shared connection cn and closes it in a Finally.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCashBookSetup
    ''' <summary>
    ''' Latest journal date in tblJournal, set in Load and clamped to be no earlier than the current
    ''' year's start; it becomes dtpFinish's default when Current Year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts as last year's end date and is replaced by the latest tblJournalLY date when that
    ''' table can be read.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The day before last year started, that is, the last day of the year before it; if last year
    ''' began on 1 July this is the previous 30 June.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    Friend uidYearID As System.Guid
    Dim decRate As Decimal = 1

    ''' <summary>
    ''' Each journal table is read in its own Try, so one failing table doesn't stop the others.
    ''' Clamping and the default year option come after the connection is closed, because checking
    ''' an option triggers RefreshForm, which opens cn itself.
    ''' </summary>
    Private Sub frmRptCashBookSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdCurrentMAX As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdLYMAX As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdHistoricMAX As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
            Try
                ' MAX over an empty table still returns one row holding NULL. Converting that to
                ' Date throws, so the Catch supplies the current year's start instead.
                Using rsDate As SqlClient.SqlDataReader = cmdCurrentMAX.ExecuteReader
                    If rsDate.HasRows Then
                        rsDate.Read()
                        dteMaxJourDate = rsDate(0)
                    Else
                        dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    rsDate.Close()
                End Using
            Catch ex As Exception
                dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' If last year's journal can't be read, Previous Year is disabled and
                ' dteMaxJourDateLY keeps its initial value of last year's end.
                Using rsDate As SqlClient.SqlDataReader = cmdLYMAX.ExecuteReader
                    If rsDate.HasRows Then
                        rsDate.Read()
                        dteMaxJourDateLY = rsDate(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    rsDate.Close()
                End Using
            Catch ex As Exception
                optPreviousYear.Enabled = False
            End Try
            Try
                ' History Year stays enabled only if tblJournalHist can be read; any failure here,
                ' including while filling the combo, disables it and empties the year list.
                Using rsDate As SqlClient.SqlDataReader = cmdHistoricMAX.ExecuteReader
                    If rsDate.HasRows Then
                        rsDate.Read()
                        dteMaxJourDateHist = rsDate(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    rsDate.Close()
                End Using

                ' Years are listed newest first and stored as strings, so cboHistoryYear.Text can
                ' later be passed straight to @SQintFiscalYr.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    Dim cmdAcctHist As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using rsresAcctHist As SqlClient.SqlDataReader = cmdAcctHist.ExecuteReader
                        While rsresAcctHist.Read
                            cboHistoryYear.Items.Add(CStr(rsresAcctHist(0)))
                        End While
                        rsresAcctHist.Close()
                    End Using
                End If
            Catch ex As Exception
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

            ' Bank currency is the default when neither currency option is set.
            If Not optBankCurrency.Checked And Not optLocalCurrency.Checked Then optBankCurrency.Checked = True


        Catch ex As Exception
            ' Reached only if something outside the inner Trys fails, such as opening cn; all four
            ' dates go back to their initial defaults.
            dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                ' Errors while closing are ignored so that Load carries on to its clamping and
                ' default options.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        ' The finish picker's MinDate will be the year start, and a Value below MinDate is out of
        ' range. So a latest journal date before the start, as when the table holds only older
        ' entries, is lifted to the start.
        If dteMaxJourDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        ' A last-year date earlier than last year's start is replaced by last year's end, not its
        ' start.
        If dteMaxJourDateLY < NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
        ' A history date more than a year before last year's start is replaced by the day before
        ' last year's start.
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)

        ' Only when no year is set yet. Checking optCurrentYear runs its handler, which sets the
        ' date ranges and refreshes the list. Checking optAll then disables the list and refreshes
        ' again.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked And Not optHistoryYear.Checked Then
            optCurrentYear.Checked = True
            optAll.Checked = True
        End If

        Dim rtnDpi As Integer
        Using grfx As Graphics = Me.CreateGraphics()
            ' The screen DPI is read from a Graphics tied to this form.
            rtnDpi = CInt(grfx.DpiX)
            Dim rtnDpiY As Integer = CInt(grfx.DpiY)
        End Using
        ' FontResize runs only for a DPI of 101 to 124, for example 120 at 125% scaling, and is
        ' given an empty list of control names.
        If rtnDpi > 100 And rtnDpi < 125 Then
            Dim FontControls As New Collections.Generic.List(Of String)
            Dim frsize As New FontResize
            frsize.ChangeFontSize(Me, FontControls)
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke reruns the account query against the database.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Chooses one of twelve query texts: three account tables (current, last year, history), each
    ''' with a full-access or user-restricted form, and each with or without inactive accounts.
    ''' Every query returns the GL number, the description, the number of security rows for the
    ''' account, and the current user's name when they have such a row.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' BeginUpdate is paired with EndUpdate in Finally, so repainting resumes even when the
            ' query fails.
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            Dim oSecurity As New clAcctSecurity
            Dim cmdAcct As New SqlClient.SqlCommand
            cmdAcct.Connection = cn

            If optCurrentYear.Checked = True Then
                ' When GLAccountAccess returns True, the queries skip tblAccountsSec and return 0
                ' and '' for the two security columns, so every row passes the filter below.
                If oSecurity.GLAccountAccess("", "") Then
                    If chkInactive.Checked = False Then
                        ' Only bank accounts with bitLinkCEarnings = 0 and intGroupCode below 3
                        ' are listed; the inactive check box decides whether bitInactive = 0 is
                        ' also required.
                        cmdAcct.CommandText = "SELECT intGLNumber, strDesc, 0, '' " & _
                                "FROM tblAccounts " & _
                                "WHERE bitBank = 1 AND bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                "ORDER BY intGLNumber"
                    Else
                        cmdAcct.CommandText = "SELECT intGLNumber, strDesc, 0, '' " & _
                                "FROM tblAccounts " & _
                                "WHERE bitBank = 1 AND bitLinkCEarnings = 0 AND intGroupCode < 3 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                "ORDER BY intGLNumber"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        ' The LEFT JOIN brings in only the current user's security row, while the
                        ' subquery counts the account's security rows for all users; the filter
                        ' below compares the two.
                        cmdAcct.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, " & _
                               "ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccounts.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') " & _
                               "FROM tblAccounts LEFT JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName " & _
                               "WHERE tblAccounts.bitBank = 1 AND tblAccounts.bitLinkCEarnings = 0 AND tblAccounts.intGroupCode < 3 AND tblAccounts.bitInactive = 0 AND (tblAccounts.intGLNumber LIKE @SQSearchBy OR tblAccounts.strDesc LIKE @SQSearchBy) " & _
                               "ORDER BY tblAccounts.intGLNumber"
                    Else
                        cmdAcct.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, " & _
                               "ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccounts.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') " & _
                               "FROM tblAccounts LEFT JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName " & _
                               "WHERE tblAccounts.bitBank = 1 AND tblAccounts.bitLinkCEarnings = 0 AND tblAccounts.intGroupCode < 3 AND (tblAccounts.intGLNumber LIKE @SQSearchBy OR tblAccounts.strDesc LIKE @SQSearchBy) " & _
                               "ORDER BY tblAccounts.intGLNumber"
                    End If
                    ' @SQstrUserName is added only in the restricted branch, since only those
                    ' query texts reference it.
                    cmdAcct.Parameters.AddWithValue("@SQstrUserName", CStr(PL_oCurrentUser.UserName))
                End If
                ' Typed % and _ act as LIKE wildcards, and an empty box gives '%%', which matches
                ' every account. intGLNumber is compared as text, so searching 12 also finds 4120.
                ' The text filters only in Search mode.
                cmdAcct.Parameters.AddWithValue("@SQSearchBy", CStr("%" & If(optSearch.Checked, txtSearch.Text, "") & "%"))
            ElseIf optPreviousYear.Checked = True Then
                If oSecurity.GLAccountAccess("", "") Then
                    If chkInactive.Checked = False Then
                        cmdAcct.CommandText = "SELECT intGLNumber, strDesc, 0, '' " & _
                                "FROM tblAccountsLY " & _
                                "WHERE bitBank = 1 AND bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                "ORDER BY intGLNumber"
                    Else
                        cmdAcct.CommandText = "SELECT intGLNumber, strDesc, 0, '' " & _
                                "FROM tblAccountsLY " & _
                                "WHERE bitBank = 1 AND bitLinkCEarnings = 0 AND intGroupCode < 3 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                "ORDER BY intGLNumber"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdAcct.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, " & _
                               "ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsLY.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') " & _
                               "FROM tblAccountsLY LEFT JOIN tblAccountsSec ON tblAccountsLY.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName " & _
                               "WHERE tblAccountsLY.bitBank = 1 AND tblAccountsLY.bitLinkCEarnings = 0 AND tblAccountsLY.intGroupCode < 3 AND tblAccountsLY.bitInactive = 0 AND (tblAccountsLY.intGLNumber LIKE @SQSearchBy OR tblAccountsLY.strDesc LIKE @SQSearchBy) " & _
                               "ORDER BY tblAccountsLY.intGLNumber"
                    Else
                        cmdAcct.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, " & _
                               "ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsLY.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') " & _
                               "FROM tblAccountsLY LEFT JOIN tblAccountsSec ON tblAccountsLY.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName " & _
                               "WHERE tblAccountsLY.bitBank = 1 AND tblAccountsLY.bitLinkCEarnings = 0 AND tblAccountsLY.intGroupCode < 3 AND (tblAccountsLY.intGLNumber LIKE @SQSearchBy OR tblAccountsLY.strDesc LIKE @SQSearchBy) " & _
                               "ORDER BY tblAccountsLY.intGLNumber"
                    End If
                    cmdAcct.Parameters.AddWithValue("@SQstrUserName", CStr(PL_oCurrentUser.UserName))
                End If
                cmdAcct.Parameters.AddWithValue("@SQSearchBy", CStr("%" & If(optSearch.Checked, txtSearch.Text, "") & "%"))
            ElseIf optHistoryYear.Checked = True Then
                ' The history queries also filter on uidYearID, because tblAccountsHist holds
                ' accounts for every archived year.
                If oSecurity.GLAccountAccess("", "") Then
                    If chkInactive.Checked = False Then
                        cmdAcct.CommandText = "SELECT intGLNumber, strDesc, 0, '' " & _
                                "FROM tblAccountsHist " & _
                                "WHERE bitBank = 1 AND bitLinkCEarnings = 0 AND intGroupCode < 3 AND uidYearID = @SQuidYearID AND bitInactive = 0 AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                "ORDER BY intGLNumber"
                    Else
                        cmdAcct.CommandText = "SELECT intGLNumber, strDesc, 0, '' " & _
                                "FROM tblAccountsHist " & _
                                "WHERE bitBank = 1 AND bitLinkCEarnings = 0 AND intGroupCode < 3 AND uidYearID = @SQuidYearID AND (intGLNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                "ORDER BY intGLNumber"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdAcct.CommandText = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, " & _
                               "ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsHist.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') " & _
                               "FROM tblAccountsHist LEFT JOIN tblAccountsSec ON tblAccountsHist.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName " & _
                               "WHERE tblAccountsHist.bitBank = 1 AND tblAccountsHist.bitLinkCEarnings = 0 AND tblAccountsHist.intGroupCode < 3 AND tblAccountsHist.uidYearID = @SQuidYearID AND tblAccountsHist.bitInactive = 0 AND (tblAccountsHist.intGLNumber LIKE @SQSearchBy OR tblAccountsHist.strDesc LIKE @SQSearchBy) " & _
                               "ORDER BY tblAccountsHist.intGLNumber"
                    Else
                        cmdAcct.CommandText = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, " & _
                               "ISNULL((SELECT COUNT(tblAccountsSec.intGLNumber) FROM tblAccountsSec WHERE tblAccountsSec.intGLNumber = tblAccountsHist.intGLNumber),0), ISNULL(tblAccountsSec.strUserName,'') " & _
                               "FROM tblAccountsHist LEFT JOIN tblAccountsSec ON tblAccountsHist.intGLNumber = tblAccountsSec.intGLNumber AND tblAccountsSec.strUserName = @SQstrUserName " & _
                               "WHERE tblAccountsHist.bitBank = 1 AND tblAccountsHist.bitLinkCEarnings = 0 AND tblAccountsHist.intGroupCode < 3 AND tblAccountsHist.uidYearID = @SQuidYearID AND (tblAccountsHist.intGLNumber LIKE @SQSearchBy OR tblAccountsHist.strDesc LIKE @SQSearchBy) " & _
                               "ORDER BY tblAccountsHist.intGLNumber"
                    End If
                    cmdAcct.Parameters.AddWithValue("@SQstrUserName", CStr(PL_oCurrentUser.UserName))
                End If
                cmdAcct.Parameters.AddWithValue("@SQSearchBy", CStr("%" & If(optSearch.Checked, txtSearch.Text, "") & "%"))
                ' @SQuidYearID is added in both branches, since all four history texts use it.
                cmdAcct.Parameters.AddWithValue("@SQuidYearID", CType(uidYearID, Guid))
            End If

            Using rsAccts As SqlClient.SqlDataReader = cmdAcct.ExecuteReader
                Dim liTmpAcct As ListViewItem
                While rsAccts.Read
                    ' An account is shown when it has no security rows at all, or when it has some
                    ' and one belongs to the current user. For example, count 0 shows the row,
                    ' count 2 with user '' hides it, and count 2 with the user's name shows it.
                    If CInt(rsAccts(2)) = 0 Or (CInt(rsAccts(2)) > 0 And CStr(rsAccts(3)) <> "") Then
                        liTmpAcct = lvwAccounts.Items.Add(CStr(rsAccts(0)))
                        liTmpAcct.SubItems.Add(CStr(rsAccts(1)))
                    End If
                End While
                rsAccts.Close()
            End Using
            ' The list is refilled with nothing selected, so OK turns off unless All is checked.
            GoodToGo()
        Catch ex As Exception
            ' Query errors are reported and the list is left as far as it was filled.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwAccounts.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Validate fields
        If dtpStart.Value > dtpFinish.Value Then
            ' The form stays open so the user can correct the dates.
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' In All mode the list is disabled, so every listed item is selected here. That way the
        ' selection describes the chosen accounts in every mode. All means all accounts currently
        ' listed, after the inactive filter.
        If optAll.Checked = True Then
            ' The list is enabled again before its items are selected.
            lvwAccounts.Enabled = True
            For Each lvCash As ListViewItem In lvwAccounts.Items
                lvCash.Selected = True
            Next
        End If
        'Return cash book info
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves the selections untouched; only the dialog result differs from OK.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' First widening the pickers to PL_MinDate and PL_MaxDate lets the new bounds be set in any
    ''' order. Going from last year to the current year, for instance, the new MinDate would
    ''' otherwise be later than the old MaxDate, and the picker throws when MinDate exceeds MaxDate.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' Index -1 is ignored by the combo's handler. Resetting it here means a later switch
            ' to History always changes the index, so the year's bounds and uidYearID are
            ' reloaded.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate
            dtpStart.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            ' The finish date defaults to the latest current-year journal date, which Load clamped
            ' to lie within the range just set.
            dtpFinish.Value = dteMaxJourDate
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, using last year's start and end dates and
    ''' dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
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
            dtpFinish.Value = dteMaxJourDateLY
            RefreshForm()
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            ' Only the bounds are widened here; the chosen history year sets the real range
            ' through the combo's handler.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate
            ' Setting index 0 selects the newest year and fires
            ' cboHistoryYear_SelectedIndexChanged, which sets the date range and uidYearID before
            ' RefreshForm runs below.
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the chosen fiscal year's ID and start and end dates, then sets the picker bounds
    ''' and values to that year. The bounds are widened first so that MinDate and MaxDate can move
    ''' past each other.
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
                Dim cmdValidateYear As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The combo text is passed as a string, and SQL Server converts it for comparison
                ' with intFiscalYr.
                cmdValidateYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using rsYear As SqlClient.SqlDataReader = cmdValidateYear.ExecuteReader
                    ' Every matching row is applied in turn, so if several rows share a fiscal
                    ' year, the last one read decides uidYearID and the dates.
                    While rsYear.Read
                        uidYearID = rsYear(0)
                        dtpStart.MinDate = rsYear(1)
                        dtpFinish.MinDate = rsYear(1)
                        dtpStart.MaxDate = rsYear(2)
                        dtpFinish.MaxDate = rsYear(2)
                        dtpStart.Value = rsYear(1)
                        dtpFinish.Value = rsYear(2)
                    End While
                    rsYear.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch ex As Exception
                End Try
            End Try
            ' The list is rebuilt only in History mode, since only the history queries depend on
            ' uidYearID.
            If optHistoryYear.Checked Then RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Toggling inactive accounts rebuilds the list, which clears the selection.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the selection: if every item is selected, all are cleared; otherwise all are
    ''' selected. For example, with 3 of 5 selected, a click selects all 5, and a second click
    ''' clears them.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwAccounts.Items.Count <> 0 Then   ' Did we actually find a record?
            If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
                'track to see the number of selected accounts
                For Each lvItem As ListViewItem In lvwAccounts.Items
                    lvItem.Selected = False
                Next
            Else
                For Each lvItem As ListViewItem In lvwAccounts.Items
                    lvItem.Selected = True
                Next
                lvwAccounts.Focus()
            End If
            ' Each change to Selected also fires SelectedIndexChanged. This last call makes sure
            ' the OK state matches the final selection.
            GoodToGo()
        End If
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' In All mode OK is always enabled, because OK_Button_Click selects every listed account
    ''' itself; otherwise at least one account must be selected.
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
    ''' The list is rebuilt only when Search becomes checked; unchecking it alone doesn't refresh.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The text is kept when another mode is chosen but filters the list only in Search mode.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' All disables manual selection and refreshes, so the list holds exactly the accounts that OK
    ''' will select.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvwAccounts.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            ' Leaving All re-enables the list without refreshing, so the user picks from what is
            ' already shown.
            lvwAccounts.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' Checking Selected rebuilds the list, which drops the search filter unless Search is also
        ' checked.
        If optSelected.Checked Then
            RefreshForm()
        End If
    End Sub
End Class
End Namespace
