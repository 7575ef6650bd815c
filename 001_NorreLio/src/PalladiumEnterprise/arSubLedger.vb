' Formats the money columns of a ledger report. At report start it picks a two-decimal or a
' whole-number display format from the DecimalPlaces parameter, then shows a dash in place of any
' zero amount as two of its sections are formatted.
Imports GrapeCity.ActiveReports
Imports System.Drawing.Printing

Namespace NorreLio.PalladiumEnterprise
Public Class arSubLedger

    Private Sub arSubLedger_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives decimals; any other value falls to whole numbers, so
        ' 1234.56 shows as "1,235".
        If Me.DecimalPlaces.Value = 2 Then
            Debits1.OutputFormat = "#,##0.00"
            Credits1.OutputFormat = "#,##0.00"
            Amount1.OutputFormat = "#,##0.00"
            SumofDebits1.OutputFormat = "#,##0.00"
            SumofCredits1.OutputFormat = "#,##0.00"
            SumofAmount1.OutputFormat = "#,##0.00"
        Else
            Debits1.OutputFormat = "#,##0"
            Credits1.OutputFormat = "#,##0"
            Amount1.OutputFormat = "#,##0"
            SumofDebits1.OutputFormat = "#,##0"
            SumofCredits1.OutputFormat = "#,##0"
            SumofAmount1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Tests the bound data field rather than the text box, then overwrites the formatted text
        ' for this row.
        If Me.Fields("Debits").Value = 0 Then Debits1.Text = "-"
        If Me.Fields("Credits").Value = 0 Then Credits1.Text = "-"
        If Me.Fields("Amount").Value = 0 Then Amount1.Text = "-"
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' These totals test the controls' own computed values, since they have no single data
        ' field.
        If SumofDebits1.Value = 0 Then SumofDebits1.Text = "-"
        If SumofCredits1.Value = 0 Then SumofCredits1.Text = "-"
        If SumofAmount1.Value = 0 Then SumofAmount1.Text = "-"
    End Sub

End Class
End Namespace
