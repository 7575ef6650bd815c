' Backs a report setup dialog in which the user picks inventory locations and one kind of item
' grouping (account sets, inventory accounts, categories or stock items), then confirms with OK.
' RefreshForm loads the location list and RefreshFormItems loads the item list. Both use the
' shared connection in mSystemVariables, opening it for each query and closing it in a Finally
' block. The option-button and text-box handlers call these loaders whenever a choice changes.
' GoodToGo runs after each selection change and enables OK only when the needed selections exist.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvCASetup

    Private Sub frmRptIncomeCostAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Defaults are applied only when neither location option is checked yet, so choices kept
        ' from an earlier showing survive a reload. Checking optSelected and optAssets here fires
        ' their CheckedChanged handlers, which is what fills both lists the first time.
        If Not optSelected.Checked And Not optSearch.Checked Then
            optSelected.Checked = True
            optCurrent.Checked = True
            optAssets.Checked = True

            ' MinDate is set before Value because a DateTimePicker rejects a Value below its
            ' MinDate.
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.Value = mSysVariables.dteSessionDate
            optActiveItems.Checked = True
        End If

        Dim iDpiX As Integer
        Dim iDpiY As Integer

        Using sceenobj As Graphics = CreateGraphics()
            iDpiX = CInt(sceenobj.DpiX)
            iDpiY = CInt(sceenobj.DpiY)
        End Using

        ' Fonts are adjusted only for a horizontal DPI strictly between 100 and 125. For example,
        ' 120 (125% scaling) qualifies, but 96 and 144 do not.
        If iDpiX > 100 And iDpiX < 125 Then

            Dim cntrlNamesCausedException As New List(Of String)
            Dim resize As New FontResize
            FontResize.ChangeFontSize(Me, cntrlNamesCausedException)

        End If

    End Sub

    Private Sub RefreshForm()
        Try
            ' The shared connection may already be open, so it is opened only when its state is
            ' not Open. The Finally block closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim command As New SqlCommand
            command.Connection = mSystemVariables.cn

            lvwLocations.BeginUpdate()
            ' The list is cleared before the length check, so an early exit leaves it empty.
            ' EndUpdate and the close in Finally still run on that path.
            lvwLocations.Items.Clear()

            If optSearch.Checked = True Then
                ' Fewer than three characters of search text gives no query. For example, "ab"
                ' exits with an empty list, while "abc" is sent as the pattern %abc%.
                If Len(txtSearch.Text) > 2 Then
                    command.CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE (tblInvLoc.strLocName LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY tblInvLoc.strLocName"
                    command.Parameters.AddWithValue("@SQSearchBy", "%" + txtSearch.Text + "%")
                Else
                    Exit Sub
                End If
            Else
                command.CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName"
            End If
            ' Both query forms use @SQUserName in the LEFT JOIN, so it is added after the branch.
            ' The join yields a user name only where the current user has a security row for that
            ' location.
            command.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

            Using reader As SqlDataReader = command.ExecuteReader
                Do While reader.Read
                    ' A location is listed when it has no security rows, or when it has some and
                    ' one of them belongs to the current user. For example, a count of 2 with user
                    ' name "" (no row for this user) is skipped. The location name becomes the
                    ' item text and its description the first subitem.
                    If (CInt(reader.Item(2)) = 0) Or (CInt(reader.Item(2)) > 0 And CStr(reader.Item(3)) <> "") Then lvwLocations.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                Loop
                reader.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwLocations.EndUpdate()
            Try
                ' Errors while closing are swallowed so that the Finally block never raises over
                ' the original outcome.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub RefreshFormItems()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim command As New SqlCommand
            command.Connection = mSystemVariables.cn

            Dim strSearch As String = ""

            ' Exactly one query is built, chosen by the first checked option in the order account
            ' sets, assets, category, items. Each adds an inactive filter unless chkInactiveItems
            ' is checked, plus an optional LIKE filter on code or description.
            If optAcctSets.Checked Then

                If Not chkInactiveItems.Checked Then
                    strSearch = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0)"
                Else
                    strSearch = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0)"
                End If
                If txtSearchItems.Text.Length > 0 Then
                    ' Here the % wildcards are joined on the server around the parameter, unlike
                    ' RefreshForm, which wraps the text before binding it.
                    strSearch &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    command.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If
                strSearch &= " ORDER BY strAcctSet"

            ElseIf optAssets.Checked Then

                If Not chkInactiveItems.Checked Then
                    strSearch = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    strSearch = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"
                End If
                If txtSearchItems.Text.Length > 0 Then
                    strSearch &= "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    command.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If
                strSearch &= " ORDER BY intGLNumber"

            ElseIf optCategory.Checked Then

                If Not chkInactiveItems.Checked Then
                    strSearch = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearchItems.Text.Length > 0 Then
                        strSearch &= "AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        command.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If
                Else
                    strSearch = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearchItems.Text.Length > 0 Then
                        strSearch &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        command.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If
                End If

                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' Outside the blnBPToolsMode case, categories are limited by tblInvCatSec the
                    ' same way locations are: a category qualifies if it has no security rows or
                    ' has one for the current user. IIf picks the joining keyword. For example,
                    ' with inactive items shown and no search text, the query has no " WHERE ", so
                    ' " WHERE" is used.
                    strSearch = strSearch & IIf(strSearch.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    command.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                strSearch &= " ORDER BY strCategory"

            ElseIf optItems.Checked Then

                If Not chkInactiveItems.Checked Then
                    strSearch = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSearch = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearchItems.Text.Length > 0 Then
                    strSearch &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    command.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' This applies the same category restriction to stock items through their
                    ' strCategory column. The base query always contains " WHERE ", so " AND" is
                    ' used here.
                    strSearch = strSearch & IIf(strSearch.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    command.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' PL_InvSortDescription decides whether items are ordered by part number or by
                ' description.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSearch &= " ORDER BY strPartNumber"
                Else
                    strSearch &= " ORDER BY strDesc"
                End If

            End If

            command.CommandText = strSearch

            Using reader As SqlDataReader = command.ExecuteReader
                Do While reader.Read
                    ' Only the first two columns are shown, so intType from the items query is
                    ' read by no code here.
                    lvwItems.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                Loop
                reader.Close()
            End Using

            ' Reloading clears the item selection, so the OK button state is re-evaluated.
            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' In items mode the active/all options are driven by this checkbox, so they are kept in step
    ''' before requerying.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItems.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If

        RefreshFormItems()
    End Sub

    Private Sub cmdSelectAllLocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllLocations.Click

        If Not lvwLocations.Items.Count = 0 Then
            ' Acts as a toggle: if every location is already selected, all are cleared; otherwise
            ' all are selected. An empty list does nothing.
            If lvwLocations.SelectedItems.Count = lvwLocations.Items.Count Then
                For Each i As ListViewItem In lvwLocations.Items
                    i.Selected = False
                Next
            Else
                For Each i As ListViewItem In lvwLocations.Items
                    i.Selected = True
                Next
                lvwLocations.Focus()
            End If

            GoodToGo()
        End If
    End Sub
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If Not lvwItems.Items.Count = 0 Then
            ' Uses the same toggle rule as the locations button, applied to the item list.
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                For Each i As ListViewItem In lvwItems.Items
                    i.Selected = False
                Next
            Else
                For Each i As ListViewItem In lvwItems.Items
                    i.Selected = True
                Next
                lvwItems.Focus()
            End If

            GoodToGo()
        End If
    End Sub

    Private Sub lvwLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocations.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK needs at least one selected item, plus at least one selected location unless optAll
        ' is checked. For example, optAll with two items selected enables OK; optSelected with no
        ' location selected does not.
        If lvwLocations.SelectedItems.Count = 0 And Not optAll.Checked Then
            OK_Button.Enabled = False
        Else
            If lvwItems.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If

        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The location search box is usable only while optSearch is checked. Checking it reloads
        ' the list, which stays empty until three characters are typed.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' With all locations chosen, the list and its select-all button are disabled, but the list
        ' is still reloaded.
        If optAll.Checked Then
            lvwLocations.Enabled = False
            cmdSelectAllLocations.Enabled = False
            RefreshForm()
        Else
            lvwLocations.Enabled = True
            cmdSelectAllLocations.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' Switching grouping clears the item search text before reloading. The TextChanged handler
        ' also reloads on that clear.
        If optAssets.Checked Then
            txtSearchItems.Text = ""
            RefreshFormItems()
        End If
    End Sub
    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            txtSearchItems.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            txtSearchItems.Text = ""
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' While stock items are shown, the active/inactive/all options are locked and mirror
    ''' chkInactiveItems. Leaving items mode unlocks them again.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked Then
            txtSearchItems.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        Else
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
        End If
    End Sub
    Private Sub optDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged, optCurrent.CheckedChanged
        ' Both date options share this handler, so the date picker is enabled exactly when optAsAt
        ' is checked.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke requeries. When optSearch is not checked, the unfiltered location query
        ' runs instead.
        RefreshForm()
    End Sub

    Private Sub txtSearchItems_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchItems.TextChanged
        ' Every keystroke rebuilds the item query for the current grouping, and an empty box drops
        ' the LIKE filter.
        RefreshFormItems()
    End Sub
End Class
End Namespace
