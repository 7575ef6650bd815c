' Formats a sales summary report built on ActiveReports. At report start, it sets whole-number or
' two-decimal formats on the revenue, cost, profit and margin boxes, based on the system
' currency-decimal setting. Each Section3 row shows Qty and NoTrans with only as many decimals as
' they need, up to three, and shows zero amounts as dashes. Section4 computes a margin percentage
' from the summed cost and revenue just before printing.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Extensibility.Rendering.Components.Xls

Namespace NorreLio.PalladiumEnterprise
Public Class arInvSalesSummary

    Private Sub arInvSalesSummary_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Only a setting of exactly 2 gives decimals. Any other value, including 3, falls back to
        ' whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then

            SumofRevenue1.OutputFormat = "#,##0.00"
            SumofCOGS1.OutputFormat = "#,##0.00"
            SumofProfit1.OutputFormat = "#,##0.00"

            SumofRevenue2.OutputFormat = "#,##0.00"
            SumofCOGS2.OutputFormat = "#,##0.00"
            SumofProfit2.OutputFormat = "#,##0.00"

            MarginTotal1.OutputFormat = "#,##0.00"

            Markup1.OutputFormat = "#,##0.00"
            Revenue1.OutputFormat = "#,##0.00"
            COGS1.OutputFormat = "#,##0.00"
            Profit1.OutputFormat = "#,##0.00"
        Else

            SumofRevenue1.OutputFormat = "#,##0"
            SumofCOGS1.OutputFormat = "#,##0"
            SumofProfit1.OutputFormat = "#,##0"

            SumofRevenue2.OutputFormat = "#,##0"
            SumofCOGS2.OutputFormat = "#,##0"
            SumofProfit2.OutputFormat = "#,##0"

            MarginTotal1.OutputFormat = "#,##0"

            Markup1.OutputFormat = "#,##0"
            Revenue1.OutputFormat = "#,##0"
            COGS1.OutputFormat = "#,##0"
            Profit1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section4_BeforePrint(sender As Object, e As EventArgs) Handles Section4.BeforePrint
        ' Margin is a percentage. For example, revenue 200 and cost 150 give (1 - 0.75) * 100 =
        ' 25. Zero revenue yields 0 rather than dividing by zero.
        If SumofRevenue1.Value <> 0 Then
            MarginTotal1.Value = (1 - (SumofCOGS1.Value / SumofRevenue1.Value)) * 100
        Else
            MarginTotal1.Value = 0
        End If

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Picks the fewest decimals that reproduce the value exactly. For example, 2.5 fails at 0
        ' places but matches at 1, so it gets "#,##0.0". A value like 1.23456 matches none and is
        ' shown rounded to three places.
        If Math.Round(Me.Fields("Qty").Value, 0) = Me.Fields("Qty").Value Then
            Qty1.OutputFormat = "#,##0"
            Qty1.Value = Math.Round(Me.Fields("Qty").Value, 0)
        ElseIf Math.Round(Me.Fields("Qty").Value, 1) = Me.Fields("Qty").Value Then
            Qty1.OutputFormat = "#,##0.0"
            Qty1.Value = Math.Round(Me.Fields("Qty").Value, 1)
        ElseIf Math.Round(Me.Fields("Qty").Value, 2) = Me.Fields("Qty").Value Then
            Qty1.OutputFormat = "#,##0.00"
            Qty1.Value = Math.Round(Me.Fields("Qty").Value, 2)
        Else
            Qty1.OutputFormat = "#,##0.000"
            Qty1.Value = Math.Round(Me.Fields("Qty").Value, 3)
        End If

        ' NoTrans goes through the same decimal-picking steps as Qty.
        If Math.Round(Me.Fields("NoTrans").Value, 0) = Me.Fields("NoTrans").Value Then
            NoTrans1.OutputFormat = "#,##0"
            NoTrans1.Value = Math.Round(Me.Fields("NoTrans").Value, 0)
        ElseIf Math.Round(Me.Fields("NoTrans").Value, 1) = Me.Fields("NoTrans").Value Then
            NoTrans1.OutputFormat = "#,##0.0"
            NoTrans1.Value = Math.Round(Me.Fields("NoTrans").Value, 1)
        ElseIf Math.Round(Me.Fields("NoTrans").Value, 2) = Me.Fields("NoTrans").Value Then
            NoTrans1.OutputFormat = "#,##0.00"
            NoTrans1.Value = Math.Round(Me.Fields("NoTrans").Value, 2)
        Else
            NoTrans1.OutputFormat = "#,##0.000"
            NoTrans1.Value = Math.Round(Me.Fields("NoTrans").Value, 3)
        End If

        ' A zero amount is shown as a dash. Qty1 is checked after its rounded value is set above,
        ' so a quantity such as 0.0004, which rounds to zero, also shows a dash.
        If Qty1.Value = 0 Then Qty1.Text = "-"
        If Revenue1.Value = 0 Then Revenue1.Text = "-"
        If COGS1.Value = 0 Then COGS1.Text = "-"
        If Profit1.Value = 0 Then Profit1.Text = "-"


    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

    End Sub
End Class
End Namespace
