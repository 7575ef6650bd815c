' Shows a dialog that lists projects (number and name) from tblProjects so a report can use all
' projects, chosen ones, or ones found by a search. Checking an option, editing the search text or
' toggling chkInactive runs RefreshForm, which clears and refills lvwNames. RefreshForm and the
' selection handlers end in GoodToGo, which keeps OK enabled only when the current choice can be
' used. OK and Cancel set DialogResult and close the dialog.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjTendersSet

    Private Sub frmRptPrjAllocSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' When no option is set, optAll is checked. That fires optAll_CheckedChanged, which fills
        ' the list on first load.
        If optAll.Checked = False And optSelected.Checked = False And optSearch.Checked = False Then
            optAll.Checked = True
        End If

        Dim dpiX As Integer
        Using gr As Graphics = Me.CreateGraphics()
            dpiX = gr.DpiX
            Dim dpiY As Integer = gr.DpiY
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 (for example 120) calls
        ' FontResize.ChangeFontSize with the form and an empty ignore list. A DPI of 96 or 144
        ' leaves the form as it is.
        If dpiX > 100 And dpiX < 125 Then
            Dim IgnoreListFS As New List(Of String)
            Dim FontResize As New FontResize
            FontResize.ChangeFontSize(Me, IgnoreListFS)
        End If

    End Sub

    Private Sub RefreshForm()

        Try

            ' The connection is opened only when its state is not 1 and is closed again in
            ' Finally, so each refresh holds it open only for the query.
            If cn.State <> 1 Then
                cn.Open()
            End If

            Dim SQSub As New SqlCommand
            SQSub.Connection = cn

            lvwNames.BeginUpdate()
            ' Items are cleared before the search length check, so an early exit leaves the list
            ' empty.
            lvwNames.Items.Clear()


            If optSearch.Checked = True Then

                ' A search needs at least three characters. For "ab" the method exits, and Finally
                ' still ends the update and calls GoodToGo. For "abc" the parameter becomes
                ' "%abc%" and is matched against either number or name. A percent sign or
                ' underscore typed by the user acts as a LIKE wildcard.
                If (Len(txtSearch.Text)) > 2 Then
                    If chkInactive.Checked = True Then
                        SQSub.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) ORDER BY strProjNumber"
                    Else
                        ' Without chkInactive, rows with intStatus of 20 or more are left out.
                        SQSub.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) AND (intStatus < 20) ORDER BY strProjNumber"
                    End If
                    SQSub.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If

            Else

                If chkInactive.Checked = True Then
                    SQSub.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects ORDER BY strProjNumber"
                Else
                    SQSub.CommandText = "SELECT strProjNumber, strProjName FROM tblProjects WHERE intStatus < 20 ORDER BY strProjNumber"
                End If

            End If

            Using reader As SqlDataReader = SQSub.ExecuteReader

                While reader.Read = True
                    ' Column 0 (the project number) becomes the item text, and column 1 (the name)
                    ' becomes its first subitem.
                    lvwNames.Items.Add((reader(0))).SubItems.Add(reader(1))
                End While

                reader.Close()

            End Using

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally


            ' This runs on every path, including the short-search exit, so every BeginUpdate is
            ' paired with an EndUpdate.
            lvwNames.EndUpdate()


            GoodToGo()


            ' A failure while closing is swallowed, so it cannot replace an error that was already
            ' shown.
            Try

                If cn.State <> 0 Then
                    cn.Close()
                End If

            Catch exCloseConnection As Exception

            End Try

        End Try


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwNames.Items.Count = 0 Then Exit Sub

        ' This toggles the selection. If every item is already selected, all are deselected.
        ' Otherwise all are selected and focus moves to the list so the selection is visible.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each selItem As ListViewItem In lvwNames.Items
                selItem.Selected = False
            Next
        Else
            For Each SelItem As ListViewItem In lvwNames.Items
                SelItem.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is always enabled while optAll is checked. With Selected or Search, it needs at least
        ' one selected item.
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
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' With optAll, the list and the Select All button are disabled, but the list is still
            ' refreshed to show every project. Choosing another option enables them again.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub
End Class
End Namespace
