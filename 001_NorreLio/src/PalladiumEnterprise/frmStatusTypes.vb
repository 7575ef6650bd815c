' Keeps the status type records in tblStatusTypes in a list view and lets the user add, edit,
' delete and search them. RefreshForm reloads the rows and puts the previous selection back by its
' position. New and Edit show a frmStatusType dialog in a loop that ends when a save succeeds or
' the user cancels, and each save runs inside a transaction on cn. After a write, the main form's
' RefreshAllForms runs, RefreshForm also runs when PL_VPNModeOn is set, and DoSearch then selects
' the saved code. Each database handler opens cn when it is not open and closes it in its Finally
' block.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmStatusTypes
    Private Sub frmStatusTypes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmStatusTypes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        ' Refresh the form
        RefreshForm()
    End Sub

    ' Reload data on the form
    Public Sub RefreshForm()
        ' Stores the row index (-1 means nothing was selected), not the code, so the same position
        ' is selected again after the reload even if the rows under it have changed.
        Dim SelectedItem As Integer = -1
        If lvwStatusType.SelectedItems.Count > 0 Then
            SelectedItem = lvwStatusType.SelectedItems(0).Index
        End If
        Try
            ' Ensure if SQL Server connection is open
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Clear the list
            lvwStatusType.BeginUpdate()
            lvwStatusType.Items.Clear()

            ' Load list of status types
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' When btnInactive is unchecked, only rows with bitInactive = 0 load; when checked,
            ' every row loads. Both queries sort by code, so the saved index maps to a stable
            ' ordering.
            If btnInactive.Checked = False Then
                cmd.CommandText = "SELECT strStatusTypeCode, strStatusTypeDesc, bitInactive FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode"
            Else
                cmd.CommandText = "SELECT strStatusTypeCode, strStatusTypeDesc, bitInactive FROM tblStatusTypes ORDER BY strStatusTypeCode"
            End If
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' Column 0 (the code) becomes the item text, column 1 becomes the first
                    ' subitem, and the status word becomes the second subitem, which DoSearch
                    ' reads as SubItems(1). A DBNull code or description makes CStr throw, and the
                    ' Catch below then empties the list.
                    Dim itmX As ListViewItem = lvwStatusType.Items.Add(CStr(dr(0)))
                    itmX.SubItems.Add(CStr(dr(1)))
                    If CBool(dr(2)) = False Then
                        itmX.SubItems.Add("Active")
                        ' Image index 0 marks active rows and 1 marks inactive rows in the list's
                        ' image list.
                        itmX.ImageIndex = 0
                    Else
                        itmX.SubItems.Add("Inactive")
                        itmX.ImageIndex = 1
                    End If
                Loop
                dr.Close()

            End Using

        Catch ex As Exception
            ' Clears any rows loaded before the failure so the list never shows a partial result.
            lvwStatusType.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success and failure alike so the list leaves update mode and repaints.
            lvwStatusType.EndUpdate()

            ' Errors while closing are swallowed so they cannot replace an error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' Do nothing
            End Try
        End Try

        ' Restore select row if there are any rows
        Try
            If SelectedItem = -1 Then Exit Sub
            If lvwStatusType.Items.Count = 0 Then Exit Sub
            ' Clamps to the last row when the list shrank: for example, a saved index of 5 with 3
            ' rows returned selects index 2.
            If SelectedItem > lvwStatusType.Items.Count - 1 Then
                SelectedItem = lvwStatusType.Items.Count - 1
            End If

            lvwStatusType.Items(SelectedItem).Selected = True
            ' Scrolling to the last row first means the next EnsureVisible scrolls back up to the
            ' selected row.
            lvwStatusType.EnsureVisible(lvwStatusType.Items.Count - 1)
            lvwStatusType.EnsureVisible(SelectedItem)
        Catch
            ' Do nothing
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' One dialog instance serves every pass of the loop, so after a failed save it reopens
        ' still holding what the user typed.
        Dim frm As New frmStatusType

        ' Display form
100:    While frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK

            ' Save the record
            Dim tx As SqlTransaction = Nothing
            Try
                ' Ensure if SQL Server connection is open
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Start database transaction
                tx = cn.BeginTransaction

                ' Update database
                Dim cmd As New SqlCommand("INSERT INTO tblStatusTypes (strStatusTypeCode, strStatusTypeDesc, bitInactive, dteRowUpdated) " & _
                                          "VALUES (@SQstrStatusTypeCode, @SQstrStatusTypeDesc, @SQbitInactive, GETDATE())", cn, tx)
                ' AddWithValue takes the parameter types from the values: the text boxes give
                ' strings and the check box gives a Boolean for the bit column.
                cmd.Parameters.AddWithValue("@SQstrStatusTypeCode", frm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQstrStatusTypeDesc", frm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQbitInactive", frm.chkInactive.Checked)

                cmd.ExecuteNonQuery()

                ' Commit database transaction
                tx.Commit()

                ' Refresh all users forms
                mSystemVariables.MainForm.RefreshAllForms()
                ' DoSearch below can only find the new code if the list already contains it, which
                ' depends on these refresh calls having reloaded it.
                If mSysVariables.PL_VPNModeOn Then RefreshForm()

                ' Add new item and search
                DoSearch(frm.txtCode.Text)

                ' End loop
                Exit While

            Catch ex As Exception
                ' Rollback database transaction
                Try
                    ' tx is still Nothing when the failure happened before BeginTransaction, for
                    ' example in cn.Open, so there is nothing to roll back. Rollback errors are
                    ' ignored so the original exception is the one reported.
                    If tx IsNot Nothing Then tx.Rollback()
                Catch
                    ' No need to do anything
                End Try

                ' The loop does not exit here, so the dialog reappears for the user to correct the
                ' entry, for example a code that already exists, or to cancel.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                    ' Do nothing
                End Try
            End Try
        End While
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Ensure if there is a selected item
        If lvwStatusType.SelectedItems.Count = 0 Then Exit Sub

        Dim frm As New frmStatusType

        ' Get the data from SQL
        Try
            ' Ensure if SQL Server connection is open
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' SELECT * is read by position, so this relies on tblStatusTypes holding the code,
            ' description and inactive flag at ordinals 1, 2 and 3.
            Dim cmd As New SqlCommand("SELECT * FROM tblStatusTypes WHERE strStatusTypeCode = @SQstrStatusTypeCode", cn)
            cmd.Parameters.AddWithValue("@SQstrStatusTypeCode", lvwStatusType.SelectedItems(0).Text)

            Using dr As SqlDataReader = cmd.ExecuteReader
                ' The result of Read is not checked; if the row no longer exists, reading dr(1)
                ' throws, the error is shown, and the edit is abandoned before the dialog appears.
                dr.Read()

                With frm
                    .txtCode.Text = dr(1)
                    .txtDesc.Text = dr(2)
                    .chkInactive.Checked = dr(3)
                End With
                dr.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Leaves before the dialog is shown, and the Finally below still closes cn.
            Exit Sub

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' Do nothing
            End Try
        End Try

        ' Display form
100:    While frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK

            Dim tx As SqlTransaction = Nothing

            Try
                ' Ensure if SQL Server connection is open
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Start database transaction
                tx = cn.BeginTransaction

                ' Update database
                Dim cmd As New SqlCommand("UPDATE tblStatusTypes SET strStatusTypeCode = @SQstrStatusTypeCode, strStatusTypeDesc = @SQstrStatusTypeDesc, bitInactive = @SQbitInactive WHERE strStatusTypeCode = @SQOldName", cn, tx)
                cmd.Parameters.AddWithValue("@SQstrStatusTypeCode", frm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQstrStatusTypeDesc", frm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQbitInactive", frm.chkInactive.Checked)
                ' Matches on the code shown in the list, not the one in the dialog, so the code
                ' itself can be renamed. The selection cannot change while the modal dialog is
                ' open.
                cmd.Parameters.AddWithValue("@SQOldName", lvwStatusType.SelectedItems(0).Text)

                cmd.ExecuteNonQuery()

                ' Commit database transaction
                tx.Commit()

                ' Refresh all users forms
                mSystemVariables.MainForm.RefreshAllForms()
                If mSysVariables.PL_VPNModeOn Then RefreshForm()

                ' Search for the edited item
                DoSearch(frm.txtCode.Text)
                ' Leaves the dialog loop only after a successful commit; on failure the Catch
                ' shows the error and the dialog reopens.
                Exit While

            Catch ex As Exception
                ' Rollback database transaction
                Try
                    If tx IsNot Nothing Then tx.Rollback()
                Catch
                    ' No need to do anything
                End Try

                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                    ' Do nothing
                End Try
            End Try

        End While
    End Sub

    Private Sub lvwStatusType_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwStatusType.ItemActivate
        ' Activating a row (double-click or Enter) runs the same path as the Edit button.
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' The button deletes the selected code straight away; the confirmation prompt belongs only to
    ''' the Delete key path in lvwStatusType_KeyDown.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Check if there is a selected item
        If lvwStatusType.SelectedItems.Count = 0 Then Exit Sub

        ' Delete data
        Try
            ' Open SQL
            Dim cmd As New SqlCommand("DELETE FROM tblStatusTypes WHERE strStatusTypeCode = @SQstrStatusTypeCode", cn)
            ' The command only needs the connection open when it runs, so opening cn after
            ' building the command is enough.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmd.Parameters.AddWithValue("@SQstrStatusTypeCode", lvwStatusType.SelectedItems(0).Text)

            ' Update database
            cmd.ExecuteNonQuery()

            ' Refresh all users forms
            mSystemVariables.MainForm.RefreshAllForms()
            ' As in New and Edit, the list reloads directly only when PL_VPNModeOn is set;
            ' otherwise it depends on RefreshAllForms.
            If mSysVariables.PL_VPNModeOn Then RefreshForm()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' Do nothing
            End Try
        End Try

    End Sub

    Private Sub lvwStatusType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwStatusType.KeyDown
        ' Checks btnDelete.Enabled so the Delete key cannot delete when the button is disabled.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwStatusType.SelectedItems.Count = 0 Then Exit Sub
            ' Answering No leaves the record untouched; answering Yes runs the same handler as the
            ' Delete button.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Call DoSearch to find the item user entered
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searches on every keystroke; DoSearch returns at once once the box has been emptied.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Start search as soon as user types something in txtSearch
        DoSearch()
    End Sub

    ''' <summary>
    ''' btnInactive works as a toggle, and RefreshForm reads its Checked state to choose the query.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        ' Reload the form data when user clicks the show inactive button
        RefreshForm()
    End Sub

    ''' <summary>
    ''' A non-empty SearchText takes priority over txtSearch, which is how a save jumps to the code
    ''' just written without touching the search box.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        ' Nothing is selected when both the argument and the search box are empty.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearchString As String = ""

        ' Check if SearchText exists
        If Len(SearchText) > 0 Then
            strSearchString = SearchText
        Else
            strSearchString = txtSearch.Text
        End If

        ' Search for the item
        Try
            Dim itmX As ListViewItem
            For i As Integer = 0 To lvwStatusType.Items.Count - 1
                itmX = lvwStatusType.Items(i)
                ' Compares the search text with the same number of leading characters of the code,
                ' ignoring case, and then tries the description. For example, "ap" matches code
                ' "APPROVED" because Mid gives "AP". The first row in list order that matches on
                ' either column wins.
                If StrComp(strSearchString, Mid(itmX.Text, 1, Len(strSearchString)), CompareMethod.Text) = 0 Then
                    itmX.Selected = True
                    ' Uses the same scroll-to-end-then-back approach as RefreshForm to bring the
                    ' matching row into view.
                    lvwStatusType.EnsureVisible(lvwStatusType.Items.Count - 1)
                    itmX.EnsureVisible()
                    Exit For
                ElseIf StrComp(strSearchString, Mid(itmX.SubItems(1).Text, 1, Len(strSearchString)), CompareMethod.Text) = 0 Then
                    itmX.Selected = True
                    lvwStatusType.EnsureVisible(lvwStatusType.Items.Count - 1)
                    itmX.EnsureVisible()
                    Exit For
                End If
            Next

        Catch
            ' Do nothing. It happens when program looked for a name and can't find it
        End Try

    End Sub

End Class
End Namespace
