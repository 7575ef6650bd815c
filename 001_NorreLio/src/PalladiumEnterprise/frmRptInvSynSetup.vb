' Builds a setup dialog for a report: the user picks a data source (account sets, inventory
' accounts, categories or items), optionally includes inactive entries and filters by search text,
' then selects entries from the list view before pressing OK. Every change of source, inactive
' checkbox or search text funnels into RefreshFormItems, which rebuilds a parameterised query,
' opens and closes the shared connection in mSystemVariables.cn, and refills the list. GoodToGo
' runs after each refresh and selection change so that OK is enabled only while at least one entry
' is selected.
#Region "Imports"

Imports System.Data.SqlClient

#End Region

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvSynSetup

#Region "Form Load"

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Defaults are applied only when neither summary nor detail is checked, so a dialog shown
        ' again keeps its earlier choices. Checking optAssets here fires optAssets_CheckedChanged,
        ' which performs the first list load.
        If Me.optSummary.Checked = False And Me.optDetail.Checked = False Then
            Me.optSummary.Checked = True
            Me.optAssets.Checked = True
            Me.optCurrent.Checked = True
            Me.dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            Me.dtpAsAt.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            Me.optActiveItems.Checked = True
        End If

        Dim iXDpi As Integer

        Using Paldg As Graphics = Me.CreateGraphics


            Dim dblX As Double = Paldg.DpiX
            Dim dblY As Double = Paldg.DpiY

            iXDpi = CType(dblX, Integer)
            Dim iYDpi As Integer = CType(dblY, Integer)

        End Using

        '0 = n/a
        '96 = 100%
        '120 = 125%
        '144 = 150%

        If iXDpi > 100 And iXDpi < 125 Then
            Dim lstNot As New List(Of String)
            Dim pFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstNot)
        End If

    End Sub

#End Region

#Region "Buttons"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Check Boxes"

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged

        ' In item mode the active, inactive and all options are disabled, so they are driven from
        ' the checkbox. Checked gives all items, and unchecked gives active items.
        If Me.optItems.Checked = True Then
            Me.optAllItems.Checked = Me.chkInactiveItems.Checked
            Me.optActiveItems.Checked = Not Me.chkInactiveItems.Checked
        End If

        Me.RefreshFormItems()

    End Sub

#End Region

#Region "List View"

    ''' <summary>
    ''' Runs one query for whichever source option is checked and loads column 0 as the item text
    ''' and column 1 as its subitem. For items, the third column, intType, is read but not shown.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try

            ' The shared connection is opened on demand and closed again in Finally, so it is
            ' never left open between refreshes.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim strCmd As String = ""

            If Me.optAcctSets.Checked = True Then

                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0)"
                Else
                    strCmd = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0)"
                End If

                ' The search text goes in as a parameter and is wrapped in % on the SQL side, so
                ' it matches anywhere in either the code or the description.
                If Me.txtSearch.Text.Length > 0 Then
                    strCmd = strCmd & " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If

                strCmd = strCmd & " ORDER BY strAcctSet"

            ElseIf Me.optAssets.Checked = True Then

                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    strCmd = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"
                End If

                If Me.txtSearch.Text.Length > 0 Then
                    strCmd = strCmd & " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If

                strCmd = strCmd & " ORDER BY intGLNumber"

            ElseIf Me.optCategory.Checked = True Then

                ' The inactive-included category query has no WHERE clause, so the search filter
                ' must start one itself instead of appending AND.
                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"

                    If Me.txtSearch.Text.Length > 0 Then
                        strCmd = strCmd & " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                    End If

                Else
                    strCmd = "SELECT strCategory, strDesc FROM tblInvCat"

                    If Me.txtSearch.Text.Length > 0 Then
                        strCmd = strCmd & " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                    End If

                End If

                ' Outside BPToolsMode, categories are limited to those with no rows in
                ' tblInvCatSec, or those that have rows naming the current user. The " WHERE "
                ' check picks the joiner. For example, "SELECT strCategory, strDesc FROM
                ' tblInvCat" with no search has no WHERE, so " WHERE strCategory IN (...)" is
                ' appended.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strCmd = strCmd & IIf(strCmd.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                strCmd = strCmd & " ORDER BY strCategory"

            ElseIf Me.optItems.Checked = True Then

                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strCmd = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If

                If Me.txtSearch.Text.Length > 0 Then
                    strCmd = strCmd & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If

                ' This applies the same category security filter to items through their
                ' strCategory. The item query always contains WHERE, so AND is used here.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strCmd = strCmd & IIf(strCmd.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' A global setting chooses whether items are sorted by part number or by
                ' description.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strCmd = strCmd & " ORDER BY strPartNumber"
                Else
                    strCmd = strCmd & " ORDER BY strDesc"
                End If

            End If

            cmd.CommandText = strCmd
            Using myReader As SqlDataReader = cmd.ExecuteReader

                While myReader.Read
                    Me.lvwItems.Items.Add(CType(myReader(0), String)).SubItems.Add(CType(myReader(1), String))

                End While
                myReader.Close()

            End Using

            ' The list was just cleared, so no item is selected yet and this disables OK until the
            ' user picks something.
            Me.GoodToGo()

        Catch exp As Exception
            mSystemVariables.ErrorDialog.Show(exp, Me, False)
        Finally
            ' EndUpdate runs even when the query throws, which keeps the list view drawing. The
            ' close is wrapped separately so that a failure to close does not replace the error
            ' already shown.
            Me.lvwItems.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Acts as a toggle. If every item is already selected, all are deselected; otherwise all are
    ''' selected. For example, with 3 items and 2 selected, all 3 become selected.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click

        If Me.lvwItems.Items.Count <> 0 Then

            If Me.lvwItems.SelectedItems.Count = Me.lvwItems.Items.Count Then
                For Each lvwItem As ListViewItem In Me.lvwItems.Items
                    lvwItem.Selected = False
                Next
            Else
                For Each lvwItem As ListViewItem In Me.lvwItems.Items
                    lvwItem.Selected = True
                Next
                Me.lvwItems.Focus()
            End If

            Me.GoodToGo()

        End If

    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        Me.GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled exactly when the selection is non-empty.
    ''' </summary>
    Private Sub GoodToGo()

        If Me.lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If

    End Sub

#End Region

#Region "Data Source"

    ''' <summary>
    ''' CheckedChanged fires for both the option being cleared and the one being set, so only the
    ''' newly checked source refreshes. If the search box held text, clearing it already triggers a
    ''' refresh through txtSearch_TextChanged, before the explicit call.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If Me.optAssets.Checked = True Then
            Me.txtSearch.Text = ""
            Me.RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If Me.optAcctSets.Checked = True Then
            Me.txtSearch.Text = ""
            Me.RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If Me.optCategory.Checked = True Then
            Me.txtSearch.Text = ""
            Me.RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' This handles optItems even though its name says otherwise. Choosing items locks the active,
    ''' inactive and all options and syncs them to chkInactiveItems. Leaving items, which fires the
    ''' Else branch on uncheck, re-enables them.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If Me.optItems.Checked = True Then
            Me.txtSearch.Text = ""
            Me.optActiveItems.Enabled = False
            Me.optInactiveItems.Enabled = False
            Me.optAllItems.Enabled = False
            Me.optActiveItems.Checked = Not Me.chkInactiveItems.Checked
            Me.optAllItems.Checked = Me.chkInactiveItems.Checked
            Me.RefreshFormItems()
        Else
            Me.optActiveItems.Enabled = True
            Me.optInactiveItems.Enabled = True
            Me.optAllItems.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The date picker is usable only in as-at mode. Both radio handlers set it so the state stays
    ''' right whichever option fires.
    ''' </summary>
    Private Sub optAsAt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        Me.dtpAsAt.Enabled = Me.optAsAt.Checked
    End Sub

    Private Sub optCurrent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrent.CheckedChanged
        Me.dtpAsAt.Enabled = Me.optAsAt.Checked
    End Sub

#End Region

#Region "Search"

    ''' <summary>
    ''' Every keystroke requeries the database, and the current selection is lost when the list is
    ''' cleared.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.RefreshFormItems()
    End Sub

#End Region

End Class
End Namespace
