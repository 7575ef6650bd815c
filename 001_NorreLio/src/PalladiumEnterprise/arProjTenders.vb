' A report that formats line and summary totals with two decimals or none, depending on
' PL_CurrencyDecimal, when it starts, and whose section handlers trim quantity decimals and print
' "-" in place of zero quantities and totals.
Namespace NorreLio.PalladiumEnterprise
Public Class arProjTenders

	Public Sub New()
		InitializeComponent()
	End Sub

	Private Sub arProjTenders_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
		' Only a value of exactly 2 gives cents; any other setting, such as 0 or 3, shows whole
		' numbers.
		If PL_CurrencyDecimal = 2 Then
			Me.SumofLineTotExc2.OutputFormat = "#,##0.00"
			Me.SumofLineTotExc1.OutputFormat = "#,##0.00"
			Me.SumofLineTotExc3.OutputFormat = "#,##0.00"
			Me.LineTotExc1.OutputFormat = "#,##0.00"
		Else
			Me.SumofLineTotExc2.OutputFormat = "#,##0"
			Me.SumofLineTotExc1.OutputFormat = "#,##0"
			Me.SumofLineTotExc3.OutputFormat = "#,##0"
			Me.LineTotExc1.OutputFormat = "#,##0"
		End If
	End Sub

	Private Sub Section3_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3.Format
		' Shows the quantity with the fewest decimals, up to three, that keep its value exactly;
		' for example 2.5 is not equal to its whole-number rounding but equals its one-decimal
		' rounding, so it shows as 2.5, while 1.23456 falls through and shows as 1.235.
		If Math.Round(Me.Fields("Quantity").Value, 0) = Me.Fields("Quantity").Value Then
			Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 0)
		Else
			If Math.Round(Me.Fields("Quantity").Value, 1) = Me.Fields("Quantity").Value Then
				Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 1)
			Else
				If Math.Round(Me.Fields("Quantity").Value, 2) = Me.Fields("Quantity").Value Then
					Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 2)
				Else
					Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 3)
				End If
			End If
		End If
		' Writing Text after Value replaces the printed zero with a dash.
		If Me.Quantity1.Value = 0 Then Me.Quantity1.Text = "-"
		If Me.LineTotExc1.Value = 0 Then Me.LineTotExc1.Text = "-"
	End Sub

	Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupHeaderSection1.Format
		' Group heading reads as the project code, a dash, then the project name.
		Me.Text17.Text = Me.Fields("Project").Value + " - " + Me.Fields("ProjectName").Value
	End Sub

	Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFooterSection2.Format

	End Sub

	Private Sub GroupFooterSection2_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFooterSection2.BeforePrint
		' Summary totals follow the same zero-to-dash rule as detail lines.
		If Me.SumofLineTotExc2.Value = 0 Then Me.SumofLineTotExc2.Text = "-"
	End Sub

	Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFooterSection1.Format
		If Me.SumofLineTotExc1.Value = 0 Then Me.SumofLineTotExc1.Text = "-"
	End Sub

	Private Sub Section4_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles Section4.BeforePrint
		If Me.SumofLineTotExc3.Value = 0 Then Me.SumofLineTotExc3.Text = "-"
	End Sub

End Class
End Namespace
