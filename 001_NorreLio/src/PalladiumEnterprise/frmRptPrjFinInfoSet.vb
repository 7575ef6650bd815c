' A dialog for choosing which projects to include: all of them, a text search, or a hand-picked
' set from a list. Checking an option, typing in the search box or toggling the inactive checkbox
' reloads lvwNames from tblProjects through RefreshFormNames. RefreshFormNames opens the shared
' connection cn, fills the list, then closes cn again. GoodToGo runs after every reload and every
' selection change, so OK is enabled only when the current choice can be used.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjFinInfoSet

    Private Sub frmRptPrjFinInfoSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Falls back to All when no option is set. Checking optAll here raises its CheckedChanged
        ' handler, which disables the list and loads it.
        If optAll.Checked = False And optSearch.Checked = False And optSelected.Checked = False Then optAll.Checked = True
    End Sub

    Private Sub RefreshFormNames()
        Try
            ' cn is opened only when it is not already open, and the Finally block closes it
            ' again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SqlCmd As New SqlClient.SqlCommand

            SqlCmd.Connection = cn
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then
                ' A search needs at least three characters. With "ab" the method exits before
                ' querying, leaving the list cleared, and Finally still runs EndUpdate and
                ' GoodToGo.
                If Len(txtSearch.Text) > 2 Then
                    ' When chkInactive is checked, the intStatus < 20 filter is dropped, so
                    ' projects of every status are listed.
                    If chkInactive.Checked = True Then
                        SqlCmd.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects " & _
                            "WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) " & _
                            "ORDER BY strProjNumber"
                    Else
                        SqlCmd.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects " & _
                            "WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) " & _
                            "AND (intStatus < 20) ORDER BY strProjNumber"
                    End If
                    ' One parameter feeds both LIKE tests. The % wrapping matches the text
                    ' anywhere, so "123" finds both "P-1234" and a name containing "123".
                    SqlCmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    SqlCmd.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects " & _
                        "ORDER BY strProjNumber"
                Else
                    SqlCmd.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects " & _
                        "WHERE intStatus < 20 ORDER BY strProjNumber"
                End If
            End If

            Using SqlData As SqlClient.SqlDataReader = SqlCmd.ExecuteReader
                Do While SqlData.Read
                    ' Column 0, the project number, becomes the item text, and column 1, the name,
                    ' becomes its first subitem.
                    lvwNames.Items.Add(SqlData(0)).SubItems.Add(SqlData(1))
                Loop
                SqlData.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' A failure while closing is swallowed, so it cannot replace an error already
                ' reported above.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormNames()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: if every row is already selected, it clears them all; otherwise it
        ' selects them all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each Names As ListViewItem In lvwNames.Items
                Names.Selected = False
            Next
        Else
            For Each Names As ListViewItem In lvwNames.Items
                Names.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()

        ' With All chosen, OK is always enabled. Search and Selected need at least one selected
        ' row.
        If optAll.Checked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshFormNames()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' In All mode the list is disabled but still reloaded, so the rows stay current while
            ' they cannot be selected.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshFormNames()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            RefreshFormNames()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        RefreshFormNames()
    End Sub
End Class
End Namespace
