' Lays out a project report that sets actual, budget and variance profit for each detail row, each
' project group and the whole report. ReportStart runs first and picks a two-decimal or
' whole-number format for all nine profit boxes. Detail rows compute profit from their own fields.
' The group footer and the report-level section compute profit from the summary boxes placed on
' them. Any profit that comes out as zero is shown as "-" instead of a formatted number.
#Region "Namespaces"
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports System.Drawing.Printing
#End Region

Namespace NorreLio.PalladiumEnterprise
Public Class arProjActVSBudgetProfit
#Region "Connection Variables"
#End Region


#Region "Variables"
#End Region
#Region "Variable Declaration"
#End Region

#Region "Documentation"
#End Region

#Region "Regions"

#Region "Events"
	Private Sub GroupHeaderSection1_Format(sender As Object, e As System.EventArgs) Handles GroupHeaderSection1.Format
		' The group heading joins project number and name with " - ", for example "P100 -
		' Harbour".
		Me.Text2.Text = Me.Fields("ProjectNumber").Value + " - " + Me.Fields("ProjectName").Value
	End Sub
	''' <summary>
	''' Profit is revenue minus cost, and variance is actual profit minus budget profit. For
	''' example, revenue 1000, cost 800, budget revenue 900 and budget cost 750 give actual 200,
	''' budget 150 and variance 50.
	''' </summary>
	Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
		ProfitActualValue1.Value = Me.Fields("RevenueValue").Value - Me.Fields("CostValue").Value
		ProfitBudgetValue1.Value = Me.Fields("BudgetRevenue").Value - Me.Fields("BudgetCost").Value
		ProfitVarianceValue1.Value = (Me.Fields("RevenueValue").Value - Me.Fields("CostValue").Value) - (Me.Fields("BudgetRevenue").Value - Me.Fields("BudgetCost").Value)
		' Each zero check runs after its Value is set, so writing Text replaces the formatted zero
		' with a dash.
		If ProfitActualValue1.Value = 0 Then ProfitActualValue1.Text = "-"
		If ProfitBudgetValue1.Value = 0 Then ProfitBudgetValue1.Text = "-"
		If ProfitVarianceValue1.Value = 0 Then ProfitVarianceValue1.Text = "-"
	End Sub

	Private Sub GroupFooterSection1_Format(sender As Object, e As System.EventArgs) Handles GroupFooterSection1.Format
		' The same arithmetic as the detail rows, applied to the group's summary boxes instead of
		' the raw fields.
		SumofProfitActualValue1.Value = SumRevenueValue.Value - SumCostValue.Value
		SumofProfitBudgetValue1.Value = SumBudgetRev.Value - SumBedgetCost.Value
		SumofProfitVarianceValue1.Value = (SumRevenueValue.Value - SumCostValue.Value) - (SumBudgetRev.Value - SumBedgetCost.Value)
		If SumofProfitActualValue1.Value = 0 Then SumofProfitActualValue1.Text = "-"
		If SumofProfitBudgetValue1.Value = 0 Then SumofProfitBudgetValue1.Text = "-"
		If SumofProfitVarianceValue1.Value = 0 Then SumofProfitVarianceValue1.Text = "-"
	End Sub

	Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
	End Sub

	Private Sub arProjActVSBudgetProfit_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

		' Only a value of exactly 2 gives two decimals; any other value of PL_CurrencyDecimal
		' gives whole numbers.
		If PL_CurrencyDecimal = 2 Then
			ProfitActualValue1.OutputFormat = "#,##0.00"
			ProfitBudgetValue1.OutputFormat = "#,##0.00"
			ProfitVarianceValue1.OutputFormat = "#,##0.00"
			SumofProfitActualValue1.OutputFormat = "#,##0.00"
			SumofProfitBudgetValue1.OutputFormat = "#,##0.00"
			SumofProfitVarianceValue1.OutputFormat = "#,##0.00"
			SumofProfitActualValue2.OutputFormat = "#,##0.00"
			SumofProfitBudgetValue2.OutputFormat = "#,##0.00"
			SumofProfitVarianceValue2.OutputFormat = "#,##0.00"

		Else
			ProfitActualValue1.OutputFormat = "#,##0"
			ProfitBudgetValue1.OutputFormat = "#,##0"
			ProfitVarianceValue1.OutputFormat = "#,##0"
			SumofProfitActualValue1.OutputFormat = "#,##0"
			SumofProfitBudgetValue1.OutputFormat = "#,##0"
			SumofProfitVarianceValue1.OutputFormat = "#,##0"
			ProfitVarianceValue1.OutputFormat = "#,##0"
			SumofProfitActualValue2.OutputFormat = "#,##0"
			SumofProfitBudgetValue2.OutputFormat = "#,##0"
			SumofProfitVarianceValue2.OutputFormat = "#,##0"
		End If

	End Sub

	Private Sub GroupFooterSection1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.BeforePrint
	End Sub

	Private Sub Section4_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.BeforePrint
		' Report totals come from the gsum boxes, and variance reuses the two profits already set
		' on the lines above.
		SumofProfitActualValue2.Value = gsumRevenueValue.Value - gsumCostValue.Value
		SumofProfitBudgetValue2.Value = gsumBudgetRevenue.Value - gsumBudgetCost.Value
		SumofProfitVarianceValue2.Value = SumofProfitActualValue2.Value - SumofProfitBudgetValue2.Value
		If SumofProfitActualValue2.Value = 0 Then SumofProfitActualValue2.Text = "-"
		If SumofProfitBudgetValue2.Value = 0 Then SumofProfitBudgetValue2.Text = "-"
		If SumofProfitVarianceValue2.Value = 0 Then SumofProfitVarianceValue2.Text = "-"
	End Sub
#End Region

#End Region
End Class
End Namespace
