' Drives a setup dialog for an inventory quantity-by-location report. It fills the location combo
' with locations the current user may see, and lists account sets, inventory GL accounts,
' categories or parts, depending on which option button is checked. That list is filtered by the
' inactive checkbox and the search text. Option changes, search typing and the inactive checkbox
' all funnel into RefreshFormItems, which then calls GoodToGo to enable OK only when a location
' and at least one list entry are selected. Every query uses the shared connection cn, which is
' opened on demand and closed again in Finally.
Imports System.Data.SqlClient
Imports NorreLio.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvQtyLocSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Locations are loaded only when nothing is selected in the combo yet.
        If cboLocation.SelectedIndex < 0 Then

            Try

                ' cn is shared, so it is opened only if not already open; the Finally block below
                ' closes it again.
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Populate combo box with locations
                Dim cmdFill As New SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec " & _
                    "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') " & _
                    "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                    "AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName", cn)
                ' The subquery counts a location's security rows across all users, while the LEFT
                ' JOIN brings back the current user's name only when that user has a row of their
                ' own.
                cmdFill.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                Using rdr As SqlDataReader = cmdFill.ExecuteReader
                    Do While rdr.Read
                        ' A location is listed when it has no security rows at all (open to
                        ' everyone) or when the current user has a row. For example, a location
                        ' with two rows for other users gives count 2 and user '' and is skipped.
                        If CInt(rdr(1)) = 0 Or (CInt(rdr(1)) > 0 And CStr(rdr(2)) <> "") Then cboLocation.Items.Add(CStr(rdr(0)))
                    Loop
                    rdr.Close()
                End Using

                ' FindStringExact returns -1 when the user's default location is not in the list,
                ' which leaves nothing selected and keeps OK disabled.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Errors while closing are swallowed so they cannot hide the original error or
                    ' break the load.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try

            ' Checking optAssets raises its CheckedChanged handler when the button was not already
            ' checked, and that handler performs the first list load.
            optAssets.Checked = True
            optActiveItems.Checked = True

        End If

        Dim dpiX As Integer
        Dim dpiY As Integer

        Using g = Me.CreateGraphics

            dpiX = CInt(g.DpiX)
            dpiY = CInt(g.DpiY)

        End Using

        ' Font resizing applies only for horizontal DPI from 101 to 124. For example, 120 (125%
        ' scaling) qualifies, while 96 and 144 do not.
        If (dpiX > 100 And dpiX < 125) Then

            Dim excludedForms As New System.Collections.Generic.List(Of String)
            Dim fr As New FontResize

            FontResize.ChangeFontSize(Me, excludedForms)

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult lets the code that called ShowDialog tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        'If user has chosen to show inactive items, set default to also show active
        If optItems.Checked Then

            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked

        End If
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Builds one query for whichever option is checked. Each query returns a key column and a
    ''' description, and these fill lvwItems.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in Finally, so the list repaints even if the
            ' query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            ' A fresh command on each call keeps parameters from earlier refreshes from piling up.
            Dim cmd2 As New SqlCommand
            cmd2.Connection = cn

            Dim sSQL As String
            sSQL = ""

            If optAcctSets.Checked Then

                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strAcctSet, strDesc " & _
                        "FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0)"
                Else
                    sSQL = "SELECT strAcctSet, strDesc " & _
                                            "FROM tblAccountSets WHERE (blnService = 0)"
                End If

                If txtSearch.Text.Length > 0 Then
                    ' The search text is passed as a parameter and wrapped in % on the server, so
                    ' it matches anywhere in the key or the description.
                    sSQL = sSQL & " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd2.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                sSQL = sSQL & " ORDER BY strAcctSet"

            ElseIf optAssets.Checked Then

                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT intGLNumber, strDesc " & _
                            "FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    sSQL = "SELECT intGLNumber, strDesc " & _
                            "FROM tblAccounts WHERE (bitInventory = 1)"
                End If

                If txtSearch.Text.Length > 0 Then
                    ' SQL Server converts the numeric intGLNumber to text for LIKE, so searching
                    ' 12 matches account 4120.
                    sSQL = sSQL & " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd2.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                sSQL = sSQL & " ORDER BY intGLNumber"

            ElseIf optCategory.Checked Then

                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"

                    If txtSearch.Text.Length > 0 Then
                        sSQL = sSQL & " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd2.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If

                Else
                    ' With inactive categories included there is no base filter, so a WHERE clause
                    ' is added only when search text exists. This is why the security clause below
                    ' checks for " WHERE ".
                    sSQL = "SELECT strCategory, strDesc FROM tblInvCat"

                    If txtSearch.Text.Length > 0 Then
                        sSQL = sSQL & " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd2.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If

                End If

                'Limit items to those categories the user is allowed to view
                If Not MainForm.blnBPToolsMode Then

                    ' Adds category security: a category is allowed when it has no security rows
                    ' or the current user has one. IIf picks AND or WHERE; for example, "SELECT
                    ' ... FROM tblInvCat" with no search has no " WHERE " and so gets " WHERE
                    ' strCategory IN (...)". In BPTools mode the restriction is skipped.
                    sSQL = sSQL & IIf(sSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN " & _
                        "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                        "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                        "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " & _
                        "AND tblInvCatSec.strUserName = @SQUserName))"

                    ' The single @SQstrSearch parameter serves both LIKE terms, and @SQUserName
                    ' likewise serves the security subquery.
                    cmd2.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                End If

                sSQL = sSQL & " ORDER BY strCategory"

            ElseIf optItems.Checked Then

                If chkInactiveItems.Checked = False Then

                    ' Only parts with intType 1 and bitOtherCmp 0 are listed. The base query
                    ' always has a WHERE, so the search and security clauses are appended with
                    ' AND.
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"

                Else
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"

                End If

                If txtSearch.Text.Length > 0 Then
                    sSQL = sSQL & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd2.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                'Restrict listing to only those parts within a category the user is allowed to access
                If MainForm.blnBPToolsMode = False Then

                    sSQL = sSQL & IIf(sSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN " & _
                        "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                        "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                        "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " & _
                        "AND tblInvCatSec.strUserName = @SQUserName))"

                    cmd2.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                End If

                'Check for sort option
                If PL_InvSortDescription = False Then
                    sSQL = sSQL & " ORDER BY strPartNumber"
                Else
                    sSQL = sSQL & " ORDER BY strDesc"
                End If

            End If

            cmd2.CommandText = sSQL

            Using rdr As SqlDataReader = cmd2.ExecuteReader

                Do While rdr.Read
                    ' Column 0 becomes the item text and column 1 its subitem. CStr turns a GL
                    ' number into text.
                    lvwItems.Items.Add(CStr(rdr(0))).SubItems.Add(CStr(rdr(1)))
                Loop

                rdr.Close()

            End Using

            ' Clearing and refilling the list drops the selection, so the OK state is re-evaluated
            ' here.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try

        End Try

    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' Toggles the selection. For example, with 5 entries all 5 selected, everything is
        ' cleared; with 3 of 5 selected, all 5 become selected.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then

            For Each item As ListViewItem In lvwItems.Items : item.Selected = False : Next

        Else

            For Each item As ListViewItem In lvwItems.Items : item.Selected = True : Next
            ' Focus is given to the list so the new selection shows as highlighted.
            lvwItems.Focus()

        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one list entry and a location are both selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        OK_Button.Enabled = True
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then

            ' Clearing the search raises TextChanged only if the text was non-empty, so the list
            ' may be refreshed twice here.
            txtSearch.Text = ""
            RefreshFormItems()

        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then

            txtSearch.Text = ""
            RefreshFormItems()

        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged

        If optCategory.Checked Then

            txtSearch.Text = ""
            RefreshFormItems()

        End If

    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged

        ' Entering Items mode locks the status buttons and syncs them to the inactive checkbox.
        ' Leaving it, when this handler runs for the uncheck, unlocks them again.
        If optItems.Checked Then

            txtSearch.Text = ""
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

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke re-runs the query against the database.
        RefreshFormItems()
    End Sub

End Class
End Namespace
