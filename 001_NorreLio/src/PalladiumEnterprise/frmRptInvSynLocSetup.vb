' Collects report options from the user: which inventory locations to include (all, picked from a
' list, or found by search), what kind of item to report on (account sets, inventory GL accounts,
' categories or inventory items), whether inactive entries count, and a current or as-at date.
' RefreshForm fills the location list and RefreshFormItems fills the item list; both share the
' connection mSystemVariables.cn, opening it on demand and closing it in Finally. Radio, checkbox
' and text handlers trigger these reloads. Selection changes and item reloads call GoodToGo, which
' keeps OK disabled until the required selections exist.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvSynLocSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Defaults are applied only when neither location mode is already chosen, so options set
        ' on the form before it loads are kept. Checking optSelected raises its CheckedChanged,
        ' which loads locations, and checking optAssets loads the item list.
        If optSelected.Checked = False And optSearch.Checked = False Then
            optSelected.Checked = True
            optCurrent.Checked = True
            optAssets.Checked = True
            ' MinDate is set before Value; a Value outside MinDate..MaxDate makes the picker
            ' throw, so the session date must not be earlier than PL_MinDate.
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            optActiveItems.Checked = True
        End If

        Dim iDPIScaling As Integer
        Using oGraphic As Graphics = Me.CreateGraphics
            iDPIScaling = CInt(oGraphic.DpiX)
            Dim iDPIScalingY As Integer = CInt(oGraphic.DpiY)
        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125; for example
        ' 120 DPI qualifies, while 96 and 144 do not.
        If iDPIScaling > 100 And iDPIScaling < 125 Then
            Dim listOfControlNames As New List(Of String)
            Dim obj As New FontResize
            obj.ChangeFontSize(Me, listOfControlNames)

        End If
    End Sub

    ''' <summary>
    ''' Reloads lvwLocations, showing only locations the current user may see; search mode filters
    ''' by the text in txtSearch.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim commLocs As New SqlCommand
            commLocs.Connection = mSystemVariables.cn

            lvwLocations.BeginUpdate()
            lvwLocations.Items.Clear()


            ' Search mode needs at least three characters; with "ab" the sub exits with the list
            ' already cleared, and Finally still runs EndUpdate and closes the connection.
            If optSearch.Checked = True Then

                If Len(txtSearch.Text) > 2 Then

                    ' Columns are name, description, the count of security rows for the location
                    ' across all users, and the current user's name when a security row exists for
                    ' them, otherwise an empty string.
                    commLocs.CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec " & _
                        "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc" & _
                        " LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName" & _
                        " AND tblInvLocSec.strUserName = @SQUserName" & _
                        " WHERE (tblInvLoc.strLocName LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY tblInvLoc.strLocName"

                    ' The user's text is wrapped in % so it matches anywhere; any % or _ typed by
                    ' the user also acts as a LIKE wildcard.
                    commLocs.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")

                Else
                    Exit Sub
                End If

            Else

                commLocs.CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec " & _
                        "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc" & _
                        " LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName" & _
                        " AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName"

            End If


            ' Added after the branch because both query texts use @SQUserName.
            commLocs.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

            Using sdrLocs As SqlDataReader = commLocs.ExecuteReader

                Do While sdrLocs.Read
                    ' A location is listed when it has no security rows, meaning it is
                    ' unrestricted, or when it has rows and one of them is for the current user.
                    ' For example, count 3 with user column '' is hidden, and count 0 is shown.
                    If CInt(sdrLocs(2)) = 0 Or (CInt(sdrLocs(2)) > 0 And CStr(sdrLocs(3)) <> "") Then
                        lvwLocations.Items.Add(CStr(sdrLocs(0))).SubItems.Add(CStr(sdrLocs(1)))
                    End If
                Loop
                sdrLocs.Close()
            End Using


            Exit Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally

            lvwLocations.EndUpdate()


            Try
                ' State is an enum converted to Boolean; Closed is 0, so the connection is closed
                ' in every other state. Any error raised while closing is swallowed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Reloads lvwItems from the table that matches the chosen item type. The query honours the
    ''' inactive checkbox and the search text, and outside BPTools mode it also applies category
    ''' security.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()


            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim comItems As New SqlCommand
            comItems.Connection = mSystemVariables.cn

            Dim strSQL As String = ""

            If optAcctSets.Checked = True Then

                If chkInactiveItems.Checked = False Then

                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0)"

                Else

                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0)"

                End If

                ' The search text is passed as a parameter and surrounded with % inside the SQL,
                ' so it matches anywhere in the code or description.
                If txtSearchItems.Text.Length > 0 Then
                    strSQL = strSQL & " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    comItems.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If

                strSQL = strSQL & " ORDER BY strAcctSet"

            ElseIf optAssets.Checked = True Then


                If chkInactiveItems.Checked = False Then

                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"

                Else

                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"

                End If

                If txtSearchItems.Text.Length > 0 Then
                    strSQL = strSQL & "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    comItems.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If

                strSQL = strSQL & " ORDER BY intGLNumber"

            ElseIf optCategory.Checked = True Then


                If chkInactiveItems.Checked = False Then

                    ' The active-only query already has a WHERE, so search is appended with AND;
                    ' the unfiltered query below has none, so search starts its own WHERE.
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"

                    If txtSearchItems.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        comItems.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If

                Else

                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat"

                    If txtSearchItems.Text.Length > 0 Then
                        strSQL = strSQL & " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        comItems.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If

                End If

                ' Limits results to categories with no security rows or with a row for the current
                ' user, the same rule used for locations. AND or WHERE is chosen by looking for "
                ' WHERE " in the text built so far. For example, "SELECT strCategory, strDesc FROM
                ' tblInvCat" with no search gets " WHERE strCategory IN (...)".
                If mSystemVariables.MainForm.blnBPToolsMode = False Then

                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & (" strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat" &
                        " LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory)" &
                        " FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" &
                        " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0" &
                        " AND tblInvCatSec.strUserName = @SQUserName))")
                    comItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                End If

                strSQL = strSQL & " ORDER BY strCategory"


            ElseIf optItems.Checked = True Then

                If chkInactiveItems.Checked = False Then

                    ' Only rows with intType = 1 and bitOtherCmp = 0 are offered.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"

                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"

                End If

                If txtSearchItems.Text.Length > 0 Then
                    strSQL = strSQL & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    comItems.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If

                ' Items are filtered through their own strCategory column, so an item is hidden
                ' when its category is restricted to other users.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then

                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & (" strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat " &
                        "LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT " &
                        "COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" &
                        " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))")
                    comItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' A system setting controls whether items are sorted by part number or by
                ' description.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If

            End If


            comItems.CommandText = strSQL

            Using sdrItems As SqlDataReader = comItems.ExecuteReader

                Do While sdrItems.Read
                    ' Only the code and description are displayed; the intType column in the item
                    ' query is not used here.
                    lvwItems.Items.Add(CStr(sdrItems(0))).SubItems.Add(CStr(sdrItems(1)))

                Loop
                sdrItems.Close()
            End Using

            ' Reloading clears any previous selection, so the OK state is recomputed.
            GoodToGo()

            Exit Try
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally

            lvwItems.EndUpdate()

            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' DialogResult is set before Close so that a caller using ShowDialog receives OK or Cancel.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' In Items mode the active/all radio buttons are disabled, and they mirror the checkbox so
    ''' their state stays consistent with the query.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItems.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Works as a toggle: when every location is already selected it clears them all, otherwise it
    ''' selects all and focuses the list.
    ''' </summary>
    Private Sub cmdSelectAllLocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllLocations.Click
        If lvwLocations.Items.Count = 0 Then Exit Sub

        If lvwLocations.SelectedItems.Count = lvwLocations.Items.Count Then
            For Each oItem As ListViewItem In lvwLocations.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwLocations.Items
                oItem.Selected = True
            Next
            lvwLocations.Focus()
        End If
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Same toggle as for locations, applied to the item list.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub

        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each oItem As ListViewItem In lvwItems.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwItems.Items
                oItem.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocations.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is enabled only when at least one item is selected and either a location is selected or
    ''' optAll is checked. For example, optAll checked with 0 locations and 2 items selected enables
    ''' OK.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwLocations.SelectedItems.Count = 0 And Not optAll.Checked Then
            OK_Button.Enabled = False
            Exit Sub
        ElseIf lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The search box is editable only in search mode. Entering search mode reloads the list, so
    ''' text shorter than three characters leaves it empty.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then RefreshForm()

    End Sub

    ''' <summary>
    ''' Choosing all locations locks the list and its select-all button, yet the list is still
    ''' reloaded.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        If optAll.Checked = True Then
            lvwLocations.Enabled = False
            cmdSelectAllLocations.Enabled = False
            RefreshForm()
        Else
            lvwLocations.Enabled = True
            cmdSelectAllLocations.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Clearing txtSearchItems raises TextChanged, which already reloads when the text was
    ''' non-empty; the explicit call covers the case where it was already empty.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            txtSearchItems.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            txtSearchItems.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            txtSearchItems.Text = ""
            RefreshFormItems()
        End If
    End Sub
    ''' <summary>
    ''' Items mode locks the active/inactive/all radio buttons and sets them from chkInactiveItems.
    ''' Leaving Items mode unlocks them again.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then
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

    ''' <summary>
    ''' Both date handlers read optAsAt, so the picker's enabled state is right whichever button
    ''' raises the event.
    ''' </summary>
    Private Sub optAsAt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub
    Private Sub optCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrent.CheckedChanged
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    ''' <summary>
    ''' Every keystroke requeries the database. Below three characters the list is cleared, as
    ''' RefreshForm exits early.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Every keystroke reruns the item query with the new filter.
    ''' </summary>
    Private Sub txtSearchItems_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchItems.TextChanged
        RefreshFormItems()
    End Sub
End Class
End Namespace
