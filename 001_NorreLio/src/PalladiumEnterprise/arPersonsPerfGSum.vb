' Drives the formatting of a revenue, cost and gross-profit summary report. At report start it
' picks two-decimal or whole-number formats for every amount field. As each group footer and the
' Section4 totals are formatted, it derives a margin percentage from the summed revenue and cost
' of goods. Each Section3 row also gets its own hyperlink.
Namespace NorreLio.PalladiumEnterprise
Public Class arPersonsPerfGSum
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' A zero revenue sum shows a zero margin instead of dividing by zero; e.g. revenue 200 and
        ' COGS 150 give (1 - 0.75) * 100 = 25.
        If SumofRevenue2.Value = 0 Then
            SumMarginCat1.Value = 0
        Else
            SumMarginCat1.Value = (1 - (SumofCOGS2.Value / SumofRevenue2.Value)) * 100
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' Same margin rule as the group footer, applied to the Section4 sums.
        If SumofRevenue1.Value = 0 Then
            SumMargin1.Value = 0
        Else
            SumMargin1.Value = (1 - (SumofCOGS1.Value / SumofRevenue1.Value)) * 100
        End If
    End Sub

    Private Sub arPersonsPerfGSum_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Any value other than 2, such as 0 or 3, falls back to whole numbers.
        If DecimalPlaces.Value = 2 Then
            Revenue1.OutputFormat = "#,##0.00"
            COGS1.OutputFormat = "#,##0.00"
            GP1.OutputFormat = "#,##0.00"
            Margin1.OutputFormat = "#,##0.00"
            SumMarginCat1.OutputFormat = "#,##0.00"
            SumMargin1.OutputFormat = "#,##0.00"
            SumofGP1.OutputFormat = "#,##0.00"
            SumofRevenue2.OutputFormat = "#,##0.00"
            SumofCOGS2.OutputFormat = "#,##0.00"
            SumofRevenue1.OutputFormat = "#,##0.00"
            SumofCOGS1.OutputFormat = "#,##0.00"
            AvgofGP1.OutputFormat = "#,##0.00"
        Else
            Revenue1.OutputFormat = "#,##0"
            COGS1.OutputFormat = "#,##0"
            GP1.OutputFormat = "#,##0"
            Margin1.OutputFormat = "#,##0"
            SumMarginCat1.OutputFormat = "#,##0"
            SumMargin1.OutputFormat = "#,##0"
            SumofGP1.OutputFormat = "#,##0"
            SumofRevenue2.OutputFormat = "#,##0"
            SumofCOGS2.OutputFormat = "#,##0"
            SumofRevenue1.OutputFormat = "#,##0"
            SumofCOGS1.OutputFormat = "#,##0"
            AvgofGP1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Set per row, so each revenue cell links to that row's SalesPerson value.
        Revenue1.HyperLink = Fields("SalesPerson").Value
    End Sub
End Class
End Namespace
