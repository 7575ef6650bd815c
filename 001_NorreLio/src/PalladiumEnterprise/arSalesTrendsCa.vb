Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The customer sales trends summary: each chosen customer's sales per month (tblSalesTrendsC of
''' dsSalesTrendsC), as frmRptSalesTrendsC fills it for its summary format.
''' </summary>
Public Class arSalesTrendsCa

    Private Sub arSalesTrendsCa_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Only 2 gives two decimals; any other number rounds to whole amounts.
        If CType(Me.DecimalPlaces.Value, Double) = 2 Then Me.Sales1.OutputFormat = "#,##0.00" Else Me.Sales1.OutputFormat = "#,##0"
    End Sub
End Class
End Namespace
