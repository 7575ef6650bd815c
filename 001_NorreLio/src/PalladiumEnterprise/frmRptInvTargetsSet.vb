' Collects a report date range, plus a matching budget range, for either the current or the
' previous financial year. Load reads the latest journal date from tblJournal and tblJournalLY
' over the shared connection cn, falls back to settings dates, then selects a year option. Each
' option handler narrows all four pickers to that year and sets their values. Main-picker changes
' are copied to the budget pickers, which always snap to the first day of the month.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvTargetsSet
    ''' <summary>
    ''' Upper bound for current-year pickers, set in Load and never earlier than the current year
    ''' start.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts as the last-year end date, and stays so when tblJournalLY gives no usable date.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cm As SqlClient.SqlCommand
        Dim cm1 As SqlClient.SqlCommand

        Try
            ' The connection is opened only if needed and is closed in the Finally block, whatever
            ' happens.
            If Not cn.State = ConnectionState.Open Then cn.Open()

            cm = New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)

            cm1 = New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Try
                ' MAX returns one row even on an empty table, with a NULL value; CDate then throws
                ' and the inner Catch falls back to the current year start.
                Using RS = cm.ExecuteReader
                    If RS.HasRows Then
                        RS.Read()
                        dteMaxJourDate = CDate(RS.Item(0))
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    RS.Close()
                End Using
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' A NULL or failed read disables the previous-year option and leaves
                ' dteMaxJourDateLY at its initial value.
                Using RS1 = cm1.ExecuteReader
                    If RS1.HasRows Then
                        RS1.Read()
                        dteMaxJourDateLY = CDate(RS1.Item(0))
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    RS1.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


        ' Clamping keeps each picker's MaxDate from falling below its MinDate in the option
        ' handlers.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan

        ' A last-year date before the last-year start is replaced by the last-year end, not the
        ' start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded

        ' Setting Checked raises optCurrentYear_CheckedChanged, which sets up the pickers.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
        End If

        Dim DPI_X As Integer
        Dim DPI_Y As Integer
        Using gr As Graphics = Me.CreateGraphics
            DPI_X = CInt(gr.DpiX)
            DPI_Y = CInt(gr.DpiY)
        End Using

        ' Only a DPI strictly between 100 and 125, such as 120, triggers the font change; 96 and
        ' 144 do not.
        If DPI_X > 100 And DPI_X < 125 Then
            Dim lstFonts As New List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, lstFonts)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the main range is checked here; the budget pickers are not compared.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' The bounds are reset to PL_MinDate and PL_MaxDate before narrowing. Otherwise a new
            ' MinDate would be checked against the other year's MaxDate and could be rejected.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate
            dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            ' Setting these values fires the ValueChanged handlers below, which copy them to the
            ' budget pickers.
            dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            dtpStartBudget.MinDate = PL_MinDate
            dtpStartBudget.MaxDate = PL_MaxDate
            dtpFinishBudget.MinDate = PL_MinDate
            dtpFinishBudget.MaxDate = PL_MaxDate
            dtpStartBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate
            dtpStartBudget.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            ' Same reset-then-narrow order as the current-year handler, using the last-year
            ' bounds.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate
            dtpStart.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = Settings.mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

            dtpStartBudget.MinDate = PL_MinDate
            dtpStartBudget.MaxDate = PL_MaxDate
            dtpFinishBudget.MinDate = PL_MinDate
            dtpFinishBudget.MaxDate = PL_MaxDate
            dtpStartBudget.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY
            dtpStartBudget.Value = Settings.mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' The value is copied only if the budget picker accepts it; an out-of-range value leaves
        ' the budget start as it was.
        If dtpStart.Value >= dtpStartBudget.MinDate And dtpStart.Value <= dtpStartBudget.MaxDate Then
            dtpStartBudget.Value = dtpStart.Value
        End If
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        ' Same in-range copy as the start pickers; the budget handler then moves the copied date
        ' to the 1st of its month.
        If dtpFinish.Value >= dtpFinishBudget.MinDate And dtpFinish.Value <= dtpFinishBudget.MaxDate Then
            dtpFinishBudget.Value = dtpFinish.Value
        End If
    End Sub

    Private Sub dtpStartBudget_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartBudget.ValueChanged
        ' Subtracting Day − 1 days gives the 1st: the 17th becomes the 17th minus 16 days. Setting
        ' Value fires this handler again, but Day is then 1, so it stops.
        If dtpStartBudget.Value.Day > 1 Then
            dtpStartBudget.Value = DateAdd(DateInterval.Day, -dtpStartBudget.Value.Day + 1, dtpStartBudget.Value)
        End If
    End Sub

    Private Sub dtpFinishBudget_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFinishBudget.ValueChanged
        ' The finish budget also goes to the 1st of its month, not the month end. A 30th becomes
        ' the 1st after subtracting 29 days.
        If dtpFinishBudget.Value.Day > 1 Then
            dtpFinishBudget.Value = DateAdd(DateInterval.Day, -dtpFinishBudget.Value.Day + 1, dtpFinishBudget.Value)
        End If
    End Sub
End Class
End Namespace
