' Lets the user pick which projects a project checklist report covers: all projects, projects
' matched by a search, or projects selected from a list. RefreshFormNames fills the list from
' tblProjects over the shared connection, choosing its query from the current option button, the
' search text and the inactive checkbox. The option buttons, the search box and the checkbox all
' trigger that refresh, and each refresh or selection change ends in GoodToGo, which enables OK
' only when the current choice is complete.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjCheckListSet

  Private Sub frmRptPrjCheckListSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    'set up defaults
    If optAll.Checked = False And optSearch.Checked = False And optSelected.Checked = False Then 'ensure that we have a default
      optAll.Checked = True
    End If

  End Sub

  Private Sub RefreshFormNames()
    Try

      ' The connection is shared, so it is opened only when needed and closed again in Finally.
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      Dim cmdPrjNames As New SqlCommand
      cmdPrjNames.Connection = mSystemVariables.cn

      lvwNames.BeginUpdate()
      ' The list is cleared before the search-length check, so search text of fewer than three
      ' characters leaves it empty.
      lvwNames.Items.Clear()

      'Get list of names
      If optSearch.Checked = True Then ' we want to display names on search
        If Len(txtSearch.Text) > 2 Then
          If chkInactive.Checked = True Then
            cmdPrjNames.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) ORDER BY strProjNumber"
          Else
            cmdPrjNames.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) AND (intStatus < 20) ORDER BY strProjNumber"
          End If
          ' The wildcards make this a contains match: typing "abc" sends "%abc%", which matches
          ' either column anywhere.
          cmdPrjNames.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
        Else
          ' Exit Sub inside Try still runs Finally, so EndUpdate, GoodToGo and closing the
          ' connection still happen.
          Exit Sub
        End If
      Else
        If chkInactive.Checked = True Then
          cmdPrjNames.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects ORDER BY strProjNumber"
        Else
          cmdPrjNames.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE intStatus < 20 ORDER BY strProjNumber"
        End If

      End If

      Using dtrPrjNames As SqlDataReader = cmdPrjNames.ExecuteReader
        Do While dtrPrjNames.Read
          lvwNames.Items.Add(CStr(dtrPrjNames(0))).SubItems.Add(CStr(dtrPrjNames(1)))
        Loop
        dtrPrjNames.Close()
      End Using

    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally

      lvwNames.EndUpdate()

      ' Called here because clearing or refilling the list changes the selection the OK button
      ' depends on.
      GoodToGo()

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch ex As Exception
      End Try

    End Try

  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    RefreshFormNames()
  End Sub

  Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
    'Select all
    If lvwNames.Items.Count = 0 Then Exit Sub

    ' Acts as a toggle: when every item is already selected it clears the selection, otherwise it
    ' selects every item.
    If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
      For Each lstItem As Windows.Forms.ListViewItem In lvwNames.Items
        lstItem.Selected = False
      Next
    Else
      For Each lstItem As Windows.Forms.ListViewItem In lvwNames.Items
        lstItem.Selected = True
      Next
      lvwNames.Focus()
    End If

    GoodToGo()

  End Sub

  Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged

    GoodToGo()

  End Sub

  Private Sub GoodToGo()

    ' OK needs no selection in All mode; in search or selected mode at least one listed project
    ' must be selected.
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

  Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

    ' The search box accepts input only while search mode is on.
    Me.txtSearch.Enabled = optSearch.Checked
    If optSearch.Checked = True Then RefreshFormNames()

  End Sub

  Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

    If optAll.Checked = True Then
      ' In All mode the list is still refreshed for display, but it is disabled so no selection
      ' can be made.
      lvwNames.Enabled = False
      cmdSelectAll.Enabled = False

      RefreshFormNames()
    Else
      lvwNames.Enabled = True
      cmdSelectAll.Enabled = True
    End If

  End Sub

  Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged

    ' Selected mode lists every project, ignoring any search text.
    If optSelected.Checked = True Then RefreshFormNames()

  End Sub

  Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
    RefreshFormNames()
  End Sub

End Class
End Namespace
