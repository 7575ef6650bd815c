' Formats a report of outstanding purchase documents. Number formats are set once at report start
' from DecimalPlaces. Each GroupHeaderSection2 render adds the row's Total to a group subtotal and
' to a grand total. GroupHeaderSection1 resets the subtotal, GroupFooterSection1 shows it, and
' Section4 shows the grand total, so this render order is required. Detail quantities are trimmed
' to the fewest decimals, up to three.
Imports System.Math

Namespace NorreLio.PalladiumEnterprise
Public Class arPendingPO
    ''' <summary>
    ''' Group subtotal of Total, cleared by GroupHeaderSection1 and written by GroupFooterSection1.
    ''' </summary>
    Dim TotalGR As Decimal = 0
    ''' <summary>
    ''' Never reset, so it holds the sum over every GroupHeaderSection2 render in the report.
    ''' </summary>
    Dim GrandTotal As Decimal = 0


    Private Sub arPendingPO_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        'Decimal Places
        If DecimalPlaces.Value = 2 Then
            Total2.OutputFormat = "#,##0.00"
            Remain2.OutputFormat = "#,##0.00"
            TotalGr11.OutputFormat = "#,##0.00"
            GrandTotal1.OutputFormat = "#,##0.00"
            SumofRemain1.OutputFormat = "#,##0.00"
            SumofRemain2.OutputFormat = "#,##0.00"
        Else
            Total2.OutputFormat = "#,##0"
            Remain2.OutputFormat = "#,##0"
            TotalGr11.OutputFormat = "#,##0"
            GrandTotal1.OutputFormat = "#,##0"
            SumofRemain1.OutputFormat = "#,##0"
            SumofRemain2.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format
        If Total2.Value = 0 Then
        End If

        ' Each header render adds Total once to both running sums.
        TotalGR += Fields.Item("Total").Value
        GrandTotal += Fields.Item("Total").Value

        ' A nonzero numeric Total links to its DocNumber. Otherwise the link is cleared, so zero
        ' totals carry none.
        If IsNumeric(Fields.Item("Total").Value) And Fields.Item("Total").Value <> 0 Then
            Total2.HyperLink = Fields.Item("DocNumber").Value
        Else
            Total2.HyperLink = Nothing
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Uses the first precision that reproduces the value exactly. For example, 2.5 fails at 0
        ' places (rounds to 2) and matches at 1, so it shows 2.5. 1.23456 matches none and shows
        ' 1.235.
        If Math.Round(Fields.Item("BuyQty").Value, 0) = Fields.Item("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Fields.Item("BuyQty").Value, 0)
        Else
            If Math.Round(Fields.Item("BuyQty").Value, 1) = Fields.Item("BuyQty").Value Then
                BuyQty1.Value = Math.Round(Fields.Item("BuyQty").Value, 1)
            Else
                If Math.Round(Fields.Item("BuyQty").Value, 2) = Fields.Item("BuyQty").Value Then
                    BuyQty1.Value = Math.Round(Fields.Item("BuyQty").Value, 2)
                Else
                    BuyQty1.Value = Math.Round(Fields.Item("BuyQty").Value, 3)
                End If
            End If
        End If


        ' Same precision search as BuyQty.
        If Math.Round(Fields.Item("QtyRemaining").Value, 0) = Fields.Item("QtyRemaining").Value Then
            QtyRemaining2.Value = Math.Round(Fields.Item("QtyRemaining").Value, 0)
        Else
            If Math.Round(Fields.Item("QtyRemaining").Value, 1) = Fields.Item("QtyRemaining").Value Then
                QtyRemaining2.Value = Math.Round(Fields.Item("QtyRemaining").Value, 1)
            Else
                If Math.Round(Fields.Item("QtyRemaining").Value, 2) = Fields.Item("QtyRemaining").Value Then
                    QtyRemaining2.Value = Math.Round(Fields.Item("QtyRemaining").Value, 2)
                Else
                    QtyRemaining2.Value = Math.Round(Fields.Item("QtyRemaining").Value, 3)
                End If
            End If
        End If


    End Sub
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Sum added since the last GroupHeaderSection1 reset.
        TotalGr11.Value = TotalGR
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        GrandTotal1.Value = GrandTotal
        If SumofRemain2.Value = 0 Then
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Clears the subtotal before the nested headers of this group add to it.
        TotalGR = 0
    End Sub
End Class
End Namespace
