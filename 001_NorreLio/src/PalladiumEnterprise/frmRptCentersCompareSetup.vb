' Dialog that lets the user pick a date range and one or more cost-center values at one level of a
' five-level hierarchy, read from either the current-year tables (tblJournal, tblCenters) or the
' last-year tables (tblJournalLY, tblCentersLY). Load reads the latest journal date of each year,
' and those dates cap the date pickers that the two year options set up. txtLoc holds the levels
' chosen so far as a backslash-joined path. cmdOpen adds a level to it and cmdBack removes one,
' and RefreshForm lists the distinct values of the next level under that path. OK is enabled only
' while at least one value is selected, and the budget pickers follow the start/finish pickers,
' snapped to the first of the month.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCentersCompareSetup
    ''' <summary>
    ''' Latest journal date in tblJournal, set in Load; it becomes the upper bound and default
    ''' finish of every picker while the current-year option is checked.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts as mSysVariables.dteLYEnded and is only replaced when tblJournalLY yields a date, so
    ''' every failure path in Load leaves this value in place.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

#Region "Form Stuff"

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim lDPI As Integer
        Try
            ' Opens the shared connection cn only if needed; the Finally below closes it again, so
            ' the form never leaves it open.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdSQL As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdSQLly As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            Try
                ' MAX returns one row even on an empty table, so an empty table gives DBNull,
                ' whose conversion to Date throws and lands in the Catch that falls back to the
                ' year start.
                Using dr As SqlDataReader = cmdSQL.ExecuteReader
                    If dr.HasRows Then
                        dr.Read()
                        dteMaxJourDate = dr(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    dr.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' As above, an empty tblJournalLY yields DBNull, the assignment throws, and the
                ' Catch disables the previous-year option, so last year cannot be chosen.
                Using dr As SqlDataReader = cmdSQLly.ExecuteReader
                    If dr.HasRows Then
                        dr.Read()
                        dteMaxJourDateLY = dr(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    dr.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' Reached when opening the connection fails, so both dates get their defaults and
            ' neither inner query ran.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

        ' Clamps the dates so a picker's maximum is never below its minimum; a last-year date
        ' earlier than dteLYStarted is replaced by dteLYEnded, not by the start date.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded

        ' Checking the option raises optCurrentYear_CheckedChanged at once, which sets the pickers
        ' and calls RefreshForm; the RefreshForm call here then reloads the list a second time.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked Then
            optCurrentYear.Checked = True
            RefreshForm()
        End If

        Using graphics = CreateGraphics()
            lDPI = graphics.DpiX
            Dim lDPIy As Integer = graphics.DpiY
        End Using

        ' Runs only for a horizontal DPI from 101 to 124, e.g. 120 (125% scaling); the standard 96
        ' and 144 are left untouched. The ignore list is empty, so no control is exempt.
        If lDPI > 100 And lDPI < 125 Then
            Dim objectsToIgnore As New List(Of String)
            Dim changefontsize As New FontResize
            FontResize.ChangeFontSize(Me, objectsToIgnore)
        End If
    End Sub

    ''' <summary>
    ''' Reloads lvwAccounts with the distinct values of the level below the path in txtLoc. The year
    ''' option picks the table, and chkInactive decides whether inactive centers are hidden. The
    ''' query text is chosen by path depth, and each path segment is passed as a parameter, never
    ''' spliced into the SQL.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()
            Dim cmdSQL As New SqlCommand
            cmdSQL.Connection = cn
            ' Split of an empty string returns one empty element, so the Len test below must run
            ' before the Length tests, or the top level would be read as depth 1.
            Dim sAccount() As String = Split(txtLoc.Text, "\")
            With cmdSQL
                ' Depth mapping: no path lists strLvl1, "A" lists strLvl2 under A, "A\B" lists
                ' strLvl3, "A\B\C" lists strLvl4, and four or more segments list strLvl5 using
                ' only the first four.
                If Len(txtLoc.Text) = 0 Then
                    If optCurrentYear.Checked Then
                        If chkInactive.Checked = False Then
                            ' At the top level only inactive rows are dropped, so a level-1 value
                            ' stays listed if any one of its rows is active.
                            .CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters WHERE bitInactive = 0 ORDER BY strLvl1"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters ORDER BY strLvl1"
                        End If
                    Else
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY WHERE bitInactive = 0 ORDER BY strLvl1"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY ORDER BY strLvl1"
                        End If
                    End If
                ElseIf sAccount.Length = 1 Then
                    If optCurrentYear.Checked Then
                        If chkInactive.Checked = False Then
                            ' Below the top level the NOT IN subquery drops a value if any row
                            ' with it under this parent is inactive. With rows (A,X,active) and
                            ' (A,X,inactive), X is hidden even though A itself still shows at
                            ' level 1.
                            .CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl2"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                        End If
                    Else
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                        End If
                    End If
                    ' At depth 1 the whole text is the level-1 value, so sAccount is not needed
                    ' here.
                    .Parameters.AddWithValue("@SQLevel1", txtLoc.Text)
                ElseIf sAccount.Length = 2 Then
                    If optCurrentYear.Checked Then
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                        End If
                    Else
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                        End If
                    End If
                    .Parameters.AddWithValue("@SQLevel1", sAccount(0))
                    .Parameters.AddWithValue("@SQLevel2", sAccount(1))
                ElseIf sAccount.Length = 3 Then
                    If optCurrentYear.Checked Then
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                        End If
                    Else
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                        End If
                    End If
                    .Parameters.AddWithValue("@SQLevel1", sAccount(0))
                    .Parameters.AddWithValue("@SQLevel2", sAccount(1))
                    .Parameters.AddWithValue("@SQLevel3", sAccount(2))
                Else
                    If optCurrentYear.Checked Then
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                        End If
                    Else
                        If chkInactive.Checked = False Then
                            .CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                        Else
                            .CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                        End If
                    End If
                    .Parameters.AddWithValue("@SQLevel1", sAccount(0))
                    .Parameters.AddWithValue("@SQLevel2", sAccount(1))
                    .Parameters.AddWithValue("@SQLevel3", sAccount(2))
                    .Parameters.AddWithValue("@SQLevel4", sAccount(3))
                End If
            End With

            ' Levels 2 to 5 exclude NULLs in SQL, so CStr only sees strings there.
            Using dr As SqlDataReader = cmdSQL.ExecuteReader
                While dr.Read
                    lvwAccounts.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using
            ' The list was just cleared, so this turns OK off until the user selects something
            ' again.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' In Finally so the list view always resumes painting, even when the query throws and
            ' ErrorDialog is shown.
            lvwAccounts.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The only check made; on failure the dialog stays open and DialogResult stays unset.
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

#End Region

#Region "Controls"
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' The ranges are first widened to PL_MinDate/PL_MaxDate so the narrower bounds below
            ' can be set in any order. Otherwise a new MinDate above the old MaxDate (or the
            ' reverse) would raise ArgumentOutOfRangeException.
            dtpStartBudget.MinDate = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinDate = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxDate = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate
            ' Setting Value raises the budget pickers' ValueChanged handlers, so the finish budget
            ' ends on the first of dteMaxJourDate's month.
            dtpStartBudget.Value = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate

            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            ' These assignments also raise dtpStart/dtpFinish_ValueChanged, which copy the dates
            ' into the budget pickers again; both sets share the same bounds, so the copy stays in
            ' range.
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            ' The path is cleared so the list restarts at level 1 of the newly chosen table, and
            ' Open is re-enabled because the path is now empty.
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            ' Mirrors the current-year handler but bounds every picker by dteLYStarted and
            ' dteMaxJourDateLY.
            dtpStartBudget.MinDate = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinDate = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxDate = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinDate = mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY
            dtpStartBudget.Value = mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY

            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Reloads the same level with the inactive filter switched, keeping the current path.
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwAccounts.Items.Count = 0 Then Return
        ' Acts as a toggle: if every item is already selected it clears the selection, otherwise
        ' it selects all of them.
        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
            For Each lv As ListViewItem In lvwAccounts.Items
                lv.Selected = False
            Next
        Else
            For Each lv As ListViewItem In lvwAccounts.Items
                lv.Selected = True
            Next
            ' Focus is moved to the list so the new selection shows as highlighted.
            lvwAccounts.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        ' Activating an item (e.g. a double-click) drills into it the same way as the Open button.
        cmdOpen.PerformClick()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Keeps OK enabled exactly while at least one list item is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        ' Only the first selected item is used to drill down; any other selections are ignored.
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub

        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = lvwAccounts.SelectedItems(0).Text
        Else
            txtLoc.Text += "\" & lvwAccounts.SelectedItems(0).Text
        End If

        ' A four-segment path already lists strLvl5, the deepest level, so Open is disabled. For
        ' example "A\B\C" plus "D" gives four parts and stops further drilling.
        If Split(txtLoc.Text, "\").Length = 4 Then
            cmdOpen.Enabled = False
        End If
        RefreshForm()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Going back always leaves fewer than four segments, so drilling is possible again.
        If cmdOpen.Enabled = False Then cmdOpen.Enabled = True
        Dim sAccount() As String = Split(txtLoc.Text, "\")
        ' An empty path splits into one empty element and takes the Length = 1 branch, so Back at
        ' the top level just reloads level 1.
        If sAccount.Length = 0 Then
            txtLoc.Clear()
        ElseIf sAccount.Length = 1 Then
            txtLoc.Clear()
        ElseIf sAccount.Length = 2 Then
            txtLoc.Text = sAccount(0)
        ElseIf sAccount.Length = 3 Then
            txtLoc.Text = sAccount(0) & "\" & sAccount(1)
        ElseIf sAccount.Length = 4 Then
            txtLoc.Text = sAccount(0) & "\" & sAccount(1) & "\" & sAccount(2)
        End If
        RefreshForm()
    End Sub
    Private Sub dtpStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpStart.ValueChanged
        ' Copies the start date into the budget picker, whose own handler then moves it to day 1
        ' of that month.
        dtpStartBudget.Value = dtpStart.Value
    End Sub
    Private Sub dtpFinish_ValueChanged(sender As Object, e As EventArgs) Handles dtpFinish.ValueChanged
        dtpFinishBudget.Value = dtpFinish.Value
    End Sub

    Private Sub dtpStartBudget_ValueChanged(sender As Object, e As EventArgs) Handles dtpStartBudget.ValueChanged
        ' Subtracts Day - 1 days, e.g. day 17 minus 16 gives day 1 of the same month. The
        ' reassignment raises this handler again, but Day is then 1, so it stops.
        If dtpStartBudget.Value.Day > 1 Then dtpStartBudget.Value = DateAdd(DateInterval.Day, -dtpStartBudget.Value.Day + 1, dtpStartBudget.Value)
    End Sub

    Private Sub dtpFinishBudget_ValueChanged(sender As Object, e As EventArgs) Handles dtpFinishBudget.ValueChanged
        ' Same snap to the first of the month for the finish budget date, so the budget range runs
        ' from one month start to another.
        If dtpFinishBudget.Value.Day > 1 Then dtpFinishBudget.Value = DateAdd(DateInterval.Day, -dtpFinishBudget.Value.Day + 1, dtpFinishBudget.Value)
    End Sub
#End Region

End Class
End Namespace
