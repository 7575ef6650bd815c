Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjResourcesSet

    Private Sub frmRptPrjResourcesSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If optAll.Checked = False And optSearch.Checked = False And optSelected.Checked = False Then
            ' Setting this fires optAll_CheckedChanged, which disables the list and loads it.
            optAll.Checked = True
        End If
    End Sub

    Private Sub RefreshFormNames()
        'This private subroutine gets the *filtered* population of (open) projects to display
        'in a list view for the user to select from.

        Dim sTemp As String

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim snTemp As SqlCommand
            snTemp = New SqlCommand
            snTemp.Connection = cn

            ' EndUpdate in the Finally block always pairs with this call.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            'do we have a filter by keywords?
            If optSearch.Checked = True Then
                ' At least three characters are needed before the database is searched.
                If Len(txtSearch.Text) > 2 Then

                    'Yes, we do have a search criteria, and the inactive (closed) projects not to be displayed (default)
                    If chkInactive.Checked = True Then
                        snTemp.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE " & _
                                "((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) " & _
                                "ORDER BY strProjNumber"
                    Else
                        snTemp.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE " & _
                                 "((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) AND " & _
                                 "(intStatus < 20) ORDER BY strProjNumber"
                    End If
                    ' The pattern matches the text anywhere in the number or name, and any % or _
                    ' the user types also acts as a LIKE wildcard.
                    snTemp.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")

                Else    'No criteria or not enough criteria to allow a search on the database
                    ' Exit Sub still runs the Finally block, so with fewer than three characters
                    ' the list stays empty and OK is disabled.
                    Exit Sub

                End If

            Else

                'No, we don't have a criteria for filtering
                If chkInactive.Checked = True Then
                    snTemp.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects ORDER BY strProjNumber"
                Else
                    ' Without Show Inactive, the same status filter applies as in the search
                    ' query.
                    snTemp.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE intStatus < 20 ORDER BY strProjNumber"
                End If

            End If


            Using snDR As SqlDataReader = snTemp.ExecuteReader
                With snDR
                    While .Read

                        ' CStr throws on a NULL column; the Catch shows the error and keeps the
                        ' rows already added.
                        sTemp = CStr(snDR.Item(0))
                        lvwNames.Items.Add(sTemp).SubItems.Add(CStr(snDR.Item(1)))

                    End While

                    'cleanup Datareader
                    .Close()
                End With
            End Using

        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)

        Finally
            lvwNames.EndUpdate()

            ' Items.Clear dropped every selection, so the OK state must be rechecked after each
            ' reload.
            GoodToGo()  'Refresh the OK button state after the list has been reloaded

            'call database connection object
            Try
                ' Close errors are ignored so they cannot hide an error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        RefreshFormNames()

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        'Select all or deselect all items in list box
        'clicking on the Select All button
        If lvwNames.Items.Count <> 0 Then

            ' If every item is already selected, the button clears the selection instead.
            If (lvwNames.SelectedItems.Count = lvwNames.Items.Count) Then
                Dim itmListName As ListViewItem
                For Each itmListName In lvwNames.Items
                    itmListName.Selected = False
                Next itmListName
            Else
                Dim itmListName As ListViewItem
                For Each itmListName In lvwNames.Items
                    itmListName.Selected = True
                Next itmListName
                lvwNames.Focus()
            End If

            GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' All Projects needs no selection; Selected and Search need at least one selected item.
    ''' </summary>
    Private Sub GoodToGo()
        'Setting the form options and enabling OK button
        If optAll.Checked = False Then
            'A selection is required, if Selected or Search is the designated option
            If (lvwNames.SelectedItems.Count = 0) Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else : OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        txtSearch.Enabled = optSearch.Checked
        ' A radio switch raises CheckedChanged on both buttons; only the newly checked one
        ' reloads, so there is one query per switch.
        If optSearch.Checked Then RefreshFormNames()

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        If optAll.Checked Then
            lvwNames.Enabled = False
            Me.cmdSelectAll.Enabled = False
            RefreshFormNames()
        Else
            lvwNames.Enabled = True
            Me.cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged

        If optSelected.Checked = True Then RefreshFormNames()

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Me.RefreshFormNames()

    End Sub

End Class
End Namespace
