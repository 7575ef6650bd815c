' Collects the options for an inventory efficiency report: a date range, an item status, a sort
' choice and one or more selected account sets, inventory GL accounts, categories or items.
' RefreshFormItems fills the list view from a SQL query chosen by the checked type option, the
' inactive checkbox and the search text. It uses the shared connection in mSystemVariables,
' opening it if needed and closing it afterwards. Any change of type, checkbox or search text
' refills the list. GoodToGo keeps OK enabled only while at least one row is selected, and OK also
' rejects a start date later than the finish date.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvEfficiencySetup

    Private Sub frmRptInvEfficiencySetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when no status option is already checked, so values the caller
        ' set before showing the dialog are kept. Checking optAssets here fires its handler, which
        ' loads the first list.
        If (optActiveItems.Checked = False) And (optInactiveItems.Checked = False) And (optAllItems.Checked = False) Then
            ' The start date defaults to one month before the session date, and both pickers are
            ' capped at the end of the current year.
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1)
            dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

            optActiveItems.Checked = True
            optSortValue.Checked = True
            optAssets.Checked = True
        End If

        Dim xDPI As Integer
        Using g As Graphics = CreateGraphics()
            xDPI = CInt(g.DpiX)
            Dim yDPI As Integer = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125; for
        ' example 120 qualifies, while 96 or 144 does not.
        If xDPI > 100 And xDPI < 125 Then
            Dim ctrls As New List(Of String)
            Dim form As New FontResize
            form.ChangeFontSize(Me, ctrls)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates are accepted; on a warning the dialog stays open with no
        ' DialogResult set.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' In item mode the status options follow the checkbox: checked selects all items, unchecked
    ''' selects active items. The list is refreshed in every mode.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged

        If optItem.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not (chkInactiveItems.Checked)
        End If

        RefreshFormItems()
    End Sub

    Private Sub RefreshFormItems()
        Try
            ' The connection is opened only if it is not already open, but the Finally block
            ' closes it whenever it is not closed.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list repaints even
            ' if the query throws.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()


            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            Dim strSQL As String = ""

            ' For account sets and categories, the search filter starts with AND when the inactive
            ' filter has already added a WHERE, and with WHERE otherwise.
            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets " &
                             "WHERE (blnInactive = 0)"

                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR " &
                                        "strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR " &
                                        "strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                strSQL &= " ORDER BY strAcctSet"
            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts " &
                             "WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts " &
                             "WHERE (bitInventory = 1)"
                End If

                ' Both asset queries already contain a WHERE, so the search filter can always be
                ' appended with AND.
                If txtSearch.Text.Length > 0 Then
                    strSQL &= " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR " &
                                    "strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                strSQL &= " ORDER BY intGLNumber"
            ElseIf optCategory.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat " &
                             "WHERE (bitInactive = 0)"

                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR " &
                                        "strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR " &
                                        "strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                ' Unless BP tools mode is on, only categories with no tblInvCatSec rows, or with a
                ' row for the current user, are listed. IIf chooses AND or WHERE by checking the
                ' text built so far. For example, with inactive rows shown and no search text, the
                ' query has no WHERE yet, so WHERE is added.
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                strSQL &= " ORDER BY strCategory"
            ElseIf optItem.Checked Then
                ' Only rows with intType 1 and bitOtherCmp 0 are listed. intType is selected but
                ' never read below.
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv " &
                             "WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv " &
                             "WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If

                If txtSearch.Text.Length > 0 Then
                    strSQL &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                ' Items get the same category restriction through their own strCategory, so a user
                ' sees items only from categories visible to them.
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' The global PL_InvSortDescription setting decides whether items are ordered by
                ' description or by part number.
                If PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            End If

            cmd.CommandText = strSQL

            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    ' The first column becomes the row text and the second becomes its single
                    ' subitem.
                    lvwItems.Items.Add(CStr(rdr(0))).SubItems.Add(CStr(rdr(1)))
                End While

                rdr.Close()
            End Using

            ' Clearing the list drops any selection, so after each refresh OK stays disabled until
            ' the user selects a row again.
            GoodToGo()
        Catch ex As Exception
            ' On error the list is left empty or partly filled, and the dialog stays open.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()

            ' Errors while closing are ignored so that they cannot hide the outcome of the query.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch : End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub

        ' The button toggles: if every row is already selected it clears them all, otherwise it
        ' selects all rows and moves focus to the list.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each listItem As ListViewItem In lvwItems.Items
                listItem.Selected = False
            Next
        Else
            For Each listItem As ListViewItem In lvwItems.Items
                listItem.Selected = True
            Next

            lvwItems.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' This is the only place OK is enabled, so the report cannot be confirmed with nothing
    ''' selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' Unchecking the previous option also raises this event, so only the newly checked button
        ' acts. Clearing non-empty search text also fires txtSearch_TextChanged, so the list can
        ' be queried twice.
        If optAssets.Checked Then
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

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        ' In item mode the status options are locked and driven by the checkbox; leaving item mode
        ' re-enables them but keeps whatever they were last set to.
        If optItem.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False

            optActiveItems.Checked = Not (chkInactiveItems.Checked)
            optAllItems.Checked = chkInactiveItems.Checked

            RefreshFormItems()
        Else
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke runs a new query against the database.
        RefreshFormItems()
    End Sub

End Class
End Namespace
