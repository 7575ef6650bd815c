' Builds the setup dialog for a center income report. The user picks the current or previous year,
' a date range and one or more centers from a hierarchy of up to five levels (strLvl1 to strLvl5).
' Load reads the latest journal date of each year and clamps it; these dates then bound the date
' pickers when a year option is checked. The browsed path is kept in txtLoc as backslash-separated
' segments: cmdOpen pushes a segment, cmdBack pops one, and RefreshForm lists the children of the
' current path. Each query opens the shared mSystemVariables.cn connection and closes it in a
' Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterIncomeSetup

    ''' <summary>
    ''' Latest journal date of the current year, or the year's start when none can be read; it is
    ''' the upper bound of both date pickers under optCurrentYear.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts as the last-year end date, so it keeps that value unless Load reads a date from
    ''' tblJournalLY.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intScreenDPI As Integer

        Try

            ' The shared connection is opened only when it is not already open; the Finally block
            ' below closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim sqlCmd As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn), _
                sqlCmdLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)

            Try

                ' On an empty table MAX still returns one row holding NULL, so the Date assignment
                ' fails and the Catch supplies the year-start fallback.
                Using sdr As SqlDataReader = sqlCmd.ExecuteReader
                    If sdr.HasRows Then
                        sdr.Read()
                        dteMaxJourDate = sdr(0)
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    sdr.Close()
                End Using

            Catch

                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan

            End Try

            Try

                ' A NULL or unreadable last-year maximum ends in the Catch, which turns the
                ' previous-year option off.
                Using sdr As SqlDataReader = sqlCmdLY.ExecuteReader
                    If sdr.HasRows Then
                        sdr.Read()
                        dteMaxJourDateLY = sdr(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    sdr.Close()
                End Using

            Catch
                optPreviousYear.Enabled = False

            End Try

        Catch ex As Exception

            ' Reached when the connection cannot be opened; both dates fall back to the year
            ' boundaries, and optPreviousYear stays enabled.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded

        Finally
            Try
                ' Close errors are swallowed so Load still goes on to set the default options.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Clamping keeps MaxDate no earlier than MinDate in optCurrentYear_CheckedChanged;
        ' otherwise, if the last journal came before the year began, setting the picker range
        ' would throw.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        ' A last-year date before the start of last year is replaced by the last-year end, not the
        ' start, so the previous-year range becomes the whole year.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded

        ' Checking a radio button raises its CheckedChanged handler, which sets the picker ranges
        ' and fills the list, so this has to run after both dates are final.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked Then optCurrentYear.Checked = True
        ' The colon keeps chkIncLower inside the If, so it is ticked only when neither summary nor
        ' detail was already chosen.
        If Not optSummary.Checked And Not optDetail.Checked Then optSummary.Checked = True : chkIncLower.Checked = True

        'NOTE: For some reason this needs to be last.
        'Set font for DPI:

        Using g As Graphics = Me.CreateGraphics
            ' DpiX is a Single; assigning it to the Integer rounds it.
            intScreenDPI = g.DpiX
            Dim pixelsY As Integer = g.DpiY
        End Using

        ' The bounds are strict, so 100 and 125 themselves are excluded; a common 120 DPI setting
        ' falls inside and gets its fonts changed.
        If (intScreenDPI > 100 And intScreenDPI < 125) Then
            Dim ignoredcontrols As New List(Of String)
            Dim resize As New FontResize

            ' Called on the class with an empty list.
            FontResize.ChangeFontSize(Me, ignoredcontrols)
        End If

    End Sub

    ''' <summary>
    ''' Fills lvwAccounts with the distinct names one level below the path in txtLoc, so the segment
    ''' count picks the column: an empty path lists strLvl1, and a path of "A\B" lists strLvl3 where
    ''' strLvl1 = 'A' and strLvl2 = 'B'. The current year reads tblCenters and the previous year
    ''' reads tblCentersLY.
    ''' </summary>
    Private Sub RefreshForm()

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list repaints even
            ' when the query fails.
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            Dim sqlCmd As New SqlCommand,
                str() As String

            sqlCmd.Connection = mSystemVariables.cn
            ' Split returns one empty segment for an empty text, which is why the length of the
            ' text, not of str, is tested first.
            str = Split(txtLoc.Text, "\")

            If Len(txtLoc.Text) = 0 Then

                If optCurrentYear.Checked Then

                    If Not (chkInactive.Checked) Then
                        ' At level 1 the filter is per row, so with DISTINCT a top name shows if
                        ' any of its rows is active.
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters " & _
                        "WHERE bitInactive = 0 " & _
                        "ORDER BY strLvl1"
                    Else
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters " & _
                        "ORDER BY strLvl1"
                    End If

                Else

                    If Not (chkInactive.Checked) Then
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY " & _
                        "WHERE bitInactive = 0 " & _
                        "ORDER BY strLvl1"
                    Else
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY " & _
                        "ORDER BY strLvl1"
                    End If

                End If

            ElseIf str.Length = 1 Then

                If optCurrentYear.Checked Then

                    If Not (chkInactive.Checked) Then

                        ' From level 2 down, the NOT IN subquery hides a name under this parent if
                        ' any row with it is inactive, even when other rows with that name are
                        ' active.
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND " & _
                        "(strLvl2 IS NOT NULL) AND " & _
                        "(strLvl2 NOT IN (SELECT strLvl2 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) " & _
                        "ORDER BY strLvl2"

                    Else
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND " & _
                        "(strLvl2 IS NOT NULL) " & _
                        "ORDER BY strLvl2"

                    End If

                Else

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND " & _
                        "(strLvl2 IS NOT NULL) AND " & _
                        "(strLvl2 NOT IN (SELECT strLvl2 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) " & _
                        "ORDER BY strLvl2"

                    Else
                        sqlCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND " & _
                        "(strLvl2 IS NOT NULL) " & _
                        "ORDER BY strLvl2"

                    End If

                End If

                ' With no backslash, the whole text is the level 1 value.
                sqlCmd.Parameters.AddWithValue("@SQLevel1", txtLoc.Text)

            ElseIf str.Length = 2 Then

                If optCurrentYear.Checked Then

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 IS NOT NULL) AND " & _
                        "(strLvl3 NOT IN (SELECT strLvl3 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) " & _
                        "ORDER BY strLvl3"

                    Else

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 IS NOT NULL) " & _
                        "ORDER BY strLvl3"

                    End If

                Else

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 IS NOT NULL) AND " & _
                        "(strLvl3 NOT IN (SELECT strLvl3 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) " & _
                        "ORDER BY strLvl3"

                    Else

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 IS NOT NULL) " & _
                        "ORDER BY strLvl3"

                    End If

                End If

                ' Segments are passed as parameters, so a name holding quotes cannot change the
                ' SQL.
                sqlCmd.Parameters.AddWithValue("@SQLevel1", str(0))
                sqlCmd.Parameters.AddWithValue("@SQLevel2", str(1))

            ElseIf str.Length = 3 Then

                If optCurrentYear.Checked Then

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND " & _
                        "(strLvl4 IS NOT NULL) AND " & _
                        "(strLvl4 NOT IN (SELECT strLvl4 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) " & _
                        "ORDER BY strLvl4"

                    Else

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND " & _
                        "(strLvl4 IS NOT NULL) " & _
                        "ORDER BY strLvl4"

                    End If

                Else

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND " & _
                        "(strLvl4 IS NOT NULL) AND " & _
                        "(strLvl4 NOT IN (SELECT strLvl4 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) " & _
                        "ORDER BY strLvl4"

                    Else

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND " & _
                        "(strLvl4 IS NOT NULL) " & _
                        "ORDER BY strLvl4"

                    End If

                End If

                sqlCmd.Parameters.AddWithValue("@SQLevel1", str(0))
                sqlCmd.Parameters.AddWithValue("@SQLevel2", str(1))
                sqlCmd.Parameters.AddWithValue("@SQLevel3", str(2))

            Else

                ' Four or more segments land here; only the first four are used, so strLvl5 is the
                ' deepest level listed.
                If optCurrentYear.Checked Then

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND " & _
                        "(strLvl5 IS NOT NULL) AND " & _
                        "(strLvl5 NOT IN (SELECT strLvl5 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) " & _
                        "ORDER BY strLvl5"

                    Else

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND " & _
                        "(strLvl5 IS NOT NULL) " & _
                        "ORDER BY strLvl5"

                    End If

                Else

                    If Not (chkInactive.Checked) Then

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND " & _
                        "(strLvl5 IS NOT NULL) AND " & _
                        "(strLvl5 NOT IN (SELECT strLvl5 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) " & _
                        "ORDER BY strLvl5"

                    Else

                        sqlCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY " & _
                        "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND " & _
                        "(strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND " & _
                        "(strLvl5 IS NOT NULL) " & _
                        "ORDER BY strLvl5"

                    End If

                End If

                sqlCmd.Parameters.AddWithValue("@SQLevel1", str(0))
                sqlCmd.Parameters.AddWithValue("@SQLevel2", str(1))
                sqlCmd.Parameters.AddWithValue("@SQLevel3", str(2))
                sqlCmd.Parameters.AddWithValue("@SQLevel4", str(3))

            End If

            Using sdr As SqlDataReader = sqlCmd.ExecuteReader

                While sdr.Read()
                    ' The first column of each row becomes the item text; the deeper queries drop
                    ' NULLs with IS NOT NULL.
                    lvwAccounts.Items.Add(CStr(sdr(0)))
                End While
                sdr.Close()
            End Using

            ' The list was just cleared, so nothing is selected and this disables OK until the
            ' user picks an item.
            GoodToGo()

        Catch ex As Exception

            ' On failure the list stays cleared or partly filled, and the error goes to the shared
            ' dialog without closing the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            lvwAccounts.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Equal dates pass, so a one-day range is allowed.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Closes with OK only after the date check, so the caller never gets a reversed range.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        If optCurrentYear.Checked Then

            ' The limits are first widened to the PL bounds so the narrower pair can be set in any
            ' order; going straight from last year's MaxDate to this year's MinDate could make
            ' MinDate exceed MaxDate, which the picker rejects.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate

            ' Values are set after the limits, so each value is already in range.
            dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
            ' The path is reset because the chosen year uses a different centers table, and
            ' cmdOpen is re-enabled because the list is back at level 1.
            txtLoc.Clear()
            cmdOpen.Enabled = True

            RefreshForm()

        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        ' Unchecking a button also raises CheckedChanged, so this test keeps the work to the newly
        ' chosen year; the steps mirror the current-year handler, using the last-year dates.
        If optPreviousYear.Checked Then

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
            txtLoc.Clear()
            cmdOpen.Enabled = True

            RefreshForm()

        End If

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged

        ' The path is kept, so the same level is relisted with or without inactive names.
        RefreshForm()

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        ' An empty list would make the counts below equal at zero, so it returns early.
        If lvwAccounts.Items.Count = 0 Then Exit Sub

        ' Acts as a toggle: with 3 items and all 3 selected every item is deselected, and with any
        ' fewer selected all 3 are selected.
        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then

            For Each lst As ListViewItem In lvwAccounts.Items
                lst.Selected = False
            Next

        Else

            For Each lst As ListViewItem In lvwAccounts.Items
                lst.Selected = True
            Next

            lvwAccounts.Focus()

        End If

        ' Selecting in code may already raise SelectedIndexChanged; calling it again makes sure OK
        ' matches the final selection.
        GoodToGo()

    End Sub

    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate

        ' PerformClick raises no click while the button is disabled, so activating an item at the
        ' deepest level does nothing.
        cmdOpen.PerformClick()

    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one item is selected; every path that changes the list or
    ''' its selection calls this.
    ''' </summary>
    Private Sub GoodToGo()

        If lvwAccounts.SelectedItems.Count = 0 Then

            OK_Button.Enabled = False

        Else

            OK_Button.Enabled = True

        End If

    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        ' Only the first selected item is added to the path, even when several are selected.
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub

        If Len(txtLoc.Text) = 0 Then

            txtLoc.Text = lvwAccounts.SelectedItems(0).Text

        Else

            txtLoc.Text &= "\" & lvwAccounts.SelectedItems(0).Text

        End If

        ' With four segments, for example "A\B\C" plus "D", RefreshForm already lists strLvl5, so
        ' there is no deeper level to open.
        If Split(txtLoc.Text, "\").Length = 4 Then cmdOpen.Enabled = False

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Removes the last segment of the path and relists that level; at the root the empty text
    ''' splits into one segment and is simply cleared.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        ' Going back always leaves fewer than four segments, so opening is possible again.
        If cmdOpen.Enabled = False Then cmdOpen.Enabled = True

        Dim str() As String

        str = Split(txtLoc.Text, "\")

        If str.Length = 0 Then

            txtLoc.Clear()

        ElseIf str.Length = 1 Then

            txtLoc.Clear()

        ElseIf str.Length = 2 Then

            txtLoc.Text = str(0)

        ElseIf str.Length = 3 Then

            txtLoc.Text = str(0) & "\" & str(1)

        ElseIf str.Length = 4 Then

            txtLoc.Text = str(0) & "\" & str(1) & "\" & str(2)

        End If

        RefreshForm()

    End Sub

End Class
End Namespace
