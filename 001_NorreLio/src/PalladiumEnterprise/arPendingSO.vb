' Lays out a pending sales order report, formatting each detail row's quantities and keeping two
' running money totals. On each detail row, Qty, QtyOnHand and QtyRemaining are shown with only as
' many decimals (0 to 3) as the value needs. The Total field is added once per inner group header.
' Each outer group header resets the group total, its footer shows it, and Section4 shows the
' grand total for the whole run. ReportStart runs first and picks whole-number or two-decimal
' formats for the money boxes.
Namespace NorreLio.PalladiumEnterprise
Public Class arPendingSO

    Dim decTotalGroup As Decimal 'declare a variable to use when summing the TotalPrice within the Group Header
    Dim decGrandTotal As Decimal = 0

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Tries 0, 1, then 2 decimals and keeps the first rounding that leaves the value
        ' unchanged, else rounds to 3. For example, 2.5 fails at 0 decimals but passes at 1, so it
        ' shows as "2.5". A value of 1.23456 falls through every test and shows as "1.235".
        If Math.Round(Fields("Qty").Value, 0) = Fields("Qty").Value Then
            Qty1.OutputFormat = "#,##0"
            Qty1.Value = Math.Round(Fields("Qty").Value, 0)
        Else
            If Math.Round(Fields("Qty").Value, 1) = Fields("Qty").Value Then
                Qty1.OutputFormat = "#,##0.0"
                Qty1.Value = Math.Round(Fields("Qty").Value, 1)
            Else
                If Math.Round(Fields("Qty").Value, 2) = Fields("Qty").Value Then
                    Qty1.OutputFormat = "#,##0.00"
                    Qty1.Value = Math.Round(Fields("Qty").Value, 2)
                Else
                    Qty1.OutputFormat = "#,##0.000"
                    Qty1.Value = Math.Round(Fields("Qty").Value, 3)
                End If
            End If
        End If

        ' Uses the same cascade as Qty, applied to QtyOnHand.
        If Math.Round(Fields("QtyOnHand").Value, 0) = Fields("QtyOnHand").Value Then
            txtQtyOnHand1.OutputFormat = "#,##0"
            txtQtyOnHand1.Value = Math.Round(Fields("QtyOnHand").Value, 0)
        Else
            If Math.Round(Fields("QtyOnHand").Value, 1) = Fields("QtyOnHand").Value Then
                txtQtyOnHand1.OutputFormat = "#,##0.0"
                txtQtyOnHand1.Value = Math.Round(Fields("QtyOnHand").Value, 1)
            Else
                If Math.Round(Fields("QtyOnHand").Value, 2) = Fields("QtyOnHand").Value Then
                    txtQtyOnHand1.OutputFormat = "#,##0.00"
                    txtQtyOnHand1.Value = Math.Round(Fields("QtyOnHand").Value, 2)
                Else
                    txtQtyOnHand1.OutputFormat = "#,##0.000"
                    txtQtyOnHand1.Value = Math.Round(Fields("QtyOnHand").Value, 3)
                End If
            End If
        End If

        ' Uses the same cascade again, applied to QtyRemaining.
        If Math.Round(Fields("QtyRemaining").Value, 0) = Fields("QtyRemaining").Value Then
            QtyRemaining2.OutputFormat = "#,##0"
            QtyRemaining2.Value = Math.Round(Fields("QtyRemaining").Value, 0)
        Else
            If Math.Round(Fields("QtyRemaining").Value, 1) = Fields("QtyRemaining").Value Then
                QtyRemaining2.OutputFormat = "#,##0.0"
                QtyRemaining2.Value = Math.Round(Fields("QtyRemaining").Value, 1)
            Else
                If Math.Round(Fields("QtyRemaining").Value, 2) = Fields("QtyRemaining").Value Then
                    QtyRemaining2.OutputFormat = "#,##0.00"
                    QtyRemaining2.Value = Math.Round(Fields("QtyRemaining").Value, 2)
                Else
                    QtyRemaining2.OutputFormat = "#,##0.000"
                    QtyRemaining2.Value = Math.Round(Fields("QtyRemaining").Value, 3)
                End If
            End If
        End If

    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' Sets the document number as the hyperlink on the group's total box.
        Total2.HyperLink = Fields("DocNumber").Value
        ' DBNull totals are skipped, so a document with no total adds nothing to either sum.
        If IsDBNull(Fields("Total").Value) Then

        Else
            ' Runs once per inner group, so each document's Total counts once, not once per detail
            ' line.
            decTotalGroup += Fields("Total").Value
            decGrandTotal += Fields("Total").Value
        End If
    End Sub

    Private Sub arPendingSO_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' A DecimalPlaces value of exactly 2 gives two-decimal money formats. Any other value
        ' gives whole numbers.
        If DecimalPlaces.Value = 2 Then
            Total2.OutputFormat = "#,##0.00"
            Remain2.OutputFormat = "#,##0.00"
            TotalGroup11.OutputFormat = "#,##0.00"
            SumofRemain1.OutputFormat = "#,##0.00"
            GrandTotal1.OutputFormat = "#,##0.00"
            SumofRemain2.OutputFormat = "#,##0.00"
        Else
            Total2.OutputFormat = "#,##0"
            Remain2.OutputFormat = "#,##0"
            TotalGroup11.OutputFormat = "#,##0"
            SumofRemain1.OutputFormat = "#,##0"
            GrandTotal1.OutputFormat = "#,##0"
            SumofRemain2.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Assigning Nothing to a Decimal sets it to 0. This runs before the inner headers of the
        ' group add to it.
        decTotalGroup = Nothing
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Reads the sum left by the inner group headers of this outer group.
        TotalGroup11.Value = decTotalGroup
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' decGrandTotal is only set by its initializer and added to, so this shows the sum over
        ' all groups in the run.
        GrandTotal1.Value = decGrandTotal
    End Sub
End Class
End Namespace
