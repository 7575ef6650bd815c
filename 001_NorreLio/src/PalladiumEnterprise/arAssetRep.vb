' Before the report renders, picks the cost field's number format from the configured currency
' decimal places.
Namespace NorreLio.PalladiumEnterprise
Public Class arAssetRep

  Private Sub arAssetRep_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    ' Only exactly 2 gets two decimals; any other value, such as 3, shows whole numbers.
    If PL_CurrencyDecimal = 2 Then
      Me.txtdecCost1.OutputFormat = "#,##0.00"
    Else
      Me.txtdecCost1.OutputFormat = "#,##0"
    End If

  End Sub
End Class
End Namespace
