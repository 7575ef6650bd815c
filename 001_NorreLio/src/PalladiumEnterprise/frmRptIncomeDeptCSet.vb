' Sets up the date range and currency for an income report. On load it reads the latest journal
' date for the current year, last year and history, the list of historical fiscal years and the
' currency list, and uses them to bound the start and finish pickers. The three year option
' buttons narrow the pickers to the chosen period. Picking a historical year looks up its date
' range and sets uidYearID. Picking a currency loads its latest exchange rate. Each handler that
' reads the database opens the shared connection cn if needed and closes it in its Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeDeptCSet
#Region " Variables etc "
    ''' <summary>
    ''' Upper bound for current-year dates, filled in during Load and never earlier than the current
    ''' year's start.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults to last year's end date, and is kept when tblJournalLY cannot be read.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The day before last year started, used as the default upper bound for history.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set to the tblAcctHist row ID of the chosen historical fiscal year.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Last exchange rate loaded for the selected currency, or 1 when the currency has no rate
    ''' rows.
    ''' </summary>
    Private decRate As Decimal = 1
#End Region

#Region " FormLoad "
    ''' <summary>
    ''' Each journal query has its own Try, so a failure on one table only disables that option and
    ''' leaves the other reads running. Any other failure is caught by the outer Catch, which
    ''' restores all date bounds to their defaults.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iDPI As Integer
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Get the Maximum Transaction Date from the Journals for actuals this year
            Dim cmdGetMaxJourDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdGetMaxJourDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdGetMaxJourDateHist As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
            Try
                ' MAX returns one row even on an empty table, holding NULL. Assigning that NULL to
                ' a Date throws, so an empty tblJournal ends in the Catch below rather than the
                ' Else.
                Using dtrJourDate As SqlDataReader = cmdGetMaxJourDate.ExecuteReader
                    If dtrJourDate.HasRows() = True Then
                        dtrJourDate.Read()
                        dteMaxJourDate = dtrJourDate.Item(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    dtrJourDate.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            'Get the Maximum Transaction Date from the Journals for actuals last year
            Try
                ' On failure only the previous-year option is disabled, and dteMaxJourDateLY keeps
                ' its field default.
                Using dtrJourDateLY As SqlDataReader = cmdGetMaxJourDateLY.ExecuteReader
                    If dtrJourDateLY.HasRows() = True Then
                        dtrJourDateLY.Read()
                        dteMaxJourDateLY = dtrJourDateLY.Item(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    dtrJourDateLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

            Try
                Using dtrJourDateHist As SqlDataReader = cmdGetMaxJourDateHist.ExecuteReader
                    If dtrJourDateHist.HasRows() = True Then
                        dtrJourDateHist.Read()
                        dteMaxJourDateHist = dtrJourDateHist.Item(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    dtrJourDateHist.Close()
                End Using

                ' The year list is loaded only while the history option is still usable.
                If optHistoryYear.Enabled = True Then
                    cboHistoryYear.Items.Clear()
                    Dim cmdLoadHistYear As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using dtrHistYr As SqlDataReader = cmdLoadHistYear.ExecuteReader()
                        While dtrHistYr.Read
                            ' Years are added newest first, so index 0, which the history option
                            ' selects, is the most recent fiscal year.
                            cboHistoryYear.Items.Add(CStr(dtrHistYr.Item(0)))
                        End While
                        dtrHistYr.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

            'Load the Currency list
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim cmdCurrencyList As New SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            ' intIteration holds the index returned by Add. If no currency is flagged as home,
            ' index 0 is selected, and if several are flagged, the last one read wins.
            Dim intIteration As Integer = 0
            Dim intHomeCurrency As Integer = 0

            Using rdrCurrencyList As SqlDataReader = cmdCurrencyList.ExecuteReader()
                While rdrCurrencyList.Read
                    intIteration = cboCurrency.Items.Add(CStr(rdrCurrencyList.Item(1)))
                    ' Codes sit at the same indices as the visible names, so one index selects
                    ' both the name and its code.
                    cboCurrencyCodes.Items.Add(CStr(rdrCurrencyList.Item(0)))     'Hidden combobox for currency code
                    If CBool(rdrCurrencyList.Item(2)) Then intHomeCurrency = intIteration
                End While
                rdrCurrencyList.Close()
            End Using

            ' This raises cboCurrency_SelectedIndexChanged, which loads the rate and closes cn in
            ' its Finally block. With an empty currency list this assignment throws and ends in
            ' the outer Catch.
            cboCurrency.SelectedIndex = intHomeCurrency
            cboCurrencyCodes.SelectedIndex = intHomeCurrency

        Catch ex As Exception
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

        'Ensure that the Maximum Date is no earlier than the Current Anniversary date
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        ' A last-year date before last year's start is replaced by last year's end, not its start.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        ' For example, if last year started on 1 Apr, a history date before 1 Apr of the year
        ' before it becomes 31 Mar.
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' Checking the current-year option raises its handler, which sets the pickers' initial
        ' range and values.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            optCurrentYear.Checked = True
        End If

        'Read the DPI of the screen for screen scalling
        Using gfx As Graphics = Me.CreateGraphics
            ' Only the horizontal DPI decides the resize below.
            iDPI = CInt(gfx.DpiX)
            Dim iDPIY As Integer = CInt(gfx.DpiY)
        End Using

        'If screen size is bigger than 100% then resize
        If iDPI > 100 And iDPI < 125 Then
            'Re-Size the Fonts on the form
            Dim frmCtl As New List(Of String)
            ' Fonts are resized only when DPI is strictly between 100 and 125. For example, 120
            ' (125% scaling) resizes, while 96 and 144 do not.
            Dim frm As New FontResize
            frm.ChangeFontSize(Me, frmCtl)
        End If
    End Sub

#End Region

#Region " Button Functionality "
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' The dialog stays open until the start date is no later than the finish date.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Current Year "
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            'Set the combobox to do nothing.
            cboHistoryYear.SelectedIndex = -1
            'Disable the controls
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' The pickers are first widened to the system-wide limits. A DateTimePicker throws
            ' when MinDate is set above the current MaxDate, so narrowing straight from another
            ' year's range could fail.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            'Adjust the From and To dates
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            ' Values are set only after both bounds, so each value lies inside its new range. The
            ' default range is the start of the year up to the latest journal date.
            dtpFinish.Value = dteMaxJourDate
        End If
    End Sub
#End Region

#Region " Previous Year "
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            'Set the combobox to do nothing.
            cboHistoryYear.SelectedIndex = -1
            'Disable the controls
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            'Adjust the From and To dates
            dtpStart.MinDate = mSysVariables.dteLYStarted
            ' The end of the range is the latest last-year journal date, or last year's end when
            ' none was read.
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
        End If

    End Sub
#End Region

#Region " Historic Year "
    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            ' The pickers are widened here, and the real range is set by
            ' cboHistoryYear_SelectedIndexChanged, which selecting index 0 raises.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate
            'Select the first historical year and enable the controls
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' The other options set the index to -1, and that case skips the lookup.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpStart.MinDate = mSystemVariables.PL_MinDate
                dtpStart.MaxDate = mSystemVariables.PL_MaxDate
                dtpFinish.MinDate = mSystemVariables.PL_MinDate
                dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

                If cn.State <> ConnectionState.Open Then cn.Open()

                'Load the Historical Range listbox
                Dim cmdLoadHistYear As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The fiscal year is passed as the combo's text, the same string CStr produced
                ' when the list was filled.
                cmdLoadHistYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using dtrHistYr As SqlDataReader = cmdLoadHistYear.ExecuteReader()
                    ' If several rows share the fiscal year, the last row read sets uidYearID and
                    ' the range.
                    While dtrHistYr.Read
                        Me.uidYearID = CType(dtrHistYr.Item(0), Guid)
                        'Adjust the From and To dates
                        dtpStart.MinDate = CType(dtrHistYr.Item(1), Date)
                        dtpStart.MaxDate = CType(dtrHistYr.Item(2), Date)
                        dtpStart.Value = CType(dtrHistYr.Item(1), Date)
                        dtpFinish.MinDate = CType(dtrHistYr.Item(1), Date)
                        dtpFinish.MaxDate = CType(dtrHistYr.Item(2), Date)
                        dtpFinish.Value = CType(dtrHistYr.Item(2), Date)
                    End While
                    dtrHistYr.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
#End Region

#Region " Currency "
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        'Check to see if the exchange rate is still required

        Try
            ' The hidden code combo is kept in step first, because the rate query reads its Text.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The rate is reset before the query, so a currency with no rows in tblCurrencyExc
            ' shows 1.
            decRate = 1

            'Get the current exchange rate
            Dim cmdGetRate As New SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdGetRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)

            Using dtrCurrExc As SqlDataReader = cmdGetRate.ExecuteReader
                While dtrCurrExc.Read()
                    decRate = dtrCurrExc.Item(0)
                End While
            End Using

            'Set the last known rate in the numeric up/down box
            nudExchange.Value = decRate

            'If this is the home currency, remove access to numericupdown box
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

    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        ' Restores any value the user typed to the last rate loaded from tblCurrencyExc.
        nudExchange.Value = decRate
    End Sub
#End Region

End Class
End Namespace
