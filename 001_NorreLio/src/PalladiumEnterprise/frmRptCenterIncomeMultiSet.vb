' Lets the user browse a profit-center hierarchy of up to five levels and select entries from it.
' The user can choose the current year (tblCenters) or the previous year (tblCentersLY), and can
' choose an as-at date. The path the user has drilled into is kept in txtLoc as names separated by
' "\". RefreshForm turns that path into a query for the next level down and fills lvwAccounts with
' the result. The year options, the Open and Back buttons and the inactive checkbox each change
' the path or the filter and then call RefreshForm. Load runs first and reads the latest journal
' dates, which later bound dtpAsAt.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterIncomeMultiSet

    ''' <summary>
    ''' Latest current-year journal date, set in Load; becomes the upper bound and the default of
    ''' dtpAsAt when the current year is chosen.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the previous year's end date, so it keeps that value whenever the previous-year
    ''' query in Load fails.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intDPI As Integer, intDPIY As Integer

        Try

            ' cn is a shared connection; each method opens it on demand and closes it in its
            ' Finally block, so it is closed between calls.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim scmdGetMaxDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim scmdGetMaxDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            Try
                Using sdrGetMaxDate As SqlClient.SqlDataReader = scmdGetMaxDate.ExecuteReader()
                    If sdrGetMaxDate.HasRows = True Then
                        sdrGetMaxDate.Read()
                        ' MAX without GROUP BY returns one row even when the table is empty, so an
                        ' empty table gives DBNull here; CDate then throws, and the Catch below
                        ' supplies the year-start fallback.
                        dteMaxJourDate = CDate(sdrGetMaxDate(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    sdrGetMaxDate.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using sdrGetMaxDateLY As SqlClient.SqlDataReader = scmdGetMaxDateLY.ExecuteReader()
                    If sdrGetMaxDateLY.HasRows = True Then
                        sdrGetMaxDateLY.Read()
                        ' An empty tblJournalLY gives DBNull here, as in the query above, so CDate
                        ' throws and the Catch disables the previous-year option.
                        dteMaxJourDateLY = CDate(sdrGetMaxDateLY(0))
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    sdrGetMaxDateLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception

            ' Reached when opening the connection fails; both dates fall back to the fixed year
            ' boundaries.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

        ' Clamps the dates so each year's picker never opens before that year begins; a
        ' previous-year date earlier than its start is replaced by the year's end, not its start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded

        ' Runs after the dates are loaded because checking optCurrentYear raises its
        ' CheckedChanged handler, which reads dteMaxJourDate and calls RefreshForm.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
            chkIncLower.Checked = True
        End If

        'Font Resize
        Using graphics As Graphics = Me.CreateGraphics()
            intDPI = CInt(graphics.DpiX)
            intDPIY = CInt(graphics.DpiY)
        End Using

        ' Only DPI values from 101 to 124 trigger the resize, e.g. 120 (125% scaling); the default
        ' 96 and anything from 125 up are left alone. The empty list is passed to ChangeFontSize.
        If intDPI > 100 And intDPI < 125 Then 'High(125%) DPI settings
            Dim ctls As New List(Of String)
            Dim cfr As New FontResize
            cfr.ChangeFontSize(Me, ctls)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lvwAccounts with the distinct names one level below the path in txtLoc: an empty
    ''' path lists strLvl1, one part lists strLvl2, and so on, with four parts listing strLvl5. Each
    ''' query uses the table of the chosen year.
    ''' </summary>
    Private Sub RefreshForm()

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A new command on each call, so parameters from an earlier refresh never build up.
            Dim scmdLevel As New SqlClient.SqlCommand
            Dim strParts As String()

            lvwAccounts.BeginUpdate()

            lvwAccounts.Items.Clear()
            scmdLevel.Connection = cn

            ' VB Split returns a single empty element for an empty string, so an empty path is
            ' tested with Len below rather than by the part count.
            strParts = Split(txtLoc.Text, "\")

            If Len(txtLoc.Text) = 0 Then 'Current Year Top Level
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        ' At the top level a name is shown if any row carrying it is active.
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters ORDER BY strLvl1"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY ORDER BY strLvl1"
                    End If
                End If
            ElseIf strParts.Length = 1 Then 'QProfit Center Level up to 2
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        ' At deeper levels the NOT IN subquery hides a name if any row with that
                        ' name under the same parents is inactive, even when other rows with that
                        ' name are active.
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) " & _
                                                "AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) " & _
                                                "AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                End If
                ' With one part there is no separator, so the whole text is the level-1 value.
                scmdLevel.Parameters.AddWithValue("@SQLevel1", txtLoc.Text)
            ElseIf strParts.Length = 2 Then 'QProfit Center Level up to 3
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) " & _
                                                "AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) " & _
                                                "AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                End If
                scmdLevel.Parameters.AddWithValue("@SQLevel1", strParts(0))
                scmdLevel.Parameters.AddWithValue("@SQLevel2", strParts(1))
            ElseIf strParts.Length = 3 Then 'QProfit Center Level up to 4
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) " & _
                                                "AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) " & _
                                                "AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                End If
                scmdLevel.Parameters.AddWithValue("@SQLevel1", strParts(0))
                scmdLevel.Parameters.AddWithValue("@SQLevel2", strParts(1))
                scmdLevel.Parameters.AddWithValue("@SQLevel3", strParts(2))
            Else 'QProfit Center Level up to 5
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) " & _
                                                "AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) " & _
                                                "AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                    Else
                        scmdLevel.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                End If
                scmdLevel.Parameters.AddWithValue("@SQLevel1", strParts(0))
                scmdLevel.Parameters.AddWithValue("@SQLevel2", strParts(1))
                scmdLevel.Parameters.AddWithValue("@SQLevel3", strParts(2))
                scmdLevel.Parameters.AddWithValue("@SQLevel4", strParts(3))
            End If

            Using sdrLevel As SqlClient.SqlDataReader = scmdLevel.ExecuteReader()
                While sdrLevel.Read
                    lvwAccounts.Items.Add(CStr(sdrLevel(0)))
                End While
                sdrLevel.Close()
            End Using

            ' The list was just cleared, so nothing is selected and this leaves OK disabled.
            GoodToGo()

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally

            ' In Finally so the list view always leaves update mode, even when the query throws.
            lvwAccounts.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Selections stay in lvwAccounts after the dialog closes; OK can only be pressed once GoodToGo
    ''' has enabled it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switching to the current year resets the date range and the path, then reloads the top
    ''' level. The handler also fires when the option is unchecked, so the Checked test keeps it to
    ''' one refresh.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' Widening to the overall limits first ensures each narrower bound set below is valid
            ' at the moment it is assigned; DateTimePicker throws if MinDate exceeds MaxDate or
            ' Value is outside them.
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate

            dtpAsAt.MinDate = mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxDate = dteMaxJourDate
            dtpAsAt.Value = dteMaxJourDate
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using the previous year's start and its latest journal
    ''' date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate

            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = dteMaxJourDateLY
            dtpAsAt.Value = dteMaxJourDateLY
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current path and only re-queries it with the new inactive filter.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every item is selected it clears them all, otherwise it selects them
    ''' all, e.g. 2 of 3 selected becomes 3 of 3.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwAccounts.Items.Count <> 0 Then

            If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
                For Each i As ListViewItem In lvwAccounts.Items
                    i.Selected = False
                Next
            Else
                For Each i As ListViewItem In lvwAccounts.Items
                    i.Selected = True
                Next
                lvwAccounts.Focus()
            End If

            ' Brings OK's state in line with the final selection after the loop.
            GoodToGo()

        End If

    End Sub

    ''' <summary>
    ''' Activating an item, by double-click or Enter, drills into it just as the Open button does.
    ''' </summary>
    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        cmdOpen.PerformClick()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled exactly when at least one list item is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Drills into the first selected item by appending it to the path. With several items
    ''' selected, only SelectedItems(0) is used.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub

        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = lvwAccounts.SelectedItems(0).Text
        Else
            txtLoc.Text &= "\" & lvwAccounts.SelectedItems(0).Text
        End If

        ' Four parts means the next list is level 5, the deepest, so Open is disabled; e.g.
        ' "A\B\C" plus "D" gives four parts.
        If Split(txtLoc.Text, "\").Length = 4 Then cmdOpen.Enabled = False

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Moves up one level by dropping the last path segment, e.g. "A\B\C" becomes "A\B", then
    ''' re-enables Open and refreshes. One part, or an empty path (which also splits to one
    ''' element), clears the path; more than four parts leaves it unchanged.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        Dim strParts As String()

        If cmdOpen.Enabled = False Then
            cmdOpen.Enabled = True
        End If

        strParts = Split(txtLoc.Text, "\")

        If strParts.Length = 0 Then
            txtLoc.Clear()
        ElseIf strParts.Length = 1 Then
            txtLoc.Clear()
        ElseIf strParts.Length = 2 Then
            txtLoc.Text = strParts(0)
        ElseIf strParts.Length = 3 Then
            txtLoc.Text = strParts(0) & "\" & strParts(1)
        ElseIf strParts.Length = 4 Then
            txtLoc.Text = strParts(0) & "\" & strParts(1) & "\" & strParts(2)
        End If

        RefreshForm()

    End Sub

End Class
End Namespace
