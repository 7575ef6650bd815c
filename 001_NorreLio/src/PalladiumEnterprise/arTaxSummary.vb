' Fills a tax summary report by turning the numeric Type, Status and Refundable field codes into
' text labels and by keeping running totals in report fields. Each group header resets its totals,
' each detail row adds to them, and the matching group footer reads them, so the totals only hold
' while headers, rows and footers are formatted in that order. ReportStart runs before any section
' and sets the number formats from DecimalPlaces.
Namespace NorreLio.PalladiumEnterprise
Public Class arTaxSummary

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        If Me.Fields("Type").Value = 1 Then
            TaxType1.Text = "Sales/ Output"
        ElseIf Me.Fields("Type").Value = 2 Then
            TaxType1.Text = "Purchases/ Input"
        Else
            TaxType1.Text = "UNKNOWN"
        End If
        ' Reset on every Type group so that the footer copy shows only this group's rows.
        SumOfLineTotal.Value = 0
    End Sub

    Private Sub GroupHeaderSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection3.Format
        If Me.Fields("Refundable").Value = True Then
            GroupNameRefundable1.Text = "Refundable"
        Else
            GroupNameRefundable1.Text = "Non-Refundable"
        End If
        ' Both refund totals start again for each Refundable group, so NetTaxes in that group's
        ' footer covers only its own rows.
        TotalRefSales.Value = 0
        TotalRefPurchases.Value = 0
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        Dim TaxStatusString As String = ""
        Dim TaxTypeString As String = ""

        ' Codes 0, 1 and 2 map to Taxable, Non-Taxable and Exempt, and any other code shows as
        ' UNKNOWN rather than failing.
        If Me.Fields("Status").Value = 0 Then
            TaxStatusString = "Taxable"
        ElseIf Me.Fields("Status").Value = 1 Then
            TaxStatusString = "Non-Taxable"
        ElseIf Me.Fields("Status").Value = 2 Then
            TaxStatusString = "Exempt"
        Else
            TaxStatusString = "UNKNOWN"
        End If

        If Me.Fields("Type").Value = 1 Then
            TaxTypeString = "Sales/ Output"
        ElseIf Me.Fields("Type").Value = 2 Then
            TaxTypeString = "Purchases/ Input"
        Else
            TaxTypeString = "UNKNOWN"
        End If

        Text1.Text = TaxStatusString + " " + TaxTypeString

        ' Row total is base plus tax plus other tax, for example 100 + 15 + 2 = 117, which is then
        ' added to the group sum.
        LineTotal.Value = Me.Fields("AmtSubToTax").Value + Me.Fields("TaxAmount").Value + Me.Fields("OtherTax").Value
        LineTotal1.Value = LineTotal.Value
        SumOfLineTotal.Value = SumOfLineTotal.Value + LineTotal.Value

        ' Only Taxable rows (Status 0) add their TaxAmount; Type 1 goes to sales, Type 2 to
        ' purchases, and other rows add nothing.
        If Me.Fields("Status").Value = 0 And Me.Fields("Type").Value = 1 Then
            TotalRefSales.Value = TotalRefSales.Value + Me.Fields("TaxAmount").Value
        End If
        If Me.Fields("Status").Value = 0 And Me.Fields("Type").Value = 2 Then
            TotalRefPurchases.Value = TotalRefPurchases.Value + Me.Fields("TaxAmount").Value
        End If

    End Sub

    Private Sub arTaxSummary_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        Dim temp As Boolean
        ' temp is True only when DecimalPlaces is exactly 2; every other value gives whole-number
        ' formats.
        temp = DecimalPlaces.Value = 2
        If temp Then
            'Find the control and specify the output format. 
            Me.AmtSubToTax1.OutputFormat = "#,##0.00"
            Me.TaxAmount1.OutputFormat = "#,##0.00"
            Me.OtherTax1.OutputFormat = "#,##0.00"
            Me.LineTotal1.OutputFormat = "#,##0.00"

            Me.SumofAmtSubToTax1.OutputFormat = "#,##0.00"
            Me.SumofTaxAmount1.OutputFormat = "#,##0.00"
            Me.SumofOtherTax1.OutputFormat = "#,##0.00"
            Me.SumofLineTotal1.OutputFormat = "#,##0.00"
        Else
            Me.AmtSubToTax1.OutputFormat = "#,##0"
            Me.TaxAmount1.OutputFormat = "#,##0"
            Me.OtherTax1.OutputFormat = "#,##0"
            Me.LineTotal1.OutputFormat = "#,##0"

            Me.SumofAmtSubToTax1.OutputFormat = "#,##0"
            Me.SumofTaxAmount1.OutputFormat = "#,##0"
            Me.SumofOtherTax1.OutputFormat = "#,##0"
            Me.SumofLineTotal1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' Moves the group's running sum into the visible footer field.
        SumofLineTotal1.Value = SumOfLineTotal.Value
    End Sub

    Private Sub GroupFooterSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection3.Format
        'add Total Ref Purchases + Total Ref Sales value to Net Taxes
        NetTaxes.Value = TotalRefSales.Value + TotalRefPurchases.Value
        ' Placeholders are ordered label {2}, tax name {0}, net {1}; the net always shows two
        ' decimals whatever DecimalPlaces is.
        Text3.Text = String.Format("{2} {0} Collected from Sales Less Paid on Purchases: {1:#,##0.00}", TaxName1.Text, NetTaxes.Value, GroupNameRefundable1.Text)
    End Sub

End Class
End Namespace
