' Dialog that returns OK or Cancel to its caller and ticks or clears every upsell checkbox at
' once; the toggle button's caption records which action its next click performs.
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvUpsell

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The caller of ShowDialog reads this result after Close.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click

        ' With only row 0 present there is nothing to change, since both loops start at row 1.
        If flxUpsellItems.Rows.Count = 1 Then Exit Sub

        ' Any other caption makes the click do nothing.
        Select Case cmdSelectAllItems.Text
            Case "Select All"

                For i = 1 To flxUpsellItems.Rows.Count - 1

                    ' Cells holding Nothing stay empty, so only rows already holding a value in
                    ' column 1 are toggled.
                    If Not flxUpsellItems(i, 1) Is Nothing Then
                        flxUpsellItems(i, 1) = True
                    End If
                Next

                cmdSelectAllItems.Text = "Remove All"

            Case "Remove All"

                For i = 1 To flxUpsellItems.Rows.Count - 1

                    If Not flxUpsellItems(i, 1) Is Nothing Then
                        flxUpsellItems(i, 1) = False
                    End If
                Next

                cmdSelectAllItems.Text = "Select All"

        End Select

    End Sub
End Class
End Namespace
