' Shows a picker of active sales order reason codes and returns DialogResult.OK once a row is
' chosen. Loading the form fills the list through RefreshForm. Typing or pressing Search moves the
' selection to the first row whose code or description begins with the search text. Activating a
' row goes through the same check as the OK button, so the dialog closes only with a selection.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesOrderReasonCodePicker

    Private Sub frmSalesOrderReasonCodePicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch("")
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch("")
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the database and then reselects the row at the index selected before.
    ''' The index is clamped to the last row if the list got shorter.
    ''' </summary>
    Public Sub RefreshForm()
        Dim intSelectedIndex As Integer
        intSelectedIndex = -1
        If lvwSOReason.SelectedItems.Count > 0 Then
            intSelectedIndex = lvwSOReason.SelectedItems(0).Index
        End If
        Try
            ' Opens the connection only when needed; the Finally block closes it again, and any
            ' error from that close is ignored.
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwSOReason.BeginUpdate()
            lvwSOReason.Items.Clear()
            Dim command As SqlClient.SqlCommand
            Dim drSOReason As SqlClient.SqlDataReader
            Dim TempItem As ListViewItem
            ' Only rows with bitInactive = 0 are fetched, sorted by code.
            command = New SqlClient.SqlCommand("SELECT strSOReasonCode, strSOReasonDesc, bitInactive FROM tblSalesOrderReasons WHERE bitInactive = 0 ORDER BY strSOReasonCode", cn)
            drSOReason = command.ExecuteReader
            Using drSOReason
                Do While drSOReason.Read
                    TempItem = lvwSOReason.Items.Add(CStr(drSOReason.Item(0)))
                    TempItem.SubItems.Add(CStr(drSOReason.Item(1)))
                    If Not CBool(drSOReason.Item(2)) Then
                        TempItem.SubItems.Add("Active")
                        TempItem.ImageIndex = 0
                    Else
                        TempItem.SubItems.Add("Inactive")
                        TempItem.ImageIndex = 1
                    End If
                Loop
                drSOReason.Close()
            End Using
        Catch ex As Exception
            ' After a failure the list is emptied rather than left half filled, so the reselect
            ' step below exits early.
            lvwSOReason.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSOReason.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        '======================================
        'reselect the previously selected row
        '======================================
        Try
            If intSelectedIndex = -1 Then Exit Sub
            If lvwSOReason.Items.Count = 0 Then Exit Sub
            If intSelectedIndex > lvwSOReason.Items.Count - 1 Then intSelectedIndex = lvwSOReason.Items.Count - 1
            lvwSOReason.Items(intSelectedIndex).Selected = True
            ' Scrolling to the last row first and then back to the selected one leaves the
            ' selected row near the top of the view, not at the bottom edge.
            lvwSOReason.EnsureVisible(lvwSOReason.Items.Count - 1)
            lvwSOReason.EnsureVisible(intSelectedIndex)
        Catch

        End Try
    End Sub

    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        Dim strValue As String
        ' Both handlers pass an empty argument, so the text box is searched; with both empty,
        ' nothing happens.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        strValue = ""
        If Len(SearchText) > 0 Then
            strValue = SearchText
        Else
            strValue = txtSearch.Text
        End If
        Try
            Dim lvi As ListViewItem
            For i As Integer = 0 To lvwSOReason.Items.Count - 1
                lvi = lvwSOReason.Items(i)
                ' Prefix match that ignores case: a search of "ab" matches code "ABC1". Mid
                ' returns the whole text when it is shorter than the search, so a shorter code
                ' never matches. The description is tried only if the code fails.
                If StrComp(strValue, Mid(lvi.Text, 1, Len(strValue)), CompareMethod.Text) = 0 Then
                    lvi.Selected = True
                    lvwSOReason.EnsureVisible(lvwSOReason.Items.Count - 1)
                    lvi.EnsureVisible()
                    Exit For
                ElseIf StrComp(strValue, Mid(lvi.SubItems(1).Text, 1, Len(strValue)), CompareMethod.Text) = 0 Then
                    lvi.Selected = True
                    lvwSOReason.EnsureVisible(lvwSOReason.Items.Count - 1)
                    lvi.EnsureVisible()
                    Exit For
                End If
            Next i
        Catch

        End Try
    End Sub

    Private Sub lvwSOReason_ItemActivate(sender As Object, e As EventArgs) Handles lvwSOReason.ItemActivate
        ' Goes through the OK click so its selection check applies here too.
        btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If lvwSOReason.SelectedItems.Count > 0 Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Please select a Cancellation Code to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class
End Namespace
