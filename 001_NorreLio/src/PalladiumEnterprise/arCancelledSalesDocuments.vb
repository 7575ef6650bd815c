' Formats the cancelled sales documents report and builds its money totals through section event
' handlers. GroupHeaderSection1 clears the group total, GroupHeaderSection2 adds each document's
' Total to both the group and grand sums, and GroupFooterSection1 and Section4 print those sums.
' Detail quantities are shown with the fewest decimals, up to three, that keep their value.
' ReportStart picks whole-number or two-decimal formats for the money fields.
Namespace NorreLio.PalladiumEnterprise
Public Class arCancelledSalesDocuments

    ''' <summary>
    ''' Running total for the current outer group. It is only valid between a GroupHeaderSection1
    ''' reset and the matching footer.
    ''' </summary>
    Dim decTotalGroup As Decimal
    ''' <summary>
    ''' Never reset after initialization, so it sums every document in the run.
    ''' </summary>
    Dim decGrandTotal As Decimal = 0

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        'BuyQty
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

        'QtyRemaining
        If Math.Round(Me.Fields("QtyRemaining").Value, 0) = Me.Fields("QtyRemaining").Value Then
            Me.QtyRemaining1.OutputFormat = "#,##0"
            Me.QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 0)
        ElseIf Math.Round(Me.Fields("QtyRemaining").Value, 1) = Me.Fields("QtyRemaining").Value Then
            Me.QtyRemaining1.OutputFormat = "#,##0.0"
            Me.QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 1)
        ElseIf Math.Round(Me.Fields("QtyRemaining").Value, 2) = Me.Fields("QtyRemaining").Value Then
            Me.QtyRemaining1.OutputFormat = "#,##0.00"
            Me.QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 2)
        Else
            Me.QtyRemaining1.OutputFormat = "#,##0.000"
            Me.QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 3)
        End If
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' A DBNull Total makes CDec throw here.
        decTotalGroup += CDec(Me.Fields("Total").Value)
        decGrandTotal += CDec(Me.Fields("Total").Value)
        ' Links the printed total to its document number.
        Total1.HyperLink = Me.Fields("DocNumber").Value
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Prints the sum collected since the last GroupHeaderSection1 reset.
        TotalGroup11.Value = decTotalGroup
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        GrandTotal1.Value = decGrandTotal
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        decTotalGroup = 0
    End Sub

    Private Sub arClosedSO_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only exactly 2 selects two decimals. Any other value, such as 0 or 3, falls back to
        ' whole numbers.
        If Me.DecimalPlaces.Value = 2 Then
            Me.Total1.OutputFormat = "#,##0.00"
            Me.Remain1.OutputFormat = "#,##0.00"
            Me.TotalGroup11.OutputFormat = "#,##0.00"
            Me.SumofRemain1.OutputFormat = "#,##0.00"
            Me.GrandTotal1.OutputFormat = "#,##0.00"
            Me.SumofRemain2.OutputFormat = "#,##0.00"
        Else
            Me.Total1.OutputFormat = "#,##0"
            Me.Remain1.OutputFormat = "#,##0"
            Me.TotalGroup11.OutputFormat = "#,##0"
            Me.SumofRemain1.OutputFormat = "#,##0"
            Me.GrandTotal1.OutputFormat = "#,##0"
            Me.SumofRemain2.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
