' Builds the setup dialog for a trial balance movement report. On load it reads the latest journal
' date from the current, last-year and history journal tables, fills the history-year and currency
' lists, and picks a default period. Choosing a period option or a history year resets the From
' and To pickers' allowed range and starting values, and choosing a currency looks up its newest
' exchange rate. Each handler opens the shared connection cn around its queries and closes it in
' Finally. OK closes the dialog only when From is not after To, leaving the pickers, uidYearID and
' exchange value on the form.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTrialBalMovementSetup

    ''' <summary>
    ''' Latest current-year journal date, used as the default To date for the current-year option.
    ''' Load sets it, falling back to the year's start.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' These fallbacks come from the system settings when the form is constructed. Load overwrites
    ''' them with queried dates, and its Catch and clamping steps restore them.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Filled from tblAcctHist when a history year is loaded. It stays Guid.Empty until then.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Newest rate found for the selected currency, or 1 when none exists. btnExchange copies it
    ''' back into nudExchange.
    ''' </summary>
    Dim decRate As Decimal = 1&
    ''' <summary>
    ''' Reads the date limits and lists before any option is checked, so the option handlers fired
    ''' at the end already see the final dates.
    ''' </summary>
    Private Sub frmRptTrialBalMovementSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdSQLCurrentJDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdSQLLYJDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdSQLHYJDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            Dim intCurrRow As Integer

            Try
                ' MAX always returns one row, so an empty table gives DBNull. Converting that to
                ' Date throws, and the Catch supplies the fallback.
                Using drJourDate As SqlClient.SqlDataReader = cmdSQLCurrentJDate.ExecuteReader
                    If drJourDate.HasRows Then
                        drJourDate.Read()
                        dteMaxJourDate = drJourDate(0)
                    Else
                        dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    drJourDate.Close()
                End Using
            Catch
                dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using drJourDateLY As SqlClient.SqlDataReader = cmdSQLLYJDate.ExecuteReader
                    If drJourDateLY.HasRows Then
                        drJourDateLY.Read()
                        dteMaxJourDateLY = drJourDateLY(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    drJourDateLY.Close()
                End Using
            Catch
                ' If last year's journal cannot be read, the previous-year option is turned off
                ' instead of offering a range with no data.
                optPreviousYear.Enabled = False
            End Try

            Try
                Using drJourDateHist As SqlClient.SqlDataReader = cmdSQLHYJDate.ExecuteReader
                    If drJourDateHist.HasRows Then
                        drJourDateHist.Read()
                        dteMaxJourDateHist = drJourDateHist(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    drJourDateHist.Close()
                End Using
                ' History years are listed only while the option is still usable, newest first.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    Dim cmdSQLHistYear As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using drHistYear As SqlClient.SqlDataReader = cmdSQLHistYear.ExecuteReader
                        Do While drHistYear.Read
                            cboHistoryYear.Items.Add(CStr(drHistYear(0)))
                        Loop
                        drHistYear.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()

            ' The two combos are filled in step: names in cboCurrency and codes in
            ' cboCurrencyCodes at the same index. The row with bitHome set gives the starting
            ' selection.
            Dim cmdSelCurr As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Dim intHomeCurrIndx As Integer = 0

            Using drCurr As SqlClient.SqlDataReader = cmdSelCurr.ExecuteReader
                Do While drCurr.Read
                    intCurrRow = cboCurrency.Items.Add(CStr(drCurr(1)))
                    cboCurrencyCodes.Items.Add(CStr(drCurr(0)))
                    If drCurr(2) Then
                        intHomeCurrIndx = intCurrRow
                    End If
                Loop
                drCurr.Close()

            End Using
            ' Changing the index fires cboCurrency_SelectedIndexChanged, which loads the rate and
            ' closes cn. With no currency rows, index 0 is out of range and the outer Catch runs.
            cboCurrency.SelectedIndex = intHomeCurrIndx
            cboCurrencyCodes.SelectedIndex = intHomeCurrIndx
        Catch ex As Exception
            ' Any failure above restores all four dates to their settings-based defaults.
            dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try


        ' Clamps each date into its year's range. For example, if the latest current-year journal
        ' is before the year began, To starts at the year's first day. Last year's fallback is its
        ' end date, not its start.
        If dteMaxJourDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        End If

        If dteMaxJourDateLY < NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
        End If
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
        End If

        ' Runs only when no option is checked yet. Checking current year fires
        ' optCurrentYear_CheckedChanged, which sets the pickers.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            optCurrentYear.Checked = True
            chkOmitZero.Checked = True
        End If

        Dim screen_dpi As Integer
        Dim screen_dpiY As Integer
        Using gr As Graphics = Me.CreateGraphics()
            screen_dpi = gr.DpiX
            screen_dpiY = gr.DpiY

        End Using

        ' Scaling applies only strictly between 100 and 125 DPI. At 120 (125% scaling) fonts are
        ' resized, while at 96 or 144 they are not. The list of excluded text boxes is passed
        ' empty.
        If 100 < screen_dpi And 125 > screen_dpi Then
            Dim _textBoxes As New List(Of String)
            Dim FontSizer As New FontResize
            FontSizer.ChangeFontSize(Me, _textBoxes)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Blocks a reversed range. The dialog stays open, and DialogResult is set only when the
        ' dates are valid.
        If dtpFrom.Value > dtpTo.Value Then
            MessageBox.Show("Start date cannot be after ending date.", _
                        Application.ProductName, MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' Widening the range to PL_MinDate..PL_MaxDate first stops DateTimePicker from
            ' throwing when a new MinDate is above the old MaxDate. For example, going from last
            ' year (MaxDate = last year's end) to this year would otherwise set a MinDate past
            ' that end.
            dtpFrom.MinDate = PL_MinDate
            dtpFrom.MaxDate = PL_MaxDate
            dtpFrom.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFrom.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFrom.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpTo.MinDate = PL_MinDate
            dtpTo.MaxDate = PL_MaxDate
            dtpTo.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpTo.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            ' To starts at the latest posted journal date rather than the year end.
            dtpTo.Value = dteMaxJourDate
        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            ' Clearing the history selection makes cboHistoryYear_SelectedIndexChanged exit at
            ' once instead of reloading history bounds.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpFrom.MinDate = PL_MinDate
            dtpFrom.MaxDate = PL_MaxDate
            dtpFrom.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpFrom.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dtpFrom.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpTo.MinDate = PL_MinDate
            dtpTo.MaxDate = PL_MaxDate
            dtpTo.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpTo.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dtpTo.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then
            ' Only widens the pickers here. Selecting index 0, the newest year because the list is
            ' sorted descending, fires cboHistoryYear_SelectedIndexChanged, which sets the real
            ' range.
            dtpFrom.MinDate = PL_MinDate
            dtpFrom.MaxDate = PL_MaxDate
            dtpTo.MinDate = PL_MinDate
            dtpTo.MaxDate = PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' Index -1 comes from the other options clearing the list, so there is no year to load.
        If cboHistoryYear.SelectedIndex = -1 Then
            Exit Sub
        End If
        Try
            ' Widened first for the same MinDate/MaxDate ordering reason as the option handlers.
            dtpFrom.MinDate = PL_MinDate
            dtpFrom.MaxDate = PL_MaxDate
            dtpTo.MinDate = PL_MinDate
            dtpTo.MaxDate = PL_MaxDate
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdSQLHistYear As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist " & _
                                                           "WHERE intFiscalYr = @SQintFiscalYr", cn)
            ' The fiscal year is passed as the combo's text and converted by SQL Server against
            ' intFiscalYr.
            cmdSQLHistYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
            Using drHistYear As SqlClient.SqlDataReader = cmdSQLHistYear.ExecuteReader
                ' If several rows match, the last one read wins for uidYearID and both pickers.
                ' From starts at the year start and To at the year end.
                Do While drHistYear.Read
                    uidYearID = drHistYear(0)
                    dtpFrom.MinDate = drHistYear(1)
                    dtpFrom.MaxDate = drHistYear(2)
                    dtpFrom.Value = drHistYear(1)
                    dtpTo.MinDate = drHistYear(1)
                    dtpTo.MaxDate = drHistYear(2)
                    dtpTo.Value = drHistYear(2)
                Loop
                drHistYear.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeps the hidden code combo on the same row, so cboCurrencyCodes.Text is the code
            ' for the chosen name.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Reset before the query, so a currency with no rate rows shows 1 rather than the
            ' previous currency's rate.
            decRate = 1&
            ' Takes only the most recent rate by dteDate.
            Dim cmdSelExchRate As New SqlClient.SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc " & _
                                                           "WHERE strCurrency = @SQCurrCode " & _
                                                           "ORDER BY dteDate DESC", cn)
            cmdSelExchRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using drExch As SqlClient.SqlDataReader = cmdSelExchRate.ExecuteReader
                Do While drExch.Read
                    decRate = drExch(0)
                Loop
            End Using
            nudExchange.Value = decRate
            ' The home currency's rate cannot be edited or reset. Other currencies allow manual
            ' changes.
            If PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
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
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

    Private Sub btnExchange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExchange.Click
        ' Discards any manual edit by restoring the last rate read from tblCurrencyExc, or 1 if
        ' none was found.
        nudExchange.Value = decRate
    End Sub
End Class
End Namespace
