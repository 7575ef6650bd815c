' Sets the report's amount formats once when the report starts, then fills one text box with the
' four header fields on separate lines each time the section formats.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arDeposits

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
        Text3.Text = DocDate.Value & vbCrLf & DocNumber.Value & vbCrLf & Account.Value & vbCrLf & Comments.Value

    End Sub

    Private Sub arDeposits_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only a value of exactly 2 shows two decimals; any other value, such as 0 or 3, shows
        ' whole amounts.
        If DecimalPlaces.Value = 2 Then
            Amount1.OutputFormat = "#,##0.00"
            SumofAmount1.OutputFormat = "#,##0.00"
            DepositTotal1.OutputFormat = "#,##0.00"
        Else
            Amount1.OutputFormat = "#,##0"
            SumofAmount1.OutputFormat = "#,##0"
            DepositTotal1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
