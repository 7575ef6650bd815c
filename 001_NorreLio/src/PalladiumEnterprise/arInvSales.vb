' Formats a sales report of quantity, revenue, cost of goods, profit and margin. At report start,
' the money fields get two decimals or none, depending on the system currency setting. Each detail
' row shows its quantity with the fewest decimals, up to three, that show it exactly, and shows
' zero values as a dash. The group footer and the report totals compute average margin as one
' minus COGS over revenue, times 100, with zero revenue giving a zero margin.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arInvSales

  Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
    ' Worked example: revenue 200 and COGS 150 give (1 - 0.75) * 100 = 25.
    If SumofRevenue1.Value <> 0 Then
      AvgMargin1.Value = (1 - (SumofCOGS1.Value / SumofRevenue1.Value)) * 100
    Else
      AvgMargin1.Value = 0
    End If

    ' These dashes come after the margin step, which still needs the numeric sums for its
    ' division.
    If SumofQty1.Value = 0 Then SumofQty1.Value = "-"
    If SumofRevenue1.Value = 0 Then SumofRevenue1.Value = "-"
    If SumofCOGS1.Value = 0 Then SumofCOGS1.Value = "-"
    If SumofProfit1.Value = 0 Then SumofProfit1.Value = "-"
  End Sub

  Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format

  End Sub

  Private Sub arInvSales_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    ' Only a setting of exactly 2 gives two decimals, and every other value gives whole numbers.
    If mSystemVariables.PL_CurrencyDecimal = 2 Then
      SumofRevenue1.OutputFormat = "#,##0.00"
      SumofCOGS1.OutputFormat = "#,##0.00"
      SumofProfit1.OutputFormat = "#,##0.00"
      AvgMargin1.OutputFormat = "#,##0.00"
      SumofRevenue2.OutputFormat = "#,##0.00"
      SumofCOGS2.OutputFormat = "#,##0.00"
      SumofProfit2.OutputFormat = "#,##0.00"
      AvgMarginTotal1.OutputFormat = "#,##0.00"
      Revenue1.OutputFormat = "#,##0.00"
      COGS1.OutputFormat = "#,##0.00"
      Profit1.OutputFormat = "#,##0.00"
      Markup1.OutputFormat = "#,##0.00"
    Else
      SumofRevenue1.OutputFormat = "#,##0"
      SumofCOGS1.OutputFormat = "#,##0"
      SumofProfit1.OutputFormat = "#,##0"
      AvgMargin1.OutputFormat = "#,##0"
      SumofRevenue2.OutputFormat = "#,##0"
      SumofCOGS2.OutputFormat = "#,##0"
      SumofProfit2.OutputFormat = "#,##0"
      AvgMarginTotal1.OutputFormat = "#,##0"
      Revenue1.OutputFormat = "#,##0"
      COGS1.OutputFormat = "#,##0"
      Profit1.OutputFormat = "#,##0"
      Markup1.OutputFormat = "#,##0"
    End If
  End Sub

  Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
    ' The first rounding that equals the raw quantity sets the format: 2.5 fails at 0 decimals and
    ' matches at 1, so it gets "#,##0.0". Anything finer is rounded to three decimals.
    If Math.Round(Fields("Qty").Value, 0) = Fields("Qty").Value Then
      Qty1.OutputFormat = "#,##0"
      Qty1.Value = Math.Round(Fields("Qty").Value, 0)
    ElseIf Math.Round(Fields("Qty").Value, 1) = Fields("Qty").Value Then
      Qty1.OutputFormat = "#,##0.0"
      Qty1.Value = Math.Round(Fields("Qty").Value, 1)
    ElseIf Math.Round(Fields("Qty").Value, 2) = Fields("Qty").Value Then
      Qty1.OutputFormat = "#,##0.00"
      Qty1.Value = Math.Round(Fields("Qty").Value, 2)
    Else
      Qty1.OutputFormat = "#,##0.000"
      Qty1.Value = Math.Round(Fields("Qty").Value, 3)
    End If

    ' Detail cells change only Text, so each Value stays numeric.
    If Qty1.Value = 0 Then Qty1.Text = "-"
    If Revenue1.Value = 0 Then Revenue1.Text = "-"
    If COGS1.Value = 0 Then COGS1.Text = "-"
    If Profit1.Value = 0 Then Profit1.Text = "-"
    If Markup1.Value = 0 Then Markup1.Text = "-"

  End Sub

  Private Sub Section4_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.BeforePrint
    ' Uses the same margin formula as the group footer, applied to the report totals.
    If SumofRevenue2.Value <> 0 Then
      AvgMarginTotal1.Value = (1 - (SumofCOGS2.Value / SumofRevenue2.Value)) * 100
    Else
      AvgMarginTotal1.Value = 0
    End If
  End Sub

  Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
  End Sub
End Class
End Namespace
