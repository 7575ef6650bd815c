' Validates edits to the invoice quantity (column 10) and check box (column 3) in the sales
' document grid. Column 12 holds the last accepted quantity. BeforeEdit blocks those edits on rows
' with no check box value. AfterEdit then checks the new quantity against the open quantity in
' column 9, keeps the check box in step with it, and refreshes the OK button.
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

    Private Sub flxSalesDoc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSalesDoc.AfterEdit
        ' Rows with no value in column 4 are not validated.
        If Not CStr(flxSalesDoc.Item(e.Row, 4)) Is Nothing Then
            'Invoice Qty
            If e.Col = 10 Then
                If CDec(flxSalesDoc.Item(e.Row, 10)) < 0 Then
                    MessageBox.Show("Invoice Quantity Should not be Less than 0.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' A negative entry is replaced by the last accepted quantity from column 12.
                    flxSalesDoc.Item(e.Row, 10) = flxSalesDoc.Item(e.Row, 12)
                    flxSalesDoc.Item(e.Row, 12) = flxSalesDoc.Item(e.Row, 10)
                    e.Cancel = True
                    EnableDisableOKButton()
                ElseIf CDec(flxSalesDoc.Item(e.Row, 10)) > CDec(flxSalesDoc.Item(e.Row, 9)) Then
                    ' For example, with an open quantity of 5, an entry of 7 is rejected and the
                    ' previous value is put back.
                    MessageBox.Show("Invoice Quantity Should be Less than or Equal to Open Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    flxSalesDoc.Item(e.Row, 10) = flxSalesDoc.Item(e.Row, 12)
                    flxSalesDoc.Item(e.Row, 12) = flxSalesDoc.Item(e.Row, 10)
                    e.Cancel = True
                    EnableDisableOKButton()
                ElseIf CDec(flxSalesDoc.Item(e.Row, 10)) = 0 Then
                    ' A zero quantity unchecks the row and records 0 as the accepted value.
                    flxSalesDoc.Item(e.Row, 12) = 0
                    flxSalesDoc.Item(e.Row, 3) = False
                    e.Cancel = True
                    EnableDisableOKButton()
                Else
                    ' A quantity from 1 up to the open quantity becomes the new accepted value and
                    ' checks the row.
                    flxSalesDoc.Item(e.Row, 12) = flxSalesDoc.Item(e.Row, 10)
                    flxSalesDoc.Item(e.Row, 3) = True
                    e.Cancel = True
                    EnableDisableOKButton()
                End If
            ElseIf e.Col = 3 Then
                'Check Box
                If CBool(flxSalesDoc.Item(e.Row, 3)) = False Then
                    ' Unchecking resets the invoice quantity to 0, and column 12 records that
                    ' value.
                    flxSalesDoc.Item(e.Row, 10) = 0
                    flxSalesDoc.Item(e.Row, 12) = 0
                End If
                EnableDisableOKButton()
            Else
                EnableDisableOKButton()
            End If
        End If
    End Sub

    Private Sub flxSalesDoc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSalesDoc.BeforeEdit
        If e.Col = 10 Or e.Col = 3 Then
            ' Rows whose column 3 cell is empty cannot be edited in column 3 or column 10.
            If Len(CStr(flxSalesDoc.Item(e.Row, 3))) <= 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
End Namespace
