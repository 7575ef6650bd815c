' Formats a sales summary report. At report start, cost fields get two or zero decimals depending
' on DecimalPlaces. Each time Section3 formats a row, its quantity is shown with the fewest
' decimals, up to three, that keep its value.
Namespace NorreLio.PalladiumEnterprise
Public Class arPersonsSalesSum

    Private Sub arPersonsSalesSum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Any DecimalPlaces value other than 2, such as 0 or 3, gives whole-number cost formats.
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
        NumTrans1.OutputFormat = "#,##0"

        ' A Case matches when rounding leaves Qty unchanged. For example, 2.5 rounds to 2 at zero
        ' places and fails, then matches at one place, giving "#,##0.0".
        Select Case Math.Round(Fields("Qty").Value, 0)
            Case Fields("Qty").Value
                BuyQty1.OutputFormat = "#,##0"
                BuyQty1.Value = Math.Round(Fields("Qty").Value, 0)
            Case Else
                Select Case Math.Round(Fields("Qty").Value, 1)
                    Case Fields("Qty").Value
                        BuyQty1.OutputFormat = "#,##0.0"
                        BuyQty1.Value = Math.Round(Fields("Qty").Value, 1)
                    Case Else
                        Select Case Math.Round(Fields("Qty").Value, 2)
                            Case Fields("Qty").Value
                                BuyQty1.OutputFormat = "#,##0.00"
                                BuyQty1.Value = Math.Round(Fields("Qty").Value, 2)
                            ' Quantities needing more than three places, such as 1.23456, are
                            ' rounded to 1.235 and shown with three.
                            Case Else
                                BuyQty1.OutputFormat = "#,##0.000"
                                BuyQty1.Value = Math.Round(Fields("Qty").Value, 3)
                        End Select
                End Select
        End Select
        ' Each row's TotalCost1 links to that row's Name value.
        TotalCost1.HyperLink = Fields("Name").Value
    End Sub

End Class
End Namespace
