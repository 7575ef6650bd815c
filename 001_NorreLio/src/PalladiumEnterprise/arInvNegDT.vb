' Formats a negative inventory corrections report: at start it picks money formats from
' PL_CurrencyDecimal, then as each section formats it trims quantity decimals, shows zero amounts
' as a dash and builds the title from the date parameters.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvNegDT

    Private Sub arInvNegDT_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Only a value of exactly 2 gives two decimals; any other value, 3 included, prints whole
        ' numbers.
        If PL_CurrencyDecimal = 2 Then
            SumofCOGS1.OutputFormat = "#,##0.00"
            SumofCOGS2.OutputFormat = "#,##0.00"
            ValueIn1.OutputFormat = "#,##0.00"
            COGS1.OutputFormat = "#,##0.00"
        Else
            SumofCOGS1.OutputFormat = "#,##0"
            SumofCOGS2.OutputFormat = "#,##0"
            ValueIn1.OutputFormat = "#,##0"
            COGS1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Uses the fewest decimals, from 0 to 3, that hold QtyIn exactly, so 2.50 prints as 2.5
        ' and 1.23456 is rounded to 1.235.
        If Math.Round(Fields("QtyIn").Value) = Fields("QtyIn").Value Then
            QtyIn1.OutputFormat = "#,##0"
            QtyIn1.Value = Math.Round(Fields("QtyIn").Value)
        Else
            If Math.Round(Fields("QtyIn").Value, 1) = Fields("QtyIn").Value Then
                QtyIn1.OutputFormat = "#,##0.0"
                QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 1)
            Else
                If Math.Round(Fields("QtyIn").Value, 2) = Fields("QtyIn").Value Then
                    QtyIn1.OutputFormat = "#,##0.00"
                    QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 2)
                Else
                    QtyIn1.OutputFormat = "#,##0.000"
                    QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 3)
                End If
            End If
        End If


        ' This runs after the rounding above, so a quantity such as 0.0001 rounds to 0 and prints
        ' as a dash.
        If QtyIn1.Value = 0 Then
            QtyIn1.Text = "-"
        End If

        If ValueIn1.Value = 0 Then
            ValueIn1.Text = "-"
        End If

        If COGS1.Value = 0 Then
            COGS1.Text = "-"
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' The dash replaces only the shown text, as in the detail section.
        If SumofCOGS1.Value = 0 Then
            SumofCOGS1.Text = "-"
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        If SumofCOGS2.Value = 0 Then
            SumofCOGS2.Text = "-"
        End If
    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        ' The dates are joined with their default string conversion, not an explicit format.
        Text12.Text = "Negative Inventory Corrections Detail Report " & Parameters("StartDate").Value & " to " & Parameters("FinishDate").Value

    End Sub
End Class
End Namespace
