' Sets up a department trial balance report: the user picks a department, a period (current year,
' previous year or a history year), an as-at date, and a currency with its exchange rate. Load
' fills the lists and caches the latest journal date of each period, and the year-option handlers
' use those cached dates to bound dtpAsAt. Choosing a history year queries tblAcctHist for that
' year's range and uidYearID. Choosing a currency looks up its newest rate into decRate, which
' btnExchange puts back. Each handler opens the shared connection cn and closes it in its Finally.
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTrialBalDeptSet

    ''' <summary>
    ''' Latest current-year journal date, set during Load and used as the upper bound and default
    ''' for dtpAsAt when the current year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    Dim dteMaxJourDateLY As Date = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower bound of the history period: one year before the start of last year.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The day before last year started, which is the last day of the year before it.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set only when a history year is picked in cboHistoryYear; the current and previous year
    ''' handlers leave it as it was.
    ''' </summary>
    Friend uidYearID As Guid

    ''' <summary>
    ''' Newest exchange rate found for the selected currency, or 1 when that currency has no rate
    ''' rows.
    ''' </summary>
    Dim decRate As Decimal = 1

    Private Sub frmRptTrialBalSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'populate department listview
            lvwDepartment.Items.Clear()
            Dim cmdDept As New SqlClient.SqlCommand("SELECT intDept,strDesc FROM tblDepartments WHERE bitInactive = 0 ORDER BY intDept", cn)
            ' Departments fill column one with the number and a subitem with the description;
            ' selecting the first item afterwards raises SelectedIndexChanged, which enables OK.
            Using drdDept As SqlClient.SqlDataReader = cmdDept.ExecuteReader
                While drdDept.Read
                    With lvwDepartment.Items.Add(CStr(drdDept(0)))
                        .SubItems.Add(CStr(drdDept(1)))
                    End With
                End While
            End Using
            'select the first item
            If lvwDepartment.Items.Count > 0 Then lvwDepartment.Items.Item(0).Selected = True

            'get the last journal entry date from the database
            Dim cmdGetJDates As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdGetJDatesLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdGetJDatesHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
            ' Each journal-date query has its own Try, so a failure on one table only affects that
            ' period.
            Try
                Using drdJDates As SqlClient.SqlDataReader = cmdGetJDates.ExecuteReader
                    ' MAX without GROUP BY always returns one row, so HasRows is true even for an
                    ' empty table; the value is then DBNull, the Date assignment throws, and the
                    ' Catch applies the fallback.
                    If drdJDates.HasRows Then
                        drdJDates.Read()
                        dteMaxJourDate = drdJDates(0)
                    Else
                        dteMaxJourDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    drdJDates.Close()
                End Using
            Catch ex As Exception
                dteMaxJourDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using drdJDatesLY As SqlClient.SqlDataReader = cmdGetJDatesLY.ExecuteReader
                    If drdJDatesLY.HasRows Then
                        drdJDatesLY.Read()
                        dteMaxJourDateLY = drdJDatesLY(0)
                    Else
                        ' With no last-year journal date the previous-year option is turned off
                        ' rather than given a default range.
                        optPreviousYear.Enabled = False
                    End If
                    drdJDatesLY.Close()
                End Using
            Catch ex As Exception
                optPreviousYear.Enabled = False
            End Try

            Try
                Using drdJDatesLY As SqlClient.SqlDataReader = cmdGetJDatesHist.ExecuteReader
                    If drdJDatesLY.HasRows Then
                        drdJDatesLY.Read()
                        dteMaxJourDateHist = drdJDatesLY(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    drdJDatesLY.Close()
                End Using

                ' History years are only listed when the history journal query succeeded; newest
                ' year first, so index 0 is the latest.
                If optHistoryYear.Enabled = True Then
                    cboHistoryYear.Items.Clear()
                    'populate cboHistoryYear
                    Dim cmdGetHistYrs As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using drdHistYrs As SqlClient.SqlDataReader = cmdGetHistYrs.ExecuteReader()
                        While drdHistYrs.Read
                            cboHistoryYear.Items.Add(CStr(drdHistYrs(0)))
                        End While
                        drdHistYrs.Close()
                    End Using
                End If
            Catch ex As Exception
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim cmdGetCurrency As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            ' Index of the currency flagged as home; it stays 0 (first by name) when none is
            ' flagged, and the last flagged row wins if several are.
            Dim intHummbugCurrencyCodesIndex As Integer = 0
            Using drdGetCurrency As SqlClient.SqlDataReader = cmdGetCurrency.ExecuteReader
                While drdGetCurrency.Read()
                    ' Names and codes are added in the same order, so one index points at the same
                    ' currency in both combos.
                    Dim intListIndex As Integer = cboCurrency.Items.Add(CStr(drdGetCurrency(1)))
                    cboCurrencyCodes.Items.Add(CStr(drdGetCurrency(0)))
                    If CBool(drdGetCurrency(2)) Then intHummbugCurrencyCodesIndex = intListIndex
                End While
                drdGetCurrency.Close()
            End Using
            ' Setting SelectedIndex raises cboCurrency_SelectedIndexChanged, which loads the rate.
            ' With no currency rows, index 0 is out of range and throws into the outer Catch.
            cboCurrency.SelectedIndex = intHummbugCurrencyCodesIndex
            cboCurrencyCodes.SelectedIndex = intHummbugCurrencyCodesIndex

        Catch ex As Exception
            ' Any failure above resets all four period dates to the values derived from the system
            ' settings.
            dteMaxJourDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        ' A cached date earlier than its period start is replaced. The previous-year date is
        ' checked against dteLYStarted but replaced with dteLYEnded, and the history date is
        ' replaced with the day before last year started.
        If dteMaxJourDate < Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)

        ' Runs only when no period option is checked yet. Checking optCurrentYear fires its
        ' handler, which needs the dates clamped above.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            optCurrentYear.Checked = True
            optAsAt.Checked = True
            chkOmitZero.Checked = True
        End If

        ' Reads the screen DPI from a Graphics object tied to this form.
        Dim dpiX, dpiY As Integer
        Using gfx As Graphics = Me.CreateGraphics()
            dpiX = gfx.DpiX
            dpiY = gfx.DpiY
        End Using

        ' Fonts are adjusted only for DPI strictly between 100 and 125, such as 120; 96 and 144
        ' are left alone.
        If 100 < dpiX And 125 > dpiX Then
            Dim controlNames As New List(Of String)
            Dim fontre As New FontResize
            fontre.ChangeFontSize(Me, controlNames)
        End If
    End Sub

    ''' <summary>
    ''' OK and Cancel only set DialogResult and close; the chosen values stay on the controls and in
    ''' uidYearID.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' The picker is widened to the full system range before the new bounds are set, since
            ' DateTimePicker throws when MinDate is set above the current MaxDate or MaxDate below
            ' MinDate.
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
            dtpAsAt.MinDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxDate = dteMaxJourDate
            ' Defaults the as-at date to the last current-year journal date.
            dtpAsAt.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
            ' Previous year runs from dteLYStarted to the latest last-year journal date.
            dtpAsAt.MinDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = dteMaxJourDateLY
            dtpAsAt.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            ' The range is widened here and narrowed by cboHistoryYear_SelectedIndexChanged, which
            ' selecting index 0 raises when the index actually changes.
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        'when a historical year is selected, retrieve its year id and date range from the account history table
        If cboHistoryYear.SelectedIndex = -1 Then Return
        ' An index of -1 comes from the current and previous year handlers clearing the combo;
        ' that case returns before any query.
        Try
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetHistMinDate As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
            ' The fiscal year goes in as the combo text through a parameter.
            cmdGetHistMinDate.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
            Using drdGetHistMinDate As SqlClient.SqlDataReader = cmdGetHistMinDate.ExecuteReader
                ' If several rows match, the last one's values win; if none match, the picker
                ' keeps the wide range and uidYearID is unchanged.
                While drdGetHistMinDate.Read
                    uidYearID = drdGetHistMinDate(0)
                    dtpAsAt.MinDate = drdGetHistMinDate(1)
                    dtpAsAt.MaxDate = drdGetHistMinDate(2)
                    dtpAsAt.Value = drdGetHistMinDate(2)
                End While
                drdGetHistMinDate.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub optAsAt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        ' The date picker is usable only while the as-at option is checked.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub lvwDepartment_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepartment.ItemActivate
        ' Activating a department (double-click or Enter) acts like pressing OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwDepartment.SelectedIndexChanged
        'if no items are selected, disable the ok button
        If lvwDepartment.SelectedItems.Count = 0 Then
            ' OK needs a department, so it is disabled while none is selected.
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeps the code combo on the same index as the name combo, so cboCurrencyCodes.Text
            ' is the code used below.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Reset first so a currency without rate rows gets a rate of 1 instead of the previous
            ' currency's rate.
            decRate = 1
            ' Takes the rate with the latest dteDate for the currency code.
            Dim cmdExchangeRate As New SqlClient.SqlCommand( _
            "SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdExchangeRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using drdDate As SqlClient.SqlDataReader = cmdExchangeRate.ExecuteReader
                While drdDate.Read
                    'set rate
                    decRate = drdDate(0)
                End While
            End Using

            ' Assigning a value outside nudExchange's Minimum and Maximum throws
            ' ArgumentOutOfRangeException, which the Catch shows in ErrorDialog.
            nudExchange.Value = decRate

            ' For the home currency the rate cannot be edited or reset; other currencies allow
            ' both.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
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
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click

        ' Restores the looked-up rate, discarding any value the user typed into nudExchange.
        nudExchange.Value = decRate

    End Sub
End Class
End Namespace
