' When the report starts, sets the price, discount and stock-unit price fields to show two
' decimals or whole numbers, depending on the decimal-places value.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arCustPricelist
	Private Sub arCustPricelist_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
		' Only exactly 2 gives two decimals; any other value, such as 0 or 4, shows whole numbers
		' with thousands separators.
		If DecimalPlaces.Value = 2 Then
			Me.Price1.OutputFormat = "#,##0.00"
			Me.Discount1.OutputFormat = "#,##0.00"
			Me.PriceStockUnit1.OutputFormat = "#,##0.00"
		Else
			Me.Price1.OutputFormat = "#,##0"
			Me.Discount1.OutputFormat = "#,##0"
			Me.PriceStockUnit1.OutputFormat = "#,##0"
		End If
	End Sub

End Class
End Namespace
