' Sets number formats and zero handling for four numeric fields on a pricing report. ReportStart
' picks the decimal format before any section is formatted, and Section3's Format handler then
' replaces zero values as each section prints, leaving most as a dash.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvPricing
    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' A zero margin prints as a literal 0 rather than a dash, so it still reads as a number.
        If Margin1.Value = 0 Then
            Margin1.Text = "0"
        End If
        If PriceStockUnit1.Value = 0 Then
            PriceStockUnit1.Text = "-"
        End If
        If Price1.Value = 0 Then
            Price1.Value = "-"
        End If
        If LastPP1.Value = 0 Then
            LastPP1.Text = "-"
        End If

    End Sub

    Private Sub arInvPricing_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Any other setting, such as 0 or 3, uses the whole-number format, so 1234.56 prints as
        ' 1,235 instead of 1,234.56.
        If PL_CurrencyDecimal = 2 Then
            Margin1.OutputFormat = "#,##0.00"
            PriceStockUnit1.OutputFormat = "#,##0.00"
            Price1.OutputFormat = "#,##0.00"
            LastPP1.OutputFormat = "#,##0.00"
        Else
            Margin1.OutputFormat = "#,##0"
            PriceStockUnit1.OutputFormat = "#,##0"
            Price1.OutputFormat = "#,##0"
            LastPP1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
