' Sets the number format of the report's two price fields when the report starts, showing two
' decimal places only when the price-list currency decimal setting is 2.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvPricelistTracking

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

    End Sub

    Private Sub arInvPricelistTracking_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Any other value, such as 0 or 3, gives whole numbers, so 1234.56 prints as 1,235.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.PriceFrom1.OutputFormat = "#,##0.00"
            Me.PriceTo1.OutputFormat = "#,##0.00"
        Else
            Me.PriceFrom1.OutputFormat = "#,##0"
            Me.PriceTo1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
