' At report start, the total fields are set to two-decimal or whole-number formats; each Section3
' format links the total to its invoice, or to 0 when none.
Namespace NorreLio.PalladiumEnterprise
Public Class arPersonsMiss

    Private Sub arPersonsMiss_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Only exactly 2 gives decimals; any other count, such as 3, falls back to whole numbers.
        If DecimalPlaces.Value = 2 Then
            Me.Total1.OutputFormat = "#,##0.00"
            Me.SumofTotal1.OutputFormat = "#,##0.00"
        Else
            Me.Total1.OutputFormat = "#,##0"
            Me.SumofTotal1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        Total1.HyperLink = IIf(Fields("Invoice").Value <> "", Fields("Invoice").Value, 0)

    End Sub

End Class
End Namespace
