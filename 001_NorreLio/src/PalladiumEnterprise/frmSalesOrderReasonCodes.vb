' Lists, adds, edits and deletes sales order reason codes in tblSalesOrderReasons through the
' shared connection cn, which each routine opens on entry and closes in its Finally block.
' RefreshForm reloads the list view, filtered by the btnInactive toggle, and tries to keep the
' previous selection. The New and Edit handlers fill a frmSalesOrderReasonCode dialog, write its
' values inside a transaction, ask the main form to refresh all forms, and then call DoSearch to
' select the saved code. Failed saves roll back and reopen the same dialog with the user's entries
' still in it.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesOrderReasonCodes

    ''' <summary>
    ''' Shows the current company name in the status strip, then loads the list.
    ''' </summary>
    Private Sub frmSalesOrderReasonCodes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the database and puts the selection back on the same row position,
    ''' which can now hold a different code.
    ''' </summary>
    Public Sub RefreshForm()

        ' -1 means nothing was selected, so no reselection is attempted after the reload.
        Dim SelectedIndex As Integer = -1

        'Attempt to hold on to the index of the previously selected item
        If lvwSOReason.SelectedItems.Count > 0 Then
            SelectedIndex = lvwSOReason.SelectedItems(0).Index
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate stops redrawing while rows are cleared and added; the matching EndUpdate
            ' is in Finally so drawing resumes even after an error.
            lvwSOReason.BeginUpdate()

            lvwSOReason.Items.Clear()

            Dim cm As New SqlCommand
            cm.Connection = cn
            ' With btnInactive unchecked, only active codes are loaded; when checked, every code
            ' is listed. Both queries sort by code.
            If btnInactive.Checked = False Then
                cm.CommandText = "SELECT strSOReasonCode, strSOReasonDesc, bitInactive FROM tblSalesOrderReasons WHERE bitInactive = 0 ORDER BY strSOReasonCode"
            Else
                cm.CommandText = "SELECT strSOReasonCode, strSOReasonDesc, bitInactive FROM tblSalesOrderReasons ORDER BY strSOReasonCode"
            End If
            Using dr As SqlDataReader = cm.ExecuteReader

                Do While dr.Read
                    ' Column 0 is the code, column 1 the description, and column 2 shows Active or
                    ' Inactive with image 0 or 1 to match.
                    Dim lvwItem As ListViewItem = lvwSOReason.Items.Add(CStr(dr.Item(0)))

                    lvwItem.SubItems.Add(CStr(dr.Item(1)))

                    If CBool(dr.Item(2)) = False Then
                        lvwItem.SubItems.Add("Active")
                        lvwItem.ImageIndex = 0
                    Else
                        lvwItem.SubItems.Add("Inactive")
                        lvwItem.ImageIndex = 1
                    End If

                Loop

                dr.Close()

            End Using

        Catch ex As Exception

            ' Clears any rows added before the failure so the list is never left half loaded.
            lvwSOReason.Items.Clear()
            ErrorDialog.Show(ex, Me)

        Finally

            lvwSOReason.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        ' Runs after the connection is closed. Example: row 5 was selected and the reload returns
        ' 3 rows, so the index is clamped to 2 and that row is selected.
        Try

            'If that was a refresh then try to reselect the same index
            If SelectedIndex <> -1 Then

                'Make sure there are items in the list
                If lvwSOReason.Items.Count = 0 Then Exit Sub

                'Make sure the last index is not out of bounds
                If SelectedIndex > lvwSOReason.Items.Count - 1 Then SelectedIndex = lvwSOReason.Items.Count - 1

                'Pick an item
                lvwSOReason.Items(SelectedIndex).Selected = True
                lvwSOReason.EnsureVisible(lvwSOReason.Items.Count - 1)   'Hack to deal with Bug in .NET Framework with .EnsureVisible
                lvwSOReason.EnsureVisible(SelectedIndex)

            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Opens an empty reason code dialog and inserts a new row when the user confirms it.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim frmSORC As New frmSalesOrderReasonCode

100:

        ' Label 100 sits just above this line, so a failed insert shows the dialog again with the
        ' values the user typed.
        If frmSORC.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim SQTrans As SqlTransaction = Nothing

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Commit happens only after the insert succeeds; the Catch rolls back whatever the
                ' transaction holds.
                SQTrans = cn.BeginTransaction

                Dim cm As New SqlCommand("INSERT INTO tblSalesOrderReasons (strSOReasonCode, strSOReasonDesc, bitInactive, dteRowUpdated) VALUES (@SQstrSOReasonCode, @SQstrSOReasonDesc, @SQbitInactive, GETDATE())", cn, SQTrans)
                cm.Parameters.AddWithValue("@SQstrSOReasonCode", frmSORC.txtCode.Text)
                cm.Parameters.AddWithValue("@SQstrSOReasonDesc", frmSORC.txtDesc.Text)
                cm.Parameters.AddWithValue("@SQbitInactive", frmSORC.chkInactive.Checked)
                cm.ExecuteNonQuery()

                SQTrans.Commit()

                'Refresh all open forms
                mSystemVariables.MainForm.RefreshAllForms()

                'And ... if in VPN mode
                If PL_VPNModeOn = True Then
                    'Refresh this form
                    RefreshForm()
                End If

                ' Passing the new code makes DoSearch select the matching row, whatever the search
                ' box holds.
                DoSearch(frmSORC.txtCode.Text)

            Catch ex As Exception

                Try
                    If SQTrans IsNot Nothing Then SQTrans.Rollback()
                Catch
                End Try

                ErrorDialog.Show(ex, Me)

                ' Jumps back to label 100 to reopen the dialog. Cancelling the dialog is the only
                ' way out of this retry loop.
                GoTo 100

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Loads the selected code into the dialog, then updates that row. The row is found by its old
    ''' code, so the code itself can be renamed.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If lvwSOReason.SelectedItems.Count = 0 Then Exit Sub

        Dim frmSORC As New frmSalesOrderReasonCode

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Reads the columns by position: item 1 is taken as the code, 2 as the description and
            ' 3 as the inactive flag. Those positions depend on the table's column order.
            Dim cm As New SqlCommand("SELECT * FROM tblSalesOrderReasons WHERE strSOReasonCode = @SQstrSOReasonCode", cn)
            cm.Parameters.AddWithValue("@SQstrSOReasonCode", lvwSOReason.SelectedItems(0).Text)
            Using dr As SqlDataReader = cm.ExecuteReader
                dr.Read()

                'populate form
                With frmSORC
                    .txtCode.Text = CStr(dr.Item(1))
                    .txtDesc.Text = CStr(dr.Item(2))
                    .chkInactive.Checked = CBool(dr.Item(3))
                End With

                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' If the load fails, the dialog is never shown.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

100:

        ' Label 100 sits just above this line, so after a failed update the dialog reopens with
        ' the user's edits still in it.
        If frmSORC.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim SQTrans As SqlTransaction = Nothing

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                SQTrans = cn.BeginTransaction

                Dim cmEmployee As New SqlCommand("UPDATE tblSalesOrderReasons SET strSOReasonCode = @SQstrSOReasonCode, strSOReasonDesc = @SQstrSOReasonDesc, bitInactive = @SQbitInactive WHERE strSOReasonCode = @SQOldName", cn, SQTrans)
                cmEmployee.Parameters.AddWithValue("@SQstrSOReasonCode", frmSORC.txtCode.Text)
                cmEmployee.Parameters.AddWithValue("@SQstrSOReasonDesc", frmSORC.txtDesc.Text)
                cmEmployee.Parameters.AddWithValue("@SQbitInactive", frmSORC.chkInactive.Checked)
                ' The list selection still holds the old code during the update, so it is used to
                ' match the row being renamed.
                cmEmployee.Parameters.AddWithValue("@SQOldName", lvwSOReason.SelectedItems(0).Text)
                cmEmployee.ExecuteNonQuery()

                SQTrans.Commit()


                'Refresh all open forms
                mSystemVariables.MainForm.RefreshAllForms()

                'And ... if in VPN mode
                If PL_VPNModeOn = True Then
                    'Refresh this form
                    RefreshForm()
                End If

                ' Selects the row under its new code after the lists have been refreshed.
                DoSearch(frmSORC.txtCode.Text)

            Catch ex As Exception

                Try
                    If SQTrans IsNot Nothing Then SQTrans.Rollback()
                Catch
                End Try

                ErrorDialog.Show(ex, Me)

                GoTo 100

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

        End If

    End Sub

    Private Sub lvwSOReason_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSOReason.ItemActivate

        'Edit selected reason code
        btnEdit.PerformClick()

    End Sub

    ''' <summary>
    ''' Deletes the selected code with no transaction. The keyboard path asks for confirmation
    ''' first; the button itself does not.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lvwSOReason.SelectedItems.Count = 0 Then Exit Sub

        Try

            Dim cm As New SqlCommand("DELETE FROM tblSalesOrderReasons WHERE strSOReasonCode = @SQstrSOReasonCode", cn)

            If cn.State <> ConnectionState.Open Then cn.Open()

            cm.Parameters.AddWithValue("@SQstrSOReasonCode", lvwSOReason.SelectedItems(0).Text)
            cm.ExecuteNonQuery()

            'Refresh all open forms
            mSystemVariables.MainForm.RefreshAllForms()

            'And ... if in VPN mode
            If PL_VPNModeOn = True Then
                'Refresh this form
                RefreshForm()
            End If

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The Delete key works only while the delete button is enabled, and then goes through the same
    ''' click handler.
    ''' </summary>
    Private Sub lvwSOReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSOReason.KeyDown

        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwSOReason.SelectedItems.Count = 0 Then Exit Sub
            ' Any answer other than No continues with the delete.
            If Windows.Forms.MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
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

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Selects the first row whose code, or failing that whose description, starts with the search
    ''' text, ignoring case. An explicit SearchText takes priority over the search box.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        ' With no text from either source there is nothing to match, so the current selection is
        ' left alone.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearch As String = ""

        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Try

            Dim i As Integer

            For i = 0 To lvwSOReason.Items.Count - 1

                ' Example: a search for "ab" matches the code "ABC", because Mid$ takes the first
                ' two characters, "AB", and the text comparison ignores case. Against the code
                ' "A", Mid$ returns just "A", which does not match.
                Dim item As ListViewItem = lvwSOReason.Items(i)

                'Search columns of interest
                If StrComp(strSearch, Mid$(item.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    'Pick an item
                    item.Selected = True
                    lvwSOReason.EnsureVisible(lvwSOReason.Items.Count - 1)   'Hack to deal with Bug in .NET Framework with .EnsureVisible
                    item.EnsureVisible()
                    Exit For
                ElseIf StrComp(strSearch, Mid$(item.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    'Pick an item
                    item.Selected = True
                    lvwSOReason.EnsureVisible(lvwSOReason.Items.Count - 1)   'Hack to deal with Bug in .NET Framework with .EnsureVisible
                    item.EnsureVisible()
                    Exit For
                End If
            Next

        Catch
        End Try

    End Sub

End Class
End Namespace
