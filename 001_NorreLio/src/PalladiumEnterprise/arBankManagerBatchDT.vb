' Sets the number format of the report's four amount fields at report start, showing two decimals
' only when the currency decimal setting is exactly 2.
Namespace NorreLio.PalladiumEnterprise
Public Class arBankManagerBatchDT

    Private Sub arBankManagerBatchDT_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            txtSumTotal.OutputFormat = "#,##0.00"
            txtValue.OutputFormat = "#,##0.00"
            txtTax.OutputFormat = "#,##0.00"
            txtTotal.OutputFormat = "#,##0.00"
        Else
            txtSumTotal.OutputFormat = "#,##0"
            txtValue.OutputFormat = "#,##0"
            txtTax.OutputFormat = "#,##0"
            txtTotal.OutputFormat = "#,##0"
        End If

    End Sub

End Class
End Namespace
