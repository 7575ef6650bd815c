' Sets up a trial balance report dialog where the user picks the current year, last year or a
' history fiscal year, an as-at date, whether to omit zero lines, and a reporting currency with
' its exchange rate. On load it reads the latest journal date from each of the three journal
' tables, clamps each date to its year's bounds, and fills the history-year and currency lists. It
' then checks the current-year option, whose handler uses those dates. Each year option resets the
' date picker's range, and choosing a history year reads that range and uidYearID from
' tblAcctHist. Choosing a currency looks up its latest rate into decRate, which the exchange
' button restores.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTrialBalSetup

    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Fallbacks for last year and history, kept when a query fails or a date falls before its
    ''' window. The history window runs from one year before last year's start to the day before
    ''' last year's start.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)

    ''' <summary>
    ''' Set only by cboHistoryYear_SelectedIndexChanged. It keeps its previous value when the chosen
    ''' year returns no row.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Latest looked-up rate for the selected currency, defaulting to 1.
    ''' </summary>
    Private decRate As Decimal = 1

    Private Sub frmRptTrialBalSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim ScaleX As Integer
        Dim ScaleY As Integer


        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' All three queries share the one connection opened above, which the Finally closes
            ' whatever happens.
            Dim sqlComm As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim sqlCommLY As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim sqlCommHist As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            'Read the last entry in the journal
            Try
                Using sqlReader As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                    If sqlReader.HasRows Then
                        sqlReader.Read()
                        ' MAX always returns one row, so an empty table gives a null here;
                        ' assigning it to a Date fails and the Catch supplies the fallback.
                        dteMaxJourDate = sqlReader.Item(0)
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    sqlReader.Close()
                End Using
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try

            'Read the last entry in the LY journal
            Try
                Using sqlReader As SqlClient.SqlDataReader = sqlCommLY.ExecuteReader
                    If sqlReader.HasRows Then
                        sqlReader.Read()
                        dteMaxJourDateLY = sqlReader.Item(0)
                    Else
                        ' Without a last-year date the option is disabled rather than defaulted.
                        optPreviousYear.Enabled = False
                    End If
                    sqlReader.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

            'Read the last entry in the Hist journal
            Try
                Using sqlReader As SqlClient.SqlDataReader = sqlCommHist.ExecuteReader
                    If sqlReader.HasRows Then
                        sqlReader.Read()
                        dteMaxJourDateHist = sqlReader.Item(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    sqlReader.Close()
                End Using

                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    ' Descending order puts the most recent fiscal year at index 0, which
                    ' optHistoryYear_CheckedChanged selects.
                    Dim sqlCommHistYear As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using sqlReaderHistYear As SqlClient.SqlDataReader = sqlCommHistYear.ExecuteReader
                        Do While sqlReaderHistYear.Read
                            cboHistoryYear.Items.Add(CStr(sqlReaderHistYear.Item(0)))
                        Loop
                        sqlReaderHistYear.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try


            'Get currencies
            cboCurrency.Items.Clear() : cboCurrencyCodes.Items.Clear()
            Dim sqlCurrComm As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Dim currIdx As Integer
            Dim currHomeIdx As Integer = 0
            Using sqlCurrReader As SqlClient.SqlDataReader = sqlCurrComm.ExecuteReader
                Do While sqlCurrReader.Read
                    ' Names and codes are added in step, so the same index in either list refers
                    ' to the same currency row.
                    currIdx = cboCurrency.Items.Add(CStr(sqlCurrReader.Item(1)))
                    cboCurrencyCodes.Items.Add(CStr(sqlCurrReader.Item(0)))
                    If sqlCurrReader.Item(2) Then currHomeIdx = currIdx
                Loop
                sqlCurrReader.Close()
            End Using
            ' Setting the index fires cboCurrency_SelectedIndexChanged, which reads the rate and
            ' closes the connection itself. With no currencies, index 0 is out of range and
            ' control passes to the outer Catch.
            cboCurrency.SelectedIndex = currHomeIdx : cboCurrencyCodes.SelectedIndex = currHomeIdx

        Catch ex As Exception
            ' Any failure restores all four dates to the same defaults the fields start with.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        'Make sure we've got a maximum journal date
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        ' A last-year date before the start of last year is replaced by last year's end, not its
        ' start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)

        'Set the default values
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked And Not optHistoryYear.Checked Then
            ' This raises optCurrentYear_CheckedChanged, which sets the picker to dteMaxJourDate,
            ' so the clamping above must come first.
            optCurrentYear.Checked = True
            optAsAt.Checked = True
            chkOmitZero.Checked = True
        End If

        Using gFrmGraf As Graphics = Me.CreateGraphics
            ScaleX = CInt(gFrmGraf.DpiX)
            ScaleY = CInt(gFrmGraf.DpiY)
        End Using
        ' Only a DPI strictly between 100 and 125 resizes fonts: 120 does, while 96 and 144 do
        ' not. The empty list is passed to ChangeFontSize as its second argument.
        If ScaleX > 100 And ScaleX < 125 Then
            Dim exs As New List(Of String)
            Dim fntr As New NorreLio.PalladiumEnterprise.FontResize
            NorreLio.PalladiumEnterprise.FontResize.ChangeFontSize(Me, exs)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' Index -1 clears the history choice; the history handler ignores -1, so it runs no
            ' query.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' Widening to the full range first lets the new minimum and maximum be set in either
            ' order without one crossing the other, which DateTimePicker rejects.
            dtpAsAt.MinDate = PL_MinDate : dtpAsAt.MaxDate = PL_MaxDate
            dtpAsAt.MinDate = Settings.mSysVariables.dteCurrentYearBegan : dtpAsAt.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            ' The Value must fall within the range just set.
            dtpAsAt.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpAsAt.MinDate = PL_MinDate : dtpAsAt.MaxDate = PL_MaxDate
            ' Same widening step, then last year's bounds.
            dtpAsAt.MinDate = Settings.mSysVariables.dteLYStarted : dtpAsAt.MaxDate = Settings.mSysVariables.dteLYEnded
            dtpAsAt.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then
            dtpAsAt.MinDate = PL_MinDate : dtpAsAt.MaxDate = PL_MaxDate
            ' Selecting the first item raises cboHistoryYear_SelectedIndexChanged, which sets the
            ' picker's range and uidYearID for that year.
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub optAsAt_CheckedChanged(sender As Object, e As EventArgs) Handles optAsAt.CheckedChanged
        ' The date is editable only when the as-at option is chosen.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                ' Widen first so the year's bounds can replace whatever range was there before.
                dtpAsAt.MinDate = PL_MinDate : dtpAsAt.MaxDate = PL_MaxDate
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim sqlComm As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The fiscal year is matched on the list's text, which was filled from
                ' intFiscalYr.
                sqlComm.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using sqlReader As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                    ' If several rows match, the last one read sets the values; if none match, the
                    ' picker keeps the full range.
                    Do While sqlReader.Read
                        uidYearID = sqlReader.Item(0)
                        dtpAsAt.MinDate = sqlReader.Item(1)
                        dtpAsAt.MaxDate = sqlReader.Item(2)
                        ' Defaults the as-at date to the end of the chosen year.
                        dtpAsAt.Value = sqlReader.Item(2)
                    Loop
                    sqlReader.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeps the hidden code list on the same row as the visible name so its Text gives the
            ' currency code.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Reset first, so a currency with no rate rows reports 1.
            decRate = 1
            ' Newest dteDate first with TOP 1 returns only the latest rate.
            Dim sqlComm As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            sqlComm.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using sqlReader As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                Do While sqlReader.Read
                    decRate = sqlReader.Item(0)
                Loop
            End Using
            nudExchange.Value = decRate
            ' The home currency's rate cannot be edited; other currencies can be edited and reset.
            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.Enabled = False
                btnExchange.Enabled = False
            Else
                nudExchange.Enabled = True
                btnExchange.Enabled = True
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click
        ' Discards any manual edit and restores the last rate read from tblCurrencyExc.
        nudExchange.Value = decRate
    End Sub

End Class
End Namespace
