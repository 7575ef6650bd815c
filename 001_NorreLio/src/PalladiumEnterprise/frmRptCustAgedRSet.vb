' Drives a setup dialog for the customer aged report, where the user picks the date, the ageing
' periods, the sort order, the balance filters and a set of customers, categories, sales persons
' or departments. The Load handler reads company options and, on first open only, sets defaults.
' Option, search and sort changes call RefreshForm, which fills lvwNames from the table that
' matches the chosen filter and then calls GoodToGo to decide whether OK is allowed. The three
' period day counts and their date pickers update each other through ValueChanged handlers, which
' keep the days in rising order relative to dtpAsAt.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustAgedRSet
    ''' <summary>
    ''' Gap in days added when a later period has to be pushed past an earlier one, before capping
    ''' at that control's Maximum.
    ''' </summary>
    Private intPeriodDiff As Integer = 30
    ''' <summary>
    ''' Loaded from tblCoOpts in Load; chkOpenSalesOrder is enabled only when this is True.
    ''' </summary>
    Private blnAllowReceiptOnSalesOrder As Boolean = False

    ''' <summary>
    ''' Lets Panel1_MouseMove show the disabled-feature tooltip once, until the mouse leaves every
    ''' control.
    ''' </summary>
    Private blnIsToolTipShown As Boolean = False
    ''' <summary>
    ''' Becomes True after RefreshForm first copies the stored periods into the day boxes, so later
    ''' refreshes don't overwrite the user's edits.
    ''' </summary>
    Private blnPeriodsLoaded As Boolean = False
    ''' <summary>
    ''' Guard that is True during Load, so handlers fired by setting defaults return from
    ''' RefreshForm at once instead of querying.
    ''' </summary>
    Private blnFormLoading As Boolean = False
    ''' <summary>
    ''' Handles Me.Load and applies settings in a set order: company options, terms, labels,
    ''' first-open defaults, font scaling, and finally one list refresh.
    ''' </summary>
    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim blnDisplayAgo As Boolean
        Dim intScale_X As Integer

        blnFormLoading = True

        Try
            ' The shared connection is opened here and closed in Finally, as every query method in
            ' this form does.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Gets the Setting for Releiving Documents.
            Dim cmd As New SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn)

            ' If tblCoOpts has several rows, the last one read decides the flag; with no rows it
            ' stays False.
            Using reader As SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    blnAllowReceiptOnSalesOrder = (reader.Item(0))
                End While
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

        ' A disabled checkbox lets Panel1_MouseMove explain why the feature is off.
        If blnAllowReceiptOnSalesOrder Then
            chkOpenSalesOrder.Enabled = True
        Else
            chkOpenSalesOrder.Enabled = False
        End If

        LoadTerms()
        Me.Text = PL_NameCustomer & " Aged"
        optSortNumber.Text = PL_NameCustomer & " Number"
        optSortName.Text = PL_NameCustomer & " Name"

        ' Without multi-currency the foreign-amount checkbox is hidden, and chkActivateWrap moves
        ' left to line up with optSummary.
        If PL_MulticurrencyEnabled = False Then
            chkShowForeign.Checked = False
            chkShowForeign.Visible = False
            chkActivateWrap.Left = optSummary.Left
        End If
        blnDisplayAgo = True
        ' Neither layout option is checked only when the dialog has no earlier choices, so this
        ' branch sets first-time defaults and marks that a list refresh is needed.
        If optSummary.Checked = False And optDetail.Checked = False Then
            blnDisplayAgo = False

            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            ' Each period date can go back as many days as its day box's Maximum; for example, a
            ' Maximum of 365 makes the earliest date 365 days before the session date.
            dtpPeriod1.MinDate = DateAdd(DateInterval.Day, (nudPeriod1.Maximum * -1), mSysVariables.dteSessionDate)
            dtpPeriod2.MinDate = DateAdd(DateInterval.Day, (nudPeriod2.Maximum * -1), mSysVariables.dteSessionDate)
            dtpPeriod3.MinDate = DateAdd(DateInterval.Day, (nudPeriod3.Maximum * -1), mSysVariables.dteSessionDate)

            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod1.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod2.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpPeriod3.MaxDate = mSysVariables.dteCurrentYearEnds


            dtpAsAt.Value = mSysVariables.dteSessionDate

            ' Each of these assignments fires its CheckedChanged handler. Any RefreshForm call
            ' they cause returns at once because blnFormLoading is still True.
            optSummary.Checked = True
            optAllocation.Checked = True
            optAll.Checked = True
            optShowDue.Checked = True
            ' Restores the days value that FormClosing stored in the user settings.
            nudDays.Value = mSysVariables.PL_UserSettings.DaysCustAged
            optSortNumber.Checked = True
            chkGroupByTerms.Checked = True
            optBalanceAll.Checked = True

            optFilterByCustomer.Checked = True
            optFilterByCustomer.Text = String.Format("{0}s", PL_NameCustomer)
            optFilterByCategory.Text = String.Format("{0} Categories", PL_NameCustomer)
            GroupBox2.Text = "Filter " & PL_NameCustomer & "s"
            optAll.Text = "All " & PL_NameCustomer & "s"
            optSelected.Text = "Selected " & PL_NameCustomer & "s"
        End If

        Using Scale As Graphics = Me.CreateGraphics
            intScale_X = CInt(Scale.DpiX())
            Dim intScale_Y = CInt(Scale.DpiY())
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 passes, so 120 DPI runs the resize
        ' and 96 DPI does not. The empty list passed to it names no controls to preserve.
        If intScale_X > 100 And intScale_X < 125 Then
            Dim lstPreserveFontSizes As New List(Of String)
            Dim clsFontResizer As New FontResize
            clsFontResizer.ChangeFontSize(Me, lstPreserveFontSizes)
        End If
        ' The loading flag is cleared before GoodToGo and RefreshForm so that both do their work.
        blnFormLoading = False
        GoodToGo()

        ' Only the first-open path needs this refresh. On other opens, RefreshForm is driven by
        ' later option changes.
        If blnDisplayAgo = False Then
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Saves the days value on any close, whether by OK, Cancel or the window box, so the next
    ''' first-open default starts from it.
    ''' </summary>
    Private Sub frmRptCustAgedRSet_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mSysVariables.PL_UserSettings.DaysCustAged = nudDays.Value
    End Sub

    ''' <summary>
    ''' Rebuilds lvwNames for whichever filter option is checked. Column 0 holds the code or name
    ''' and column 1 the description, where there is one. It then reads the stored ageing periods.
    ''' Finally always ends the list update, re-runs GoodToGo and closes the connection, ignoring
    ''' any close error.
    ''' </summary>
    Private Sub RefreshForm()
        If blnFormLoading Then Exit Sub
        Dim intCurrent As Integer
        Dim intPeriod1 As Integer
        Dim intPeriod2 As Integer

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            If optFilterByCustomer.Checked Then
                Dim cmd As New SqlCommand
                cmd.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150
                ' In search mode, text of two characters or fewer exits after the list was
                ' cleared, leaving it empty. Finally still runs, but the period query below is
                ' skipped. For example, "ab" shows nothing, while "abc" matches any name or
                ' description containing "abc".
                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                End If

                ' Outside BP tools mode, the rows are limited to categories with no rows in
                ' tblCustomerCatSec, or whose security rows include the current user. The IIf adds
                ' AND after the search WHERE, or starts a new WHERE.
                If MainForm.blnBPToolsMode = False Then
                    cmd.CommandText = cmd.CommandText & IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & _
                        " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' Only this branch honours the sort options; the other branches use a fixed ORDER
                ' BY.
                If optSortName.Checked Then
                    cmd.CommandText = cmd.CommandText & " ORDER BY strCustDesc"
                Else
                    cmd.CommandText = cmd.CommandText & " ORDER BY strCustName"
                End If
                Using reader As SqlDataReader = cmd.ExecuteReader
                    While reader.Read
                        lvwNames.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                    End While
                    reader.Close()
                End Using
            ElseIf optFilterByCategory.Checked Then
                Dim cmd As New SqlCommand
                cmd.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150
                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        cmd.CommandText = "SELECT strCustCategory, strDesc FROM tblCustomerCat WHERE (strCustCategory LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy)"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmd.CommandText = "SELECT strCustCategory, strDesc FROM tblCustomerCat"
                End If

                ' The same category security clause is applied to the category list itself, so a
                ' user sees only the categories they could see customers in.
                If MainForm.blnBPToolsMode = False Then
                    cmd.CommandText = cmd.CommandText & IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & _
                        " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                cmd.CommandText = cmd.CommandText & " ORDER BY strCustCategory"

                Using reader As SqlDataReader = cmd.ExecuteReader
                    While reader.Read
                        lvwNames.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                    End While
                    reader.Close()
                End Using

            ElseIf optFilterBySalesPersons.Checked Then
                Dim cmd As New SqlCommand
                cmd.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                ' A wider first column is used because this list has no description column.
                lvwNames.Columns(0).Width = 400
                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        ' Workshop technicians are excluded in both the search and the full query.
                        cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE strSalesName LIKE @SQSearchBy AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
                End If
                ' This pseudo entry is added before the rows are read, so it stays at the top,
                ' even in search mode.
                lvwNames.Items.Add("<<No Sales Person>>")
                Using reader As SqlDataReader = cmd.ExecuteReader
                    While reader.Read
                        lvwNames.Items.Add(CStr(reader.Item(0)))
                    End While
                    reader.Close()
                End Using
            ElseIf optFilterByDept.Checked Then
                Dim cmd As New SqlCommand
                cmd.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150
                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        ' Searching compares the department number with LIKE as well as the
                        ' description.
                        cmd.CommandText = "SELECT intDept, strDesc FROM tblDepartments WHERE (intDept LIKE @SQSearchBy) OR (strDesc LIKE @SQSearchBy) ORDER BY intDept"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmd.CommandText = "SELECT intDept, strDesc FROM tblDepartments ORDER BY intDept"
                    ' The "no department" row with number 0 appears only in the full list, not in
                    ' search results.
                    lvwNames.Items.Add(0).SubItems.Add("<<No Department>>")
                End If

                Using reader As SqlDataReader = cmd.ExecuteReader
                    While reader.Read
                        lvwNames.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                    End While
                    reader.Close()
                End Using
            End If
            ' These defaults are used when tblCoOpts has no row. The stored periods are applied
            ' on the first list refresh only, so periods the user typed are kept when the filter,
            ' search text or sort changes.
            intCurrent = "30"
            intPeriod1 = "60"
            intPeriod2 = "90"

            ' With several tblCoOpts rows, the last row read supplies the three periods.
            Dim cmd1 As New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", cn)

            Using reader As SqlDataReader = cmd1.ExecuteReader
                While reader.Read
                    intCurrent = (reader.Item(0))
                    intPeriod1 = (reader.Item(1))
                    intPeriod2 = (reader.Item(2))
                End While
                reader.Close()
            End Using

            ' Each assignment fires the matching nudPeriod handler, which reorders the periods if
            ' needed and moves that period's date picker.
            If Not blnPeriodsLoaded Then
                nudPeriod1.Value = intCurrent
                nudPeriod2.Value = intPeriod1
                nudPeriod3.Value = intPeriod2
                blnPeriodsLoaded = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            ' A failing Close is swallowed here, so an error in Finally can't hide the original
            ' error or leave the list stuck in update mode.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Closes with an OK result; the chosen settings stay in the form's controls.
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
    ''' Every keystroke re-queries, but RefreshForm only searches once more than two characters are
    ''' typed.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the selection: with 5 items all selected it clears all 5, and with 3 of 5 selected
    ''' it selects all 5. An empty list does nothing.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is allowed when "All" is chosen, or when at least one list item is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If optAll.Checked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The text box is editable only in search mode, and the list is re-queried only when search
    ''' mode turns on.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' With "All" chosen, the list and the select-all button are disabled, since no selection is
    ''' needed.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes only on becoming checked, which also re-runs GoodToGo now that a selection is
    ''' required.
    ''' </summary>
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Ticking calendar ageing disables the days-overdue group.
    ''' </summary>
    Private Sub chkUseCalAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged
        If chkUseCalAge.Checked = False Then
            gbxDaysOverdue.Enabled = True
        Else
            gbxDaysOverdue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moving the as-at date shifts the date pickers' lower bounds and re-derives each period date
    ''' from its day count. For example, with an as-at date of 31 March, 30 days gives 1 March. Each
    ''' Value change fires the dtpPeriod handler, which yields the same day count.
    ''' </summary>
    Private Sub dtpAsAt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged
        dtpPeriod1.MinDate = DateAdd(DateInterval.Day, (nudPeriod1.Maximum * -1), dtpAsAt.Value)
        dtpPeriod2.MinDate = DateAdd(DateInterval.Day, (nudPeriod2.Maximum * -1), dtpAsAt.Value)
        dtpPeriod3.MinDate = DateAdd(DateInterval.Day, (nudPeriod3.Maximum * -1), dtpAsAt.Value)

        dtpPeriod1.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod1.Value) * -1), dtpAsAt.Value)
        dtpPeriod2.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod2.Value) * -1), dtpAsAt.Value)
        dtpPeriod3.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod3.Value) * -1), dtpAsAt.Value)
    End Sub

    ''' <summary>
    ''' Turns a picked date into a day count before the as-at date. A date after the as-at date
    ''' gives 0. If the count can't be stored, for example when it is above the box's Maximum, the
    ''' date resets to Maximum days back, and that re-entry stores the Maximum.
    ''' </summary>
    Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged
        Dim i As Integer = 0
        Try
            i = DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value)
            If i < 0 Then
                nudPeriod1.Value = 0
            Else
                nudPeriod1.Value = i
            End If
        Catch
            dtpPeriod1.Value = DateAdd(DateInterval.Day, (nudPeriod1.Maximum * -1), dtpAsAt.Value)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the first period: a picked date becomes days before the as-at date, with a later
    ''' date giving 0 and a failure resetting the date to the Maximum.
    ''' </summary>
    Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged
        Dim i As Integer = 0
        Try
            i = DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value)
            If i < 0 Then
                nudPeriod2.Value = 0
            Else
                nudPeriod2.Value = i
            End If
        Catch
            dtpPeriod2.Value = DateAdd(DateInterval.Day, (nudPeriod2.Maximum * -1), dtpAsAt.Value)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the other periods: a picked date becomes days before the as-at date, with a later
    ''' date giving 0 and a failure resetting the date to the Maximum.
    ''' </summary>
    Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged
        Dim i As Integer = 0
        Try
            i = DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value)
            If i < 0 Then
                nudPeriod3.Value = 0
            Else
                nudPeriod3.Value = i
            End If
        Catch
            dtpPeriod3.Value = DateAdd(DateInterval.Day, (nudPeriod3.Maximum * -1), dtpAsAt.Value)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps period 1 from exceeding period 2. For example, with period 1 at 75 and period 2 at 60,
    ''' period 2 becomes 105, or its Maximum if smaller. That change fires the period 2 handler,
    ''' which can push period 3 in turn.
    ''' </summary>
    Private Sub nudPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod1.ValueChanged
        If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(CInt(nudPeriod1.Value) + intPeriodDiff, CInt(nudPeriod2.Maximum))
        End If
        dtpPeriod1.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod1.Value) * -1), dtpAsAt.Value)
    End Sub

    ''' <summary>
    ''' If period 2 drops below period 1, it is raised back to period 1 plus the gap. Otherwise, if
    ''' it now exceeds period 3, period 3 is pushed. Setting period 2 here re-enters this handler,
    ''' which then checks period 3.
    ''' </summary>
    Private Sub nudPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod2.ValueChanged
        If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(CInt(nudPeriod1.Value) + intPeriodDiff, CInt(nudPeriod2.Maximum))
        ElseIf CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(CInt(nudPeriod2.Value) + intPeriodDiff, CInt(nudPeriod3.Maximum))
        End If
        dtpPeriod2.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod2.Value) * -1), dtpAsAt.Value)
    End Sub

    ''' <summary>
    ''' A period 3 below period 2 is raised to period 2 plus the gap, capped at its Maximum. The
    ''' re-entered handler then finds the order correct and only moves the date.
    ''' </summary>
    Private Sub nudPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod3.ValueChanged
        If CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(CInt(nudPeriod2.Value) + intPeriodDiff, CInt(nudPeriod3.Maximum))
        End If
        dtpPeriod3.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod3.Value) * -1), dtpAsAt.Value)
    End Sub

    ''' <summary>
    ''' Handles both layout options. Summary disables the display-method group and shows the wrap
    ''' checkbox. Each change resets the display method to allocation.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged, optSummary.CheckedChanged
        If optSummary.Checked Then
            gbxDisplayMethod.Enabled = False
        Else
            gbxDisplayMethod.Enabled = True
        End If
        optAllocation.Checked = True
        chkActivateWrap.Visible = optSummary.Checked
    End Sub

    ''' <summary>
    ''' Handles all four filter options, so one switch fires it for the option losing its check and
    ''' for the one gaining it. Both calls read the current checked state. Clearing a non-empty
    ''' search box also fires txtSearch_TextChanged.
    ''' </summary>
    Private Sub optFilterByCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilterByCustomer.CheckedChanged, optFilterByDept.CheckedChanged, optFilterBySalesPersons.CheckedChanged, optFilterByCategory.CheckedChanged
        If optFilterByCustomer.Checked = True Then
            GroupBox2.Text = String.Format("Filter {0}s", PL_NameCustomer)
            optAll.Text = String.Format("All {0}s", PL_NameCustomer)
            optSelected.Text = String.Format("Selected {0}s", PL_NameCustomer)
        ElseIf optFilterByCategory.Checked = True Then
            GroupBox2.Text = "Filter Categories"
            optAll.Text = "All Categories"
            optSelected.Text = "Selected Categories"
        ElseIf optFilterBySalesPersons.Checked = True Then
            GroupBox2.Text = "Filter Sales Persons"
            optAll.Text = "All Sales Persons"
            optSelected.Text = "Selected Sales Persons"
        ElseIf optFilterByDept.Checked = True Then
            GroupBox2.Text = "Filter Departments"
            optAll.Text = "All Departments"
            optSelected.Text = "Selected Departments"
        End If
        txtSearch.Text = ""
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Fills the terms box with "All" at index 0, followed by every term in alphabetical order, and
    ''' selects "All" as the default.
    ''' </summary>
    Private Sub LoadTerms()
        Dim cmd As SqlCommand
        Try
            cboTerms.Items.Clear()
            cboTerms.Items.Add("All")

            If cn.State <> ConnectionState.Open Then cn.Open()
            cmd = New SqlCommand("SELECT strTerm FROM tblTerms ORDER BY strTerm", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    cboTerms.Items.Add(CStr(dr(0)))
                End While
            End Using

            cboTerms.SelectedIndex = 0

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the explanation at the centre of whichever Panel1 control the mouse is over while
    ''' chkOpenSalesOrder is disabled, at most once. Leaving all controls hides it and allows it to
    ''' show again.
    ''' </summary>
    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        Dim ctlHover As Control = Panel1.GetChildAtPoint(e.Location)
        If ctlHover IsNot Nothing Then
            If chkOpenSalesOrder.Enabled = False AndAlso blnIsToolTipShown = False Then
                'Mouse is on a control, chkOpenSalesOrder is disabled, a tool tip hasn't been shown yet
                If blnIsToolTipShown = False Then
                    ttFrmRptCustAgedSetup.Show("This feature is only available when you have Allowed Receipt processing to Sales Orders.", ctlHover, ctlHover.Width / 2, ctlHover.Height / 2)
                    blnIsToolTipShown = True
                Else
                    ttFrmRptCustAgedSetup.Hide(chkOpenSalesOrder)
                    blnIsToolTipShown = False
                End If
            End If
        Else
            'Mouse isn't on any control, hide the tooltip
            ttFrmRptCustAgedSetup.Hide(chkOpenSalesOrder)
            blnIsToolTipShown = False
        End If
    End Sub

    ''' <summary>
    ''' Re-queries only for the customer filter, the one branch that uses the sort, and only on the
    ''' option becoming checked.
    ''' </summary>
    Private Sub optSortNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSortNumber.CheckedChanged
        If optFilterByCustomer.Checked = True And optSortNumber.Checked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Like the number sort, this refreshes only under the customer filter when the option becomes
    ''' checked.
    ''' </summary>
    Private Sub optSortName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSortName.CheckedChanged
        If optFilterByCustomer.Checked = True And optSortName.Checked = True Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Leaving this option resets its amount to 0 and disables it, so an old limit is not kept.
    ''' </summary>
    Private Sub optBalanceLesser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBalanceLesser.CheckedChanged
        If optBalanceLesser.Checked Then
            nudBalanceLesser.Enabled = True
        Else
            nudBalanceLesser.Value = 0
            nudBalanceLesser.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Leaving this option resets its amount to 0 and disables it, so an old limit is not kept.
    ''' </summary>
    Private Sub optBalanceGreater_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBalanceGreater.CheckedChanged
        If optBalanceGreater.Checked Then
            nudBalanceGreater.Enabled = True
        Else
            nudBalanceGreater.Value = 0
            nudBalanceGreater.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the list acts as OK, but only when GoodToGo has enabled OK.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        If OK_Button.Enabled Then
            Call OK_Button_Click(sender, e)
        End If

    End Sub


End Class
End Namespace
