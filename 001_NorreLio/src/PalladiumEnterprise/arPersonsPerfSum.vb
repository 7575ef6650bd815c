' Formats a per-person performance summary report built with ActiveReports. At report start, a
' DecimalPlaces value picks either two-decimal or whole-number display formats for the row fields
' and the summed fields. As one section formats, the total sales box on each row gets a hyperlink.
' As another section formats, the margin percentage is computed from the summed revenue and COGS.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Drawing.Printing

Namespace NorreLio.PalladiumEnterprise
Public Class arPersonsPerfSum


    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        '1-(C118/B118)

        If SumofRevenue1.Value <> 0 Then
            ' Margin is the share of revenue left after COGS, as a percentage; for example,
            ' revenue 200 and COGS 150 give (1 - 0.75) * 100 = 25.
            SumMargin1.Value = (1 - (SumofCOGS1.Value / SumofRevenue1.Value)) * 100
        Else
            ' Zero revenue would divide by zero, so the margin shows as 0 instead.
            SumMargin1.Value = 0
        End If
    End Sub

    Private Sub arPersonsPerfSum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any value other than exactly 2 uses the whole-number formats.
        If DecimalPlaces.Value = 2 Then
            TotalSales1.OutputFormat = "#,##0.00"
            Revenue1.OutputFormat = "#,##0.00"
            COGS1.OutputFormat = "#,##0.00"
            GP1.OutputFormat = "#,##0.00"
            Margin1.OutputFormat = "#,##0.00"

            SumofTotalSales1.OutputFormat = "#,##0.00"
            SumofRevenue1.OutputFormat = "#,##0.00"
            SumofCOGS1.OutputFormat = "#,##0.00"
            AvgofGP1.OutputFormat = "#,##0.00"
            SumMargin1.OutputFormat = "#,##0.00"

        Else
            TotalSales1.OutputFormat = "#,##0"
            Revenue1.OutputFormat = "#,##0"
            COGS1.OutputFormat = "#,##0"
            GP1.OutputFormat = "#,##0"
            Margin1.OutputFormat = "#,##0"

            SumofTotalSales1.OutputFormat = "#,##0"
            SumofRevenue1.OutputFormat = "#,##0"
            SumofCOGS1.OutputFormat = "#,##0"
            AvgofGP1.OutputFormat = "#,##0"
            SumMargin1.OutputFormat = "#,##0"

        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' The link text is the current row's SalesPerson field value.
        TotalSales1.HyperLink = Me.Fields.Item("SalesPerson").Value
    End Sub
End Class
End Namespace
