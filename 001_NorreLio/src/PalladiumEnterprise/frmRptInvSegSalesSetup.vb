' A report-setup dialog that gathers a date range, a set of customers and a set of item-segment
' values, and enables OK only once a usable selection exists. Load sets defaults whose
' CheckedChanged handlers fill the lists. RefreshForm loads customer names and, when tblInvNumConv
' has rows, calls RefreshFormSegments1 to 4 to fill the four segment lists from tblInv. Every
' refresh opens the shared connection cn if needed and rebuilds its list between BeginUpdate and
' EndUpdate. Its Finally then calls GoodToGo and closes cn, so each nested segment refresh closes
' cn and the next one reopens it. On OK, the "all" options become full selections in the lists
' before the dialog closes with DialogResult.OK.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog never reads its choices back itself; it leaves them in the controls (dates, options,
''' selected list items) and reports only OK or Cancel through DialogResult.
''' </summary>
Public Class frmRptInvSegSalesSetup

    ''' <summary>
    ''' Row count of tblInvNumConv from the last RefreshForm. Zero skips the segment lists entirely.
    ''' Exactly one also relabels the segment group boxes. Any larger count fills the lists but
    ''' keeps the existing captions.
    ''' </summary>
    Private intUseItemNumConv As Integer = 0

    ''' <summary>
    ''' Captions use the configured customer noun, so with a noun of "Client" the group box reads
    ''' "Filter Clients" and the options "All Clients" and "Selected Clients".
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        GroupBox3.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
        optAll.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
        optSelected.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"

        ' Defaults are applied only while neither report-type option is checked, so a form
        ' instance that already holds choices keeps them. Checking optAll and optAllItems here
        ' raises their CheckedChanged handlers, which run the first RefreshForm and segment
        ' refreshes.
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optAll.Checked = True
            optAllItems.Checked = True
        End If

        'Font Resize for Windows Scaling Settings - Don't Change Any Settings
        Dim Dpi As Integer
        ' A temporary Graphics object gives the horizontal DPI of the display the form is on;
        ' Using disposes it once the value is read.
        Using factory As Graphics = Me.CreateGraphics
            Dpi = CInt(factory.DpiX)
        End Using
        ' Both bounds are exclusive: 120 DPI triggers the font change, while 96 and 144 leave the
        ' designer fonts as they are.
        If (Dpi > 100 And Dpi < 125) Then
            Dim FontResizeAllTheControls As New List(Of String)
            Dim ControlFontChangeList As New FontResize
            ControlFontChangeList.ChangeFontSize(Me, FontResizeAllTheControls)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the customer list from the current search, inactive and security settings, then
    ''' reloads segment captions and segment lists, so any change to those settings should go
    ''' through here.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' Opens cn only when it is not already open, which lets callers reuse an open
            ' connection; the Finally below closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' Search mode filters on both name and description. Normal mode lists every customer,
            ' limited only by the inactive flag.
            If optSearch.Checked Then
                ' Fewer than three characters leaves the list empty. Typing "ab" clears it and
                ' exits, still running Finally, while "abc" queries for names or descriptions
                ' containing abc.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmd.CommandText = "SELECT strCustName, strCustDesc " _
                                        & "FROM tblCustomers " _
                                        & "WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strCustName, strCustDesc " _
                                        & "FROM tblCustomers " _
                                        & "WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    End If

                    ' The wildcards are added to the parameter value rather than the SQL text, so
                    ' "abc" is sent as %abc% and matched anywhere in either column.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked Then
                    cmd.CommandText = "SELECT strCustName, strCustDesc " _
                                    & "FROM tblCustomers"
                Else
                    cmd.CommandText = "SELECT strCustName, strCustDesc " _
                                    & "FROM tblCustomers " _
                                    & "WHERE bitInactive = 0"
                End If
            End If

            ' Outside tools mode, customers are limited to categories that have no rows in
            ' tblCustomerCatSec, or that have a row for the current user name. The text " WHERE "
            ' decides whether the clause is joined with AND or starts a new WHERE.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") _
                                & " strCustCategory IN (" _
                                & "SELECT tblCustomerCat.strCustCategory " _
                                & "FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " _
                                & "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " _
                                & "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " _
                                & "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            ' Sorting happens after all filters are appended, because ORDER BY must close the
            ' statement.
            cmd.CommandText += " ORDER BY strCustName"

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' A null name makes CStr throw. The Catch then empties the
                    ' whole list and shows the error.
                    Dim lvi As ListViewItem = lvwNames.Items.Add(CStr(dr(0)))
                    lvi.SubItems.Add(dr(1).ToString())
                Loop
                dr.Close()
            End Using

            ' Counts the rows in tblInvNumConv; the result decides whether the segment part of the
            ' form is loaded at all.
            Dim cmdItemNumConvUsed As New SqlClient.SqlCommand("SELECT COUNT(strInvNumConv) FROM tblInvNumConv", cn)
            intUseItemNumConv = CInt(cmdItemNumConvUsed.ExecuteScalar())

            If intUseItemNumConv > 0 Then
                ' Captions are read only when there is exactly one row, since there is then no
                ' doubt which row supplies the names.
                If intUseItemNumConv = 1 Then
                    Dim cmdGetSegmentNames As New SqlClient.SqlCommand("SELECT strSeg1Name, strSeg2Name, strSeg3Name, strSeg4Name " _
                                                                     & "FROM tblInvNumConv", cn)
                    Using dr As SqlClient.SqlDataReader = cmdGetSegmentNames.ExecuteReader
                        If dr.HasRows Then
                            dr.Read()

                            ' An empty or null segment name leaves that group box with the text it
                            ' already had.
                            If Len(dr(0).ToString()) > 0 Then gbSegment1.Text = dr(0).ToString()
                            If Len(dr(1).ToString()) > 0 Then gbSegment2.Text = dr(1).ToString()
                            If Len(dr(2).ToString()) > 0 Then gbSegment3.Text = dr(2).ToString()
                            If Len(dr(3).ToString()) > 0 Then gbSegment4.Text = dr(3).ToString()
                        End If
                        dr.Close()
                    End Using
                End If

                ' The segment lists are refreshed only when tblInvNumConv has at least one row;
                ' with zero rows they keep whatever they held before.
                RefreshFormSegments1()
                RefreshFormSegments2()
                RefreshFormSegments3()
                RefreshFormSegments4()
            End If
        Catch ex As Exception
            ' On any failure the partly filled list is cleared, so the form never shows a
            ' half-loaded customer set.
            lvwNames.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()

            ' Runs on every path, including the early exit for short searches, so the OK button
            ' always matches the list just rebuilt.
            GoodToGo()

            Try
                ' The ConnectionState value converts to Boolean, so this closes cn for any state
                ' other than Closed, which is zero. Errors from Close are swallowed, so a failed
                ' close cannot replace the original exception.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills the first segment list with the distinct non-empty strItemSegment1 values of items
    ''' flagged bitItemNumConvUsed. RefreshFormSegments2 to 4 repeat this for their own column,
    ''' checkbox, list and group box.
    ''' </summary>
    Private Sub RefreshFormSegments1()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwSegment1.BeginUpdate()
            lvwSegment1.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            Dim SQSQLstring As String = ""

            ' Unchecked, inactive items are left out. Checked, inactive and active items are both
            ' listed.
            If chkInactiveSeg1.Checked = False Then
                SQSQLstring = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 AND bitInactive = 0 AND ISNULL(strItemSegment1,'') <> ''"
            Else
                SQSQLstring = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 AND ISNULL(strItemSegment1,'') <> ''"
            End If

            ' Applies the same category rule as the customer query, against tblInvCat and
            ' tblInvCatSec: open categories, plus secured ones that list the current user.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                SQSQLstring += " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If


            ' Buyout keeps only intType 11. All items adds no type filter. Any other item option
            ' keeps everything but type 11, so optItem and optService give the same list here.
            If optBuyoutItems.Checked Then
                SQSQLstring += "AND intType = 11 "
            ElseIf Not optAllItems.Checked Then
                SQSQLstring += "AND intType <> 11 "
            End If

            SQSQLstring += " ORDER BY strItemSegment1"
            cmd.CommandText = SQSQLstring

            ' The ISNULL test in the query drops null and empty segments, so every row reaching
            ' CStr holds a value.
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    Dim lvi As ListViewItem = lvwSegment1.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using

            ' The group box is only ever enabled here; an empty result leaves its current enabled
            ' state untouched.
            If lvwSegment1.Items.Count > 0 Then
                gbSegment1.Enabled = True
            End If

        Catch ex As Exception
            lvwSegment1.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSegment1.EndUpdate()

            ' Each segment refresh re-evaluates OK itself, because it can also run alone from the
            ' checkbox and item-type handlers.
            GoodToGo()

            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Same as RefreshFormSegments1 for strItemSegment2, chkInactiveSeg2, lvwSegment2 and
    ''' gbSegment2.
    ''' </summary>
    Private Sub RefreshFormSegments2()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwSegment2.BeginUpdate()
            lvwSegment2.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            Dim SQSQLstring As String = ""

            If chkInactiveSeg2.Checked = False Then
                SQSQLstring = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 AND bitInactive = 0 AND ISNULL(strItemSegment2,'') <> ''"
            Else
                SQSQLstring = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 AND ISNULL(strItemSegment2,'') <> ''"
            End If

            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                SQSQLstring += " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            If optBuyoutItems.Checked Then
                SQSQLstring += "AND intType = 11 "
            ElseIf Not optAllItems.Checked Then
                SQSQLstring += "AND intType <> 11 "
            End If

            SQSQLstring += " ORDER BY strItemSegment2"
            cmd.CommandText = SQSQLstring

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    Dim lvi As ListViewItem = lvwSegment2.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using

            If lvwSegment2.Items.Count > 0 Then
                gbSegment2.Enabled = True
            End If

        Catch ex As Exception
            lvwSegment2.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSegment2.EndUpdate()

            GoodToGo()

            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same as RefreshFormSegments1 for strItemSegment3, chkInactiveSeg3, lvwSegment3 and
    ''' gbSegment3.
    ''' </summary>
    Private Sub RefreshFormSegments3()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwSegment3.BeginUpdate()
            lvwSegment3.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            Dim SQSQLstring As String = ""

            If chkInactiveSeg3.Checked = False Then
                SQSQLstring = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 AND bitInactive = 0 AND ISNULL(strItemSegment3,'') <> ''"
            Else
                SQSQLstring = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 AND ISNULL(strItemSegment3,'') <> ''"
            End If

            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                SQSQLstring += " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            If optBuyoutItems.Checked Then
                SQSQLstring += "AND intType = 11 "
            ElseIf Not optAllItems.Checked Then
                SQSQLstring += "AND intType <> 11 "
            End If

            SQSQLstring += " ORDER BY strItemSegment3"
            cmd.CommandText = SQSQLstring

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    Dim lvi As ListViewItem = lvwSegment3.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using

            If lvwSegment3.Items.Count > 0 Then
                gbSegment3.Enabled = True
            End If

        Catch ex As Exception
            lvwSegment3.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSegment3.EndUpdate()

            GoodToGo()

            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same as RefreshFormSegments1 for strItemSegment4, chkInactiveSeg4, lvwSegment4 and
    ''' gbSegment4.
    ''' </summary>
    Private Sub RefreshFormSegments4()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwSegment4.BeginUpdate()
            lvwSegment4.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            Dim SQSQLstring As String = ""

            If chkInactiveSeg4.Checked = False Then
                SQSQLstring = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 AND bitInactive = 0 AND ISNULL(strItemSegment4,'') <> ''"
            Else
                SQSQLstring = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 AND ISNULL(strItemSegment4,'') <> ''"
            End If

            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                SQSQLstring += " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            If optBuyoutItems.Checked Then
                SQSQLstring += "AND intType = 11 "
            ElseIf Not optAllItems.Checked Then
                SQSQLstring += "AND intType <> 11 "
            End If

            SQSQLstring += " ORDER BY strItemSegment4"
            cmd.CommandText = SQSQLstring

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    Dim lvi As ListViewItem = lvwSegment4.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using

            If lvwSegment4.Items.Count > 0 Then
                gbSegment4.Enabled = True
            End If

        Catch ex As Exception
            lvwSegment4.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSegment4.EndUpdate()

            GoodToGo()

            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass, so a one-day range is allowed; a start one day after finish shows the
        ' warning and keeps the dialog open.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With "All" chosen the name list is disabled, but it was still filled by RefreshForm.
        ' Selecting every entry lets the selected items stand for the whole customer set.
        If optAll.Checked Then
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = True
            Next
        End If

        ' Likewise, "all items" becomes a full selection in all four segment lists.
        If optAllItems.Checked Then
            For Each lvi As ListViewItem In lvwSegment1.Items
                lvi.Selected = True
            Next
            For Each lvi As ListViewItem In lvwSegment2.Items
                lvi.Selected = True
            Next
            For Each lvi As ListViewItem In lvwSegment3.Items
                lvi.Selected = True
            Next
            For Each lvi As ListViewItem In lvwSegment4.Items
                lvi.Selected = True
            Next
        End If

        ' DialogResult is set before Close so the caller receives OK rather than Cancel.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Each keystroke reruns the query. Under three characters the list simply empties.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: with 3 items of which 2 are selected it selects all 3, and with all 3
    ''' selected it clears them.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Selecting or clearing items raises lvwNames SelectedIndexChanged, which already calls
        ' GoodToGo; the call at the end covers the case with no changes.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = False
            Next
        Else
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()
    End Sub
    ''' <summary>
    ''' The same select-all toggle as cmdSelectAll_Click, applied to the first segment list; the
    ''' three handlers below do the same for segments 2 to 4.
    ''' </summary>
    Private Sub cmdAllSegment1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment1.Click
        If lvwSegment1.Items.Count = 0 Then Exit Sub

        If lvwSegment1.SelectedItems.Count = lvwSegment1.Items.Count Then
            For Each lvi As ListViewItem In lvwSegment1.Items
                lvi.Selected = False
            Next
        Else
            For Each lvi As ListViewItem In lvwSegment1.Items
                lvi.Selected = True
            Next
            lvwSegment1.Focus()
        End If

        GoodToGo()
    End Sub


    Private Sub cmdAllSegment2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment2.Click
        If lvwSegment2.Items.Count = 0 Then Exit Sub

        If lvwSegment2.SelectedItems.Count = lvwSegment2.Items.Count Then
            For Each lvi As ListViewItem In lvwSegment2.Items
                lvi.Selected = False
            Next
        Else
            For Each lvi As ListViewItem In lvwSegment2.Items
                lvi.Selected = True
            Next
            lvwSegment2.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub cmdAllSegment3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment3.Click
        If lvwSegment3.Items.Count = 0 Then Exit Sub

        If lvwSegment3.SelectedItems.Count = lvwSegment3.Items.Count Then
            For Each lvi As ListViewItem In lvwSegment3.Items
                lvi.Selected = False
            Next
        Else
            For Each lvi As ListViewItem In lvwSegment3.Items
                lvi.Selected = True
            Next
            lvwSegment3.Focus()
        End If

        GoodToGo()
    End Sub
    Private Sub cmdAllSegment4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment4.Click
        If lvwSegment4.Items.Count = 0 Then Exit Sub

        If lvwSegment4.SelectedItems.Count = lvwSegment4.Items.Count Then
            For Each lvi As ListViewItem In lvwSegment4.Items
                lvi.Selected = False
            Next
        Else
            For Each lvi As ListViewItem In lvwSegment4.Items
                lvi.Selected = True
            Next
            lvwSegment4.Focus()
        End If

        GoodToGo()
    End Sub

    ''' <summary>
    ''' Every selection change in the name list or any of the four segment lists re-checks whether
    ''' OK may be pressed; the four segment handlers below do the same.
    ''' </summary>
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwSegment2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment1.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwSegment3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment2.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwSegment4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment3.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwSegment1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment4.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK needs both a customer choice and an item choice. With optAll checked, zero selected names
    ''' still passes. With optAllItems unchecked, one selected value in any single segment list is
    ''' enough. For example, Selected with two names and one value in segment 3 enables OK.
    ''' </summary>
    Private Sub GoodToGo()
        ' The customer test is made first; when it fails, the segment test is not reached.
        If (lvwNames.SelectedItems.Count = 0) And (Not optAll.Checked) Then
            OK_Button.Enabled = False
        Else
            ' The four segment lists are combined with OR, not required together: each may be
            ' empty as long as at least one has a selection.
            If (lvwSegment1.SelectedItems.Count = 0) And (lvwSegment2.SelectedItems.Count = 0) And (lvwSegment3.SelectedItems.Count = 0) And (lvwSegment4.SelectedItems.Count = 0) And (Not optAllItems.Checked) Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search box is usable only in search mode. Leaving that mode does not refresh here; the
    ''' newly checked option's own handler does that.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked

        If optSearch.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' "All" locks the name list and its controls but still reloads it, so OK can later select
    ''' every entry. Unchecking only unlocks the controls and relies on the other option's handler
    ''' to refresh.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            chkInactive.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
            chkInactive.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With all items, the segment controls are locked and the lists reloaded without a type
    ''' filter. Otherwise the controls are unlocked and the lists are kept until another option's
    ''' handler refreshes them.
    ''' </summary>
    Private Sub optAllItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllItems.CheckedChanged
        If optAllItems.Checked Then
            lvwSegment1.Enabled = False
            lvwSegment2.Enabled = False
            lvwSegment3.Enabled = False
            lvwSegment4.Enabled = False
            cmdAllSegment1.Enabled = False
            cmdAllSegment2.Enabled = False
            cmdAllSegment3.Enabled = False
            cmdAllSegment4.Enabled = False
            ' chkInactive is also set here, but its enabled state follows optAll only.
            chkInactive.Enabled = Not optAll.Checked
            chkInactiveSeg1.Enabled = False
            chkInactiveSeg2.Enabled = False
            chkInactiveSeg3.Enabled = False
            chkInactiveSeg4.Enabled = False
            RefreshFormSegments1()
            RefreshFormSegments2()
            RefreshFormSegments3()
            RefreshFormSegments4()
        Else
            lvwSegment1.Enabled = True
            lvwSegment2.Enabled = True
            lvwSegment3.Enabled = True
            lvwSegment4.Enabled = True
            cmdAllSegment1.Enabled = True
            cmdAllSegment2.Enabled = True
            cmdAllSegment3.Enabled = True
            cmdAllSegment4.Enabled = True
            chkInactive.Enabled = Not optAll.Checked
            chkInactiveSeg1.Enabled = True
            chkInactiveSeg2.Enabled = True
            chkInactiveSeg3.Enabled = True
            chkInactiveSeg4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the newly checked state triggers a refresh, so moving away from Selected does not run
    ''' the query twice.
    ''' </summary>
    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Fires on both check and uncheck, since each state gives a different customer query.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Each segment checkbox reloads only its own list; the other three are left as they are.
    ''' </summary>
    Private Sub chkInactiveSeg1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveSeg1.CheckedChanged
        RefreshFormSegments1()
    End Sub

    Private Sub chkInactiveSeg2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveSeg2.CheckedChanged
        RefreshFormSegments2()
    End Sub

    Private Sub chkInactiveSeg3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveSeg3.CheckedChanged
        RefreshFormSegments3()
    End Sub
    Private Sub chkInactiveSeg4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveSeg4.CheckedChanged
        RefreshFormSegments4()
    End Sub

    ''' <summary>
    ''' Changing the item-type option reloads all four segment lists, because each list query reads
    ''' the same type filter.
    ''' </summary>
    Private Sub optItem_checkedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            RefreshFormSegments1()
            RefreshFormSegments2()
            RefreshFormSegments3()
            RefreshFormSegments4()
        End If
    End Sub
    ''' <summary>
    ''' Gives the same segment lists as optItem, since both fall into the branch that excludes type
    ''' 11.
    ''' </summary>
    Private Sub optServiceItem_checkedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then
            RefreshFormSegments1()
            RefreshFormSegments2()
            RefreshFormSegments3()
            RefreshFormSegments4()
        End If
    End Sub
    ''' <summary>
    ''' Reloads all four segment lists limited to type 11 items.
    ''' </summary>
    Private Sub optBuyoutItems_CheckedChanged(sender As Object, e As EventArgs) Handles optBuyoutItems.CheckedChanged
        If optBuyoutItems.Checked Then
            RefreshFormSegments1()
            RefreshFormSegments2()
            RefreshFormSegments3()
            RefreshFormSegments4()
        End If
    End Sub
End Class
End Namespace
