' An ActiveReports tax detail report whose event handlers turn numeric codes in the bound fields
' into group captions, add up refundable taxable amounts for sales and purchases, and print their
' net in the group 1 footer. GroupHeaderSection1 zeroes the two running totals, Section3 adds to
' them once per detail row, and GroupFooterSection1 reads them, so the figure is right only
' because the header runs before that group's details and the footer after them. The TaxCodeGroup
' parameter decides whether the tax code group and the status and module total captions are shown.
' ReportStart picks two-decimal or whole-number formats from DecimalPlaces.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arTaxDetail

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format

        ' Type 1 is sales and 2 is purchases, and any other value shows UNKNOWN.
        If (Fields("Type").Value = 1) Then
            GroupNameStatus1.Text = "Sales/ Output"
        ElseIf (Fields("Type").Value = 2) Then
            GroupNameStatus1.Text = "Purchases/ Input"
        Else
            GroupNameStatus1.Text = "UNKNOWN"
        End If


    End Sub

    Private Sub GroupHeaderSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection3.Format

        If (Fields("Refundable").Value = True) Then
            GroupNameRefundable1.Text = "Refundable"
        Else
            GroupNameRefundable1.Text = "Non-Refundable"
        End If

    End Sub

    Private Sub GroupHeaderSection4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection4.Format

        ' Only Status 0 (Taxable) rows are added to the refundable totals in Section3.
        If (Fields("Status").Value = 0) Then
            GroupNameType1.Text = "Taxable"
        ElseIf (Fields("Status").Value = 1) Then
            GroupNameType1.Text = "Non-Taxable"
        ElseIf (Fields("Status").Value = 2) Then
            GroupNameType1.Text = "Exempt"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If

    End Sub

    Private Sub GroupHeaderSection5_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection5.Format

        ' Module codes put purchases at 1 and sales at 2, the reverse of the Type codes above.
        If (Fields("Module").Value = 1) Then
            GroupNameModule1.Text = "Purchases/ Input"
        ElseIf (Fields("Module").Value = 2) Then
            GroupNameModule1.Text = "Sales/ Output"
        ElseIf (Fields("Module").Value = 3) Then
            GroupNameModule1.Text = "Payments"
        ElseIf (Fields("Module").Value = 4) Then
            GroupNameModule1.Text = "Direct Payments"
        ElseIf (Fields("Module").Value = 5) Then
            GroupNameModule1.Text = "Receipts"
        ElseIf (Fields("Module").Value = 6) Then
            GroupNameModule1.Text = "General"
        ElseIf (Fields("Module").Value = 7) Then
            GroupNameModule1.Text = "Bank Reconciliation"
        Else
            GroupNameModule1.Text = "UNKNOWN"
        End If

    End Sub

    Private Sub GroupHeaderSection6_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection6.Format

        ' Both branches set the visibility of the group 6 header and footer, so what one tax code
        ' group sets is replaced for the next group rather than kept.
        If (TaxCodeGroup.Value = False) Then

            GroupHeaderSection6.Visible = False
            GroupFooterSection6.Visible = False

        Else

            ' The caption is the code and description joined by one space, so code A with
            ' description B shows "A B".
            GroupNameTaxCode1.Text = Fields("TaxCode").Value & " " & Fields("TaxDesc").Value
            GroupHeaderSection6.Visible = True
            GroupFooterSection6.Visible = True

        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Zeroing here for each group 1 keeps one group's refundable taxes out of the next group's
        ' net.
        TotalRefSales.Value = 0
        TotalRefPurchases.Value = 0
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' All refundable taxes on Sales/ Output
        If (Fields("Refundable").Value = True And Fields("Status").Value = 0 And Fields("Type").Value = 1) Then
            ' A row counts only when it is refundable, taxable (Status 0) and a sale (Type 1), so
            ' a refundable taxable sale with TaxAmount 15 adds 15.
            TotalRefSales.Value += Fields("TaxAmount").Value
        End If
        ' All refundable taxes on Purchases/ Input
        If (Fields("Refundable").Value = True And Fields("Status").Value = 0 And Fields("Type").Value = 2) Then
            TotalRefPurchases.Value += Fields("TaxAmount").Value
        End If

        ' Only rows with a non-zero line total get a link, so rows totalling zero cannot be
        ' clicked through.
        If LineTotal1.Value <> 0 Then
            ' The link packs four fields separated by semicolons, so Source X, Module 2, Type 1
            ' and CustVendPayID 7 give "X;2;1;7".
            LineTotal1.HyperLink = Fields("Source").Value & ";" & Fields("Module").Value.ToString & ";" & Fields("Type").Value & ";" & Fields("CustVendPayID").Value
        Else
            LineTotal1.HyperLink = Nothing
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Net is refundable sales tax minus refundable purchase tax, so 150 collected and 90 paid
        ' gives 60.00, and it goes negative when purchases exceed sales.
        Dim _NetTaxes As Decimal = TotalRefSales.Value - TotalRefPurchases.Value
        ' This text always uses two decimals, whatever DecimalPlaces is.
        Text1.Text = String.Format("Refundable {0} Collected from Sales Less Paid on Purchases: {1:#,##0.00}", GroupNameTaxName1.Text, _NetTaxes)
    End Sub

    Private Sub GroupFooterSection4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection4.Format
        ' The caption reuses the text GroupHeaderSection4 set, so Status 2 gives "Exempt Total".
        If TaxCodeGroup.Value = False Then
            GroupNameStatusTotal1.Visible = False
        Else
            GroupNameStatusTotal1.Visible = True
            GroupNameStatusTotal1.Value = GroupNameType1.Text & " Total"
        End If
    End Sub

    Private Sub GroupFooterSection5_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection5.Format
        ' The caption reuses the text GroupHeaderSection5 set, so Module 5 gives "Receipts Total".
        If TaxCodeGroup.Value = False Then
            GroupNameModuleTotal1.Visible = False
        Else
            GroupNameModuleTotal1.Visible = True
            GroupNameModuleTotal1.Value = GroupNameModule1.Text & " Total"
        End If


    End Sub

    Private Sub arTaxDetail_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart

        ' Only a value of exactly 2 gives two decimals, and any other value, such as 0 or 3, falls
        ' to whole numbers for both detail and summary fields.
        If DecimalPlaces.Value = 2 Then
            AmtSubToTax1.OutputFormat = "#,##0.00"
            TaxAmount1.OutputFormat = "#,##0.00"
            OtherTax1.OutputFormat = "#,##0.00"
            LineTotal1.OutputFormat = "#,##0.00"

            SumofAmtSubToTax1.OutputFormat = "#,##0.00"
            SumofAmtSubToTax2.OutputFormat = "#,##0.00"
            SumofAmtSubToTax6.OutputFormat = "#,##0.00"
            SumofTaxAmount1.OutputFormat = "#,##0.00"
            SumofTaxAmount2.OutputFormat = "#,##0.00"
            SumofTaxAmount6.OutputFormat = "#,##0.00"
            SumofOtherTax1.OutputFormat = "#,##0.00"
            SumofOtherTax2.OutputFormat = "#,##0.00"
            SumofOtherTax6.OutputFormat = "#,##0.00"
            SumofLineTotal1.OutputFormat = "#,##0.00"
            SumofLineTotal2.OutputFormat = "#,##0.00"
            SumofLineTotal6.OutputFormat = "#,##0.00"
        Else
            AmtSubToTax1.OutputFormat = "#,##0"
            TaxAmount1.OutputFormat = "#,##0"
            OtherTax1.OutputFormat = "#,##0"
            LineTotal1.OutputFormat = "#,##0"

            SumofAmtSubToTax1.OutputFormat = "#,##0"
            SumofAmtSubToTax2.OutputFormat = "#,##0"
            SumofAmtSubToTax6.OutputFormat = "#,##0"
            SumofTaxAmount1.OutputFormat = "#,##0"
            SumofTaxAmount2.OutputFormat = "#,##0"
            SumofTaxAmount6.OutputFormat = "#,##0"
            SumofOtherTax1.OutputFormat = "#,##0"
            SumofOtherTax2.OutputFormat = "#,##0"
            SumofOtherTax6.OutputFormat = "#,##0"
            SumofLineTotal1.OutputFormat = "#,##0"
            SumofLineTotal2.OutputFormat = "#,##0"
            SumofLineTotal6.OutputFormat = "#,##0"

        End If

    End Sub
End Class
End Namespace
