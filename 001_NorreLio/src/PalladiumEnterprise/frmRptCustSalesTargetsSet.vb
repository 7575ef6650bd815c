' Collects a date range for a customer sales-target report and lets the user pick the current or
' the previous year. On load it reads the latest journal dates from the current and last-year
' journal tables and clamps them to the year bounds in mSysVariables. It then checks a year
' option, whose CheckedChanged handler sets the allowed ranges and values of the four date
' pickers. The start and finish pickers copy their values into the budget pickers, which snap to
' the first of the month. OK accepts the range only when the start is not after the finish.
Imports System.Data
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustSalesTargetsSet

    ''' <summary>
    ''' Latest current-year journal date, used as the upper bound for all four pickers when the
    ''' current year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Latest last-year journal date. It starts as the last-year end date, so it keeps that value
    ''' if the last-year query fails.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = PL_NameCustomer & " Sales Targets"
        Me.lblMessage.Text = "Only Active " & PL_NameCustomer & "s with Targets Shown"

        Dim tDPI As Integer
        Dim tDPIY As Integer

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Both queries share cn, which the Finally block closes whether or not the reads
            ' succeed.
            Dim com = New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim comLY = New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            Try
                ' MAX over an empty table still returns one row holding NULL, so HasRows is true
                ' there and assigning the NULL to a Date throws. The Catch then falls back to the
                ' current year's start.
                Using reader As SqlDataReader = com.ExecuteReader()
                    ' Check is the reader has any rows at all before starting to read.
                    If reader.HasRows Then
                        ' Read advances to the next row.
                        reader.Read()
                        dteMaxJourDate = reader.Item(0)
                    Else
                        '' No rows found.
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    reader.Close()
                End Using
            Catch
                'No rows returned ???? while it should
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' If this read fails, the previous-year option is disabled and dteMaxJourDateLY
                ' keeps its initial last-year end date.
                Using reader As SqlDataReader = comLY.ExecuteReader()
                    ' Check is the reader has any rows at all before starting to read.
                    If reader.HasRows Then
                        ' Read advances to the next row.
                        reader.Read()
                        dteMaxJourDateLY = reader.Item(0)
                    Else
                        '' No rows found.
                        Me.optPreviousYear.Enabled = False
                    End If
                    reader.Close()
                End Using
            Catch
                'No rows returned ???? while it should
                Me.optPreviousYear.Enabled = False
            End Try


        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

        ' Keeps the picker range non-empty, because a latest date before the year start would set
        ' MaxDate below MinDate.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If
        ' A last-year date before the last-year start is replaced by the last-year end, not the
        ' start, so the whole year stays selectable.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If

        ' Checking the option here raises optCurrentYear_CheckedChanged, which fills the pickers
        ' from the dates just read.
        If Not Me.optCurrentYear.Checked And Not Me.optPreviousYear.Checked Then
            Me.optCurrentYear.Checked = True
        End If

        Using mycom As Graphics = Me.CreateGraphics
            tDPI = mycom.DpiX
            tDPIY = mycom.DpiY
        End Using
        ' Only DPI strictly between 100 and 125 triggers the resize, so 120 does while 96 and 144
        ' do not.
        If 100 < tDPI And 125 > tDPI Then
            Dim mylist As New List(Of String)
            Dim chge As New FontResize
            FontResize.ChangeFontSize(Me, mylist)
        End If

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Only the report pickers are compared, and Exit Sub leaves the dialog open for
        ' correction.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            Me.DialogResult = DialogResult.OK
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' Every picker is first widened to the full PL range, so the narrower MinDate and
            ' MaxDate below can be set in any order without MinDate exceeding the current MaxDate,
            ' which DateTimePicker rejects with an exception.
            dtpStartBudget.MinDate = PL_MinDate
            dtpStartBudget.MaxDate = PL_MaxDate
            dtpFinishBudget.MinDate = PL_MinDate
            dtpFinishBudget.MaxDate = PL_MaxDate
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate


            ' Values are set after the bounds so they fall inside them. Each assignment also
            ' raises the ValueChanged handlers that copy into the budget pickers.
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            dtpStartBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate


            dtpStartBudget.Value = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate

        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then

            ' Uses the same widen-then-narrow order as the current-year handler, with the
            ' last-year start and dteMaxJourDateLY as bounds.
            dtpStartBudget.MinDate = PL_MinDate
            dtpStartBudget.MaxDate = PL_MaxDate
            dtpFinishBudget.MinDate = PL_MinDate
            dtpFinishBudget.MaxDate = PL_MaxDate
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY


            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

            dtpStartBudget.MinDate = mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY


            dtpStartBudget.Value = mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY

        End If
    End Sub

    Private Sub dtpStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpStart.ValueChanged
        ' Keeps the budget start in step with the report start, and its own handler then moves it
        ' to the first of the month.
        dtpStartBudget.Value = dtpStart.Value
    End Sub

    Private Sub dtpFinish_ValueChanged(sender As Object, e As EventArgs) Handles dtpFinish.ValueChanged
        dtpFinishBudget.Value = dtpFinish.Value
    End Sub

    Private Sub dtpStartBudget_ValueChanged(sender As Object, e As EventArgs) Handles dtpStartBudget.ValueChanged
        ' Moves the date back to day 1 of its month. For 17 March, DateAdd by -17 + 1 = -16 days
        ' gives 1 March. The reassignment raises this handler again, which then does nothing
        ' because Day is 1.
        If dtpStartBudget.Value.Day > 1 Then
            dtpStartBudget.Value = DateAdd(DateInterval.Day, -dtpStartBudget.Value.Day + 1, dtpStartBudget.Value)
        End If
    End Sub

    Private Sub dtpFinishBudget_ValueChanged(sender As Object, e As EventArgs) Handles dtpFinishBudget.ValueChanged
        ' The budget finish also snaps to the first of its month, so a report finish of 20 June
        ' gives a budget finish of 1 June.
        If dtpFinishBudget.Value.Day > 1 Then
            dtpFinishBudget.Value = DateAdd(DateInterval.Day, -dtpFinishBudget.Value.Day + 1, dtpFinishBudget.Value)
        End If
    End Sub
End Class
End Namespace
