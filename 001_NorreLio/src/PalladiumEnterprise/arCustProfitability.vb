' Sets up a customer profitability report, choosing number formats when the report starts and
' computing a total margin ratio each time Section4 is formatted.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustProfitability

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section4.Format

        ' Zero revenue shows a margin of 0 instead of dividing by zero.
        If SumofRevenue1.Value = 0 Then
            TotalMargin1.Value = 0
        Else
            ' Margin is the share of revenue not spent: revenue 200 and expense 150 give 1 - 0.75
            ' = 0.25.
            TotalMargin1.Value = (1 - (SumofExpense1.Value / SumofRevenue1.Value))
        End If

    End Sub

    Private Sub arCustProfitability_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        ' Any value other than 2 falls to whole-number formats.
        If DecimalPlaces.Value = 2 Then
            Revenue1.OutputFormat = "#,##0.00"
            Expense1.OutputFormat = "#,##0.00"
            GP1.OutputFormat = "#,##0.00"
            SumofRevenue1.OutputFormat = "#,##0.00"
            SumofExpense1.OutputFormat = "#,##0.00"
            SumofGP1.OutputFormat = "#,##0.00"
        Else
            Revenue1.OutputFormat = "#,##0"
            Expense1.OutputFormat = "#,##0"
            GP1.OutputFormat = "#,##0"
            SumofRevenue1.OutputFormat = "#,##0"
            SumofExpense1.OutputFormat = "#,##0"
            SumofGP1.OutputFormat = "#,##0"
        End If
    End Sub

End Class
End Namespace
