' Dialog that collects the settings for an income report: a fiscal period (current year, previous
' year or a history year), an "as at" date and a reporting currency with its exchange rate. On
' load it reads the latest journal date from the current, last-year and history journal tables to
' set the upper bound of each period. The period options, the history year list and the currency
' list then drive the date picker's range and the rate box through their change handlers. Every
' handler opens the shared connection `cn` as needed and closes it in a Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeMultiSetup
    ''' <summary>
    ''' Latest journal date in the current year; it becomes the picker's maximum and default value
    ''' when the current year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the last-year end date, so it still has a usable bound if the last-year query
    ''' fails.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Key of the history year that was chosen most recently; only set by the history year handler.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Most recently fetched exchange rate for the chosen currency; 1 when none is found.
    ''' </summary>
    Dim decRate As Decimal = 1D

    Private Sub frmRptBalSheetSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' The connection stays open for all the queries below and is closed in the Finally
            ' block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQLcommandTJournal As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim SQLcommandTJournalLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim SQLcommandTJournalHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            Try
                ' MAX with no GROUP BY always returns one row, so HasRows is true even for an
                ' empty table. An empty table then gives DBNull, the Date assignment throws, and
                ' the Catch falls back to the current-year start date.
                Using SQLReaderTJournal As SqlDataReader = SQLcommandTJournal.ExecuteReader
                    If SQLReaderTJournal.HasRows Then
                        SQLReaderTJournal.Read()
                        dteMaxJourDate = SQLReaderTJournal.Item(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    SQLReaderTJournal.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' If this fails, the previous-year option is disabled and the field keeps its
                ' default of last year's end date.
                Using SQLReaderTJournalLY As SqlDataReader = SQLcommandTJournalLY.ExecuteReader
                    If SQLReaderTJournalLY.HasRows Then
                        SQLReaderTJournalLY.Read()
                        dteMaxJourDateLY = SQLReaderTJournalLY.Item(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    SQLReaderTJournalLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try


            Try
                Using SQLReaderTJournalHist As SqlDataReader = SQLcommandTJournalHist.ExecuteReader
                    If SQLReaderTJournalHist.HasRows Then
                        SQLReaderTJournalHist.Read()
                        dteMaxJourDateHist = SQLReaderTJournalHist.Item(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    SQLReaderTJournalHist.Close()
                End Using
                ' The history year list is only filled when history journals could be read; it is
                ' listed newest first, so index 0 is the latest year.
                If optHistoryYear.Enabled = True Then
                    Me.cboHistoryYear.Items.Clear()
                    Dim SQLcommandTJournalHistYr As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using SQLReaderTJournalHistYr As SqlDataReader = SQLcommandTJournalHistYr.ExecuteReader
                        While SQLReaderTJournalHistYr.Read
                            Me.cboHistoryYear.Items.Add(CStr(SQLReaderTJournalHistYr.Item(0)))
                        End While
                        SQLReaderTJournalHistYr.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                Me.cboHistoryYear.Items.Clear()
            End Try

            Me.cboCurrency.Items.Clear()
            Me.cboCurrencyCodes.Items.Clear()
            Dim SQLcommandCurr As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            ' Stays 0 when no currency is flagged as home, so the first listed currency is
            ' selected.
            Dim intHomeLoc As Integer = 0
            Using SQLReader As SqlDataReader = SQLcommandCurr.ExecuteReader
                While SQLReader.Read
                    ' The names and codes lists are filled in the same order, so one index picks
                    ' the same currency in both.
                    Dim intAdd As Integer = Me.cboCurrency.Items.Add(CStr(SQLReader.Item(1)))
                    Me.cboCurrencyCodes.Items.Add(CStr(SQLReader.Item(0)))
                    If SQLReader.Item(2) Then
                        intHomeLoc = intAdd
                    End If
                End While
                SQLReader.Close()
            End Using
            ' This fires cboCurrency_SelectedIndexChanged, which loads the rate and closes `cn` in
            ' its Finally block. That is why every query above must run first. With no currencies,
            ' index 0 throws and the outer Catch resets the dates.
            cboCurrency.SelectedIndex = intHomeLoc
            cboCurrencyCodes.SelectedIndex = intHomeLoc

        Catch ex As Exception
            ' Restores every date bound to its default from the system year dates.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State = ConnectionState.Closed Then Exit Try
                cn.Close()
            Catch
            End Try
        End Try

        ' Keeps each maximum no earlier than its period's start so the picker's MinDate never
        ' exceeds its MaxDate. For example, if the latest current journal is dated before the
        ' current year began, the year start is used instead.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        ' A last-year maximum before the last-year start is replaced by the last-year end date,
        ' not the start.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' Checking the current-year option here fires its handler, which sets the picker range on
        ' first show.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then optCurrentYear.Checked = True

        Dim vResolution As Integer
        Using screen1 As Graphics = Me.CreateGraphics
            vResolution = CInt(screen1.DpiX)
            Dim hResolution As Integer = CInt(screen1.DpiY)
        End Using
        ' Only a DPI strictly between 100 and 125 triggers the font resize; for example 120 DPI
        ' qualifies, while 96 and 144 do not.
        If vResolution > 100 And vResolution < 125 Then
            Dim addConts As List(Of String) = New List(Of String)
            Dim dtl As FontResize = New FontResize
            dtl.ChangeFontSize(Me, addConts)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' Setting -1 fires the history year handler, which ignores index -1.
            Me.cboHistoryYear.SelectedIndex = -1
            Me.lblHistoryYear.Enabled = False
            Me.cboHistoryYear.Enabled = False
            ' The range is first widened to the system limits. Otherwise setting a new MinDate
            ' above the old MaxDate (or the reverse) would make the DateTimePicker throw.
            Me.dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinDate = mSysVariables.dteCurrentYearBegan
            Me.dtpAsAt.MaxDate = dteMaxJourDate
            ' The default date is the latest journal date of the chosen period.
            Me.dtpAsAt.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            Me.cboHistoryYear.SelectedIndex = -1
            Me.lblHistoryYear.Enabled = False
            Me.cboHistoryYear.Enabled = False
            Me.dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinDate = mSysVariables.dteLYStarted
            Me.dtpAsAt.MaxDate = dteMaxJourDateLY
            Me.dtpAsAt.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then
            Me.dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
            ' Choosing the newest history year fires cboHistoryYear_SelectedIndexChanged, which
            ' loads that year's dates and key.
            Me.cboHistoryYear.SelectedIndex = 0
            Me.lblHistoryYear.Enabled = True
            Me.cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                ' Widened first for the same reason as in the period handlers, so the year's start
                ' and end can be applied in either direction.
                Me.dtpAsAt.MinDate = mSystemVariables.PL_MinDate
                Me.dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim SQLCommand As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' Looked up by the selected year's text; if several rows match, the last one read
                ' wins.
                SQLCommand.Parameters.AddWithValue("@SQintFiscalYr", Me.cboHistoryYear.Text)
                Using SQLReader As SqlDataReader = SQLCommand.ExecuteReader
                    While SQLReader.Read
                        Me.uidYearID = SQLReader.Item(0)
                        Me.dtpAsAt.MinDate = SQLReader.Item(1)
                        Me.dtpAsAt.MaxDate = SQLReader.Item(2)
                        ' The picker defaults to the history year's end date.
                        Me.dtpAsAt.Value = SQLReader.Item(2)
                    End While
                    SQLReader.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State = ConnectionState.Closed Then Exit Try
                    cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeps the hidden code list on the same index so its Text gives the chosen currency's
            ' code.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Reset first so a currency with no exchange rows gets a rate of 1.
            decRate = 1D
            ' Only the latest-dated rate for the currency is used.
            Dim SQLcommandTJournal As New SqlClient.SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            SQLcommandTJournal.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using SQLReaderTJournal As SqlDataReader = SQLcommandTJournal.ExecuteReader
                While SQLReaderTJournal.Read()
                    decRate = SQLReaderTJournal.Item(0)
                End While
            End Using
            nudExchange.Value = decRate
            ' The home currency's rate cannot be edited or reloaded.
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
                If cn.State = ConnectionState.Closed Then Exit Try
                cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        ' Restores the last rate fetched for the chosen currency and discards any manual edit.
        nudExchange.Value = decRate
    End Sub
End Class
End Namespace
