' Picks the number format for a sales-targets report's target, sales and variance fields and their
' totals when the report starts, based on its DecimalPlaces value.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustSalesTargets

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arCustSalesTargets_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Only a value of exactly 2 gives two decimals; any other value, such as 0 or 3, falls to
        ' whole numbers.
        If Me.DecimalPlaces.Value = 2.0 Then
            AnnualTarget1.OutputFormat = "#,##0.00"
            PeriodTarget1.OutputFormat = "#,##0.00"
            PeriodSales1.OutputFormat = "#,##0.00"
            Variance1.OutputFormat = "#,##0.00"
            SumofAnnualTarget1.OutputFormat = "#,##0.00"
            SumofPeriodTarget1.OutputFormat = "#,##0.00"
            SumofPeriodSales1.OutputFormat = "#,##0.00"
            SumofVariance1.OutputFormat = "#,##0.00"
        Else
            ' Whole-number format rounds, so 1234.56 prints as 1,235.
            AnnualTarget1.OutputFormat = "#,##0"
            PeriodTarget1.OutputFormat = "#,##0"
            PeriodSales1.OutputFormat = "#,##0"
            Variance1.OutputFormat = "#,##0"
            SumofAnnualTarget1.OutputFormat = "#,##0"
            SumofPeriodTarget1.OutputFormat = "#,##0"
            SumofPeriodSales1.OutputFormat = "#,##0"
            SumofVariance1.OutputFormat = "#,##0"
        End If

    End Sub
End Class
End Namespace
