' A setup dialog that collects two date ranges, a report currency and an exchange rate. Each range
' can come from the current year, the previous year or a history fiscal year. Load reads the
' latest posting dates from the three journal tables and fills the history-year and currency
' lists. It also disables any period choice whose query fails. The radio-button and combo handlers
' then limit each pair of DateTimePickers to the chosen year, and a history pick also stores that
' year's uidYearID. Every query shares the connection cn, which is opened on demand and closed in
' each handler's Finally.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeCompSetup

    ''' <summary>
    ''' Filled in Load from tblJournal and used as the default finish date for either current-year
    ''' option. Load raises it to dteCurrentYearBegan if it is earlier or the read fails.
    ''' </summary>
    Dim dteMaxJourDate As Date                                              'Used to store last posting date from the database into the journal (Current Year)
    ''' <summary>
    ''' Load overwrites this from tblJournalLY, and resets it to dteLYEnded if the result is earlier
    ''' than dteLYStarted.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded                                            'Used to store last posting date from the database into the journal (Previous Year)
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)        'Used to store the first posting date from the database into the journal (Historical)
    ''' <summary>
    ''' Defaults to the day before dteLYStarted, the last day before the previous year, and is used
    ''' as the floor for the history-date check in Load.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)         'Used to store last posting date from the database into the journal (Historical)
    ''' <summary>
    ''' The tblAcctHist uidYearID of the history year chosen for period 1. It keeps its last value
    ''' if the user then switches period 1 to the current or previous year.
    ''' </summary>
    Friend uidYearID1 As Guid
    Friend uidYearID2 As Guid
    ''' <summary>
    ''' The latest rate read for the selected currency, or 1 when none exists. btnExchange puts this
    ''' value back into nudExchange.
    ''' </summary>
    Dim decRate As Decimal = 1

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' cn is shared by every handler here. It is opened only when not already open and is
            ' closed in the Finally block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQCmd1 As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim SQCmd2 As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim SQCmd3 As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            'Used to store last posting date from the database
            'Current Year
            Try
                ' A MAX over an empty table still returns one row holding NULL. HasRows is then
                ' true and assigning DBNull to a Date throws, so the Catch supplies
                ' dteCurrentYearBegan instead.
                Using SQReader1 As SqlDataReader = SQCmd1.ExecuteReader
                    If SQReader1.HasRows Then
                        SQReader1.Read()
                        dteMaxJourDate = SQReader1(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    SQReader1.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            'Previous Year
            Try
                ' An empty or unreadable tblJournalLY ends in the Catch, which disables both
                ' previous-year options so neither period can use that year.
                Using SQReader2 As SqlDataReader = SQCmd2.ExecuteReader
                    If SQReader2.HasRows Then
                        SQReader2.Read()
                        dteMaxJourDateLY = SQReader2(0)
                    Else
                        optPreviousYear1.Enabled = False
                        optPreviousYear2.Enabled = False
                    End If
                    SQReader2.Close()
                End Using
            Catch
                optPreviousYear1.Enabled = False
                optPreviousYear2.Enabled = False
            End Try

            'Historical Years
            Try
                ' Works like the previous-year read. A failure here also skips filling the history
                ' lists, because the whole block shares one Catch.
                Using SQReader3 As SqlDataReader = SQCmd3.ExecuteReader
                    If SQReader3.HasRows Then
                        SQReader3.Read()
                        dteMaxJourDateHist = SQReader3(0)
                    Else
                        optHistoryYear1.Enabled = False
                        optHistoryYear2.Enabled = False
                    End If
                    SQReader3.Close()
                End Using

                ' Each fiscal year is added to both combos, newest first. Index 0, which the
                ' history-option handlers select, is therefore the most recent year.
                If optHistoryYear1.Enabled = True Then
                    cboHistoryYear1.Items.Clear()
                    cboHistoryYear2.Items.Clear()

                    Dim SQCmd4 As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using SQReader4 As SqlDataReader = SQCmd4.ExecuteReader
                        While SQReader4.Read
                            cboHistoryYear1.Items.Add(CStr(SQReader4(0)))
                            cboHistoryYear2.Items.Add(CStr(SQReader4(0)))
                        End While
                        SQReader4.Close()
                    End Using
                End If
            Catch
                ' Both lists are emptied on failure, so neither combo keeps a partial list behind
                ' a disabled option.
                optHistoryYear1.Enabled = False
                optHistoryYear2.Enabled = False
                cboHistoryYear1.Items.Clear()
                cboHistoryYear2.Items.Clear()
            End Try

            'Used to load the form with the available currencies from the database
            Dim intHomeCurrencyIndex As Integer
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()

            ' Currencies are sorted by name, and the two combos are filled in step. The same index
            ' then maps a display name in cboCurrency to its code in cboCurrencyCodes.
            Dim SQCmd5 As New SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Using SQReader5 As SqlDataReader = SQCmd5.ExecuteReader
                While SQReader5.Read
                    Dim intIndex As Integer = cboCurrency.Items.Add(CStr(SQReader5(1)))
                    cboCurrencyCodes.Items.Add(CStr(SQReader5(0)))
                    ' If several rows have bitHome set, the last one read wins. If none do, the
                    ' index stays 0, the first currency by name.
                    If CBool(SQReader5(2)) Then intHomeCurrencyIndex = intIndex
                End While
                SQReader5.Close()
            End Using
            ' Setting the index raises cboCurrency_SelectedIndexChanged, which loads the exchange
            ' rate and closes cn before Load's own Finally runs. If tblCurrency returned no rows,
            ' index 0 throws and the outer Catch resets the journal dates.
            cboCurrency.SelectedIndex = intHomeCurrencyIndex
            cboCurrencyCodes.SelectedIndex = intHomeCurrencyIndex

        Catch ex As Exception
            ' This restores all four dates to their field defaults, discarding any values already
            ' read before the failure.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                ' cn.State is converted to Boolean here: Closed is 0 and so False, while every
                ' other state is True.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' These checks run after all reads, whatever path Load took. A date before its year's
        ' start is replaced, so the finish default is never below the picker's MinDate.
        If Not (dteMaxJourDate >= mSysVariables.dteCurrentYearBegan) Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        ' A previous-year date before dteLYStarted falls back to dteLYEnded, not the start, so the
        ' finish default becomes the year's last day.
        If Not (dteMaxJourDateLY >= mSysVariables.dteLYStarted) Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If Not (dteMaxJourDateHist >= DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' Only the period 1 options are tested, but both current-year options are checked. Each
        ' CheckedChanged handler then sets its pickers' ranges and defaults.
        If optCurrentYear1.Checked = False And optPreviousYear1.Checked = False And optHistoryYear1.Checked = False Then
            optCurrentYear1.Checked = True
            optCurrentYear2.Checked = True
        End If
        'Used to save the screen DPI
        Dim intScreenDPIX As Integer
        Dim intScreenDPIY As Integer
        ' DPI is read from a Graphics created on the form and disposed straight away.
        Using F As Graphics = Me.CreateGraphics
            intScreenDPIX = CInt(F.DpiX)
            intScreenDPIY = CInt(F.DpiY)
        End Using
        'Used to check for screens with high DPIs and then change the font size of the form
        If 100 < intScreenDPIX And 125 > intScreenDPIX Then
            Dim FontSizeCtrl As New List(Of String)
            Dim FR As New FontResize
            FR.ChangeFontSize(Me, FontSizeCtrl)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Or evaluates both comparisons, so a reversed range in either period keeps the dialog
        ' open with no DialogResult set.
        If dtpStart1.Value > dtpFinish1.Value Or dtpStart2.Value > dtpFinish2.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Setting DialogResult before Close lets a ShowDialog caller see OK.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the option being checked acts. The matching event from the option being unchecked does
    ''' nothing.
    ''' </summary>
    Private Sub optCurrentYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear1.CheckedChanged
        If (optCurrentYear1.Checked = True) Then
            cboHistoryYear1.SelectedIndex = -1
            lblHistoryYear1.Enabled = False
            cboHistoryYear1.Enabled = False
            ' The bounds are first widened to PL_MinDate and PL_MaxDate because DateTimePicker
            ' throws if MinDate is set above the current MaxDate. Widening first lets any year's
            ' bounds be applied in this order.
            dtpStart1.MinDate = PL_MinDate
            dtpStart1.MaxDate = PL_MaxDate
            dtpFinish1.MinDate = PL_MinDate
            dtpFinish1.MaxDate = PL_MaxDate
            dtpStart1.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart1.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish1.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish1.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpStart1.Value = mSysVariables.dteCurrentYearBegan
            ' Load has already clamped dteMaxJourDate to no earlier than the year start, so it
            ' lies at or above MinDate.
            dtpFinish1.Value = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using the previous year's start and end and
    ''' dteMaxJourDateLY as the finish default.
    ''' </summary>
    Private Sub optPreviousYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear1.CheckedChanged
        If (optPreviousYear1.Checked = True) Then
            cboHistoryYear1.SelectedIndex = -1
            lblHistoryYear1.Enabled = False
            cboHistoryYear1.Enabled = False
            dtpStart1.MinDate = PL_MinDate
            dtpStart1.MaxDate = PL_MaxDate
            dtpFinish1.MinDate = PL_MinDate
            dtpFinish1.MaxDate = PL_MaxDate
            dtpStart1.MinDate = mSysVariables.dteLYStarted
            dtpStart1.MaxDate = mSysVariables.dteLYEnded
            dtpFinish1.MinDate = mSysVariables.dteLYStarted
            dtpFinish1.MaxDate = mSysVariables.dteLYEnded
            dtpStart1.Value = mSysVariables.dteLYStarted
            dtpFinish1.Value = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' This handler only widens the pickers and selects index 0, the newest fiscal year.
    ''' cboHistoryYear1_SelectedIndexChanged then narrows them to that year.
    ''' </summary>
    Private Sub optHistoryYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear1.CheckedChanged
        If optHistoryYear1.Checked = True Then
            dtpStart1.MinDate = PL_MinDate
            dtpStart1.MaxDate = PL_MaxDate
            dtpFinish1.MinDate = PL_MinDate
            dtpFinish1.MaxDate = PL_MaxDate
            ' The other two options leave the index at -1, so selecting 0 here raises
            ' SelectedIndexChanged and loads the year's dates.
            cboHistoryYear1.SelectedIndex = 0
            lblHistoryYear1.Enabled = True
            cboHistoryYear1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same steps as optCurrentYear1 but for the period 2 pickers.
    ''' </summary>
    Private Sub optCurrentYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear2.CheckedChanged
        If (optCurrentYear2.Checked = True) Then
            cboHistoryYear2.SelectedIndex = -1
            lblHistoryYear2.Enabled = False
            cboHistoryYear2.Enabled = False
            dtpStart2.MinDate = PL_MinDate
            dtpStart2.MaxDate = PL_MaxDate
            dtpFinish2.MinDate = PL_MinDate
            dtpFinish2.MaxDate = PL_MaxDate
            dtpStart2.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart2.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish2.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish2.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpStart2.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish2.Value = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same steps as optPreviousYear1 but for the period 2 pickers.
    ''' </summary>
    Private Sub optPreviousYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear2.CheckedChanged
        If (optPreviousYear2.Checked = True) Then
            cboHistoryYear2.SelectedIndex = -1
            lblHistoryYear2.Enabled = False
            cboHistoryYear2.Enabled = False
            dtpStart2.MinDate = PL_MinDate
            dtpStart2.MaxDate = PL_MaxDate
            dtpFinish2.MinDate = PL_MinDate
            dtpFinish2.MaxDate = PL_MaxDate
            dtpStart2.MinDate = mSysVariables.dteLYStarted
            dtpStart2.MaxDate = mSysVariables.dteLYEnded
            dtpFinish2.MinDate = mSysVariables.dteLYStarted
            dtpFinish2.MaxDate = mSysVariables.dteLYEnded
            dtpStart2.Value = mSysVariables.dteLYStarted
            dtpFinish2.Value = dteMaxJourDateLY
        End If
    End Sub
    ''' <summary>
    ''' Same steps as optHistoryYear1 but for period 2, handing the date load to
    ''' cboHistoryYear2_SelectedIndexChanged.
    ''' </summary>
    Private Sub optHistoryYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear2.CheckedChanged
        If optHistoryYear2.Checked = True Then
            dtpStart2.MinDate = PL_MinDate
            dtpStart2.MaxDate = PL_MaxDate
            dtpFinish2.MinDate = PL_MinDate
            dtpFinish2.MaxDate = PL_MaxDate
            cboHistoryYear2.SelectedIndex = 0
            lblHistoryYear2.Enabled = True
            cboHistoryYear2.Enabled = True
        End If
    End Sub

    'Used to handle the dates on the DateTimePickers when the history year list is changed
    Private Sub cboHistoryYear1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear1.SelectedIndexChanged
        ' An index of -1 comes from the current- or previous-year handlers clearing the combo, and
        ' needs no database lookup.
        If Not cboHistoryYear1.SelectedIndex = -1 Then
            Try
                dtpStart1.MinDate = PL_MinDate
                dtpStart1.MaxDate = PL_MaxDate
                dtpFinish1.MinDate = PL_MinDate
                dtpFinish1.MaxDate = PL_MaxDate

                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim SQCmd30 As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The fiscal year is passed as the combo's text, and SQL Server converts it for
                ' the comparison with intFiscalYr.
                SQCmd30.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear1.Text)

                Using SQReader30 As SqlDataReader = SQCmd30.ExecuteReader
                    ' If no row matches, the pickers keep the wide PL bounds and uidYearID1 keeps
                    ' its old value. If several rows match, the last one read wins.
                    While SQReader30.Read
                        uidYearID1 = SQReader30(0)
                        ' MinDate is set before MaxDate and both before Value, which works because
                        ' the bounds were widened above and the year's start precedes its end.
                        dtpStart1.MinDate = SQReader30(1)
                        dtpStart1.MaxDate = SQReader30(2)
                        dtpStart1.Value = SQReader30(1)
                        dtpFinish1.MinDate = SQReader30(1)
                        dtpFinish1.MaxDate = SQReader30(2)
                        dtpFinish1.Value = SQReader30(2)
                    End While
                    SQReader30.Close()
                End Using
            Catch ex As Exception
                ' The error is shown, but the pickers keep whatever bounds had been applied when
                ' the failure happened.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
    'Used to handle the dates on the DateTimePickers when the history year list is changed
    Private Sub cboHistoryYear2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear2.SelectedIndexChanged
        ' Same lookup as cboHistoryYear1_SelectedIndexChanged, filling the period 2 pickers and
        ' uidYearID2.
        If Not cboHistoryYear2.SelectedIndex = -1 Then
            Try
                dtpStart2.MinDate = PL_MinDate
                dtpStart2.MaxDate = PL_MaxDate
                dtpFinish2.MinDate = PL_MinDate
                dtpFinish2.MaxDate = PL_MaxDate

                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim SQCmd30 As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                SQCmd30.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear2.Text)

                Using SQReader30 As SqlDataReader = SQCmd30.ExecuteReader
                    While SQReader30.Read
                        uidYearID2 = SQReader30(0)
                        dtpStart2.MinDate = SQReader30(1)
                        dtpStart2.MaxDate = SQReader30(2)
                        dtpStart2.Value = SQReader30(1)
                        dtpFinish2.MinDate = SQReader30(1)
                        dtpFinish2.MaxDate = SQReader30(2)
                        dtpFinish2.Value = SQReader30(2)
                    End While
                    SQReader30.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    'Used to select the correct currency code value based on the currency description selected by the user
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            'Used to set the selected currency code based on the selection of the visible combo box
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The rate is reset before the query, so a currency with no tblCurrencyExc rows ends
            ' up with rate 1.
            decRate = 1
            ' Ordering by dteDate descending and taking TOP 1 picks the most recently dated rate.
            Dim cmd1 As New SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmd1.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)

            Using dtr As SqlDataReader = cmd1.ExecuteReader
                While dtr.Read
                    decRate = dtr(0)
                End While
            End Using

            ' A rate outside nudExchange's Minimum and Maximum makes this assignment throw, and
            ' the Catch reports it.
            nudExchange.Value = decRate

            ' When the selected code equals PL_HomeCurrencyCode, both the rate box and the reset
            ' button are disabled.
            If PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.Enabled = False
                btnExchange.Enabled = False
            Else
                nudExchange.Enabled = True
                btnExchange.Enabled = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        ' This puts back the rate last loaded for the selected currency, undoing any manual edit
        ' of nudExchange.
        nudExchange.Value = decRate
    End Sub

End Class
End Namespace
