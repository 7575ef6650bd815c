' Formats report rows so each quantity shows only the decimals it needs (up to three), and keeps
' running money totals across format events. ReportStart sets the money formats first.
' GroupHeaderSection1 zeroes the group total, GroupHeaderSection2 adds each Total to the group and
' grand totals, and GroupFooterSection1 and Section4 print them. The totals depend on these events
' firing in that order.
Namespace NorreLio.PalladiumEnterprise
Public Class arClosedSO

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Picks the fewest decimals that reproduce Qty exactly: 5 gets "#,##0", 2.5 gets
        ' "#,##0.0", and 1.23456 falls through to three places, showing 1.235.
        If Math.Round(Fields("Qty").Value, 0) = Fields("Qty").Value Then
            BuyQty1.OutputFormat = "#,##0"
            BuyQty1.Value = Math.Round(Fields("Qty").Value, 0)
        ElseIf Math.Round(Fields("Qty").Value, 1) = Fields("Qty").Value Then
            BuyQty1.OutputFormat = "#,##0.0"
            BuyQty1.Value = Math.Round(Fields("Qty").Value, 1)

        ElseIf Math.Round(Fields("Qty").Value, 2) = Fields("Qty").Value Then
            BuyQty1.OutputFormat = "#,##0.00"
            BuyQty1.Value = Math.Round(Fields("Qty").Value, 2)
        Else
            BuyQty1.OutputFormat = "#,##0.000"
            BuyQty1.Value = Math.Round(Fields("Qty").Value, 3)
        End If

        ' QtyRemaining follows the same rule as Qty.
        If Math.Round(Fields("QtyRemaining").Value, 0) = Fields("QtyRemaining").Value Then
            QtyRemaining1.OutputFormat = "#,##0"
            QtyRemaining1.Value = Math.Round(Fields("QtyRemaining").Value, 0)
        ElseIf Math.Round(Fields("QtyRemaining").Value, 1) = Fields("QtyRemaining").Value Then
            QtyRemaining1.OutputFormat = "#,##0.0"
            QtyRemaining1.Value = Math.Round(Fields("QtyRemaining").Value, 1)

        ElseIf Math.Round(Fields("QtyRemaining").Value, 2) = Fields("QtyRemaining").Value Then
            QtyRemaining1.OutputFormat = "#,##0.00"
            QtyRemaining1.Value = Math.Round(Fields("QtyRemaining").Value, 2)
        Else
            QtyRemaining1.OutputFormat = "#,##0.000"
            QtyRemaining1.Value = Math.Round(Fields("QtyRemaining").Value, 3)
        End If
    End Sub

    ''' <summary>
    ''' Holds the sum of Total for the current outer group; GroupHeaderSection1 resets it and
    ''' GroupFooterSection1 prints it.
    ''' </summary>
    Dim decTotalGroup As Decimal
    ''' <summary>
    ''' Never reset, so it holds the sum over the whole run.
    ''' </summary>
    Dim decGrandTotal As Decimal = 0

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format

        ' Adds once per instance of this header rather than once per detail row, so each Total
        ' counts once.
        decTotalGroup += Fields("Total").Value
        decGrandTotal += Fields("Total").Value

        ' Links the total to its DocNumber value.
        Total1.HyperLink = Fields("DocNumber").Value
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        TotalGroup11.Value = decTotalGroup

    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format

        GrandTotal1.Value = decGrandTotal

    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format

        decTotalGroup = 0


    End Sub

    Private Sub arClosedSO_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only the value 2 gives two decimals; any other value shows whole numbers.
        If DecimalPlaces.Value = 2 Then
            Total1.OutputFormat = "#,##0.00"
            Remain1.OutputFormat = "#,##0.00"
            TotalGroup11.OutputFormat = "#,##0.00"
            SumofRemain1.OutputFormat = "#,##0.00"
            GrandTotal1.OutputFormat = "#,##0.00"
            SumofRemain2.OutputFormat = "#,##0.00"
        Else
            Total1.OutputFormat = "#,##0"
            Remain1.OutputFormat = "#,##0"
            TotalGroup11.OutputFormat = "#,##0"
            SumofRemain1.OutputFormat = "#,##0"
            GrandTotal1.OutputFormat = "#,##0"
            SumofRemain2.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
