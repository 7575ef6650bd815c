' Formats a report's rows in handlers for its detail, group header and group footer sections, each
' run as that section is laid out. The quantity, weight and total boxes get a two-decimal,
' thousands-separated format. The group header gets a caption chosen from intGroupBy. Detail rows
' can prefix their document ID with SC/.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvLotNumMovement

    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        Me.txtdecUnitWeight1.OutputFormat = "#,##0.00"
        Me.txtdecQty1.OutputFormat = "#,##0.00"
        Me.txtdecWeight1.OutputFormat = "#,##0.00"
        Me.SumofQuantity1.OutputFormat = "#,##0.00"
        Me.SumofWeight1.OutputFormat = "#,##0.00"

        ' The ID is prefixed only when intType is 7 and strDocID differs from STOCK COUNT, using a
        ' case-sensitive compare, so 123 shows as SC/123.
        If Me.Fields("intType").Value = 7 Then
            If String.Compare(Me.Fields("strDocID").Value, "STOCK COUNT") <> 0 Then
                Me.txtstrDocID1.Text = "SC/" & Me.Fields("strDocID").Value
            End If
        End If

    End Sub

    Private Sub GroupHeader1_Format(sender As Object, e As EventArgs) Handles GroupHeader1.Format

        ' Values 1 to 6 each pick a caption; any other value leaves Label10 with its previous
        ' text.
        If Me.Fields("intGroupBy").Value = 1 Then
            Me.Label10.Text = "Received / Returned"
        End If
        If Me.Fields("intGroupBy").Value = 2 Then
            Me.Label10.Text = "Repackaged"
        End If
        If Me.Fields("intGroupBy").Value = 3 Then
            Me.Label10.Text = "Manufactured"
        End If
        If Me.Fields("intGroupBy").Value = 4 Then
            Me.Label10.Text = "Adjusted"
        End If
        If Me.Fields("intGroupBy").Value = 5 Then
            Me.Label10.Text = "Sold"
        End If
        If Me.Fields("intGroupBy").Value = 6 Then
            Me.Label10.Text = "On Hand"
        End If

        Me.txtdecUnitWeight1.OutputFormat = "#,##0.00"
        Me.txtdecQty1.OutputFormat = "#,##0.00"
        Me.txtdecWeight1.OutputFormat = "#,##0.00"

    End Sub

    Private Sub GroupFooter1_Format(sender As Object, e As EventArgs) Handles GroupFooter1.Format
        Me.SumofQuantity1.OutputFormat = "#,##0.00"
        Me.SumofWeight1.OutputFormat = "#,##0.00"
    End Sub

End Class
End Namespace
