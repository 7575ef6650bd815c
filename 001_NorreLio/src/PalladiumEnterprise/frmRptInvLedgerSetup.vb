' Collects the settings for an inventory ledger report and returns them through the form's own
' controls. The settings are a date range, summary or detail layout, sort order, and one or more
' rows picked from a list. RefreshFormItems fills that list by building one SQL query from the
' checked source option (account sets, inventory GL accounts, categories or items), the inactive
' checkbox and the search text. It runs the query over the shared connection in mSystemVariables.
' Option changes, the checkbox and every search keystroke re-run the query, and GoodToGo keeps OK
' enabled only while at least one row is selected.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvLedgerSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Defaults are applied only while neither layout option is checked, so a form shown again
        ' keeps the user's earlier choices. Checking optAssets here fires its handler, which fills
        ' the list during load, and checking optSummary hides chkOmit and disables the sort
        ' options.
        If Not optSummary.Checked And Not optDetail.Checked Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optAssets.Checked = True
            optSortChrono.Checked = True
            optActiveItems.Checked = True
        End If

        Dim xSize As Integer
        Using g As Graphics = Me.CreateGraphics
            xSize = g.DpiX
            Dim ySize As Integer = g.DpiY
        End Using

        ' The bounds are strict, so 120 DPI triggers the font change while 96 and 125 do not.
        If 100 < xSize And 125 > xSize Then
            Dim list As New List(Of String)
            Dim fr As New FontResize
            fr.ChangeFontSize(Me, list)
        End If

    End Sub

    ''' <summary>
    ''' Equal start and finish values pass, so a single-day range is accepted.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'Perform test of financial info.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Set the dialog result to OK
        Me.DialogResult = Windows.Forms.DialogResult.OK

        'Close this form
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        'Set the dialog result to Cancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        'Close this form
        Me.Close()

    End Sub

    ''' <summary>
    ''' In item mode the scope options are disabled, so they are set here to mirror the checkbox.
    ''' The list is refreshed in every mode.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged

        If optItem.Checked = True Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If

        RefreshFormItems()

    End Sub

    ''' <summary>
    ''' Every query returns the code in column 0 and the description in column 1, which are the only
    ''' columns shown in the list.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try
            ' The shared connection is opened if needed and always closed in Finally, even if it
            ' was already open on entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The EndUpdate in Finally is paired with this call, so drawing resumes even when the
            ' query fails.
            lvwItems.BeginUpdate()
            ' Clearing the list drops any selection, and GoodToGo then disables OK until the user
            ' picks again.
            lvwItems.Items.Clear()

            Dim SQcmd As New SqlCommand
            SQcmd.Connection = mSystemVariables.cn

            Dim strSQL As String = ""

            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnBuyout = 0)"
                    ' The search clause and its parameter are added together, because text that
                    ' names @SQstrSearch without the parameter would fail.
                    If txtSearch.Text.Length > 0 Then
                        ' Wrapping the search in '%' on both sides gives a substring match: for
                        ' example "BLD" matches both "BLD01" and "XBLD".
                        strSQL &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQcmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnBuyout = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQcmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                strSQL &= " ORDER BY strAcctSet"
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    ' GL accounts used as the asset account of any buyout account set are
                    ' excluded, matching the buyout filter on the account-set branch.
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)" & _
                    " AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)" & _
                    " AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                End If
                If txtSearch.Text.Length > 0 Then
                    ' LIKE on the numeric intGLNumber lets SQL Server compare its text form, so a
                    ' search of "12" matches account 4120.
                    strSQL &= " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    SQcmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                strSQL &= " ORDER BY intGLNumber"
            ElseIf optCategory.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQcmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    ' Only this branch can lack a WHERE clause (inactive shown with no search),
                    ' which is why the security filter below checks for " WHERE ".
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        strSQL &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQcmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                ' Outside blnBPToolsMode, a category is listed only if it has no tblInvCatSec rows
                ' or has a row for the current user. Both counts are per category.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                      " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0" & _
                      " OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0" & _
                      " AND tblInvCatSec.strUserName = @SQUserName))"
                    SQcmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                strSQL &= " ORDER BY strCategory"
            ElseIf optItem.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    ' Only intType 1 rows with bitOtherCmp 0 are listed. intType is selected but
                    ' never read.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    strSQL &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    SQcmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' The item query always contains " WHERE ", so this always appends AND. The
                    ' clause limits items to categories the current user may see.
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                      " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0" & _
                      " OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0" & _
                      " AND tblInvCatSec.strUserName = @SQUserName))"
                    SQcmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' Items follow the system-wide sort setting, while the other lists always sort by
                ' code.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            End If

            SQcmd.CommandText = strSQL
            Using oDataReader As SqlDataReader = SQcmd.ExecuteReader()

                While oDataReader.Read()
                    ' CStr turns numeric GL numbers into text for the list.
                    lvwItems.Items.Add(CStr(oDataReader(0))).SubItems.Add(CStr(oDataReader(1)))
                End While

                oDataReader.Close()

            End Using

            ' OK is re-evaluated after the refill, because the cleared list now has no selection.
            GoodToGo()

        Catch ex As Exception
            ' Errors are reported through the shared error dialog instead of escaping the event
            ' handler. The list keeps any rows already added.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            'Close the SQL connection
            Try
                ' A failure while closing is ignored so it cannot mask the outcome of the refresh.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click

        ' On an empty list nothing changes, including the OK state.
        If lvwItems.Items.Count <> 0 Then

            'Select or un-select all;
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                'Un-select all items
                For Each i As ListViewItem In lvwItems.Items
                    i.Selected = False
                Next i
            Else
                'Select all items            
                For Each i As ListViewItem In lvwItems.Items
                    i.Selected = True
                Next i
                ' Focus is moved to the list only after a select-all, not after clearing.
                lvwItems.Focus()
            End If

            'Enable/Disable OK form button
            GoodToGo()

        End If

    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Called after every refill and selection change, so OK is enabled exactly when at least one
    ''' row is selected.
    ''' </summary>
    Private Sub GoodToGo()

        'Purpose:  Enable or Disable the OK form button based upon user response

        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' CheckedChanged also fires on the option being unchecked, so refreshing only when checked
        ' avoids a second query per switch. Clearing a non-empty search fires TextChanged, which
        ' refreshes too. The direct call covers an already-empty search, where TextChanged does
        ' not fire.
        If optAssets.Checked = True Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Item mode drives active/all from chkInactiveItems and disables all three scope options, so
    ''' inactive-only cannot be chosen for items. Leaving item mode re-enables them.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then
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

    Private Sub optSummary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged

        ' chkOmit and the two sort options apply only to the detail layout. They are hidden or
        ' disabled here and restored by optDetail.
        If optSummary.Checked = True Then
            chkOmit.Visible = False
            optSortChrono.Enabled = False
            optSortJDate.Enabled = False
        End If

    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged

        If optDetail.Checked = True Then
            chkOmit.Visible = True
            optSortChrono.Enabled = True
            optSortJDate.Enabled = True
        End If

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' The query re-runs on every keystroke, with no delay between changes.
        RefreshFormItems()
    End Sub
End Class
End Namespace
