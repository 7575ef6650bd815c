' This dialog lets the user pick a report period and a matching budget period for either the
' current or the previous financial year. On load it reads the latest journal date from the
' current-year and previous-year journal tables, falls back to year-boundary settings when a query
' fails, and uses those dates to bound every date picker. Choosing a year option resets the
' pickers' ranges and values. Report dates are copied into the budget pickers, which snap to the
' first of the month. OK closes the dialog with an OK result only when the start is not after the
' finish.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetIncomeSetup

    ''' <summary>
    ''' Latest current-year journal date. It is the upper bound of all pickers while the current
    ''' year is selected, and after Load it is never earlier than the current year's start.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' This begins as the previous year's end, so it still holds a usable bound if the
    ''' previous-year query fails.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cmdGetMaxJourDate As SqlCommand

        Dim intDPIX As Integer
        Dim intDPIY As Integer
        Dim lstBaseNames As New List(Of String)

        Try

            ' The shared connection is opened only when it is not already open, and the Finally
            ' block closes it again.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            cmdGetMaxJourDate = New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)

            Dim cmdGetMaxJourDateLY = New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)

            Try
                Using dtrSet = cmdGetMaxJourDate.ExecuteReader()

                    If dtrSet.HasRows Then
                        dtrSet.Read()
                        ' If MAX returns NULL for an empty table, this conversion throws and the
                        ' Catch below supplies the current-year start instead.
                        dteMaxJourDate = dtrSet.Item(0)
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If

                    dtrSet.Close()

                End Using
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using dtrSet = cmdGetMaxJourDateLY.ExecuteReader()

                    If dtrSet.HasRows Then
                        dtrSet.Read()
                        dteMaxJourDateLY = dtrSet.Item(0)
                    Else
                        optPreviousYear.Enabled = False 'no journals for the previous year
                    End If

                    dtrSet.Close()

                End Using
            Catch
                optPreviousYear.Enabled = False 'no journals for the previous year
            End Try

        Catch ex As Exception

            ' This is reached when the connection cannot be opened or a command cannot be built,
            ' so both bounds fall back to settings.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded

        Finally

            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch

            End Try

        End Try

        ' Clamping keeps each picker's MaxDate at or after its MinDate. For example, a
        ' previous-year MAX earlier than the previous-year start is replaced by the previous-year
        ' end, so the whole year becomes selectable.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded

        ' Checking the option fires optCurrentYear_CheckedChanged, which sets the picker ranges.
        ' This must run after the dates above are loaded and clamped.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked Then
            optCurrentYear.Checked = True 'by default select the current year
        End If

        Using g As Graphics = Me.CreateGraphics()
            intDPIX = g.DpiX
            intDPIY = g.DpiY
        End Using

        ' The resize runs only for a DPI strictly between 100 and 125. For example, 120 triggers
        ' it, while 96 and 144 do not.
        If 100 < intDPIX And 125 > intDPIX Then
            Dim fnt As New FontResize
            FontResize.ChangeFontSize(Me, lstBaseNames)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Only the report dates are compared here. The budget pickers are not checked.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        If optCurrentYear.Checked = True Then

            ' The picker is first widened to the broad limits before the year's limits are
            ' applied. Setting MinDate above the current MaxDate, or MaxDate below MinDate, would
            ' throw.
            dtpStartBudget.MinDate = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinDate = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxDate = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate

            dtpStartBudget.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate

            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate

            ' Setting these values fires dtpStart_ValueChanged and dtpFinish_ValueChanged, so the
            ' budget pickers end up following these dates, snapped to the month start.
            dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked = True Then

            ' Same widen-then-narrow order as the current-year case, here using the previous
            ' year's start and its latest journal date.
            dtpStartBudget.MinDate = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinDate = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxDate = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY

            dtpStartBudget.Value = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY

            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY

            dtpStart.Value = Settings.mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

        End If

    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' Both pickers share the same range, so the copy stays in bounds. The budget picker's own
        ' handler then moves it to the first of the month.
        dtpStartBudget.Value = dtpStart.Value
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        dtpFinishBudget.Value = dtpFinish.Value
    End Sub

    Private Sub dtpStartBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartBudget.ValueChanged
        ' The day is moved back to 1 within the same month. For example, 17 March minus 16 days
        ' gives 1 March. Setting Value fires this handler again, but Day is then 1, so it stops.
        If dtpStartBudget.Value.Day > 1 Then dtpStartBudget.Value = DateAdd(DateInterval.Day, -dtpStartBudget.Value.Day + 1, dtpStartBudget.Value)
    End Sub

    Private Sub dtpFinishBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinishBudget.ValueChanged
        ' The finish date is also snapped to the month start, not the month end. For example, 30
        ' June becomes 1 June.
        If dtpFinishBudget.Value.Day > 1 Then dtpFinishBudget.Value = DateAdd(DateInterval.Day, -dtpFinishBudget.Value.Day + 1, dtpFinishBudget.Value)
    End Sub

End Class
End Namespace
