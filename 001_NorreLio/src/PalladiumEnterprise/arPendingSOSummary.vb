' Formats the amount fields of a pending sales order summary report once at report start, using
' either two decimals or whole numbers depending on DecimalPlaces, then links each detail row's
' total to that row's document number as the row is formatted.
Namespace NorreLio.PalladiumEnterprise
Public Class arPendingSOSummary

    Private Sub arPendingSOSummary_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives two decimals; any other value, such as 0 or 3, uses the
        ' whole-number format, so 1234.5 shows as "1,234.50" here but "1,235" below.
        If DecimalPlaces.Value = 2 Then

            Total1.OutputFormat = "#,##0.00"
            Remain1.OutputFormat = "#,##0.00"
            txtSubTotal1.OutputFormat = "#,##0.00"
            txtDocumentDisc1.OutputFormat = "#,##0.00"
            txtTax1.OutputFormat = "#,##0.00"

            ' The sum fields take the same pattern as the row fields, so totals show the same
            ' precision as the rows they add up.
            SumofTotal1.OutputFormat = "#,##0.00"
            SumofRemain1.OutputFormat = "#,##0.00"
            SumofTotal2.OutputFormat = "#,##0.00"
            SumofRemain2.OutputFormat = "#,##0.00"

            TextBox1.OutputFormat = "#,##0.00"
            TextBox2.OutputFormat = "#,##0.00"
            TextBox3.OutputFormat = "#,##0.00"

        Else

            Total1.OutputFormat = "#,##0"
            Remain1.OutputFormat = "#,##0"
            txtSubTotal1.OutputFormat = "#,##0"
            txtDocumentDisc1.OutputFormat = "#,##0"
            txtTax1.OutputFormat = "#,##0"

            SumofTotal1.OutputFormat = "#,##0"
            SumofRemain1.OutputFormat = "#,##0"
            SumofTotal2.OutputFormat = "#,##0"
            SumofRemain2.OutputFormat = "#,##0"

            TextBox1.OutputFormat = "#,##0"
            TextBox2.OutputFormat = "#,##0"
            TextBox3.OutputFormat = "#,##0"

        End If

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' This runs once per detail record, so each row's hyperlink carries that row's own
        ' DocNumber.
        Total1.HyperLink = Me.Fields("DocNumber").Value
    End Sub

    Private Sub GroupFooterSection1_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooterSection1.BeforePrint

    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

    End Sub
End Class
End Namespace
