' Lists vendor categories from tblVendorCat, with a toggle for inactive ones and a prefix search,
' and keeps each category's allowed users in tblVendorCatSec. New and edit fill a frmVendorCat
' dialog from tblUsers and tblVendorCatSec, then write the category row and its security rows in
' one transaction, showing the dialog again whenever a save fails. Every database step opens the
' shared connection cn only if it is not already open and closes it in Finally. After a commit,
' MainForm.RefreshAllForms runs, this list reloads directly only when PL_VPNModeOn is set, and
' DoSearch selects the saved category by name.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' List form for vendor categories, as frmCustomerCats is for customers. New and edit open
''' frmVendorCat as a dialog; a category's users allowed are its tblVendorCatSec rows.
''' </summary>
Public Class frmVendorCats

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Call BackToHome(Me)
    End Sub

    Private Sub frmVendorCats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title follows the vendor naming in PL_NameVendors, and loading ends with a
        ' full list refresh.
        Me.Text = PL_NameVendors & " Categories"
        tslCoName.Text = PL_CurrentCompanyName
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads the list from tblVendorCat and keeps the earlier selection by its position.
    ''' </summary>
    Sub RefreshForm()

        'Store Current Selected Item, if anything selected
        Dim SelectedCriteriaId As Integer = -1
        If Me.lvwCategories.SelectedItems.Count > 0 Then
            ' The selection is kept as a row index, not a name, so after a reload the same index
            ' can land on another category. For example, with index 3 selected and the inactive
            ' toggle turned off leaving three rows, the restore below clamps it to index 2.
            SelectedCriteriaId = Me.lvwCategories.SelectedItems(0).Index
        End If

        Try
            ' RefreshForm closes cn in its Finally block, so callers use it only after their
            ' Commit, once the transaction no longer needs the connection.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' EndUpdate in the Finally block pairs with this call, so a failed read does not leave
            ' the list frozen.
            lvwCategories.BeginUpdate()
            lvwCategories.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            ' With Show Inactive unchecked only rows with bitInactive = 0 are read; checked, every
            ' category is listed.
            If btnInactive.Checked = False Then
                cmd.CommandText = "SELECT strVendCategory, strDesc, bitInactive FROM tblVendorCat WHERE bitInactive = 0 ORDER BY strVendCategory"
            Else
                cmd.CommandText = "SELECT strVendCategory, strDesc, bitInactive FROM tblVendorCat ORDER BY strVendCategory"
            End If
            Using myReader As SqlDataReader = cmd.ExecuteReader
                Do While myReader.Read
                    Dim lstItem As ListViewItem = Me.lvwCategories.Items.Add(CStr(myReader(0)))
                    lstItem.SubItems.Add(CStr(myReader(1)))
                    ' Image 0 marks an active category and image 1 an inactive one.
                    If CBool(myReader(2)) = False Then
                        lstItem.ImageIndex = 0
                    Else
                        lstItem.ImageIndex = 1
                    End If
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ' A failed read empties the list rather than leaving part of it, and the restore step
            ' then skips because the count is 0.
            lvwCategories.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCategories.EndUpdate()
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        'Restore selected item - if any
        Try
            If SelectedCriteriaId <> -1 AndAlso Not Me.lvwCategories.Items.Count = 0 Then
                'Item may have been deleted, select last item if out of range check
                If SelectedCriteriaId > Me.lvwCategories.Items.Count - 1 Then SelectedCriteriaId = Me.lvwCategories.Items.Count - 1
                'Ensure Selected Item is Visible
                Me.lvwCategories.Items.Item(SelectedCriteriaId).Selected = True
                ' Scrolling to the last row first means the next call scrolls back up to reach the
                ' selected row.
                Me.lvwCategories.EnsureVisible(Me.lvwCategories.Items.Count - 1)
                Me.lvwCategories.EnsureVisible(SelectedCriteriaId)
            End If
        Catch
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The dialog is created once, outside the save loop, so its controls keep the user's input
        ' each time it is shown again.
        Dim nFrm As New frmVendorCat
        'Get Available Users
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A new category starts with every user under no access. If this read fails, the error
            ' is shown but the dialog still opens, with the list incomplete.
            Dim cmd As New SqlCommand("SELECT strUserName FROM tblUsers", cn)
            Using myReader As SqlDataReader = cmd.ExecuteReader
                Do While myReader.Read
                    nFrm.lstNoAccess.Items.Add(CStr(myReader(0)))
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
        ' A failed save rolls back and shows the dialog again with the user's input; the loop ends
        ' on Cancel or after a commit.
        Do While nFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim cmdTrans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The category insert and its security rows share this transaction, so a failure
                ' in either one leaves neither.
                cmdTrans = cn.BeginTransaction
                'Insert new Vendor Category
                Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblVendorCat (strVendCategory, strDesc, bitInactive) VALUES (@SQLoc,@SQDesc,@SQInactive)", cn, cmdTrans)
                cmd.Parameters.AddWithValue("@SQLoc", nFrm.txtItem.Text)
                cmd.Parameters.AddWithValue("@SQDesc", nFrm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQInactive", nFrm.chkInactive.Checked)
                cmd.ExecuteNonQuery()
                ' For a new category the old and new names are the same, so the delete in
                ' SaveSecurity clears any rows already filed under that name before the inserts.
                Call SaveSecurity(nFrm, nFrm.txtItem.Text, cmdTrans)

                cmdTrans.Commit()
                MainForm.RefreshAllForms()
                If PL_VPNModeOn = True Then Me.RefreshForm()
                Call DoSearch(nFrm.txtItem.Text)
                ' Leaving the loop after a commit stops the dialog from being shown again.
                Exit Do
            Catch ex As Exception
                Try
                    ' The rollback has its own Try so that a failed rollback does not hide the
                    ' original error shown next.
                    If cmdTrans IsNot Nothing Then cmdTrans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' The connection is closed on every pass, and the next pass opens it again
                    ' before it begins a new transaction.
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Replaces the category's security rows (found by its name before the save) with the users
    ''' allowed, written under its name as saved. No rows means the category is open to all.
    ''' </summary>
    Private Sub SaveSecurity(ByVal frm As frmVendorCat, ByVal strOldName As String, ByVal cmdTrans As SqlTransaction)
        ' Rows are deleted under the old name and written under txtItem.Text, so a rename moves
        ' them. For example, renaming Local to Import deletes Local's rows and inserts the allowed
        ' users under Import.
        Dim cmdDel As New SqlCommand("DELETE FROM tblVendorCatSec WHERE strVendCategory = @SQCatName", cn, cmdTrans)
        cmdDel.Parameters.AddWithValue("@SQCatName", strOldName)
        cmdDel.ExecuteNonQuery()
        ' Rows are written only when security is checked and at least one user is allowed.
        ' Unchecking security, even with users listed, leaves no rows, which opens the category to
        ' all.
        If frm.chkEnableSecurity.Checked = True And frm.lstAllowed.Items.Count > 0 Then
            For i As Integer = 0 To frm.lstAllowed.Items.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblVendorCatSec (strVendCategory, strUserName) VALUES (@SQCatName,@SQstrUserName)", cn, cmdTrans)
                cmd.Parameters.AddWithValue("@SQCatName", frm.txtItem.Text)
                cmd.Parameters.AddWithValue("@SQstrUserName", CStr(frm.lstAllowed.Items(i)))
                cmd.ExecuteNonQuery()
            Next
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwCategories.SelectedItems.Count = 0 Then Exit Sub

        Dim eFrm As New frmVendorCat
        'Get Data
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strVendCategory, strDesc, bitInactive FROM tblVendorCat WHERE strVendCategory = @SQCatName", cn)
            cmd.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd.ExecuteReader
                ' A category gone meanwhile throws on reading, and the catch leaves without the dialog.
                myReader.Read()
                eFrm.txtItem.Text = myReader(0)
                eFrm.txtDesc.Text = myReader(1)
                eFrm.chkInactive.Checked = myReader(2)
                myReader.Close()
            End Using
            'Security Settings
            Dim cmd2 As New SqlCommand("SELECT strUserName FROM tblVendorCatSec WHERE strVendCategory = @SQCatName", cn)
            cmd2.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd2.ExecuteReader
                Do While myReader.Read
                    eFrm.lstAllowed.Items.Add(CStr(myReader(0)))
                Loop
                myReader.Close()
            End Using
            ' The security box is checked exactly when the category already has allowed users.
            eFrm.chkEnableSecurity.Checked = eFrm.lstAllowed.Items.Count > 0

            'Add Users with no access
            Dim cmd4 As New SqlCommand("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblVendorCatSec WHERE strVendCategory = @SQCatName)", cn)
            cmd4.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd4.ExecuteReader
                Do While myReader.Read
                    eFrm.lstNoAccess.Items.Add(CStr(myReader(0)))
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here keeps the dialog from opening with partial data, and the Finally block
            ' still closes cn.
            Exit Sub
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        Do While eFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim cmdTrans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                cmdTrans = cn.BeginTransaction
                'Update
                Dim cmd3 As New SqlClient.SqlCommand("UPDATE tblVendorCat SET strVendCategory = @SQLoc,strDesc = @SQDesc,bitInactive = @SQInactive WHERE strVendCategory = @SQOldName", cn, cmdTrans)
                cmd3.Parameters.AddWithValue("@SQLoc", eFrm.txtItem.Text)
                cmd3.Parameters.AddWithValue("@SQDesc", eFrm.txtDesc.Text)
                cmd3.Parameters.AddWithValue("@SQInactive", eFrm.chkInactive.Checked)
                ' The list item still holds the pre-edit name until the refresh after the commit.
                cmd3.Parameters.AddWithValue("@SQOldName", lvwCategories.SelectedItems(0).Text)
                cmd3.ExecuteNonQuery()
                ' The pre-edit name from the list item finds the old security rows, and the new
                ' name is then written in their place.
                Call SaveSecurity(eFrm, lvwCategories.SelectedItems(0).Text, cmdTrans)

                cmdTrans.Commit()
                MainForm.RefreshAllForms()
                If PL_VPNModeOn = True Then Me.RefreshForm()
                Call DoSearch(eFrm.txtItem.Text)
                Exit Do
            Catch ex As Exception
                Try
                    If cmdTrans IsNot Nothing Then cmdTrans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try
        Loop
    End Sub

    Private Sub lvwCategories_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCategories.ItemActivate
        ' Activating a row, by double-click or Enter, works the same as the Edit button.
        btnEdit.PerformClick()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwCategories.SelectedItems.Count = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Delete the category and its security rows
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblVendorCatSec WHERE strVendCategory = @SQLocName; DELETE FROM tblVendorCat WHERE strVendCategory = @SQLocName", cn)
            cmd.Parameters.AddWithValue("@SQLocName", lvwCategories.SelectedItems(0).Text)
            cmd.ExecuteNonQuery()
            MainForm.RefreshAllForms()
            If PL_VPNModeOn = True Then Me.RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    Private Sub lvwCategories_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCategories.KeyDown
        ' The Delete key works only while the Delete button is enabled and a row is selected, and
        ' it asks first. Any answer except No goes ahead, while the button itself deletes without
        ' asking.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True AndAlso Me.lvwCategories.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        ' With no text given and an empty search box there is nothing to match, so the current
        ' selection stays as it is.
        If Len(Me.txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim strSearch As String = ""
        ' Text passed in by a caller, such as a name just saved, takes priority over the search
        ' box.
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = Me.txtSearch.Text
        End If
        Dim li As ListViewItem
        Try
            ' Case-insensitive prefix match on the name, then on the description; the first match
            ' in list order wins.
            For i As Integer = 0 To lvwCategories.Items.Count - 1
                li = lvwCategories.Items(i)
                ' Mid takes as many leading characters as the search text has. For example, a
                ' search for "lo" compares "Lo" from "Local" and matches, since CompareMethod.Text
                ' ignores case, while a name shorter than the search text cannot match.
                If StrComp(strSearch, Mid(li.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 _
                    OrElse StrComp(strSearch, Mid(li.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    li.Selected = True
                    ' This uses the same scroll-to-end-then-back step as the selection restore in
                    ' RefreshForm.
                    lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
                    li.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        ' Toggling Show Inactive reloads the list with the other filter.
        RefreshForm()
    End Sub
End Class
End Namespace
