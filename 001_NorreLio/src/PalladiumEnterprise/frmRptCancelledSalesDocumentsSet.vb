' Dialog that collects the criteria for a report on cancelled (cleared) sales documents: a date
' range, a summary or detail layout, a grouping, and which customers and users to include. The
' customer and user lists are filled from the shared connection with only names that appear on
' cleared documents in tblOrderDoc or tblOrderDocQ, either all of them or those matching a search
' of at least three characters. Every change to an option, search box or checkbox reloads the
' matching list, and each reload or selection change calls GoodToGo to decide whether OK may be
' pressed. OK refuses a start date after the finish date and otherwise closes the dialog with an
' OK result.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCancelledSalesDocumentsSet

    ''' <summary>
    ''' Defaults are applied only when neither layout option is checked yet, so a form instance that
    ''' already holds a choice keeps its earlier settings. Setting these options can fire their
    ''' CheckedChanged handlers, which may reload the lists before the explicit refresh calls at the
    ''' end.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If optDetail.Checked = False And optSummary.Checked = False Then
            optSummary.Checked = True
            optGroupUser.Checked = True
            optSelectedCustomers.Checked = True
            optSelectedUsers.Checked = True
            ' The range defaults to the start of the current year through the session date.
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = mSysVariables.dteSessionDate

            ' Replaces the #Cust# placeholder in these captions with the configured customer
            ' label. After the first replacement the placeholder is gone, so repeating this has no
            ' further effect.
            optGroupCust.Text = optGroupCust.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
            optSelectedCustomers.Text = optSelectedCustomers.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
            optAllCustomers.Text = optAllCustomers.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
            GroupBox3.Text = GroupBox3.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)

            RefreshFormCustomers()
            RefreshFormUsers()

        End If


    End Sub

    ''' <summary>
    ''' Reloads lvwCustomers with customers that have cleared documents, picking one of four queries
    ''' from two switches: search mode or not, and whether inactive customers are included. Each
    ''' query is the same union, optionally wrapped in the category security filter, then wrapped
    ''' again to keep DISTINCT name, description and sometimes bitInactive. Column 0 becomes the
    ''' item text (name) and column 1 its first subitem (description).
    ''' </summary>
    Private Sub RefreshFormCustomers()
        Try
            ' The connection is shared across the application; it is opened here if needed and
            ' closed again in Finally whatever its state was on entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' BeginUpdate suspends repainting while the list is rebuilt; the matching EndUpdate is
            ' in Finally so it runs on the early exit and on errors too.
            lvwCustomers.BeginUpdate()
            lvwCustomers.Items.Clear()

            Dim cmdSetup As New SqlCommand
            cmdSetup.Connection = mSystemVariables.cn

            If optSearchCustomers.Checked Then
                ' Fewer than three characters skips the query; because the list was already
                ' cleared, for example "ab" leaves it empty until a third character is typed.
                If Len(txtSearchCustomers.Text) > 2 Then
                    If chkInactiveCustomers.Checked Then
                        ' Union of customers on cleared documents of type 1 or 2 in tblOrderDoc
                        ' and on any cleared document in tblOrderDocQ. UNION ALL can repeat a
                        ' name, which the outer DISTINCT later removes.
                        cmdSetup.CommandText = "SELECT DISTINCT tblOrderDoc.strCustName, strCustDesc, strCustCategory, tblCustomers.bitInactive " & _
                                                    "FROM tblOrderDoc INNER JOIN tblCustomers " & _
                                                    "ON tblCustomers.strCustName = tblOrderDoc.strCustName " & _
                                                    "WHERE (intDocType = 1 OR intDocType = 2) " & _
                                                    "AND (bitCleared = 1) " & _
                                                    "UNION ALL " & _
                                                            "SELECT DISTINCT tblOrderDocQ.strCustName, strCustDesc, strCustCategory, tblCustomers.bitInactive " & _
                                                    "FROM tblOrderDocQ INNER JOIN tblCustomers " & _
                                                    "ON tblCustomers.strCustName = tblOrderDocQ.strCustName " & _
                                                    "WHERE (bitCleared = 1) "
                        ' Outside BPTools mode only rows whose category passes the security check
                        ' are kept: a category with no rows in tblCustomerCatSec is open to
                        ' everyone, while one that has rows is kept only if one of them names the
                        ' current user.
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            cmdSetup.CommandText = "SELECT * FROM ( " & cmdSetup.CommandText & " )c WHERE strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " & _
                                                          "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                            cmdSetup.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                        End If
                        ' The outer select drops strCustCategory so the DISTINCT works on name,
                        ' description and status; bitInactive stays so it can be filtered, and
                        ' inactive customers stay in this branch.
                        cmdSetup.CommandText = "SELECT DISTINCT strCustName, strCustDesc, bitInactive FROM ( " & _
                                                cmdSetup.CommandText & " )z "
                        ' Both name and description are searched with the same parameter, added
                        ' after the branches.
                        cmdSetup.CommandText &= " WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy) " & _
                                                "ORDER BY strCustName"
                    Else
                        cmdSetup.CommandText = "SELECT DISTINCT tblOrderDoc.strCustName, strCustDesc, strCustCategory, tblCustomers.bitInactive " & _
                                                    "FROM tblOrderDoc INNER JOIN tblCustomers " & _
                                                    "ON tblCustomers.strCustName = tblOrderDoc.strCustName " & _
                                                    "WHERE (intDocType = 1 OR intDocType = 2) " & _
                                                    "AND (bitCleared = 1) " & _
                                                    "UNION ALL " & _
                                                            "SELECT DISTINCT tblOrderDocQ.strCustName, strCustDesc, strCustCategory, tblCustomers.bitInactive " & _
                                                    "FROM tblOrderDocQ INNER JOIN tblCustomers " & _
                                                    "ON tblCustomers.strCustName = tblOrderDocQ.strCustName " & _
                                                    "WHERE (bitCleared = 1) "
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            cmdSetup.CommandText = "SELECT * FROM ( " & cmdSetup.CommandText & " )c WHERE strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " & _
                                                          "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                            cmdSetup.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                        End If
                        cmdSetup.CommandText = "SELECT DISTINCT strCustName, strCustDesc, bitInactive FROM ( " & _
                                               cmdSetup.CommandText & " )z "
                        ' SQL Server converts the string 'false' to bit 0, so only active
                        ' customers are kept here.
                        cmdSetup.CommandText &= " WHERE bitInactive = 'false' AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy) " & _
                                                "ORDER BY strCustName"
                    End If
                    ' The search text is wrapped in wildcards, so "abc" becomes "%abc%" and
                    ' matches it anywhere in the name or description.
                    cmdSetup.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchCustomers.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactiveCustomers.Checked Then
                    ' This branch omits bitInactive from the select, since every customer is shown
                    ' and the outer query has nothing to filter on.
                    cmdSetup.CommandText = "SELECT DISTINCT tblOrderDoc.strCustName, strCustDesc, strCustCategory " & _
                                                "FROM tblOrderDoc INNER JOIN tblCustomers " & _
                                                "ON tblCustomers.strCustName = tblOrderDoc.strCustName " & _
                                                "WHERE (intDocType = 1 OR intDocType = 2) " & _
                                                "AND (bitCleared = 1) " & _
                                                "UNION ALL " & _
                                                        "SELECT DISTINCT tblOrderDocQ.strCustName, strCustDesc, strCustCategory " & _
                                                "FROM tblOrderDocQ INNER JOIN tblCustomers " & _
                                                "ON tblCustomers.strCustName = tblOrderDocQ.strCustName " & _
                                                "WHERE (bitCleared = 1) "
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        cmdSetup.CommandText = "SELECT * FROM ( " & cmdSetup.CommandText & " )c WHERE strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " & _
                                                      "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                        cmdSetup.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If
                    ' Name and description only, sorted by name; no status filter because inactive
                    ' customers are wanted.
                    cmdSetup.CommandText = "SELECT DISTINCT strCustName, strCustDesc FROM ( " & _
                                           cmdSetup.CommandText & " )z "
                    cmdSetup.CommandText &= " ORDER BY strCustName"
                Else
                    ' Same union as the search branches; bitInactive is kept so the outer query
                    ' can drop inactive customers.
                    cmdSetup.CommandText = "SELECT DISTINCT tblOrderDoc.strCustName, strCustDesc, strCustCategory, tblCustomers.bitInactive " & _
                                                "FROM tblOrderDoc INNER JOIN tblCustomers " & _
                                                "ON tblCustomers.strCustName = tblOrderDoc.strCustName " & _
                                                "WHERE (intDocType = 1 OR intDocType = 2) " & _
                                                "AND (bitCleared = 1) " & _
                                                "UNION ALL " & _
                                                        "SELECT DISTINCT tblOrderDocQ.strCustName, strCustDesc, strCustCategory, tblCustomers.bitInactive " & _
                                                "FROM tblOrderDocQ INNER JOIN tblCustomers " & _
                                                "ON tblCustomers.strCustName = tblOrderDocQ.strCustName " & _
                                                "WHERE (bitCleared = 1) "
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        cmdSetup.CommandText = "SELECT * FROM ( " & cmdSetup.CommandText & " )c WHERE strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " & _
                                                      "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                        cmdSetup.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If
                    cmdSetup.CommandText = "SELECT DISTINCT strCustName, strCustDesc, bitInactive FROM ( " & _
                                           cmdSetup.CommandText & " )z "
                    cmdSetup.CommandText &= " WHERE bitInactive = 'false' " & _
                                            "ORDER BY strCustName"
                End If
            End If
            ' Only the first two columns are read, so the extra bitInactive column some queries
            ' return is ignored.
            Using sdrResults As SqlDataReader = cmdSetup.ExecuteReader
                Do While sdrResults.Read
                    lvwCustomers.Items.Add(sdrResults(0)).SubItems.Add(sdrResults(1))
                Loop
                sdrResults.Close()
            End Using
            ' Re-evaluated after reload because Items.Clear also removes any earlier selection.
            GoodToGo()
        Catch ex As Exception
            ' Errors are reported through the application's error dialog and not rethrown, so the
            ' form stays open with whatever the list holds.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCustomers.EndUpdate()
            Try
                ' Close failures are swallowed so they cannot hide an error already shown or
                ' escape from an event handler.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reloads lvwUsers with user names found on cleared documents, following the same pattern as
    ''' RefreshFormCustomers: shared connection, optional search needing at least three characters,
    ''' and GoodToGo after a reload. There is no category filter and no ORDER BY, so names appear in
    ''' the order the server returns them.
    ''' </summary>
    Private Sub RefreshFormUsers()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            lvwUsers.BeginUpdate()
            lvwUsers.Items.Clear()

            Dim cmdSetup As New SqlCommand
            cmdSetup.Connection = mSystemVariables.cn

            If optSearchUsers.Checked Then
                If Len(txtSearchUsers.Text) > 2 Then
                    ' The inner union can list a user twice when they appear in both tables; the
                    ' outer SELECT DISTINCT collapses those repeats before the LIKE filter
                    ' applies.
                    cmdSetup.CommandText = "SELECT DISTINCT * FROM (SELECT DISTINCT tblOrderDoc.strUserName " & _
                                                "FROM            tblOrderDoc " & _
                                                "WHERE        (tblOrderDoc.intDocType = 1 OR tblOrderDoc.intDocType = 2) AND (tblOrderDoc.bitCleared = 1) " & _
                                                "UNION ALL " & _
                                                "SELECT DISTINCT tblOrderDocQ.strUserName " & _
                                                "FROM tblOrderDocQ " & _
                                                "WHERE (tblOrderDocQ.bitCleared = 1))z " & _
                                            "WHERE strUserName LIKE @SQSearchBy"
                    ' As for customers, "jo" exits above while "joh" becomes "%joh%".
                    cmdSetup.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchUsers.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                cmdSetup.CommandText = "SELECT DISTINCT * FROM (SELECT DISTINCT tblOrderDoc.strUserName " & _
                                            "FROM            tblOrderDoc " & _
                                            "WHERE        (tblOrderDoc.intDocType = 1 OR tblOrderDoc.intDocType = 2) AND (tblOrderDoc.bitCleared = 1) " & _
                                            "UNION ALL " & _
                                            "SELECT DISTINCT tblOrderDocQ.strUserName " & _
                                            "FROM tblOrderDocQ " & _
                                            "WHERE (tblOrderDocQ.bitCleared = 1))z "
            End If
            ' Each row yields one list item holding the user name only.
            Using sdrResults As SqlDataReader = cmdSetup.ExecuteReader
                Do While sdrResults.Read
                    lvwUsers.Items.Add(sdrResults(0))
                Loop
                sdrResults.Close()
            End Using
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwUsers.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Equal start and finish dates pass; only a start strictly later than the finish is refused,
    ''' and the dialog then stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Setting DialogResult before Close lets a caller that used ShowDialog see the OK result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the whole customer selection: when every item is already selected all are cleared,
    ''' otherwise all are selected and focus moves to the list. It works the same way as
    ''' cmdSelectAllCustomers_Click.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing to toggle on an empty list; without this check zero selected equals zero items
        ' and the deselect branch would run pointlessly.
        If lvwCustomers.Items.Count = 0 Then Exit Sub
        If lvwCustomers.SelectedItems.Count = lvwCustomers.Items.Count Then
            For Each mListItem As ListViewItem In lvwCustomers.Items
                mListItem.Selected = False
            Next
        Else
            For Each mListItem As ListViewItem In lvwCustomers.Items
                mListItem.Selected = True
            Next
            lvwCustomers.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Only re-checks whether OK may be enabled.
    ''' </summary>
    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when the customer side and the user side are each satisfied, by at least
    ''' one selected item or by its All option. For example, All customers with no user selected and
    ''' All users unchecked leaves OK disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwCustomers.SelectedItems.Count = 0 And optAllCustomers.Checked = False Then OK_Button.Enabled = False : Exit Sub
        If lvwUsers.SelectedItems.Count = 0 And optAllUsers.Checked = False Then OK_Button.Enabled = False : Exit Sub

        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Toggles the customer selection: if all items are already selected they are all cleared,
    ''' otherwise all are selected; each Selected change also raises SelectedIndexChanged, and
    ''' GoodToGo runs once more at the end.
    ''' </summary>
    Private Sub cmdSelectAllCustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllCustomers.Click
        If lvwCustomers.Items.Count = 0 Then Exit Sub
        If lvwCustomers.SelectedItems.Count = lvwCustomers.Items.Count Then
            For Each mListItem As ListViewItem In lvwCustomers.Items
                mListItem.Selected = False
            Next
        Else
            For Each mListItem As ListViewItem In lvwCustomers.Items
                mListItem.Selected = True
            Next
            lvwCustomers.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Choosing All customers disables the list and its select-all button and forces inactive
    ''' customers to be included, so the list shows every customer that can be reported. Checking
    ''' the box may itself trigger a reload through its handler before the explicit refresh here.
    ''' </summary>
    Private Sub optAllCustomers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllCustomers.CheckedChanged
        If optAllCustomers.Checked Then
            lvwCustomers.Enabled = False
            cmdSelectAllCustomers.Enabled = False
            chkInactiveCustomers.Checked = True
            chkInactiveCustomers.Enabled = False
            RefreshFormCustomers()
        Else
            ' Leaving All re-enables the controls but does not reload; the newly checked option's
            ' own handler does that.
            lvwCustomers.Enabled = True
            cmdSelectAllCustomers.Enabled = True
            chkInactiveCustomers.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Radio buttons raise CheckedChanged both when checked and when unchecked, so the reload runs
    ''' only for the one becoming checked.
    ''' </summary>
    Private Sub optSelectedCustomers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelectedCustomers.CheckedChanged
        If optSelectedCustomers.Checked Then
            RefreshFormCustomers()
        End If
    End Sub

    Private Sub optSearchCustomers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearchCustomers.CheckedChanged
        ' The search box is usable only while search mode is on.
        txtSearchCustomers.Enabled = optSearchCustomers.Checked
        If optSearchCustomers.Checked Then
            RefreshFormCustomers()
        End If
    End Sub

    ''' <summary>
    ''' Reloads on every keystroke; below three characters the refresh clears the list and stops, so
    ''' matches appear from the third character.
    ''' </summary>
    Private Sub txtSearchCustomers_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchCustomers.TextChanged
        RefreshFormCustomers()
    End Sub

    ''' <summary>
    ''' Toggling inactive customers switches between the query variants that keep or drop
    ''' bitInactive = 0 rows.
    ''' </summary>
    Private Sub chkInactiveCustomers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveCustomers.CheckedChanged
        RefreshFormCustomers()
    End Sub

    Private Sub lvwCustomers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCustomers.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same toggle-all logic as for customers, applied to the user list.
    ''' </summary>
    Private Sub cmdSelectAllUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllUsers.Click
        If lvwUsers.Items.Count = 0 Then Exit Sub
        If lvwUsers.SelectedItems.Count = lvwUsers.Items.Count Then
            For Each mListItem As ListViewItem In lvwUsers.Items
                mListItem.Selected = False
            Next
        Else
            For Each mListItem As ListViewItem In lvwUsers.Items
                mListItem.Selected = True
            Next
            lvwUsers.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Unlike the customer side there is no inactive checkbox to force; the list is disabled and
    ''' reloaded to show every user.
    ''' </summary>
    Private Sub optAllUsers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllUsers.CheckedChanged
        If optAllUsers.Checked Then
            lvwUsers.Enabled = False
            cmdSelectAllUsers.Enabled = False
            RefreshFormUsers()
        Else
            lvwUsers.Enabled = True
            cmdSelectAllUsers.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads only when this option becomes checked, not when it is cleared.
    ''' </summary>
    Private Sub optSelectedUsers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelectedUsers.CheckedChanged
        If optSelectedUsers.Checked Then
            RefreshFormUsers()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the customer search option: enables the search box and reloads only when search mode
    ''' is turned on.
    ''' </summary>
    Private Sub optSearchUsers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearchUsers.CheckedChanged
        txtSearchUsers.Enabled = optSearchUsers.Checked
        If optSearchUsers.Checked Then
            RefreshFormUsers()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke reloads; fewer than three characters leaves the user list empty.
    ''' </summary>
    Private Sub txtSearchUsers_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchUsers.TextChanged
        RefreshFormUsers()
    End Sub

    ''' <summary>
    ''' Reloads the user list; the user query has no inactive filter, so it returns the same rows as
    ''' a normal refresh.
    ''' </summary>
    Private Sub chkInactiveUsers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshFormUsers()
    End Sub

    Private Sub lvwUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Double-clicking either list acts like pressing OK, including the date check, but only while
    ''' GoodToGo has left OK enabled.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwUsers.DoubleClick, lvwCustomers.DoubleClick
        If OK_Button.Enabled Then OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
