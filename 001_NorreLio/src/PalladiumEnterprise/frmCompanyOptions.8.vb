' Manages the project checklist editor on the company options form. Double-clicking the list
' reuses the Edit button, and Cancel returns the panel to its idle state through ClearDocPrjList.
' Delete-row requests on the fields grid are confirmed before removal, but only in the idle state,
' which is detected by Delete being visible.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Private Sub btnprjchklistcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrjChkListCancel.Click
        ClearDocPrjList()
    End Sub

    Private Sub flxPrjChkList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxPrjChkList.DoubleClick
        ' Going through PerformClick means double-click edits follow the same handler and enabled
        ' state as the Edit button.
        btnPrjChkListEdit.PerformClick()
    End Sub

    Private Sub flxPrjChkFields_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPrjChkFields.BeforeDeleteRow
        If btnPrjChkListDelete.Visible Then
            ' Cancelling first blocks the grid's own delete, so a row leaves only through the
            ' confirmed Rows.Remove below.
            e.Cancel = True

            Try
                If flxPrjChkFields.Row < 1 Then Exit Sub
                If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    flxPrjChkFields.Rows.Remove(flxPrjChkFields.Row)
                Else
                    e.Cancel = True
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    Private Sub ClearDocPrjList()
        txtPrjChkListDesc.Clear()
        btnPrjChkListNew.Enabled = True
        btnPrjChkListEdit.Enabled = True
        ' Showing Delete while Save and Cancel are hidden is the idle state that BeforeDeleteRow
        ' checks.
        btnPrjChkListDelete.Visible = True
        btnPrjChkListSave.Visible = False
        btnPrjChkListCancel.Visible = False
        gpxPrjChkListEdit.Visible = False
        lblPrjChkListIndex.Text = "-1"
    End Sub
End Class
End Namespace
