Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks what to import as opening balances (inventory history, customer or vendor aged
''' balances) and the Excel workbook it comes from (txtCoLoc); frmMain_Control runs the import.
''' </summary>
Public Class frmImportOpeningBalances

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "Excel Workbooks (*.xls;*.xlsx)|*.xls;*.xlsx"}
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtCoLoc.Text = dlg.FileName
        End Using
    End Sub

    Private Sub txtCoLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoLoc.TextChanged
        OK_Button.Enabled = Len(txtCoLoc.Text) > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
