' Collects a reporting period for a budget balance sheet, for either the current or the previous
' year. On load it reads the latest journal dates from the current-year and last-year journal
' tables. If a query fails or returns nothing, it falls back to the year dates held in settings,
' and it disables the previous-year option when the last-year date can't be read. Each year
' option's handler limits the main and budget date pickers to that year, from its start up to its
' latest journal date. Changes to the main pickers are copied into the budget pickers, which snap
' to the first of the month.
Imports System.Collections.Generic
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetBalanceSheetSetup
    ''' <summary>
    ''' Upper limit for the current-year pickers; set in Load before any option handler uses it.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the last-year end date, so it still holds a usable limit if the last-year query
    ''' fails before assigning it.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intdx As Integer
        Try
            ' Opens the shared connection if needed; the Finally below closes it whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlMaxJourDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim sqlMaxJourDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            'Get current year journal date
            Try
                Using sdrMaxJourDate As SqlClient.SqlDataReader = sqlMaxJourDate.ExecuteReader
                    If sdrMaxJourDate.HasRows Then
                        sdrMaxJourDate.Read()
                        ' MAX returns one row even for an empty table, so HasRows is true; a NULL
                        ' result fails to convert to Date and lands in the Catch fallback.
                        dteMaxJourDate = sdrMaxJourDate.Item(0)
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    sdrMaxJourDate.Close()
                End Using
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try

            'Get previous year journal date
            Try
                Using sdrMaxJourDateLY As SqlClient.SqlDataReader = sqlMaxJourDateLY.ExecuteReader
                    If sdrMaxJourDateLY.HasRows Then
                        sdrMaxJourDateLY.Read()
                        dteMaxJourDateLY = sdrMaxJourDateLY.Item(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    sdrMaxJourDateLY.Close()
                End Using
            Catch
                ' Without a readable last-year date, the previous-year choice is blocked.
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' Reached when opening the connection or building the commands fails; both limits fall
            ' back to settings.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' A latest date earlier than the year start, such as a leftover prior-year journal, is
        ' raised to the year start, so no picker gets a MaxDate below its MinDate.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If

        ' An out-of-range last-year date is replaced by the last-year end, not the start, so the
        ' previous-year range stays the full year.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If

        ' Setting Checked raises CheckedChanged, and that handler fills in the picker ranges and
        ' values.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked Then optCurrentYear.Checked = True

        '*** Set font size according to screen resolution *****************
        Using graphicDrawingObject As Drawing.Graphics = Me.CreateGraphics
            intdx = Math.Round(graphicDrawingObject.DpiX)
            Dim intdy As Integer = Math.Round(graphicDrawingObject.DpiY)
        End Using

        ' Only DPI values from 101 to 124 trigger resizing; for example 120 DPI does, while 96 and
        ' 144 don't.
        If 100 < intdx And 125 > intdx Then
            Dim lstFont As New List(Of String)
            Dim Font As New FontResize
            Font.ChangeFontSize(Me, lstFont)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The budget pickers are derived from these two, so only the main pair is checked.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        ' Each pair is first widened to PL_MinDate/PL_MaxDate. A DateTimePicker rejects a MinDate
        ' above its current MaxDate, or the reverse, so narrowing straight to another year's range
        ' could throw.
        If optCurrentYear.Checked Then
            'Set max and min date.
            dtpStartBudget.MinDate = PL_MinDate
            dtpStartBudget.MaxDate = PL_MaxDate
            dtpFinishBudget.MinDate = PL_MinDate
            dtpFinishBudget.MaxDate = PL_MaxDate

            'Set picker range
            dtpStartBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            ' Defaults to the current year's start up to its latest journal date.
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate

            'Set value
            dtpStartBudget.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate

            'Set max and min date.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            'Set picker range
            dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate

            'Set value
            dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan
            ' Setting this raises dtpFinish_ValueChanged, which copies the date to
            ' dtpFinishBudget; the budget value there is then snapped to the month start.
            dtpFinish.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        ' Responds only when becoming checked; the event raised as the other option is cleared
        ' does nothing.
        If optPreviousYear.Checked Then
            'Set max and min date.
            dtpStartBudget.MinDate = PL_MinDate
            dtpStartBudget.MaxDate = PL_MaxDate
            dtpFinishBudget.MinDate = PL_MinDate
            dtpFinishBudget.MaxDate = PL_MaxDate

            'Set picker range
            dtpStartBudget.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY

            'Set value
            dtpStartBudget.Value = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY

            'Set max and min date.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            'Set picker range
            dtpStart.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY

            'Set value
            dtpStart.Value = Settings.mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' Keeps the budget start in step; its own handler then moves it to the month start.
        dtpStartBudget.Value = dtpStart.Value
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        dtpFinishBudget.Value = dtpFinish.Value
    End Sub

    Private Sub dtpStartBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartBudget.ValueChanged
        ' Moves the value back to day 1, e.g. 17 March minus 16 days gives 1 March. That
        ' assignment raises this handler again, but Day is then 1, so it stops.
        If dtpStartBudget.Value.Day > 1 Then
            dtpStartBudget.Value = DateAdd(DateInterval.Day, -dtpStartBudget.Value.Day + 1, dtpStartBudget.Value)
        End If
    End Sub

    Private Sub dtpFinishBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinishBudget.ValueChanged
        ' The finish is also snapped to day 1, not to month end, e.g. 31 December becomes 1
        ' December.
        If dtpFinishBudget.Value.Day > 1 Then
            dtpFinishBudget.Value = DateAdd(DateInterval.Day, -dtpFinishBudget.Value.Day + 1, dtpFinishBudget.Value)
        End If
    End Sub
End Class
End Namespace
