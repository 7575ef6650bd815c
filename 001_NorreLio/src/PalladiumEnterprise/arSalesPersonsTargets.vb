' Sets how an ActiveReports section report shows its target, sales and variance figures and their
' totals, picking two decimals or whole numbers from DecimalPlaces when the report starts.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Document

Namespace NorreLio.PalladiumEnterprise
Public Class arSalesPersonsTargets
    ''' <summary>
    ''' Runs on ReportStart, before any section renders, so the chosen format applies to every row
    ''' and total.
    ''' </summary>
    Private Sub arSalesPersonsTargets_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Only a value of exactly 2 gives decimals; 0, 3 or any other value takes the whole-number
        ' branch.
        If Me.DecimalPlaces.Value = 2 Then
            AnnualTarget1.OutputFormat = "#,##0.00"
            PeriodTarget1.OutputFormat = "#,##0.00"
            PeriodSales1.OutputFormat = "#,##0.00"
            Variance1.OutputFormat = "#,##0.00"

            ' Totals get the same format as the rows, so sums show the same precision.
            SumofAnnualTarget1.OutputFormat = "#,##0.00"
            SumofPeriodTarget1.OutputFormat = "#,##0.00"
            SumofPeriodSales1.OutputFormat = "#,##0.00"
            SumofVariance1.OutputFormat = "#,##0.00"

        Else
            ' Rounds for display, so 1234.56 shows as 1,235.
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
