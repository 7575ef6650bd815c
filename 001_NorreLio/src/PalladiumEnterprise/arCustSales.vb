' Formats a report: cost fields take two or zero decimals from DecimalPlaces at report start, and
' each detail row shows Qty with the fewest decimals, up to three, that its value needs.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustSales

    Private Sub arCustSales_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Any value other than 2, including 3, falls to the whole-number format.
        If DecimalPlaces.Value = 2 Then
            UnitCost1.OutputFormat = "#,##0.00"
            TotalCost1.OutputFormat = "#,##0.00"
            SumofTotalCost1.OutputFormat = "#,##0.00"
            SumofTotalCost2.OutputFormat = "#,##0.00"
        Else
            UnitCost1.OutputFormat = "#,##0"
            TotalCost1.OutputFormat = "#,##0"
            SumofTotalCost1.OutputFormat = "#,##0"
            SumofTotalCost2.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Each test rounds Qty and compares it back, so 2.5 fails at 0 places but passes at 1 and
        ' shows as 2.5; anything finer than 2 places is rounded to 3.
        If Math.Round(Me.Fields("Qty").Value, 0) = Me.Fields("Qty").Value Then
            Me.BuyQty1.OutputFormat = "#,##0"
            Me.BuyQty1.Value = Math.Round(Me.Fields("Qty").Value, 0)

        ElseIf Math.Round(Me.Fields("Qty").Value, 1) = Me.Fields("Qty").Value Then
            Me.BuyQty1.OutputFormat = "#,##0.0"
            Me.BuyQty1.Value = Math.Round(Me.Fields("Qty").Value, 1)

        ElseIf Math.Round(Me.Fields("Qty").Value, 2) = Me.Fields("Qty").Value Then
            Me.BuyQty1.OutputFormat = "#,##0.00"
            Me.BuyQty1.Value = Math.Round(Me.Fields("Qty").Value, 2)

        Else
            Me.BuyQty1.OutputFormat = "#,##0.000"
            Me.BuyQty1.Value = Math.Round(Me.Fields("Qty").Value, 3)
        End If

        ' The total cost on each row links to that row's DocNumber as text.
        Me.TotalCost1.HyperLink = CStr(Fields("DocNumber").Value)
    End Sub

End Class
End Namespace
