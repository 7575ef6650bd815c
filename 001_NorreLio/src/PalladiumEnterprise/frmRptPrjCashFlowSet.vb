' Shows a dialog for choosing projects, listing each project's number and name from tblProjects in
' lvwNames. The three option buttons and chkInactive decide which rows RefreshFormNames loads, and
' typing in txtSearch reloads the list. Every reload and selection change ends in GoodToGo, which
' sets whether OK can be pressed. The dialog reports only OK or Cancel through DialogResult, so
' the caller reads the options and the selected items itself.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjCashFlowSet

    Private Sub frmRptPrjCashFlowSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Checking optAll here also fires optAll_CheckedChanged, so the first list load happens
        ' through that handler.
        If optAll.Checked = False And optSearch.Checked = False And optSelected.Checked = False Then
            optAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The list is cleared before the search-length check. With fewer than three search characters,
    ''' the Exit Sub still runs the Finally block, which calls EndUpdate and GoodToGo and leaves the
    ''' list empty.
    ''' </summary>
    Private Sub RefreshFormNames()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim xCommand As New SqlCommand
            xCommand.Connection = cn
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            If optSearch.Checked = True Then
                ' Searching starts only from the third character, so "ab" gives no rows and "abc"
                ' runs the query.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        xCommand.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) ORDER BY strProjNumber"
                    Else
                        ' Unless chkInactive is checked, rows with intStatus of 20 or more are
                        ' left out.
                        xCommand.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) AND (intStatus < 20) ORDER BY strProjNumber"
                    End If
                    ' The % on both sides makes a substring match: "abc" matches any number or
                    ' name that contains abc.
                    xCommand.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    xCommand.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects ORDER BY strProjNumber"
                Else
                    xCommand.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE intStatus < 20 ORDER BY strProjNumber"
                End If
            End If
            Using xReader As SqlDataReader = xCommand.ExecuteReader
                While xReader.Read = True
                    ' Column 0 becomes the item text and column 1 the first subitem. CStr throws
                    ' on a DBNull value, which sends control to the Catch block.
                    lvwNames.Items.Add(CStr(xReader.Item(0))).SubItems.Add(CStr(xReader.Item(1)))
                End While
                xReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' A state other than zero means the connection is not Closed. Errors while closing
                ' are ignored.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormNames()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: if every item is already selected, it deselects them all, otherwise it
        ' selects them all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each xItem As ListViewItem In lvwNames.Items
                xItem.Selected = False
            Next
        Else
            For Each xItem As ListViewItem In lvwNames.Items
                xItem.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Under optAll, OK is always enabled. Under the other options it needs at least one selected
    ''' item.
    ''' </summary>
    Private Sub GoodToGo()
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
        ' The search box can be edited only while optSearch is checked.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then RefreshFormNames()
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' The list is still reloaded while disabled, so it shows which projects the All option
            ' covers.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshFormNames()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then RefreshFormNames()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        ' The reload follows whichever option is currently checked.
        RefreshFormNames()
    End Sub
End Class
End Namespace
