' Collects the settings for a report run: a date range tied to the current year, the previous year
' or one stored history fiscal year, plus a currency and exchange rate. Load reads the latest
' journal date from three journal tables to set default finish dates, disables period options that
' have no data, and fills the currency lists. Each period option then resets the two date pickers
' to that period's bounds. The caller reads the pickers, rate and uidYearID once DialogResult is
' OK. Every handler opens the shared connection cn itself and closes it in Finally.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeGPSetup

    ''' <summary>
    ''' Latest current-year journal date. It becomes the finish date when the current year is
    ''' chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at last year's end so the previous-year option still has a finish date when
    ''' tblJournalLY cannot be read.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The default history finish date is the day before last year starts.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set only when a history year is picked. Other options leave the last value in place.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Latest stored rate for the selected currency. It falls back to 1, and btnExchange restores
    ''' it after a manual edit.
    ''' </summary>
    Dim decRate As Decimal = 1


    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' A connection already open is reused. Finally closes it whatever happens in between.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdMaxJDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdMaxJDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdMaxJDateHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
            Try
                ' MAX returns one row even on an empty table, with a NULL value. Converting that
                ' NULL to Date throws, so an empty table falls to this Catch rather than the Else.
                Using drMaxJDate As SqlClient.SqlDataReader = cmdMaxJDate.ExecuteReader
                    If drMaxJDate.HasRows Then
                        drMaxJDate.Read()
                        dteMaxJourDate = drMaxJDate(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    drMaxJDate.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' If this read fails, the previous-year option is disabled and the field keeps its
                ' last-year-end default.
                Using drMaxJDateLY As SqlClient.SqlDataReader = cmdMaxJDateLY.ExecuteReader
                    If drMaxJDateLY.HasRows Then
                        drMaxJDateLY.Read()
                        dteMaxJourDateLY = drMaxJDateLY(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    drMaxJDateLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try
            Try
                Using drMaxJDateHist As SqlClient.SqlDataReader = cmdMaxJDateHist.ExecuteReader
                    If drMaxJDateHist.HasRows Then
                        drMaxJDateHist.Read()
                        dteMaxJourDateHist = drMaxJDateHist(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    drMaxJDateHist.Close()
                End Using
                ' The list is filled only while history is still available. The years are newest
                ' first, so index 0 is the latest year.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    Dim GetHistYears As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using drHistYears As SqlClient.SqlDataReader = GetHistYears.ExecuteReader
                        Do While drHistYears.Read
                            cboHistoryYear.Items.Add(CStr(drHistYears(0)))
                        Loop
                        drHistYears.Close()
                    End Using
                End If

            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

            ' Names are shown and codes are kept in a parallel list. Both are filled in the same
            ' loop, so one index refers to the same currency in each.
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim cmdCurrencies As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Dim intHome As Integer = 0
            Using drCurrencies As SqlClient.SqlDataReader = cmdCurrencies.ExecuteReader
                Do While drCurrencies.Read
                    Dim intCurrNameRow As Integer = cboCurrency.Items.Add(CStr(drCurrencies(1)))
                    cboCurrencyCodes.Items.Add(CStr(drCurrencies(0)))
                    ' If several rows are flagged as home, the last one wins. If none is flagged,
                    ' the first currency by name is used.
                    If CBool(drCurrencies(2)) Then intHome = intCurrNameRow
                Loop
                drCurrencies.Close()
            End Using
            ' Setting the index fires cboCurrency_SelectedIndexChanged, which loads the rate and
            ' closes cn in its own Finally.
            cboCurrency.SelectedIndex = intHome
            cboCurrencyCodes.SelectedIndex = intHome

        Catch ex As Exception
            ' Any failure in the outer block puts all four period dates back to their field
            ' defaults.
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

        ' A latest journal date before the start of its year is raised into the year. For last
        ' year, the date is replaced by the year's end, not its start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        ' This must come after the dates are clamped, because checking the option fires its
        ' CheckedChanged handler, which copies those dates into the pickers.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then optCurrentYear.Checked = True

            Dim dpiX As Integer
            Dim dpiY As Integer
            Using mgr As Graphics = CreateGraphics()
                dpiX = CInt(mgr.DpiX)
                dpiY = CInt(mgr.DpiY)
            End Using
            ' Fonts are adjusted only when horizontal DPI lies strictly between 100 and 125. For
            ' example, 120 qualifies, while 96 and 144 do not.
            If 100 < dpiX And 125 > dpiX Then
                Dim lstControls As New List(Of String)
                Dim fontResizer As New FontResize
                fontResizer.ChangeFontSize(Me, lstControls)
            End If

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Equal dates are allowed, so a single-day range passes.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' Setting -1 fires the history handler, which ignores -1, so no history query runs.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            ' The bounds are first widened to the full allowed range. Without this, setting the
            ' new MinDate above the old MaxDate, or the reverse, would throw.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            ' The finish date defaults to the latest current-year journal date, not the end of the
            ' year.
            dtpFinish.Value = dteMaxJourDate

        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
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
            ' The finish date defaults to the last journal date in the previous-year table.
            dtpFinish.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then

            ' Only widened here. The real bounds come from tblAcctHist when the year below is
            ' selected.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            ' Selecting index 0 fires cboHistoryYear_SelectedIndexChanged, which narrows the
            ' pickers to that year.
            cboHistoryYear.SelectedIndex = 0 'last year
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex <> -1 Then ' = -1 When user doesn't select any item in the list
            Try
                dtpStart.MinDate = mSystemVariables.PL_MinDate
                dtpStart.MaxDate = mSystemVariables.PL_MaxDate
                dtpFinish.MinDate = mSystemVariables.PL_MinDate
                dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
                ' This parses as (cn.State = Open) = False, so it opens the connection only when
                ' it is not already open.
                If cn.State = ConnectionState.Open = False Then
                    cn.Open()
                End If
                Dim cmdDates As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The fiscal year is matched by the combo text. If several rows match, each one
                ' overwrites the pickers and uidYearID, and the last row wins.
                cmdDates.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using drDates As SqlClient.SqlDataReader = cmdDates.ExecuteReader
                    Do While drDates.Read
                        uidYearID = drDates(0)
                        ' MinDate is set before MaxDate. This is safe because both pickers were
                        ' just widened above.
                        dtpStart.MinDate = drDates(1)
                        dtpStart.MaxDate = drDates(2)
                        dtpStart.Value = drDates(1)
                        dtpFinish.MinDate = drDates(1)
                        dtpFinish.MaxDate = drDates(2)
                        dtpFinish.Value = drDates(2)

                    Loop
                    drDates.Close()
                End Using
            Catch ex As Exception
                ' Unlike Load, errors here are shown to the user rather than swallowed.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End If
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' This keeps the hidden code list on the same row as the displayed name.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If cn.State = ConnectionState.Open = False Then
                cn.Open()
            End If
            ' The reset means a currency with no rate rows shows 1. TOP 1 ordered by dteDate DESC
            ' returns the latest stored rate.
            decRate = 1
            Dim cmdExchangeRate As New SqlClient.SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdExchangeRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using drExchangeRate As SqlClient.SqlDataReader = cmdExchangeRate.ExecuteReader
                Do While drExchangeRate.Read
                    decRate = CDec(drExchangeRate(0))
                Loop
            End Using

            nudExchange.Value = decRate

            ' For the home currency, the rate stays at whatever was loaded and cannot be edited.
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
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click
        ' Puts back the rate last loaded for the selected currency, discarding any manual change.
        nudExchange.Value = decRate
    End Sub
End Class
End Namespace
