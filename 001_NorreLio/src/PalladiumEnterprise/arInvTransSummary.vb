' Formats an inventory transaction summary report. At report start, the value columns and their
' totals get a number format based on the system's currency decimal setting. For each Section3
' row, the module number becomes a transaction type label, and each quantity is trimmed to the
' fewest decimals, up to three, that still hold its value. Zero quantities and values show as a
' dash in the row, and again in the group footer just before it prints.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvTransSummary

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Modules 7 and 8 both show Doc Adjusts; any other number, including 0, shows UNKNOWN.
        If Fields("Module").Value = 1 Then
            Me.TransType1.Text = "Purchases"
        ElseIf Fields("Module").Value = 2 Then
            Me.TransType1.Text = "Sales"
        ElseIf Fields("Module").Value = 3 Then
            Me.TransType1.Text = "Assembly"
        ElseIf Fields("Module").Value = 4 Then
            Me.TransType1.Text = "Adjustments"
        ElseIf Fields("Module").Value = 5 Then
            Me.TransType1.Text = "Transfers"
        ElseIf Fields("Module").Value = 6 Then
            Me.TransType1.Text = "Landed Cost"
        ElseIf Fields("Module").Value = 7 Then
            Me.TransType1.Text = "Doc Adjusts"
        ElseIf Fields("Module").Value = 8 Then
            Me.TransType1.Text = "Doc Adjusts"
        Else
            Me.TransType1.Text = "UNKNOWN"
        End If
        NoTrans1.OutputFormat = "#,##0"
        ' Tries 0, 1 and then 2 decimal places and keeps the first rounding that equals the raw
        ' value, otherwise rounds to 3. For example, 2.5 stays 2.5 and 1.23456 becomes 1.235.
        If Math.Round(Fields("QtyIn").Value, 0) = Fields("QtyIn").Value Then
            QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 0)
        ElseIf Math.Round(Fields("QtyIn").Value, 1) = Fields("QtyIn").Value Then
            QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 1)
        ElseIf Math.Round(Fields("QtyIn").Value, 2) = Fields("QtyIn").Value Then
            QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 2)
        Else
            QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 3)
        End If
        If Math.Round(Fields("QtyOut").Value, 0) = Fields("QtyOut").Value Then
            QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 0)
        ElseIf Math.Round(Fields("QtyOut").Value, 1) = Fields("QtyOut").Value Then
            QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 1)
        ElseIf Math.Round(Fields("QtyOut").Value, 2) = Fields("QtyOut").Value Then
            QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 2)
        Else
            QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 3)
        End If
        ' Setting Text after Value makes a zero show as a dash.
        If QtyIn1.Value = 0 Then QtyIn1.Text = "-"
        If QtyOut1.Value = 0 Then QtyOut1.Text = "-"
        If ValueIn1.Value = 0 Then ValueIn1.Text = "-"
        If ValueOut1.Value = 0 Then ValueOut1.Text = "-"

    End Sub

    Private Sub arInvTransSummary_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Only a setting of exactly 2 gives two decimals; any other setting shows whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            ValueIn1.OutputFormat = "#,##0.00"
            ValueOut1.OutputFormat = "#,##0.00"
            SumofValueIn1.OutputFormat = "#,##0.00"
            SumofValueOut1.OutputFormat = "#,##0.00"
        Else
            ValueIn1.OutputFormat = "#,##0"
            ValueOut1.OutputFormat = "#,##0"
            SumofValueIn1.OutputFormat = "#,##0"
            SumofValueOut1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

    End Sub

    Private Sub GroupFooterSection1_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooterSection1.BeforePrint

        ' Repeats the dash rule for the footer, including the summed totals, just before it
        ' prints.
        If Me.ValueIn1.Value = 0 Then Me.ValueIn1.Text = "-"
        If Me.ValueOut1.Value = 0 Then Me.ValueOut1.Text = "-"
        If Me.SumofValueIn1.Value = 0 Then Me.SumofValueIn1.Text = "-"
        If Me.SumofValueOut1.Value = 0 Then Me.SumofValueOut1.Text = "-"

    End Sub

End Class
End Namespace
