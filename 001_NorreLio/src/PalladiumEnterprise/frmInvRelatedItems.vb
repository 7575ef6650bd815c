' Dialog listing related items in a grid, where column 7 holds a value and column 8 a tick.
' Double-clicking column 3 or 5 copies that cell into column 7 and ticks column 8. Editing column
' 7 to a positive number also ticks column 8. OK and Cancel only set the dialog result.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvRelatedItems

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub flxRelatedItems_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxRelatedItems.AfterEdit
        ' Only a positive value ticks column 8. Zero or a negative value leaves the tick as it
        ' was, so nothing here ever clears it.
        If e.Col = 7 AndAlso CType(flxRelatedItems(e.Row, 7), Decimal) > 0 Then
            flxRelatedItems(e.Row, 8) = True
        End If
    End Sub

    Private Sub flxRelatedItems_BeforeDoubleClick(sender As Object, e As BeforeMouseDownEventArgs) Handles flxRelatedItems.BeforeDoubleClick
        ' Row 0 is skipped, which leaves out the grid's default fixed header row.
        If flxRelatedItems.Row >= 1 Then
            If flxRelatedItems.Col = 3 Then
                flxRelatedItems(flxRelatedItems.Row, 7) = flxRelatedItems(flxRelatedItems.Row, 3)
                flxRelatedItems(flxRelatedItems.Row, 8) = True
            End If
            If flxRelatedItems.Col = 5 Then
                flxRelatedItems(flxRelatedItems.Row, 7) = flxRelatedItems(flxRelatedItems.Row, 5)
                flxRelatedItems(flxRelatedItems.Row, 8) = True
            End If
        End If
    End Sub
End Class
End Namespace
