' Formats a summary report of pending documents. At report start, it picks two-decimal or
' whole-number formats for the total and sum fields. As each detail row is formatted, it links the
' row's total to its document number when that total is numeric and the number is present.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arPendingPQSummary

    Private Sub arPendingPQSummary_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives two decimals; any other value, such as 0 or 4, falls to
        ' whole-number formatting.
        If CDbl(Me.DecimalPlaces.Value) = 2.0 Then
            Me.Total1.OutputFormat = "#,##0.00"
            Me.Remain1.OutputFormat = "#,##0.00"
            Me.SumofTotal1.OutputFormat = "#,##0.00"
            Me.SumofTotal2.OutputFormat = "#,##0.00"
            Me.SumofTotal3.OutputFormat = "#,##0.00"
            Me.SumofTotal4.OutputFormat = "#,##0.00"
        Else
            Me.Total1.OutputFormat = "#,##0"
            Me.Remain1.OutputFormat = "#,##0"
            Me.SumofTotal1.OutputFormat = "#,##0"
            Me.SumofTotal2.OutputFormat = "#,##0"
            Me.SumofTotal3.OutputFormat = "#,##0"
            Me.SumofTotal4.OutputFormat = "#,##0"
        End If
    End Sub


    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' VB's And does not short-circuit, so both fields are read on every row; otherwise the
        ' link is cleared, so a row never keeps a link an earlier row set.
        If IsNumeric(Me.Fields("Total").Value) And Me.Fields("DocNumber").Value <> "" Then
            Me.Total1.HyperLink = Me.Fields("DocNumber").Value
        Else
            Me.Total1.HyperLink = ""
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        If Me.SumofTotal1.Value = 0 Then
        End If

        If Me.SumofTotal2.Value = 0 Then
        End If
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        If Me.SumofTotal3.Value = 0 Then
        End If

        If Me.SumofTotal4.Value = 0 Then
        End If
    End Sub

End Class
End Namespace
