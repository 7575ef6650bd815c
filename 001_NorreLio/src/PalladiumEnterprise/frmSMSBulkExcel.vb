Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows an Excel sheet that frmSMSBulk loaded into flxExcel and lets the user pick the column that
''' holds the cell numbers; lblColumn carries the picked column's index back to the caller.
''' </summary>
Public Class frmSMSBulkExcel

    Private Sub flxExcel_SelChange(ByVal sender As Object, ByVal e As EventArgs) Handles flxExcel.SelChange
        If flxExcel.Col >= flxExcel.Cols.Fixed Then
            lblColumn.Text = CStr(flxExcel.Col)
        End If
        OK_Button.Enabled = Len(lblColumn.Text) > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
