' Formats the cost and quantity fields of a report as it is generated. When the report starts, one
' parameter picks two-decimal or whole-number formats for the unit cost, total cost and both sum
' fields. Each detail row then trims its quantities to as few decimals as they need, shows "-" for
' zero costs, and links nonzero totals to a document. The two footer-style sections apply the same
' dash rule to their sums.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arVendorPurch

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arVendorPurch_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any value other than exactly 2, such as 0 or 3, falls through to whole-number
        ' formatting.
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
        ' Tries 0, 1 and then 2 decimals, and uses the first one that equals the raw value
        ' exactly. For example, 2.5 fails at 0 places but matches at 1, so it shows as 2.5.
        ' Anything with more decimals is rounded to 3, so 1.23456 becomes 1.235.
        If Math.Round(Fields("BuyQty").Value, 0) = Fields("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 0)
        Else
            If Math.Round(Fields("BuyQty").Value, 1) = Fields("BuyQty").Value Then
                BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 1)
            Else
                If Math.Round(Fields("BuyQty").Value, 2) = Fields("BuyQty").Value Then
                    BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 2)
                Else
                    BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 3)
                End If
            End If
        End If

        ' Uses the same shortest-exact rule as the buy quantity.
        If Math.Round(Fields("StockQty").Value, 0) = Fields("StockQty").Value Then
            StockQty1.Value = Math.Round(Fields("StockQty").Value, 0)
        Else
            If Math.Round(Fields("StockQty").Value, 1) = Fields("StockQty").Value Then
                StockQty1.Value = Math.Round(Fields("StockQty").Value, 1)
            Else
                If Math.Round(Fields("StockQty").Value, 2) = Fields("StockQty").Value Then
                    StockQty1.Value = Math.Round(Fields("StockQty").Value, 2)
                Else
                    StockQty1.Value = Math.Round(Fields("StockQty").Value, 3)
                End If
            End If
        End If

        ' Replacing Text shows a dash in place of a zero amount.
        If UnitCost1.Value = 0 Then
            UnitCost1.Text = "-"
        End If

        If TotalCost1.Value = 0 Then
            TotalCost1.Text = "-"
        End If

        ' A zero total gets no link, so its dash is not clickable. Otherwise the link joins the
        ' transaction type and document number with a semicolon.
        If TotalCost1.Value = 0 Then
            TotalCost1.Text = "-"
            TotalCost1.HyperLink = Nothing
        Else
            TotalCost1.HyperLink = Fields("TransTypeDT").Value.ToString & ";" & Fields("DocNumber").Value.ToString
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Applies the same zero-to-dash rule to this group's sum.
        If SumofTotalCost1.Value = 0 Then
            SumofTotalCost1.Text = "-"
        End If
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' Applies the same zero-to-dash rule to the second sum.
        If SumofTotalCost2.Value = 0 Then
            SumofTotalCost2.Text = "-"
        End If
    End Sub

End Class
End Namespace
