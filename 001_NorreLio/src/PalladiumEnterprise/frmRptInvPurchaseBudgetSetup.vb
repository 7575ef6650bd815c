' Shows a dialog that collects report parameters: a date range bounded by the current or previous
' year's journal entries, and a vendor selection made by listing all vendors, picking them, or
' searching. Load reads the latest journal date from the current and prior-year journal tables
' into two fields. The year option handlers then use those fields as the upper bound of both date
' pickers. The vendor options, the search text and the inactive checkbox each reload the list
' through RefreshForm, and GoodToGo keeps OK enabled only while there is a usable selection. OK
' checks the range and the selection size before closing with DialogResult.OK.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvPurchaseBudgetSetup
    ''' <summary>
    ''' Latest current-year journal date, used as the date pickers' MaxDate for the current year;
    ''' Load never leaves it earlier than the start of the current year.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Prior-year counterpart; it keeps this default when tblJournalLY returns no rows or its query
    ''' fails.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

    Private Sub frmRptInvPurchaseTargetSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intScaleX As Integer

        Try
            GroupBox3.Text = String.Format("Filter {0}s", PL_NameVendors)
            optAll.Text = String.Format("All {0}s", PL_NameVendors)
            optSelected.Text = String.Format("Selected {0}s", PL_NameVendors)
            ' Defaults are applied only while no vendor option is checked. Checking optSelected
            ' fires its handler, which loads the list and closes the shared connection, so the
            ' next statement reopens it.
            If Not optAll.Checked And Not optSelected.Checked And Not optSearch.Checked Then
                dtpStart.Value = mSysVariables.dteCurrentYearBegan
                dtpFinish.Value = mSysVariables.dteSessionDate
                optSelected.Checked = True
            End If

            Dim sqcJournal As SqlClient.SqlCommand
            Dim sqcJournalLY As SqlClient.SqlCommand
            Dim sqlTest As String
            sqlTest = "SELECT MAX(dteJournalDate) FROM tblJournal"
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqcJournal = New SqlClient.SqlCommand(sqlTest, cn)
            sqlTest = "SELECT MAX(dteJournalDate) FROM tblJournalLY"
            sqcJournalLY = New SqlClient.SqlCommand(sqlTest, cn)
            Try
                ' MAX over an empty table still returns one row holding NULL, so HasRows is true
                ' and assigning DBNull to a Date throws; the Catch then falls back to the start of
                ' the current year.
                Using sqrJournal As SqlClient.SqlDataReader = sqcJournal.ExecuteReader
                    If sqrJournal.HasRows Then
                        sqrJournal.Read()
                        dteMaxJourDate = sqrJournal.Item(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    sqrJournal.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' When no prior-year date can be read, the previous-year option is disabled rather
                ' than given a substitute date.
                Using sqrJournal As SqlClient.SqlDataReader = sqcJournalLY.ExecuteReader
                    If sqrJournal.HasRows Then
                        sqrJournal.Read()
                        dteMaxJourDateLY = sqrJournal.Item(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    sqrJournal.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' Reached when opening the connection or building the commands fails, so both bounds
            ' get defaults.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' A latest date earlier than the range start would make MaxDate fall below MinDate, which
        ' DateTimePicker rejects. Clamping reduces such a range to the single first day.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        ' The prior-year fallback is the year's end rather than its start, so the whole prior year
        ' stays selectable.
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded

        ' Checking the option fires its CheckedChanged handler, which applies the bounds, so this
        ' must come after the clamping above.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then optCurrentYear.Checked = True

        ' Fonts are resized only for DPI strictly between 100 and 125: 120 resizes, while 96 and
        ' 144 do not. The empty list means no control is skipped.
        Using g As Graphics = Me.CreateGraphics
            intScaleX = g.DpiX
            Dim intScaleY As Integer = g.DpiY
        End Using
        If intScaleX > 100 And intScaleX < 125 Then
            Dim objControlSkip As New List(Of String)
            Dim objFontResize As New FontResize
            objFontResize.ChangeFontSize(Me, objControlSkip)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Picked or searched selections of this many vendors or more are refused: 2100 fails and
        ' 2099 passes.
        Const PL_MAX_RPT_LINES As Long = 2100
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With All, every listed vendor is marked selected, so the selection reflects the whole
        ' list and the size limit is not applied.
        If optAll.Checked Then
            For Each liVendor As ListViewItem In lvwNames.Items
                liVendor.Selected = True
            Next
        Else
            If lvwNames.SelectedItems.Count >= PL_MAX_RPT_LINES Then
                MessageBox.Show(String.Format("Maximum Selection Limit ({0}) has been Exceeded.{1}{1}Recommend that the Search be used to filter selection.", PL_MAX_RPT_LINES, vbNewLine), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        ' Unchecking does nothing here, because the newly checked option's handler sets the
        ' bounds.
        If optCurrentYear.Checked = True Then
            ' The limits are first widened to the full span, because DateTimePicker throws if
            ' MinDate is set above the current MaxDate or MaxDate below MinDate. Widening lets the
            ' new range be applied whatever the old one was.
            dtpStart.MinDate = PL_MinDate
            dtpStart.MaxDate = PL_MaxDate
            dtpFinish.MinDate = PL_MinDate
            dtpFinish.MaxDate = PL_MaxDate
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked = True Then
            ' Uses the same widen-then-narrow order as the current-year handler, with the
            ' prior-year bounds.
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
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged

    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged

    End Sub

    Private Sub dtpStartBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub dtpFinishBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' All disables manual picking but still reloads the list, so OK can then select every
        ' vendor shown.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the vendor list from tblVendors, with name as the item text and description as its
    ''' subitem. It opens and closes the shared connection on each call.
    ''' </summary>
    Private Sub RefreshForm()
        Dim sqcVendor As SqlClient.SqlCommand
        Dim sqlVendor As String = ""

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqcVendor = New SqlClient.SqlCommand
            sqcVendor.Connection = cn

            ' Populate Vendor List
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Searching needs at least three characters. Shorter text leaves the list empty,
                ' and the Finally block still ends the update, re-evaluates OK and closes the
                ' connection.
                If Len(txtSearch.Text) > 2 Then
                    sqlVendor = "SELECT strVendName, strVendDesc FROM tblVendors " & _
                                "WHERE (strVendName LIKE @SQSearchBy OR strVendDesc LIKE @SQSearchBy)"
                    If Not chkInactive.Checked Then
                        ' Inactive vendors are excluded unless chkInactive is checked, in both the
                        ' search and the full-list branches.
                        sqlVendor &= " And  bitInactive = 0 "
                    End If
                    sqcVendor.CommandText = sqlVendor
                    ' The text is wrapped in wildcards and passed as a parameter: "abc" becomes
                    ' "%abc%", which matches any name or description containing it.
                    sqcVendor.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                sqlVendor = "SELECT strVendName, strVendDesc FROM tblVendors"
                If Not chkInactive.Checked Then
                    sqlVendor &= " WHERE bitInactive = 0"
                End If
                sqcVendor.CommandText = sqlVendor
            End If
            ' Appended after either branch, so both queries return vendors sorted by name.
            sqcVendor.CommandText &= " ORDER BY strVendName"
            Using sqrVendor As SqlClient.SqlDataReader = sqcVendor.ExecuteReader()
                Do While sqrVendor.Read()
                    lvwNames.Items.Add(CStr(sqrVendor(0))).SubItems.Add(CStr(sqrVendor(1)))

                Loop
                sqrVendor.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            ' Runs in Finally so OK's state matches the rebuilt list even after an error or the
            ' early exit.
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is disabled only when nothing is selected and All is not chosen.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Works as a toggle: if every item is already selected it clears them all; otherwise it
        ' selects all and moves focus to the list.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each liVendor As ListViewItem In lvwNames.Items
                liVendor.Selected = False
            Next
        Else
            For Each liVendor As ListViewItem In lvwNames.Items
                liVendor.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.DoubleClick
        ' Double-click acts as OK only when OK is enabled, and goes through the same date and size
        ' checks.
        If OK_Button.Enabled = True Then OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
