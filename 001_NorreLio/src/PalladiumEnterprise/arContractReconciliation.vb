' At report start, sets price and tax fields to two-decimal or whole-number display formats from
' DecimalPlaces.
Namespace NorreLio.PalladiumEnterprise
Public Class arContractReconciliation

    Private Sub arContractReconciliation_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only exactly 2 gives decimals; any other value, such as 0 or 3, shows whole numbers.
        If CDbl(DecimalPlaces.Value) = 2 Then
            PriceExcl2.OutputFormat = "#,##0.00"
            Tax3.OutputFormat = "#,##0.00"
        Else
            PriceExcl2.OutputFormat = "#,##0"
            Tax3.OutputFormat = "#,##0"
        End If

    End Sub
End Class
End Namespace
