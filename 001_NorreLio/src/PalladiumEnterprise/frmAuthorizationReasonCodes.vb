' Manages the authorization reason codes in tblAuthorizeReasons through a list view, covering
' loading, adding, editing, deleting and incremental search. RefreshForm reloads the list from the
' database, with or without inactive rows, and restores the earlier selection by position. The add
' and edit handlers show frmAuthorizationReasonCode modally and write inside a transaction on cn.
' They then refresh and call DoSearch with the saved code, so the new or changed row is selected.
' Each database handler opens cn only if it is not already open and closes it again in a Finally
' block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmAuthorizationReasonCodes

    Private Sub frmCreditNoteReasonCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    Sub RefreshForm()
        ' -1 means nothing was selected. The row's position is remembered, not its code, so after
        ' rows are added or removed a neighbouring row may end up selected.
        Dim intSelected As Integer = -1
        If lvwAuthReason.SelectedItems.Count > 0 Then intSelected = lvwAuthReason.SelectedItems.Item(0).Index

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list redraws even
            ' when loading fails.
            lvwAuthReason.BeginUpdate()
            lvwAuthReason.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' When the btnInactive toggle is off, only rows with bitInactive = 0 are listed.
            ' Clicking it calls RefreshForm to switch views.
            If Not btnInactive.Checked Then
                cmd.CommandText = "SELECT strAuthReasonCode, strAuthReasonDesc, bitInactive FROM tblAuthorizeReasons " & _
                    "WHERE bitInactive = 0 " & _
                    "ORDER BY strAuthReasonCode"
            Else
                cmd.CommandText = "SELECT strAuthReasonCode, strAuthReasonDesc, bitInactive FROM tblAuthorizeReasons " & _
                    "ORDER BY strAuthReasonCode"
            End If

            Using r As SqlDataReader = cmd.ExecuteReader
                Do While r.Read
                    Dim item As ListViewItem = lvwAuthReason.Items.Add(CStr(r.Item(0)))
                    item.SubItems.Add(CStr(r.Item(1)))
                    ' Image 0 marks active rows and image 1 marks inactive ones. The third column
                    ' repeats this as text.
                    If Not CBool(r.Item(2)) Then
                        item.SubItems.Add("Active")
                        item.ImageIndex = 0
                    Else
                        item.SubItems.Add("Inactive")
                        item.ImageIndex = 1
                    End If
                Loop
                r.Close()
            End Using
        Catch ex As Exception
            ' A failed load leaves the list empty rather than half filled.
            lvwAuthReason.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwAuthReason.EndUpdate()
            Try
                ' cn.State converts to True for any state other than Closed (0), so the close is
                ' attempted whenever the connection is not already closed. Errors while closing
                ' are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        Try
            ' select previous or last...
            If intSelected = -1 Then Exit Sub
            If lvwAuthReason.Items.Count = 0 Then Exit Sub

            ' The saved index is clamped to the last row. For example, if row 5 was selected and
            ' the reload returns 4 rows, row 3 is selected.
            If intSelected > lvwAuthReason.Items.Count - 1 Then intSelected = lvwAuthReason.Items.Count - 1
            lvwAuthReason.Items.Item(intSelected).Selected = True
            ' The list scrolls to the end first and then back to the chosen row, which moves the
            ' view so that row is shown.
            lvwAuthReason.EnsureVisible(lvwAuthReason.Items.Count - 1)
            lvwAuthReason.EnsureVisible(intSelected)
        Catch
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' One dialog instance is reused by the loop. After a failed insert the dialog reappears
        ' with the user's entries intact, and the loop ends on Cancel or after a successful save.
        Dim frm As New frmAuthorizationReasonCode
100:    Do While frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim trans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The insert runs in a transaction so that any failure can be rolled back before
                ' the error is shown.
                trans = cn.BeginTransaction
                ' Write the code
                Dim cmd As New SqlCommand("INSERT INTO tblAuthorizeReasons " + _
                                          "(strAuthReasonCode, strAuthReasonDesc, bitInactive) " + _
                                          "VALUES (@SQstrAuthReasonCode, @SQstrAuthReasonDesc, @SQbitInactive)", cn, trans)
                cmd.Parameters.AddWithValue("@SQstrAuthReasonCode", frm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQstrAuthReasonDesc", frm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQbitInactive", frm.chkInactive.Checked)

                cmd.ExecuteNonQuery()
                trans.Commit()
                MainForm.RefreshAllForms()
                ' This list is reloaded directly only when PL_VPNModeOn is set. DoSearch then
                ' selects the row whose code or description starts with the saved code.
                If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
                DoSearch(frm.txtCode.Text)
                Exit Do
            Catch ex As Exception
                Try
                    ' Rollback errors are swallowed so the dialog reports the original exception.
                    If trans IsNot Nothing Then trans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing needs a selected row. Its first-column text is the key for both the load and the
        ' update.
        If lvwAuthReason.SelectedItems.Count = 0 Then Exit Sub

        Dim frm As New frmAuthorizationReasonCode

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT * FROM tblAuthorizeReasons " + _
                                        "WHERE strAuthReasonCode = @SQstrAuthReasonCode", cn)

            cmd.Parameters.AddWithValue("@SQstrAuthReasonCode", lvwAuthReason.SelectedItems(0).Text)

            Using r As SqlDataReader = cmd.ExecuteReader
                ' If no row matches, reading r.Item raises an error, which is reported, and the
                ' edit is abandoned before the dialog opens.
                r.Read()
                With frm
                    ' Ordinals 1 to 3 of the SELECT * row are read, so this relies on the table's
                    ' column order.
                    .txtCode.Text = CStr(r.Item(1))
                    .txtDesc.Text = CStr(r.Item(2))
                    .chkInactive.Checked = CBool(r.Item(3))
                End With
                r.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub inside the Catch still runs the Finally block, so cn is closed.
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

100:    Do While frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim trans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                trans = cn.BeginTransaction
                Dim cmd As New SqlCommand("UPDATE tblAuthorizeReasons SET " + _
                                            "strAuthReasonCode = @SQstrAuthReasonCode, " + _
                                            "strAuthReasonDesc = @SQstrAuthReasonDesc, " + _
                                            "bitInactive = @SQbitInactive " + _
                                            "WHERE strAuthReasonCode = @SQOldName", cn, trans)


                cmd.Parameters.AddWithValue("@SQstrAuthReasonCode", frm.txtCode.Text)
                cmd.Parameters.AddWithValue("@SQstrAuthReasonDesc", frm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQbitInactive", frm.chkInactive.Checked)
                ' @SQOldName carries the code as listed before editing, so the update can change
                ' the code itself as well as the description and flag.
                cmd.Parameters.AddWithValue("@SQOldName", lvwAuthReason.SelectedItems(0).Text)

                cmd.ExecuteNonQuery()
                trans.Commit()
                MainForm.RefreshAllForms()
                If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
                DoSearch(frm.txtCode.Text)
                Exit Do
            Catch ex As Exception
                Try
                    If trans IsNot Nothing Then trans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Sub lvwAuthReason_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAuthReason.ItemActivate
        ' Activating a row, for example by double-clicking or pressing Enter, runs the same path
        ' as the Edit button.
        btnEdit.PerformClick()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwAuthReason.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The delete runs without a transaction and removes every row whose code equals the
            ' selected text.
            Dim cmd As New SqlCommand("DELETE FROM tblAuthorizeReasons " + _
                                        "WHERE strAuthReasonCode = @SQstrAuthReasonCode", cn)

            If cn.State <> ConnectionState.Open Then cn.Open()
            cmd.Parameters.AddWithValue("@SQstrAuthReasonCode", lvwAuthReason.SelectedItems(0).Text)
            cmd.ExecuteNonQuery()
            MainForm.RefreshAllForms()
            If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub lvwAuthReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwAuthReason.KeyDown
        ' The Delete key acts only while btnDelete is enabled. It asks for confirmation before
        ' calling the button's handler.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwAuthReason.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke searches again, so selection follows the text as it is typed.
        DoSearch()
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Selects the first row whose code, or failing that its description, starts with the given
    ''' text, ignoring case. SearchText takes priority over txtSearch, and the method does nothing
    ''' when both are empty.
    ''' </summary>
    Private Sub DoSearch(Optional SearchText As String = "")
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
            Exit Sub
        End If

        Dim tview As String = ""
        If Len(SearchText) > 0 Then
            tview = SearchText
        Else
            tview = txtSearch.Text
        End If

        Try
            Dim SelectItem As ListViewItem
            For i As Integer = 0 To lvwAuthReason.Items.Count - 1
                SelectItem = lvwAuthReason.Items.Item(i)
                ' Mid cuts each value to the length of the search text. For example, "ab" against
                ' code "ABC01" compares "ab" with "AB", which matches under CompareMethod.Text.
                If StrComp(tview, Mid(SelectItem.Text, 1, Len(tview)), CompareMethod.Text) = 0 Then
                    SelectItem.Selected = True
                    lvwAuthReason.EnsureVisible(lvwAuthReason.Items.Count - 1)
                    SelectItem.EnsureVisible()
                    Exit For
                ElseIf StrComp(tview, Mid(SelectItem.SubItems(1).Text, 1, Len(tview)), CompareMethod.Text) = 0 Then
                    SelectItem.Selected = True
                    lvwAuthReason.EnsureVisible(lvwAuthReason.Items.Count - 1)
                    SelectItem.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub
End Class
End Namespace
