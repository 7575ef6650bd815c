' At report start, gives three amount fields one shared number format, chosen by the DecimalPlaces
' value.
Namespace NorreLio.PalladiumEnterprise
Public Class arContractExpiry

    Private Sub arContractExpiry_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart


        If DecimalPlaces.Value = 2 Then
            PriceExcl2.OutputFormat = "#,##0.00"
            Tax3.OutputFormat = "#,##0.00"
            Price_Incl4.OutputFormat = "#,##0.00"
        Else
            PriceExcl2.OutputFormat = "#,##0"
            Tax3.OutputFormat = "#,##0"
            Price_Incl4.OutputFormat = "#,##0"
        End If
    End Sub

End Class
End Namespace
