' The report's handlers choose two-decimal or whole-number formats for the money fields when the
' report starts. Each inner group header adds its document's Total to a running total for the
' outer group and to a report-wide grand total. The outer group's footer and the report footer
' then display those sums. The outer group header zeroes the group sum before its inner headers
' add to it. Detail rows show quantities with as few decimals as keep their value, up to three.
Namespace NorreLio.PalladiumEnterprise
Public Class arPendingPQ

    ''' <summary>
    ''' TotalGR is reset at every outer group header, while GrandTotal keeps growing for the whole
    ''' run.
    ''' </summary>
    Dim TotalGR As Decimal = 0
    Dim GrandTotal As Decimal = 0

    Private Sub arPendingPQ_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart

        ' Any DecimalPlaces value other than 2 gives whole-number formats.
        If DecimalPlaces.Value = 2 Then
            Total1.OutputFormat = "#,##0.00"
            Remain1.OutputFormat = "#,##0.00"
            TotalGr11.OutputFormat = "#,##0.00"
            GrandTotal1.OutputFormat = "#,##0.00"
            SumofRemain1.OutputFormat = "#,##0.00"
            SumofRemain2.OutputFormat = "#,##0.00"
        Else
            Total1.OutputFormat = "#,##0"
            Remain1.OutputFormat = "#,##0"
            TotalGr11.OutputFormat = "#,##0"
            GrandTotal1.OutputFormat = "#,##0"
            SumofRemain1.OutputFormat = "#,##0"
            SumofRemain2.OutputFormat = "#,##0"
        End If


    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        TotalGr11.Value = TotalGR
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        GrandTotal1.Value = GrandTotal
    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format

        ' Sums are built during the inner header's Format event, so each Format call adds its
        ' Total once.
        TotalGR += Me.Fields("Total").Value
        GrandTotal += Me.Fields("Total").Value
         ' A link is set only for a numeric Total with a non-empty DocNumber; otherwise it is
         ' cleared so the previous document's link does not carry over.
         If IsNumeric(Me.Fields("Total").Value) And Me.Fields("DocNumber").Value <> "" Then
            Total1.HyperLink = Me.Fields("DocNumber").Value
        Else
            Total1.HyperLink = ""
        End If


    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        TotalGR = 0
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Rounding steps up from 0 to 3 decimals, and the first rounded value that equals the
        ' original is shown. For example, 2.5 rounds to 3 at 0 decimals but stays 2.5 at 1, so 2.5
        ' is shown, while 1.23456 falls through and shows 1.235.
        If Math.Round(Me.Fields("BuyQty").Value, 0) = Me.Fields("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Me.Fields("BuyQty").Value, 0)
        ElseIf Math.Round(Me.Fields("BuyQty").Value, 1) = Me.Fields("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Me.Fields("BuyQty").Value, 1)
        ElseIf Math.Round(Me.Fields("BuyQty").Value, 2) = Me.Fields("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Me.Fields("BuyQty").Value, 2)
        Else
            BuyQty1.Value = Math.Round(Me.Fields("BuyQty").Value, 3)
        End If

        If Math.Round(Me.Fields("QtyRemaining").Value, 0) = Me.Fields("QtyRemaining").Value Then
            QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 0)
        ElseIf Math.Round(Me.Fields("QtyRemaining").Value, 1) = Me.Fields("QtyRemaining").Value Then
            QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 1)
        ElseIf Math.Round(Me.Fields("QtyRemaining").Value, 2) = Me.Fields("QtyRemaining").Value Then
            QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 2)
        Else
            QtyRemaining1.Value = Math.Round(Me.Fields("QtyRemaining").Value, 3)
        End If

    End Sub

End Class
End Namespace
