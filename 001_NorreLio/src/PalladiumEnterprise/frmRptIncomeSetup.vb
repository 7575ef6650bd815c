' Dialog that collects the period, date range and currency for an income report. On load it reads
' the latest journal date from the current, last-year and history journal tables to set default
' finish dates. It turns off a year option when that table's date cannot be read, and fills the
' history-year and currency lists. The year radio buttons and the history-year combo each widen
' the date pickers to the system-wide bounds and then narrow them to the chosen year. Choosing a
' currency keeps a hidden code combo on the same index and loads that currency's latest exchange
' rate. OK accepts the dialog only when start is not after finish.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeSetup
#Region " General Declarations "

    ''' <summary>
    ''' Latest journal date in the current year. It becomes the default finish date when the current
    ''' year is chosen, and falls back to the year start when it cannot be read.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults to last year's end date, so the previous-year finish date stays valid even if its
    ''' journal table cannot be read.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Starts one year before last year's start. It is reassigned only in the load error path.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Defaults to the day before last year's start, which is the last day of the year before it.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set from tblAcctHist to the row for the fiscal year picked in cboHistoryYear, and visible to
    ''' other code in the assembly.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Latest stored exchange rate for the chosen currency. It is 1 when no rate row exists, and
    ''' btnExchange puts it back into nudExchange.
    ''' </summary>
    Private decRate As Decimal = 1

#End Region

#Region " Form Controls Events "

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intDPI As Integer
        Dim intDPIY As Integer

        Try
            ' Shares the connection cn, which the Finally block below closes whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdMaxDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdMaxDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdMaxDateHist As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)


            ' Each MAX query has its own Try, so a failure on one table does not stop the others
            ' from loading.
            Try
                Using dtrMaxDate As SqlDataReader = cmdMaxDate.ExecuteReader
                    If dtrMaxDate.HasRows Then
                        dtrMaxDate.Read()
                        ' MAX over an empty table returns NULL, which cannot be assigned to a
                        ' Date. That raises an error, and the Catch falls back to the year start.
                        dteMaxJourDate = dtrMaxDate(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    dtrMaxDate.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan

            End Try


            Try
                Using dtrMaxDateLY As SqlDataReader = cmdMaxDateLY.ExecuteReader
                    If dtrMaxDateLY.HasRows Then
                        dtrMaxDateLY.Read()
                        dteMaxJourDateLY = dtrMaxDateLY(0)
                    Else
                        ' Without a readable last-year date, the previous-year option stays
                        ' disabled.
                        optPreviousYear.Enabled = False
                    End If
                    dtrMaxDateLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False

            End Try

            Try
                Using dtrMaxDateHist As SqlDataReader = cmdMaxDateHist.ExecuteReader
                    If dtrMaxDateHist.HasRows Then
                        dtrMaxDateHist.Read()
                        dteMaxJourDateHist = dtrMaxDateHist(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    dtrMaxDateHist.Close()
                End Using
                ' History years are only listed when the history table gave a date. The combo then
                ' holds fiscal years, newest first.
                If optHistoryYear.Enabled = True Then
                    cboHistoryYear.Items.Clear()
                    Dim cmdHistoryYear As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using dtrHistoryYear As SqlDataReader = cmdHistoryYear.ExecuteReader
                        While dtrHistoryYear.Read
                            cboHistoryYear.Items.Add(CStr(dtrHistoryYear.Item(0)))
                        End While
                        dtrHistoryYear.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()

            End Try

            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            ' Fills two parallel combos: names for display and codes at the same index. The row
            ' flagged bitHome sets the default index, which stays 0 if no row is flagged.
            Dim cmdCurrency As New SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Dim intPosDefault As Integer = 0
            Using dtrCurrency As SqlDataReader = cmdCurrency.ExecuteReader
                Do While dtrCurrency.Read
                    Dim intPos As Integer = cboCurrency.Items.Add(CStr(dtrCurrency.Item(1)))
                    cboCurrencyCodes.Items.Add(CStr(dtrCurrency.Item(0)))
                    If CBool(dtrCurrency.Item(2)) = True Then
                        intPosDefault = intPos
                    End If
                Loop
                dtrCurrency.Close()
            End Using
            ' Setting the index fires cboCurrency_SelectedIndexChanged, which loads the rate and
            ' closes cn, so no query follows this line.
            cboCurrency.SelectedIndex = intPosDefault
            cboCurrencyCodes.SelectedIndex = intPosDefault
        Catch ex As Exception
            ' Any error outside the inner Try blocks resets all four dates to their defaults.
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

        ' Clamps defaults into each year. For example, a latest journal date before the current
        ' year began becomes the year start, and a last-year date before last year started becomes
        ' last year's end.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        'If No Radio button is selected then select current year
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            ' Runs after clamping, so optCurrentYear_CheckedChanged sets the pickers from the
            ' final dteMaxJourDate.
            optCurrentYear.Checked = True
        End If

        Using grfx As Graphics = Me.CreateGraphics
            intDPI = grfx.DpiX  'to get the DPI resolution set in control panel
            intDPIY = grfx.DpiY
        End Using

        ' Rescales fonts only for DPI 101 to 124, such as 120 at 125% scaling. The usual 96 DPI is
        ' left unchanged.
        If intDPI > 100 And intDPI < 125 Then
            Dim alControls As New List(Of String)
            Dim fResize As New FontResize
            fResize.ChangeFontSize(Me, alControls)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Range check; the dialog stays open until start is on or before finish.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            ' Widens the bounds first, because a DateTimePicker raises an error when MinDate is
            ' set above the current MaxDate. Switching from last year to the current year would
            ' otherwise set a MinDate past the old MaxDate.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            ' Finish defaults to the latest current-year journal date, not to the year end.
            dtpFinish.Value = dteMaxJourDate

        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            ' Clearing the history selection fires cboHistoryYear_SelectedIndexChanged, which
            ' returns at once for index -1.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            ' Pickers are limited to last year's start and end; the finish defaults to last year's
            ' latest journal date.
            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = mSysVariables.dteLYEnded
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = mSysVariables.dteLYEnded
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then

            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            ' Index 0 is the newest fiscal year because the list is sorted descending. Selecting
            ' it fires cboHistoryYear_SelectedIndexChanged, which sets the pickers.
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpStart.MinDate = mSystemVariables.PL_MinDate
                dtpStart.MaxDate = mSystemVariables.PL_MaxDate
                dtpFinish.MinDate = mSystemVariables.PL_MinDate
                dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdHistDates As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd " & _
                                                   "FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The fiscal year is passed as the combo's text. If several rows matched, the loop
                ' would keep the values from the last one.
                cmdHistDates.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using dtrHistDates As SqlDataReader = cmdHistDates.ExecuteReader
                    While dtrHistDates.Read
                        uidYearID = dtrHistDates.Item(0)
                        ' The bounds were widened above, so setting MinDate before MaxDate cannot
                        ' conflict with the previous year's range.
                        dtpStart.MinDate = dtrHistDates.Item(1)
                        dtpStart.MaxDate = dtrHistDates.Item(2)
                        ' For a history year, start and finish default to the whole year, from
                        ' dteYearStart to dteYearEnd.
                        dtpStart.Value = dtrHistDates.Item(1)
                        dtpFinish.MinDate = dtrHistDates.Item(1)
                        dtpFinish.MaxDate = dtrHistDates.Item(2)
                        dtpFinish.Value = dtrHistDates.Item(2)
                    End While
                    dtrHistDates.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeps the code combo on the same row as the name combo, so cboCurrencyCodes.Text
            ' holds the chosen code.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Reset before the query, so a currency with no rate rows shows 1.
            decRate = 1
            ' TOP 1 with a descending date sort returns only the most recent rate for the code.
            Dim cmdExc As New SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdExc.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using dtrExc As SqlDataReader = cmdExc.ExecuteReader
                Do While dtrExc.Read
                    decRate = dtrExc.Item(0)
                Loop
            End Using
            nudExchange.Value = decRate

            'Exchange rate
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                ' The home currency's rate cannot be edited; any other currency enables manual
                ' entry and the reset button.
                nudExchange.Enabled = False
                btnExchange.Enabled = False
            Else
                nudExchange.Enabled = True
                btnExchange.Enabled = True
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click
        ' Discards a manual edit and restores the rate loaded for the current currency.
        nudExchange.Value = decRate
    End Sub
#End Region

End Class
End Namespace
