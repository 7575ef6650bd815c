' Formats a customer sales summary report. Before rendering, the DecimalPlaces value sets one
' number format for all nine amount boxes, and each detail row links its inclusive amount to that
' row's Document value.
Namespace NorreLio.PalladiumEnterprise
Public Class arSalesSummaryByCustomer

    Private Sub arSalesSummaryByCustomer_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only exactly 2 gives decimals; any other value shows whole units, so 1234.56 appears as
        ' "1,234.56" here but "1,235" below.
        If Me.DecimalPlaces.Value = 2 Then
            Me.txtExcl.OutputFormat = "#,##0.00"
            Me.txtTax1.OutputFormat = "#,##0.00"
            Me.txtIncl1.OutputFormat = "#,##0.00"

            Me.txtSumExcl.OutputFormat = "#,##0.00"
            Me.txtSumTax.OutputFormat = "#,##0.00"
            Me.txtSumIncl.OutputFormat = "#,##0.00"

            Me.TextBox1.OutputFormat = "#,##0.00"
            Me.TextBox2.OutputFormat = "#,##0.00"
            Me.TextBox3.OutputFormat = "#,##0.00"
        Else
            Me.txtExcl.OutputFormat = "#,##0"
            Me.txtTax1.OutputFormat = "#,##0"
            Me.txtIncl1.OutputFormat = "#,##0"

            Me.txtSumExcl.OutputFormat = "#,##0"
            Me.txtSumTax.OutputFormat = "#,##0"
            Me.txtSumIncl.OutputFormat = "#,##0"

            Me.TextBox1.OutputFormat = "#,##0"
            Me.TextBox2.OutputFormat = "#,##0"
            Me.TextBox3.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        If Me.Fields("Document").Value <> "" Then
            Me.txtIncl1.HyperLink = Me.Fields("Document").Value
        Else
            Me.txtIncl1.HyperLink = ""
        End If
    End Sub

End Class
End Namespace
