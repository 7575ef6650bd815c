' Setup dialog for an aged inventory report that gathers an as-at date, four ageing period
' boundaries and a set of inventory locations. Each period is held twice, as a day count in a
' spinner and as a date in a picker, and the change handlers of each pair rewrite the other
' relative to the as-at date. RefreshForm fills the location list from the database, filtered by
' the current user's location security, and GoodToGo enables OK only when the location choice is
' complete. OK checks that the four day counts strictly ascend before closing with
' DialogResult.OK; Cancel closes with DialogResult.Cancel.
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvAgedSetup
    ''' <summary>
    ''' Gap in days used when a later period has to be pushed past an earlier one; e.g. nudP1 raised
    ''' to 70 while nudP2 is 60 moves nudP2 to 100.
    ''' </summary>
    Dim intPeriodDiff As Integer = 30
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SET THE TWO OPTIONS THAT ARE ON THE FORM FOR THE USER TO SELECT
        If optSelected.Checked = False And optSearch.Checked = False Then
            ' Checking optSelected fires its handler, which runs RefreshForm and fills the
            ' location list straight away.
            optSelected.Checked = True
            optCurrent.Checked = True
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            ' Each period picker's lower bound is the session date minus its spinner's Maximum, so
            ' any day count the spinner allows has a reachable date.
            dtpPeriod1.MinDate = DateAdd(DateInterval.Day, nudP1.Maximum * -1, mSysVariables.dteSessionDate)
            dtpPeriod2.MinDate = DateAdd(DateInterval.Day, nudP2.Maximum * -1, mSysVariables.dteSessionDate)
            dtpPeriod3.MinDate = DateAdd(DateInterval.Day, nudP3.Maximum * -1, mSysVariables.dteSessionDate)
            dtpPeriod4.MinDate = DateAdd(DateInterval.Day, nudP4.Maximum * -1, mSysVariables.dteSessionDate)
            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod1.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod2.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod3.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod4.MaxDate = mSysVariables.dteCurrentYearEnds
            ' MinDate and MaxDate are set before Value, because a Value outside the picker's range
            ' throws; the new value fires dtpAsAt_ValueChanged, which repositions the period
            ' pickers.
            dtpAsAt.Value = mSysVariables.dteSessionDate
        End If
        ' Defaults are set in ascending order, so each spinner's handler sees the earlier period
        ' already below it; if a later spinner still holds a smaller value, it is pushed by
        ' intPeriodDiff and then overwritten by its own default.
        nudP1.Value = 30
        nudP2.Value = 60
        nudP3.Value = 90
        nudP4.Value = 120

        Dim dpiX As Integer
        Dim dpiY As Integer
        ' A temporary Graphics is created only to read the screen DPI and is disposed at once.
        Using g As System.Drawing.Graphics = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            dpiY = CInt(g.DpiY)
        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125, e.g. 120; 96 and 144
        ' leave the form unchanged. The ignore list is empty, so no control is excluded.
        If dpiX > 100 And dpiX < 125 Then
            Dim lstIgnoreControls As New List(Of String)
            Dim FR As New FontResize
            FR.ChangeFontSize(Me, lstIgnoreControls)
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The shared connection is opened only if needed, and the Finally block closes it
            ' again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand
            Dim row As String
            cmd.Connection = mSystemVariables.cn
            lvwLocations.BeginUpdate()
            lvwLocations.Items.Clear()
            If optSearch.Checked = True Then
                If Len(txtSearch.Text) <= 2 Then
                    ' Exit Sub inside the Try still runs Finally, so the list is left empty,
                    ' EndUpdate runs and OK is re-evaluated.
                    Exit Sub
                Else
                    ' Columns are name, description, the total number of security rows for the
                    ' location, and the current user's security row name or '' (the LEFT JOIN
                    ' matches only that user).
                    cmd.CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') " _
                    & "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName " _
                    & "WHERE (tblInvLoc.strLocName LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY tblInvLoc.strLocName"
                    ' Wildcards on both sides match the text anywhere in the name or the
                    ' description.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                End If
            Else
                cmd.CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') " _
                & "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName"
            End If
            ' Added after both branches because each query uses @SQUserName.
            cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' A location is listed if it has no security rows at all, or if one of its
                    ' rows belongs to the current user; e.g. a count of 3 with '' in column 3 is
                    ' hidden.
                    If CInt(dr.Item(2)) = 0 Or (CInt(dr.Item(2)) > 0 And CStr(dr.Item(3)) <> "") Then
                        row = CStr(dr.Item(0))
                        With lvwLocations.Items.Add(row)
                            .SubItems.Add(CStr(dr.Item(1)))
                        End With
                    End If
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ' Errors are reported without rethrowing, so the form stays open with whatever rows
            ' were added.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The list was cleared, so the OK state must be recomputed even when the query failed.
            GoodToGo()
            lvwLocations.EndUpdate()
            Try
                ' Errors while closing are swallowed so they cannot mask the original error or
                ' escape the Finally.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub chkUseCalAge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged
        ' Checking the calendar ageing option disables the days-overdue group.
        If chkUseCalAge.Checked = False Then
            gbxDaysOverdue.Enabled = True
        Else
            gbxDaysOverdue.Enabled = False
        End If
    End Sub

    Private Sub dtpAsAt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged
        ' Lower bounds move with the as-at date first, so the new values below stay inside each
        ' picker's range.
        dtpPeriod1.MinDate = DateAdd(DateInterval.Day, nudP1.Maximum * -1, dtpAsAt.Value)
        dtpPeriod2.MinDate = DateAdd(DateInterval.Day, nudP2.Maximum * -1, dtpAsAt.Value)
        dtpPeriod3.MinDate = DateAdd(DateInterval.Day, nudP3.Maximum * -1, dtpAsAt.Value)
        dtpPeriod4.MinDate = DateAdd(DateInterval.Day, nudP4.Maximum * -1, dtpAsAt.Value)
        ' Spinner values are kept and the dates follow; e.g. nudP1 at 30 places dtpPeriod1 30 days
        ' before the as-at date. The picker handlers then compute the same 30 back.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, CInt(nudP1.Value) * -1, dtpAsAt.Value)
        dtpPeriod2.Value = DateAdd(DateInterval.Day, CInt(nudP2.Value) * -1, dtpAsAt.Value)
        dtpPeriod3.Value = DateAdd(DateInterval.Day, CInt(nudP3.Value) * -1, dtpAsAt.Value)
        dtpPeriod4.Value = DateAdd(DateInterval.Day, CInt(nudP4.Value) * -1, dtpAsAt.Value)
    End Sub

    Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged
        Dim intDateDiff As Integer = 0
        Try
            ' The spinner becomes the number of days from the picked date to the as-at date; a
            ' date after the as-at date gives a negative count, which is clamped to 0.
            intDateDiff = DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value)
            If intDateDiff < 0 Then
                nudP1.Value = 0
            Else
                nudP1.Value = intDateDiff
            End If
        Catch
            ' Setting a spinner outside its range throws, so the picker is reset to the furthest
            ' date the spinner's Maximum allows.
            dtpPeriod1.Value = DateAdd(DateInterval.Day, nudP1.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub

    Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged
        Dim intDateDiff As Integer = 0
        Try
            ' Same date-to-days conversion as period 1, for the second boundary.
            intDateDiff = DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value)
            If intDateDiff < 0 Then
                nudP2.Value = 0
            Else
                nudP2.Value = intDateDiff
            End If
        Catch
            dtpPeriod2.Value = DateAdd(DateInterval.Day, nudP2.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub

    Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged
        Dim intDateDiff As Integer = 0
        Try
            ' Same date-to-days conversion as period 1, for the third boundary.
            intDateDiff = DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value)
            If intDateDiff < 0 Then
                nudP3.Value = 0
            Else
                nudP3.Value = intDateDiff
            End If
        Catch
            dtpPeriod3.Value = DateAdd(DateInterval.Day, nudP3.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub
    Private Sub dtpPeriod4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod4.ValueChanged
        Dim intDateDiff As Integer = 0
        Try
            ' Same date-to-days conversion as period 1, for the fourth boundary.
            intDateDiff = DateDiff(DateInterval.Day, dtpPeriod4.Value, dtpAsAt.Value)
            If intDateDiff < 0 Then
                nudP4.Value = 0
            Else
                nudP4.Value = intDateDiff
            End If
        Catch
            dtpPeriod4.Value = DateAdd(DateInterval.Day, nudP4.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub
    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode, and entering that mode reloads the list.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' In all-locations mode the list is locked; RefreshForm still runs so GoodToGo enables
            ' OK without a selection.
            lvwLocations.Enabled = False
            cmdSelectAllLocations.Enabled = False
            RefreshForm()
        Else
            lvwLocations.Enabled = True
            cmdSelectAllLocations.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke requeries; text of two or fewer characters in search mode just empties
        ' the list.
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            ' Equal values are rejected as well, so 30, 30, 90, 120 fails. Throwing routes the
            ' message through ErrorDialog, and Exit Sub keeps the dialog open.
            If nudP1.Value >= nudP2.Value Then Throw New InvalidUserOperationException("Period 1 cannot be greater than or equal to Period 2.")
            If nudP2.Value >= nudP3.Value Then Throw New InvalidUserOperationException("Period 2 cannot be greater than or equal to Period 3.")
            If nudP3.Value >= nudP4.Value Then Throw New InvalidUserOperationException("Period 3 cannot be greater than or equal to Period 4.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSelectAllLocations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllLocations.Click
        ' Acts as a toggle: when every item is already selected it clears the selection, otherwise
        ' it selects all items.
        If lvwLocations.Items.Count = 0 Then Exit Sub
        If lvwLocations.SelectedItems.Count = lvwLocations.Items.Count Then
            For Each obj As ListViewItem In lvwLocations.Items
                obj.Selected = False
            Next
        Else
            For Each obj As ListViewItem In lvwLocations.Items
                obj.Selected = True
            Next
            lvwLocations.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocations.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK requires at least one selected location unless all locations are chosen.
        If lvwLocations.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optAsAt_CheckedChanged(sender As Object, e As EventArgs) Handles optAsAt.CheckedChanged
        ' Both radio handlers set the picker state from optAsAt, so whichever event fires on a
        ' switch, the as-at picker is enabled only with optAsAt checked.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub optCurrent_CheckedChanged(sender As Object, e As EventArgs) Handles optCurrent.CheckedChanged
        dtpAsAt.Enabled = optAsAt.Checked

    End Sub
    Private Sub nudP1_ValueChanged(sender As Object, e As EventArgs) Handles nudP1.ValueChanged
        ' The pushed nudP2 fires its own handler, which can push nudP3 and so on down the chain;
        ' equal values pass here and are rejected only by OK.
        If CInt(nudP1.Value) > CInt(nudP2.Value) Then
            nudP2.Value = CInt(nudP1.Value) + intPeriodDiff
        End If

        ' Moving the picker fires dtpPeriod1_ValueChanged, which computes the same day count back.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, CInt(nudP1.Value) * -1, dtpAsAt.Value)
    End Sub

    Private Sub nudP1_Enter(sender As Object, e As EventArgs) Handles nudP1.Enter
        ' Selects the whole text on entry so typing replaces it; 1000 exceeds any length the
        ' spinner shows.
        nudP1.Select(0, 1000)
    End Sub

    Private Sub nudP2_ValueChanged(sender As Object, e As EventArgs) Handles nudP2.ValueChanged
        ' Lowering nudP2 below nudP1 pushes it back up; e.g. nudP1 30 and nudP2 typed as 20 gives
        ' 60. This re-enters this handler, which then checks nudP3.
        If CInt(nudP1.Value) > CInt(nudP2.Value) Then
            nudP2.Value = CInt(nudP1.Value) + intPeriodDiff
        ElseIf CInt(nudP2.Value) > CInt(nudP3.Value) Then
            nudP3.Value = CInt(nudP2.Value) + intPeriodDiff
        End If

        dtpPeriod2.Value = DateAdd(DateInterval.Day, CInt(nudP2.Value) * -1, dtpAsAt.Value)
    End Sub

    Private Sub nudP2_Enter(sender As Object, e As EventArgs) Handles nudP2.Enter
        nudP2.Select(0, 1000)
    End Sub

    Private Sub nudP3_ValueChanged(sender As Object, e As EventArgs) Handles nudP3.ValueChanged
        ' Same two-sided check as period 2: a value below period 2 is pushed up, otherwise a value
        ' above period 4 pushes period 4 along.
        If CInt(nudP2.Value) > CInt(nudP3.Value) Then
            nudP3.Value = CInt(nudP2.Value) + intPeriodDiff
        ElseIf CInt(nudP3.Value) > CInt(nudP4.Value) Then
            nudP4.Value = CInt(nudP3.Value) + intPeriodDiff
        End If

        dtpPeriod3.Value = DateAdd(DateInterval.Day, CInt(nudP3.Value) * -1, dtpAsAt.Value)
    End Sub

    Private Sub nudP3_Enter(sender As Object, e As EventArgs) Handles nudP3.Enter
        nudP3.Select(0, 1000)
    End Sub

    Private Sub nudP4_ValueChanged(sender As Object, e As EventArgs) Handles nudP4.ValueChanged
        ' Period 4 has no later period, so only the lower neighbour is checked.
        If CInt(nudP3.Value) > CInt(nudP4.Value) Then
            nudP4.Value = CInt(nudP3.Value) + intPeriodDiff
        End If

        dtpPeriod4.Value = DateAdd(DateInterval.Day, CInt(nudP4.Value) * -1, dtpAsAt.Value)
    End Sub

    Private Sub nudP4_Enter(sender As Object, e As EventArgs) Handles nudP4.Enter
        nudP4.Select(0, 1000)
    End Sub
End Class
End Namespace
