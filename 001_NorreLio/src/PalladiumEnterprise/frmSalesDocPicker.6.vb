Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OK is offered once a document is ticked in the picker (column 0) or a line is ticked in the
    ''' detail selection (column 3); RefreshForm leaves it off until then.
    ''' </summary>
    Private Sub EnableDisableOKButton()
        Dim blnAnyTicked As Boolean = False
        For intRow As Integer = 1 To flxPicker.Rows.Count - 1
            If Equals(flxPicker.Item(intRow, 0), True) Then blnAnyTicked = True
        Next
        For intRow As Integer = 1 To flxSalesDoc.Rows.Count - 1
            If Equals(flxSalesDoc.Item(intRow, 3), True) Then blnAnyTicked = True
        Next
        OK_Button.Enabled = blnAnyTicked
    End Sub

    Private Sub flxPicker_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPicker.AfterEdit
        If e.Col = 0 Then EnableDisableOKButton()
    End Sub

End Class
End Namespace
