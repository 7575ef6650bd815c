' Formats an ActiveReports inventory segmented report as each section renders. Section3 shows the
' adjusted and on-hand quantities with the fewest decimals (0 to 3) that keep their value, and
' shows zero or null quantities as a dash. Section2 builds the heading from the StartDate and
' FinishDate report parameters.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise
Public Class arInvSegMovement

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Each place count from 0 to 2 is tried in turn, and the first one where rounding leaves
        ' the value unchanged wins. For example, 12.5 fails at 0 places but matches at 1, so it
        ' prints "12.5". Anything finer than 0.01 is rounded to three places.
        If Math.Round(Fields("decAdjusted").Value, 0) = Fields("decAdjusted").Value Then
            Me.decAdjusted1.OutputFormat = "#,##0"
            Me.decAdjusted1.Value = Math.Round(Fields("decAdjusted").Value, 0)
        ElseIf Math.Round(Fields("decAdjusted").Value, 1) = Fields("decAdjusted").Value Then
            Me.decAdjusted1.OutputFormat = "#,##0.0"
            Me.decAdjusted1.Value = Math.Round(Fields("decAdjusted").Value, 1)
        ElseIf Math.Round(Fields("decAdjusted").Value, 2) = Fields("decAdjusted").Value Then
            Me.decAdjusted1.OutputFormat = "#,##0.00"
            Me.decAdjusted1.Value = Math.Round(Fields("decAdjusted").Value, 2)
        Else
            Me.decAdjusted1.OutputFormat = "#,##0.000"
            Me.decAdjusted1.Value = Math.Round(Fields("decAdjusted").Value, 3)
        End If

        If Math.Round(Fields("decOnHand").Value, 0) = Fields("decOnHand").Value Then
            Me.decOnHand1.OutputFormat = "#,##0"
            Me.decOnHand1.Value = Math.Round(Fields("decOnHand").Value, 0)
        ElseIf Math.Round(Fields("decOnHand").Value, 1) = Fields("decOnHand").Value Then
            Me.decOnHand1.OutputFormat = "#,##0.0"
            Me.decOnHand1.Value = Math.Round(Fields("decOnHand").Value, 1)
        ElseIf Math.Round(Fields("decOnHand").Value, 2) = Fields("decOnHand").Value Then
            Me.decOnHand1.OutputFormat = "#,##0.00"
            Me.decOnHand1.Value = Math.Round(Fields("decOnHand").Value, 2)
        Else
            Me.decOnHand1.OutputFormat = "#,##0.000"
            Me.decOnHand1.Value = Math.Round(Fields("decOnHand").Value, 3)
        End If

        ' These zero checks test the rounded value, so 0.0004 becomes 0 and shows "-".
        If Me.decAdjusted1.Value = 0 Then Me.decAdjusted1.Text = "-"
        If Me.decOnHand1.Value = 0 Then Me.decOnHand1.Text = "-"
        ' The sales quantity keeps its designed format. A DBNull value is checked first and shown
        ' as "-" before any numeric comparison.
        If IsDBNull(Me.decSalesQty1.Value) Then
            Me.decSalesQty1.Text = "-"
            Exit Sub
        End If
        If Me.decSalesQty1.Value = 0 Then Me.decSalesQty1.Text = "-"

    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        ' Both parameter values are joined into the heading exactly as supplied, with no date
        ' formatting.
        Me.Text12.Text = "Inventory Segmented Report: " & Me.Parameters("StartDate").Value & "  to " & Me.Parameters("FinishDate").Value

    End Sub
End Class
End Namespace
