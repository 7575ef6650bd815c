' Sets up a report: at start it picks two-decimal or whole-number formats for the total and
' remaining fields from DecimalPlaces, and as each Section3 formats it links Total1 to that row's
' DocNumber.
Namespace NorreLio.PalladiumEnterprise
Public Class arCancelledSalesDocumentsSum


    Private Sub arClosedSOSum_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        'Set the correct decimal places formats
        If CDbl(DecimalPlaces.Value) = 2 Then
            Me.Total1.OutputFormat = "#,##0.00"
            Me.Remain1.OutputFormat = "#,##0.00"
            Me.SumofTotal1.OutputFormat = "#,##0.00"
            Me.SumofRemain2.OutputFormat = "#,##0.00"
            Me.SumofTotal2.OutputFormat = "#,##0.00"
            Me.SumofRemain1.OutputFormat = "#,##0.00"
        Else
            Me.Total1.OutputFormat = "#,##0"
            Me.Remain1.OutputFormat = "#,##0"
            Me.SumofTotal1.OutputFormat = "#,##0"
            Me.SumofRemain2.OutputFormat = "#,##0"
            Me.SumofTotal2.OutputFormat = "#,##0"
            Me.SumofRemain1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' This runs on every Section3 format, so each row's total links to its own document
        ' number.
        Me.Total1.HyperLink = Me.Fields("DocNumber").Value
    End Sub
End Class
End Namespace
