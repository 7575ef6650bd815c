' Collects the choices for an inventory report in a modal dialog: a date range, a summary or
' detail layout, an item status option, and one or more rows picked from a list of account sets,
' inventory accounts, categories or inventory items. Load sets the defaults, and checking
' optAssets there fires its change handler, which fills the list through RefreshFormItems. Each
' source option change, search keystroke and inactive checkbox toggle queries the shared
' connection again and rebuilds the list. GoodToGo keeps OK enabled only while a row is selected,
' and OK closes with DialogResult.OK only when the start date is not after the finish date.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvNegSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only while neither layout option is checked, so choices already on
        ' the form are not overwritten.
        If optSummary.Checked = False And optDetail.Checked = False Then

            dtpStart.Value = mSysVariables.dteSessionDate
            ' MaxDate stops either picker from going past the end of the current year.
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

            optSummary.Checked = True

            ' Checking optAssets raises optAssets_CheckedChanged, which runs the first
            ' RefreshFormItems and fills the list.
            optAssets.Checked = True

            optActiveItems.Checked = True
        End If

        Dim intDPI As Integer
        Using g As Graphics = Me.CreateGraphics
            intDPI = g.DpiX
            Dim dDPIY As Integer = g.DpiY
        End Using
        ' Font resizing runs only for a horizontal DPI strictly between 100 and 125, for example
        ' 120; the default 96 and 144 skip it.
        If intDPI > 100 And intDPI < 125 Then
            Dim NewLabels As New List(Of String)
            Dim FontResize As New FontResize
            FontResize.ChangeFontSize(Me, NewLabels)
        End If


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates pass; only a start later than the finish keeps the dialog
        ' open with a warning.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        ' In item mode the status options are disabled and follow this checkbox: checked selects
        ' optAllItems, unchecked selects optActiveItems.
        If optItem.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from the table behind whichever source option is checked, applying the
    ''' inactive checkbox, the search text and, for categories and items, per-user category
    ''' security.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try
            ' The shared connection is opened only if it is not already open and is closed again
            ' in the Finally block.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim comSql As New SqlClient.SqlCommand

            comSql.Connection = mSystemVariables.cn

            Dim strSQL As String = ""

            If optAcctSets.Checked Then

                ' Without inactive rows the query already has a WHERE, so the search adds AND;
                ' with inactive rows there is no WHERE yet, so the search must begin one.
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        ' The search text goes in as a parameter and is wrapped in % on the
                        ' server, so it matches anywhere in either column.
                        strSQL &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        comSql.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        comSql.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                strSQL &= " ORDER BY strAcctSet"

            ElseIf optAssets.Checked Then

                If chkInactiveItems.Checked = False Then
                    ' Both asset queries start with a WHERE on bitInventory, so the search can
                    ' always be appended with AND.
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"
                End If

                If txtSearch.Text.Length > 0 Then
                    strSQL &= " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    comSql.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                strSQL &= " ORDER BY intGLNumber"

            ElseIf optCategory.Checked Then

                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        comSql.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        comSql.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                ' Outside blnBPToolsMode, categories are limited to those with no rows in
                ' tblInvCatSec, or with rows where one names the current user.
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    ' IIf checks for an existing WHERE so the security filter joins with AND when
                    ' a WHERE is already there and starts one otherwise.
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT " &
                                  "tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON " &
                                  "tblInvCat.strCategory = tblInvCatSec.strCategory WHERE " &
                                  "ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec " &
                                  "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " &
                                  "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec " &
                                  "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " &
                                  "tblInvCatSec.strUserName = @SQUserName))"

                    comSql.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                strSQL &= " ORDER BY strCategory"
            ElseIf optItem.Checked Then

                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE " &
                        "(intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE " &
                        "(intType = 1) AND tblInv.bitOtherCmp = 0"
                End If

                If txtSearch.Text.Length > 0 Then
                    strSQL &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    comSql.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT " &
                                  "tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON " &
                                  "tblInvCat.strCategory = tblInvCatSec.strCategory WHERE " &
                                  "ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec " &
                                  "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " &
                                  "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec " &
                                  "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " &
                                  "tblInvCatSec.strUserName = @SQUserName))"

                    comSql.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' PL_InvSortDescription chooses whether items are listed by description instead of
                ' part number.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            End If

            comSql.CommandText = strSQL

            Using reader As SqlClient.SqlDataReader = comSql.ExecuteReader
                While reader.Read
                    ' Only the first two columns are shown: column 0 becomes the item text and
                    ' column 1 its single subitem.
                    lvwItems.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                End While
                reader.Close()
            End Using

            ' Clearing the list drops any selection, so GoodToGo is called to disable OK until a
            ' new row is picked.
            GoodToGo()

        Catch ex As Exception

            ' Any failure, in the query or in the connection, is reported through the shared error
            ' dialog and leaves the list as far as it was filled.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally

            ' EndUpdate is paired with the BeginUpdate above so the list redraws even after an
            ' error.
            lvwItems.EndUpdate()

            Try
                ' Errors while closing are swallowed so they cannot hide the original error.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub


    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: with 5 rows and 3 selected all 5 become selected, and with 5 of 5
        ' selected all are cleared.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled exactly when at least one row in lvwItems is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            ' The search text is cleared before loading so a term typed for the previous source
            ' does not filter the new one.
            txtSearch.Text = ""
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            txtSearch.Text = ""
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            txtSearch.Text = ""
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            txtSearch.Text = ""
            ' For items the status options are locked and driven by chkInactiveItems; picking
            ' another source unlocks them in the Else branch.
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        Else
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' The list is queried again on every change to the search text, including the clearing
        ' done by the source option handlers.
        Call RefreshFormItems()
    End Sub

End Class
End Namespace
