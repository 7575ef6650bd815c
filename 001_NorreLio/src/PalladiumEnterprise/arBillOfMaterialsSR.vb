' Formats the numeric fields of a bill-of-materials report, choosing how many decimals each value
' shows at print time. The detail section's Format handler runs for each row. It gives each
' quantity field the fewest decimals (zero to three) that show its value exactly, stopping at
' three. The ReportStart handler runs once, before any rows. It sets the two cost fields to either
' two decimals or whole numbers, based on the PL_CurrencyDecimal setting. The two handlers set
' different fields, so neither depends on the other running first.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise
Public Class arBillOfMaterialsSR

    ''' <summary>
    ''' Each field is tested by comparing its value with itself rounded to 0, 1 and 2 places, and
    ''' the first match picks the format. CDec needs every value to convert to Decimal. A DBNull or
    ''' non-numeric value raises an exception and stops formatting of the row.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' For 12.5, rounding to 0 places gives 12, which differs. Rounding to 1 place gives 12.5,
        ' which matches, so the format becomes one decimal and prints 12.5.
        If CDec(txtQtyCost.Value) = Math.Round(CDec(txtQtyCost.Value), 0) Then
            txtQtyCost.OutputFormat = "#,##0"
        Else
            If CDec(txtQtyCost.Value) = Math.Round(CDec(txtQtyCost.Value), 1) Then
                txtQtyCost.OutputFormat = "#,##0.0"
            Else
                If CDec(txtQtyCost.Value) = Math.Round(CDec(txtQtyCost.Value), 2) Then
                    txtQtyCost.OutputFormat = "#,##0.00"
                Else
                    ' Values with more than two decimals end up here. The format still shows only
                    ' three decimals, so 1.23456 prints as 1.235.
                    txtQtyCost.OutputFormat = "#,##0.000"
                End If
            End If
        End If

        txtQtyCost.Value = txtQtyCost.Value
        If CDec(decOnHand1.Value) = Math.Round(CDec(decOnHand1.Value), 0) Then
            decOnHand1.OutputFormat = "#,##0"
        Else
            If CDec(decOnHand1.Value) = Math.Round(CDec(decOnHand1.Value), 1) Then
                decOnHand1.OutputFormat = "#,##0.0"
            Else
                If CDec(decOnHand1.Value) = Math.Round(CDec(decOnHand1.Value), 2) Then
                    decOnHand1.OutputFormat = "#,##0.00"
                Else
                    decOnHand1.OutputFormat = "#,##0.000"
                End If
            End If
        End If

        decOnHand1.Value = decOnHand1.Value
        If CDec(decPurchaseOrder1.Value) = Math.Round(CDec(decPurchaseOrder1.Value), 0) Then
            decPurchaseOrder1.OutputFormat = "#,##0"
        Else
            If CDec(decPurchaseOrder1.Value) = Math.Round(CDec(decPurchaseOrder1.Value), 1) Then
                decPurchaseOrder1.OutputFormat = "#,##0.0"
            Else
                If CDec(decPurchaseOrder1.Value) = Math.Round(CDec(decPurchaseOrder1.Value), 2) Then
                    decPurchaseOrder1.OutputFormat = "#,##0.00"
                Else
                    decPurchaseOrder1.OutputFormat = "#,##0.000"
                End If
            End If
        End If

        decPurchaseOrder1.Value = decPurchaseOrder1.Value
        If CDec(decSalesOrder1.Value) = Math.Round(CDec(decSalesOrder1.Value), 0) Then
            decSalesOrder1.OutputFormat = "#,##0"
        Else
            If CDec(decSalesOrder1.Value) = Math.Round(CDec(decSalesOrder1.Value), 1) Then
                decSalesOrder1.OutputFormat = "#,##0.0"
            Else
                If CDec(decSalesOrder1.Value) = Math.Round(CDec(decSalesOrder1.Value), 2) Then
                    decSalesOrder1.OutputFormat = "#,##0.00"
                Else
                    decSalesOrder1.OutputFormat = "#,##0.000"
                End If
            End If
        End If

        decSalesOrder1.Value = decSalesOrder1.Value
        If CDec(decManufacture1.Value) = Math.Round(CDec(decManufacture1.Value), 0) Then
            decManufacture1.OutputFormat = "#,##0"
        Else
            If CDec(decManufacture1.Value) = Math.Round(CDec(decManufacture1.Value), 1) Then
                decManufacture1.OutputFormat = "#,##0.0"
            Else
                If CDec(decManufacture1.Value) = Math.Round(CDec(decManufacture1.Value), 2) Then
                    decManufacture1.OutputFormat = "#,##0.00"
                Else
                    decManufacture1.OutputFormat = "#,##0.000"
                End If
            End If
        End If

        decManufacture1.Value = decManufacture1.Value
        If CDec(decReorder1.Value) = Math.Round(CDec(decReorder1.Value), 0) Then
            decReorder1.OutputFormat = "#,##0"
        Else
            If CDec(decReorder1.Value) = Math.Round(CDec(decReorder1.Value), 1) Then
                decReorder1.OutputFormat = "#,##0.0"
            Else
                If CDec(decReorder1.Value) = Math.Round(CDec(decReorder1.Value), 2) Then
                    decReorder1.OutputFormat = "#,##0.00"
                Else
                    decReorder1.OutputFormat = "#,##0.000"
                End If
            End If
        End If

        decReorder1.Value = decReorder1.Value
        ' The quantity to order always uses a whole-number format, so a fractional value is shown
        ' rounded instead of getting extra decimals.
        decToOrder1.OutputFormat = "#,##0"

        decToOrder1.Value = decToOrder1.Value
    End Sub

    Private Sub arBillOfMaterials_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Only the value 2 gives two decimals. Any other value, including 3 or 0, shows whole
        ' numbers.
        If PL_CurrencyDecimal = 2 Then
            txtMovAveCost.OutputFormat = "#,##0.00"
            txtSumOfReqCost.OutputFormat = "#,##0.00"
        Else
            txtMovAveCost.OutputFormat = "#,##0"
            txtSumOfReqCost.OutputFormat = "#,##0"
        End If

    End Sub

End Class
End Namespace
