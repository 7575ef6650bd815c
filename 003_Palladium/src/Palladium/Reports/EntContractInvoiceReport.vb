' Fills an invoice report's detail lines and page header as each section is laid out. At report
' start, every amount box gets a two-decimal format with thousands separators. Each detail row
' then copies the price, total and discount and, for non-foreign rows, the tax from the data
' fields, and picks the title from the document ID prefix. The page header joins city, province
' and postal code into one line.
Namespace Palladium.Reports
Public Class EntContractInvoiceReport

    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' Foreign rows take the discount from the field ending in F, and the tax box is not
        ' assigned here.
        If Me.Fields("bitIsForeign").Value = False Then
            LineTaxAmount.Value = Me.Fields("decLineTaxAmt").Value
            LineDiscount.Value = Me.Fields("decLineDiscAmt").Value
        Else
            LineDiscount.Value = Me.Fields("decLineDiscAmtF").Value
        End If

        strUnitPrice.Value = Me.Fields("decPrice").Value
        LineTotal.Value = Me.Fields("decLineTot").Value

        Dim strType As String

        ' Only the first two characters are checked, so "CN0042" gives "Credit Note" and any other
        ' prefix gives the tax-invoice title.
        strType = Microsoft.VisualBasic.Left(Me.Fields("strContDocID").Value, 2)

        If strType = "CN" Then
            txtTitle.Text = "Credit Note"
        Else
            txtTitle.Text = "CONTRACT TAX INVOICE"
        End If

    End Sub

    Private Sub EntContractInvoiceReport_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' With this pattern, 1234.5 prints as "1,234.50".
        Me.decQty.OutputFormat = "#,##0.00"
        Me.strUnitPrice.OutputFormat = "#,##0.00"
        Me.LineDiscount.OutputFormat = "#,##0.00"
        Me.LineTaxAmount.OutputFormat = "#,##0.00"
        Me.LineTotal.OutputFormat = "#,##0.00"
    End Sub



    Private Sub PageHeader1_AfterPrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader1.AfterPrint
        Me.TextBox16.Value = Me.CoCity.Value.ToString + Space(1) + Me.CoProvince.Value.ToString + Space(1) + Me.CoPostal.Value.ToString

    End Sub

    Private Sub PageHeader1_BeforePrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader1.BeforePrint
        ' Builds the same single-space-separated text as the AfterPrint handler, so the line is
        ' set before the header prints.
        Me.TextBox16.Value = Me.CoCity.Value.ToString + Space(1) + Me.CoProvince.Value.ToString + Space(1) + Me.CoPostal.Value.ToString
    End Sub

    Private Sub PageFooter1_AfterPrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageFooter1.AfterPrint
    End Sub

    Private Sub PageFooter1_BeforePrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageFooter1.BeforePrint
    End Sub
End Class
End Namespace
