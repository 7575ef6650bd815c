' Lets the user pick which inventory entries an inventory-quantity report should cover: account
' sets, inventory asset accounts, categories, stock items or manufactured items. Each radio
' option, the inactive checkbox and the search box rebuild a SQL query in RefreshFormItems and
' reload lvwItems from the shared connection in mSystemVariables. GoodToGo enables OK only while
' at least one row is selected. On load, checking optAssets raises its CheckedChanged handler, so
' the list is filled before the form is first shown.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvQtySetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        chkPreferredVendor.Text = String.Format("Sort by Preferred {0}", mSystemVariables.PL_NameVendors)
        ' Defaults are applied only when neither output option is already checked, so a caller can
        ' preset the choices before showing the form. Setting optAssets here fires
        ' optAssets_CheckedChanged, which performs the first list load.
        If Not optSummary.Checked And Not optDetail.Checked Then
            optSummary.Checked = True
            optAssets.Checked = True 'default for branches w/o Locations
            optActiveItems.Checked = True
        End If

        Dim sm As Integer 'sm is the DPI
        Using g As Graphics = CreateGraphics()
            sm = CInt(g.DpiX)
            Dim ydp As Integer = CInt(g.DpiY)
        End Using

        ' Both bounds are exclusive: at 120 DPI the fonts are resized, but at 96 or at 125 and
        ' above nothing changes.
        If 100 < sm And 125 > sm Then
            'Reize the font according to the size of the screen.
            Dim TextControls As New List(Of String)
            Dim fr As New FontResize
            ' The list of control names passed here is always empty.
            FontResize.ChangeFontSize(Me, TextControls)
        End If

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
    ''' For stock and manufactured items the three active/inactive options are disabled, so the
    ''' checkbox is mirrored into them. The report then still sees a consistent choice: checked
    ''' means all items, unchecked means active only.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItems.Checked Or optManufactured.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not (chkInactiveItems.Checked)
        End If
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from the database according to the selected list option, the inactive
    ''' checkbox and the search text. It opens the shared connection if needed and always closes it
    ''' in Finally. Any error goes to the error dialog, and the list is left cleared or partly
    ''' filled.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate is paired with EndUpdate in Finally, so the list repaints even when the
            ' query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            ' Parameters are added to a fresh command on each refresh, so @SQstrSearch and
            ' @SQUserName are never added twice.
            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            Dim sc As String = ""

            If optAcctSets.Checked Then

                If chkInactiveItems.Checked = False Then
                    sc = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0)"
                Else
                    sc = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0)"
                End If
                ' The search text is passed as a parameter and wrapped in % on the server, giving
                ' a contains match on either the code or the description.
                If txtSearch.Text.Length > 0 Then
                    sc &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                sc &= " ORDER BY strAcctSet"

            ElseIf optAssets.Checked Then

                If chkInactiveItems.Checked = False Then
                    sc = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    sc = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"
                End If
                If txtSearch.Text.Length > 0 Then
                    sc &= " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                sc &= " ORDER BY intGLNumber"

            ElseIf optCategory.Checked Then

                ' This branch builds its WHERE clause differently: with inactive rows included and
                ' no search text, the query has no WHERE at all.
                If chkInactiveItems.Checked = False Then
                    sc = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        sc &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    sc = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        sc &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                ' Outside BP Tools mode, only categories the current user may see are kept. These
                ' are categories with no rows in tblInvCatSec, or categories with a tblInvCatSec
                ' row for this user name. IIf picks the joining word. For example, "SELECT
                ' strCategory, strDesc FROM tblInvCat" has no " WHERE ", so " WHERE strCategory IN
                ' (...)" is appended; after a search clause, " AND" is used instead.
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    sc = sc & IIf(sc.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                sc &= " ORDER BY strCategory"

            ElseIf optItems.Checked Then

                If chkInactiveItems.Checked = False Then
                    ' intType = 1 restricts rows to one item type, and bitOtherCmp = 0 excludes
                    ' rows flagged for another company. The query always has a WHERE here, so the
                    ' later security clause is always joined with AND.
                    sc = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    sc = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    sc &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                ' This applies the same category visibility rule as the category list, so items in
                ' categories hidden from this user are not offered.
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    sc = sc & IIf(sc.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' A system-wide setting chooses whether items are listed by part number or by
                ' description.
                If Not mSystemVariables.PL_InvSortDescription Then
                    sc &= " ORDER BY strPartNumber"
                Else
                    sc &= " ORDER BY strDesc"
                End If

            ElseIf optManufactured.Checked Then

                If chkInactiveItems.Checked = False Then
                    ' This matches the stock-item query but also requires bitUseBOM = 1, limiting
                    ' the list to items that have a bill of materials.
                    sc = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE tblInv.intType  = 1 AND tblInv.bitUseBOM = 1 AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    sc = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE tblInv.intType  = 1 AND tblInv.bitUseBOM = 1 AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    sc &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    sc = sc & IIf(sc.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If Not mSystemVariables.PL_InvSortDescription Then
                    sc &= " ORDER BY strPartNumber"
                Else
                    sc &= " ORDER BY strDesc"
                End If

            End If

            cmd.CommandText = sc

            ' Only the first two columns are shown: the code or number in the main column and the
            ' description as a subitem. intType is selected but not displayed.
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    lvwItems.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

            ' Clearing the list drops any selection, so the OK button state is recomputed after
            ' every reload.
            GoodToGo()

        Catch ex As Exception
            ' Return still runs the Finally block, so EndUpdate and the connection close happen on
            ' failure too.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return
        Finally
            lvwItems.EndUpdate()
            ' Errors while closing are swallowed so they cannot replace the error already reported
            ' or interrupt the handler.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch closeEx As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Toggles selection: if every row is already selected, all rows are cleared; otherwise all
    ''' rows are selected. Each change of Selected also raises SelectedIndexChanged.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each lvItem As ListViewItem In lvwItems.Items
                lvItem.Selected = False
            Next
        Else
            For Each lvItem As ListViewItem In lvwItems.Items
                lvItem.Selected = True
            Next
            ' Focus is given to the list so the selection is drawn as active.
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one row is selected, so the report is never started with
    ''' an empty selection.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' CheckedChanged also fires on the option being unchecked, so work is done only for the
        ' newly checked option. Clearing a non-empty search box raises txtSearch_TextChanged,
        ' which reloads the list before the explicit refresh below.
        If optAssets.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' This handles optItems despite its name. For stock items the active/inactive options are
    ''' locked and driven by chkInactiveItems instead.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not (chkInactiveItems.Checked)
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Exploding forces summary output and locks the summary, detail and to-order choices while it
    ''' is checked. Unchecking re-enables them but keeps whatever output option is selected.
    ''' </summary>
    Private Sub chkExplode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExplode.CheckedChanged
        optSummary.Enabled = Not (chkExplode.Checked)
        optDetail.Enabled = Not (chkExplode.Checked)
        chkToOrder.Enabled = Not (chkExplode.Checked)
        If chkExplode.Checked Then
            optSummary.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the optItems handler for manufactured items: the active/inactive options are
    ''' locked and follow chkInactiveItems before the reload.
    ''' </summary>
    Private Sub optManufactured_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optManufactured.CheckedChanged
        If optManufactured.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not (chkInactiveItems.Checked)
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke reruns the query against the database, with the current text as the filter.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub
End Class
End Namespace
