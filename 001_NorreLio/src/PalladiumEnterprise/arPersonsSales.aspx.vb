' Sets number formats on a report's text boxes. When the report starts, DecimalPlaces picks
' two-decimal or whole-number cost formats. As each Section3 row formats, the row's Qty is shown
' with the fewest decimals (0 to 3) that hold it exactly, and TotalCost1 is linked to the row's
' DocNumber.
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class arPersonsSales

        Private Sub arPersonsSales_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
            ' Any value other than 2, such as 0 or 3, gets the whole-number format.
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

        Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
            ' For example, Qty 2.5 fails the 0-decimal test and passes the 1-decimal test, so it
            ' shows as 2.5, while 1.23456 reaches the last branch and shows as 1.235.
            If Math.Round(Fields("Qty").Value, 0) = Fields("Qty").Value Then
                BuyQty1.OutputFormat = "#,##0"
                BuyQty1.Value = Math.Round(Fields("Qty").Value, 0)
            Else
                If Math.Round(Fields("Qty").Value, 1) = Fields("Qty").Value Then
                    BuyQty1.OutputFormat = "#,##0.0"
                    BuyQty1.Value = Math.Round(Fields("Qty").Value, 1)
                Else
                    If Math.Round(Fields("Qty").Value, 2) = Fields("Qty").Value Then
                        BuyQty1.OutputFormat = "#,##0.00"
                        BuyQty1.Value = Math.Round(Fields("Qty").Value, 2)
                    Else
                        BuyQty1.OutputFormat = "#,##0.000"
                        BuyQty1.Value = Math.Round(Fields("Qty").Value, 3)
                    End If
                End If
            End If

            ' An empty DocNumber leaves the cell without a hyperlink.
            TotalCost1.HyperLink = IIf(Fields("DocNumber").Value <> "", Fields("DocNumber").Value, Nothing)

        End Sub

    End Class
End Namespace
