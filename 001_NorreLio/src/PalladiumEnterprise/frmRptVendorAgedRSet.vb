' Collects the options for an aged vendor report: the report type, the as-at date, three aging
' periods, payment terms and a filter by vendor, category or department. Each aging period appears
' twice, as a day count in a spinner and as a date in a picker, and their change handlers keep
' both in step relative to the as-at date. RefreshForm fills the name list from the database for
' the chosen filter, and GoodToGo enables OK. Each query opens the shared connection cn if needed
' and closes it in its Finally block. Setting defaults during Load fires the radio handlers, so
' RefreshForm runs during Load.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptVendorAgedRSet

  Private Sub frmRptVendorAgedRSet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    ' Runs first so the terms combo is filled, with "All" selected, before any report defaults are
    ' set.
    LoadTerms()

    optSortNumber.Text = $"{PL_NameVendors} Number"
    optSortName.Text = $"{PL_NameVendors} Name"

    chkNewPagePerVendor.Text = $"New Page Per {PL_NameVendors}"

    If Not PL_MulticurrencyEnabled Then
      chkShowForeign.Checked = False
      chkShowForeign.Visible = False
    End If

    ' Defaults are applied only while neither report type is chosen, so choices already made on
    ' this form instance are not overwritten.
    If Not optSummary.Checked And Not optDetail.Checked Then

      dtpAsAt.MinDate = PL_MinDate
      ' A period picker cannot go further back than its spinner's maximum allows; for example, a
      ' maximum of 365 puts the earliest date 365 days before the session date.
      ' dtpAsAt_ValueChanged later moves these limits to the chosen as-at date.
      dtpPeriod1.MinDate = DateAdd(DateInterval.Day, nudPeriod1.Maximum * -1, mSysVariables.dteSessionDate)
      dtpPeriod2.MinDate = DateAdd(DateInterval.Day, nudPeriod2.Maximum * -1, mSysVariables.dteSessionDate)
      dtpPeriod3.MinDate = DateAdd(DateInterval.Day, nudPeriod3.Maximum * -1, mSysVariables.dteSessionDate)

      dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
      dtpPeriod1.MaxDate = mSysVariables.dteCurrentYearEnds
      dtpPeriod2.MaxDate = mSysVariables.dteCurrentYearEnds
      dtpPeriod3.MaxDate = mSysVariables.dteCurrentYearEnds

      ' Raises dtpAsAt_ValueChanged, which moves the period pickers' lower limits and dates to
      ' match this as-at date.
      dtpAsAt.Value = mSysVariables.dteSessionDate
      optSummary.Checked = True
      ' Checking All raises optAll_CheckedChanged, which runs RefreshForm and, on its first full
      ' pass, loads the company's aging periods.
      optAll.Checked = True
      optShowDoc.Checked = True
      ' Restored from the user settings; FormClosing writes it back.
      nudDays.Value = mSysVariables.PL_UserSettings.DaysVendAged
      optSortNumber.Checked = True
      chkGroupByTerms.Checked = True

      optFilterByVendor.Checked = True

      optFilterByVendor.Text = $"{PL_NameVendors}s"
      optFilterByCategory.Text = $"{PL_NameVendors} Categories"

      GroupBox2.Text = "Filter " & PL_NameVendors & "s"
      optAll.Text = "All " & PL_NameVendors & "s"
      optSelected.Text = "Selected " & PL_NameVendors & "s"

    End If

    Dim DpiX As Integer
    Dim DpiY As Integer
    Using grfx As Graphics = Me.CreateGraphics
      DpiX = grfx.DpiX
      DpiY = grfx.DpiY
    End Using
    ' The font change applies only when DPI is strictly between 100 and 125, as at 120 DPI; 96 and
    ' 144 are left alone.
    If DpiX > 100 And DpiX < 125 Then
      Dim AllLabels As New List(Of String)
      Dim FR As New FontResize
      FontResize.ChangeFontSize(Me, AllLabels)
    End If

  End Sub

  Private Sub frmRptVendorAgedRSet_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' Saved on every close, whether the dialog is confirmed or cancelled.
    mSysVariables.PL_UserSettings.DaysVendAged = nudDays.Value

  End Sub

  ''' <summary>
  ''' Becomes True after the periods are read from tblCoOpts, so later refreshes keep the user's
  ''' period values.
  ''' </summary>
  Private blnPeriodsLoaded As Boolean = False

  Private Sub RefreshForm()
    'Reload Names List View

    Dim cmd As SqlCommand

    Try

      If cn.State <> ConnectionState.Open Then
        cn.Open()
      End If

      If optFilterByVendor.Checked Then

        cmd = New SqlCommand
        cmd.Connection = cn

        lvwNames.BeginUpdate()
        lvwNames.Items.Clear()
        lvwNames.Columns(0).Width = 150

        If optSearch.Checked Then

          ' A search needs at least three characters. With fewer, the sub exits with the list
          ' already cleared; the Finally block still ends the update, runs GoodToGo and closes the
          ' connection, but the periods are not loaded on that pass.
          If Len(txtSearch.Text) > 2 Then
            cmd.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE (strVendName LIKE @SQSearchBy OR strVendDesc LIKE @SQSearchBy)"
            cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
          Else
            Exit Sub
          End If

        Else
          cmd.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors"
        End If

        If MainForm.blnBPToolsMode = False Then
          ' Outside BPTools mode, only categories the current user may see are kept: a category
          ' with no rows in tblVendorCatSec is open to everyone, while a category with rows is
          ' kept only if one of them names this user. IIf adds AND when the search branch has
          ' already written a WHERE clause, and WHERE otherwise.
          cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
          cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
        End If
        cmd.CommandText &= " ORDER BY strVendName"

        Using oDataReader As SqlDataReader = cmd.ExecuteReader
          Do While oDataReader.Read = True
            lvwNames.Items.Add(CStr(oDataReader(0))).SubItems.Add(CStr(oDataReader(1)))
          Loop
          oDataReader.Close()
        End Using

      ElseIf optFilterByCategory.Checked Then

        cmd = New SqlCommand
        cmd.Connection = cn

        lvwNames.BeginUpdate()
        lvwNames.Items.Clear()
        lvwNames.Columns(0).Width = 150

        If optSearch.Checked Then

          If Len(txtSearch.Text) > 2 Then
            cmd.CommandText = "SELECT strVendCategory, strDesc FROM tblVendorCat WHERE (strVendCategory LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy)"
            cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
          Else
            Exit Sub
          End If

        Else
          cmd.CommandText = "SELECT strVendCategory, strDesc FROM tblVendorCat"
        End If

        If MainForm.blnBPToolsMode = False Then
          ' Uses the same category visibility rule as the vendor list, here applied to the
          ' categories themselves.
          cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
          cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
        End If
        cmd.CommandText &= " ORDER BY strVendCategory"

        Using oDataReader As SqlDataReader = cmd.ExecuteReader
          Do While oDataReader.Read = True
            lvwNames.Items.Add(CStr(oDataReader(0))).SubItems.Add(CStr(oDataReader(1)))
          Loop
          oDataReader.Close()
        End Using

      ElseIf optFilterByDept.Checked Then

        cmd = New SqlCommand
        cmd.Connection = cn

        lvwNames.BeginUpdate()
        lvwNames.Items.Clear()
        lvwNames.Columns(0).Width = 150

        If optSearch.Checked Then

          If Len(txtSearch.Text) > 2 Then
            cmd.CommandText = "SELECT intDept, strDesc FROM tblDepartments WHERE (intDept LIKE @SQSearchBy) OR (strDesc LIKE @SQSearchBy) ORDER BY intDept"
            cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
          Else
            Exit Sub
          End If

        Else

          cmd.CommandText = "SELECT intDept, strDesc FROM tblDepartments ORDER BY intDept"
          ' Adds a pseudo-entry with department 0 ahead of the database rows, but only when
          ' listing all departments, not when searching.
          lvwNames.Items.Add(0).SubItems.Add("<<No Department>>")

        End If

        Using oDataReader As SqlDataReader = cmd.ExecuteReader
          Do While oDataReader.Read = True
            lvwNames.Items.Add(CStr(oDataReader(0))).SubItems.Add(CStr(oDataReader(1)))
          Loop
          oDataReader.Close()
        End Using

      End If

      'Load Days from co opts
      Dim nDay1 As Integer = "30"
      Dim nDay2 As Integer = "60"
      Dim nDay3 As Integer = "90"

      Using oDataReader As SqlDataReader = New SqlCommand("SELECT intPayPeriod1, intPayPeriod2, intPayPeriod3 FROM tblCoOpts", cn).ExecuteReader
        Do While oDataReader.Read = True
          nDay1 = oDataReader(0)
          nDay2 = oDataReader(1)
          nDay3 = oDataReader(2)
        Loop
        oDataReader.Close()
      End Using

      ' Order matters because each assignment fires its handler, which may push the next period
      ' up. Starting from all zeros, loading 30 first makes period 2 become 60 and then period 3
      ' become 90 before their own values arrive. Only the first refresh loads the company
      ' options, so periods the user changed are kept.
      If Not blnPeriodsLoaded Then
        nudPeriod1.Value = nDay1
        nudPeriod2.Value = nDay2
        nudPeriod3.Value = nDay3
        blnPeriodsLoaded = True
      End If

    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me, False)

    Finally
      ' Runs even after an early Exit Sub, pairing with BeginUpdate so the list repaints.
      lvwNames.EndUpdate()
      GoodToGo()
      Try
        ' State is tested as a number, so any state other than Closed, which is zero, closes the
        ' connection. Errors from closing are ignored.
        If cn.State Then
          cn.Close()
        End If
      Catch

      End Try
    End Try

  End Sub

  ''' <summary>
  ''' Double-clicking a name also confirms the dialog.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lvwNames.DoubleClick

    DialogResult = DialogResult.OK
    Me.Close()

  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

    DialogResult = DialogResult.Cancel
    Me.Close()

  End Sub

  Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

    RefreshForm()

  End Sub

  Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged

    If optSummary.Checked Then
      gbxDetail.Enabled = False
      chkNewPagePerVendor.Enabled = False
      chkNewPagePerVendor.Checked = False
    End If

  End Sub

  Private Sub optDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged

    If optDetail.Checked Then
      gbxDetail.Enabled = True
      chkNewPagePerVendor.Enabled = True
    End If

  End Sub

  Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

    If lvwNames.Items.Count = 0 Then
      Exit Sub
    End If

    ' Works as a toggle: if every item is already selected, all are cleared; otherwise all are
    ' selected.
    If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
      For Each li As ListViewItem In lvwNames.Items
        li.Selected = False
      Next
    Else
      For Each li As ListViewItem In lvwNames.Items
        li.Selected = True
      Next
      lvwNames.Focus()
    End If

    GoodToGo()

  End Sub

  Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged

    GoodToGo()

  End Sub

  Private Sub GoodToGo()

    ' OK is available when all records are included, or when at least one name is picked in
    ' Selected mode.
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

  Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

    txtSearch.Enabled = optSearch.Checked
    ' Unchecking search does not refresh here; the other radio button's handler does that.
    If optSearch.Checked = True Then RefreshForm()

  End Sub

  Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

    If optAll.Checked = True Then
      ' With All chosen the list only shows what will be included, so picking items is disabled.
      lvwNames.Enabled = False
      cmdSelectAll.Enabled = False
      RefreshForm()
    Else
      lvwNames.Enabled = True
      cmdSelectAll.Enabled = True
    End If

  End Sub

  Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged

    If optSelected.Checked Then
      RefreshForm()
    End If

  End Sub

  Private Sub chkUseCalAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged

    ' The days-overdue options apply only when calendar aging is off.
    If chkUseCalAge.Checked = False Then
      gbxDaysOverdue.Enabled = True
    Else
      gbxDaysOverdue.Enabled = False
    End If

  End Sub

  Private Sub dtpAsAt_ValueChanged(sender As Object, e As System.EventArgs) Handles dtpAsAt.ValueChanged

    dtpPeriod1.MinDate = DateAdd(DateInterval.Day, nudPeriod1.Maximum * -1, dtpAsAt.Value)
    dtpPeriod2.MinDate = DateAdd(DateInterval.Day, nudPeriod2.Maximum * -1, dtpAsAt.Value)
    dtpPeriod3.MinDate = DateAdd(DateInterval.Day, nudPeriod3.Maximum * -1, dtpAsAt.Value)

    ' Each date is the as-at date less the spinner's days; for example, an as-at date of 31 March
    ' with 30 days gives 1 March. Setting a date raises the picker's handler, which works out the
    ' same day count again.
    dtpPeriod1.Value = DateAdd(DateInterval.Day, CInt(nudPeriod1.Value) * -1, dtpAsAt.Value)
    dtpPeriod2.Value = DateAdd(DateInterval.Day, CInt(nudPeriod2.Value) * -1, dtpAsAt.Value)
    dtpPeriod3.Value = DateAdd(DateInterval.Day, CInt(nudPeriod3.Value) * -1, dtpAsAt.Value)

  End Sub

  Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged

    Dim nDay As Integer = 0
    Try
      ' The day count is the as-at date minus the picked date. A date after the as-at date gives a
      ' negative count, which is stored as zero.
      nDay = DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value)
      If nDay < 0 Then
        nudPeriod1.Value = 0
      Else
        nudPeriod1.Value = nDay
      End If
    Catch
      ' Reached when the count is above the spinner's maximum and setting Value throws; the picker
      ' is then moved to the earliest date the spinner can represent.
      dtpPeriod1.Value = DateAdd(DateInterval.Day, nudPeriod1.Maximum * -1, dtpAsAt.Value)
    End Try

  End Sub

  Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged

    Dim nDay As Integer = 0
    Try
      nDay = DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value)
      If nDay < 0 Then
        nudPeriod2.Value = 0
      Else
        nudPeriod2.Value = nDay
      End If
    Catch
      dtpPeriod2.Value = DateAdd(DateInterval.Day, nudPeriod2.Maximum * -1, dtpAsAt.Value)
    End Try

  End Sub

  Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged

    Dim nDay As Integer = 0
    Try
      nDay = DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value)
      If nDay < 0 Then
        nudPeriod3.Value = 0
      Else
        nudPeriod3.Value = nDay
      End If
    Catch
      dtpPeriod3.Value = DateAdd(DateInterval.Day, nudPeriod3.Maximum * -1, dtpAsAt.Value)
    End Try

  End Sub

  ''' <summary>
  ''' Gap in days used when a later period is pushed up to stay above an earlier one.
  ''' </summary>
  Dim intPeriodDiff As Integer = 30

  Private Sub nudPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod1.ValueChanged

    ' Keeps period 2 at or above period 1. For example, with period 1 raised to 70 and period 2 at
    ' 60, period 2 becomes 100, capped at its maximum; that change in turn fires
    ' nudPeriod2_ValueChanged, which may push period 3.
    If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then nudPeriod2.Value = Math.Min(CInt(nudPeriod1.Value) + intPeriodDiff, CInt(nudPeriod2.Maximum))
    dtpPeriod1.Value = DateAdd(DateInterval.Day, CInt(nudPeriod1.Value) * -1, dtpAsAt.Value)

  End Sub

  Private Sub nudPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod2.ValueChanged

    If CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then nudPeriod3.Value = Math.Min(CInt(nudPeriod2.Value) + intPeriodDiff, CInt(nudPeriod3.Maximum))
    dtpPeriod2.Value = DateAdd(DateInterval.Day, CInt(nudPeriod2.Value) * -1, dtpAsAt.Value)

  End Sub

  Private Sub nudPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod3.ValueChanged

    ' This compares period 2 with period 3, so lowering period 3 below period 2 raises it again.
    ' For example, with period 2 at 60, entering 50 gives 90, capped at the maximum.
    If CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then nudPeriod3.Value = Math.Min(CInt(nudPeriod2.Value) + intPeriodDiff, CInt(nudPeriod3.Maximum))
    dtpPeriod3.Value = DateAdd(DateInterval.Day, CInt(nudPeriod3.Value) * -1, dtpAsAt.Value)

  End Sub

  ''' <summary>
  ''' Handles all three filter buttons. A switch raises one event for the button being unchecked and
  ''' one for the button being checked, so the list may be refreshed twice.
  ''' </summary>
  Private Sub optFilterByVendor_CheckedChanged(sender As Object, e As System.EventArgs) Handles optFilterByVendor.CheckedChanged, optFilterByCategory.CheckedChanged, optFilterByDept.CheckedChanged

    If optFilterByVendor.Checked Then

      GroupBox2.Text = $"Filter {PL_NameVendors}s"
      optAll.Text = $"All {PL_NameVendors}s"
      optSelected.Text = $"Selected {PL_NameVendors}s"

    ElseIf optFilterByCategory.Checked Then

      GroupBox2.Text = "Filter Categories"
      optAll.Text = "All Categories"
      optSelected.Text = "Selected Categories"

    ElseIf optFilterByDept.Checked Then

      GroupBox2.Text = "Filter Departments"
      optAll.Text = "All Departments"
      optSelected.Text = "Selected Departments"

    End If

    ' Clearing a non-empty search raises txtSearch_TextChanged, which refreshes as well, so the
    ' search from the previous filter never carries over.
    txtSearch.Text = ""
    RefreshForm()

  End Sub

  Private Sub LoadTerms()

    Try
      cboTerms.Items.Clear()
      ' "All" is kept at index 0 and selected after the load, so the default is no terms filter.
      cboTerms.Items.Add("All")
      If cn.State <> ConnectionState.Open Then
        cn.Open()
      End If

      Using oDataReader As SqlDataReader = New SqlCommand("SELECT strTerm FROM tblTerms ORDER BY strTerm", cn).ExecuteReader
        Do While oDataReader.Read
          cboTerms.Items.Add(CStr(oDataReader(0)))
        Loop
      End Using
      cboTerms.SelectedIndex = 0

    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me, False)

    Finally
      If cn.State Then cn.Close()
    End Try

  End Sub

End Class
End Namespace
