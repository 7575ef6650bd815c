' Picks the sales field's number format when the report starts, based on the decimal-places
' setting.
Namespace NorreLio.PalladiumEnterprise
Public Class arSalesTrendsR

    Private Sub arSalesTrendsR_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Only a value of exactly 2 shows two decimals; any other value, such as 0 or 3, shows
        ' whole numbers.
        If CType(Me.DecimalPlaces.Value, Double) = 2 Then Me.SalesCYPY1.OutputFormat = "#,##0.00" Else Me.SalesCYPY1.OutputFormat = "#,##0"
    End Sub
End Class
End Namespace
