' Formats a bank reconciliation report's amounts according to the DecimalPlaces setting and stacks
' them into multi-line text boxes. At report start, the deposit and withdrawal boxes get an output
' format. When Section2 formats, each balance field is rewritten as formatted text and the
' uncleared difference is worked out. Section4 prefixes the comments. The uncleared amount must be
' worked out before StatementBalance and LedgerBalance are overwritten with strings.
Namespace NorreLio.PalladiumEnterprise
Public Class arRecon
    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        Dim unclearedText As String = "0"
        ' Any DecimalPlaces value other than 2, including 0 or 4, takes the whole-number branch,
        ' whose format rounds away any fraction.
        If DecimalPlaces.Value = 2 Then
            Resolved.Value = CDec(Resolved.Value).ToString("#,##0.00")
            OpenBal.Value = CDec(OpenBal.Value).ToString("#,##0.00")
            CloseBal.Value = CDec(CloseBal.Value).ToString("#,##0.00")
            IntIncome.Value = CDec(IntIncome.Value).ToString("#,##0.00")
            IntExp.Value = CDec(IntExp.Value).ToString("#,##0.00")
            ' Taken while both balances still hold their raw values: a statement of 1500 minus a
            ' ledger of 1200 gives 300, shown as "300.00".
            Dim uncleared As Decimal = CDec(StatementBalance.Value) - CDec(LedgerBalance.Value)
            StatementBalance.Value = CDec(StatementBalance.Value).ToString("#,##0.00")
            unclearedText = uncleared.ToString("#,##0.00")
            LedgerBalance.Value = CDec(LedgerBalance.Value).ToString("#,##0.00")
        Else
            Resolved.Value = CDec(Resolved.Value).ToString("#,##0")
            OpenBal.Value = CDec(OpenBal.Value).ToString("#,##0")
            CloseBal.Value = CDec(CloseBal.Value).ToString("#,##0")
            IntIncome.Value = CDec(IntIncome.Value).ToString("#,##0")
            IntExp.Value = CDec(IntExp.Value).ToString("#,##0")
            Dim uncleared As Decimal = CDec(StatementBalance.Value) - CDec(LedgerBalance.Value)
            StatementBalance.Value = CDec(StatementBalance.Value).ToString("#,##0")
            unclearedText = uncleared.ToString("#,##0")
            LedgerBalance.Value = CDec(LedgerBalance.Value).ToString("#,##0")

        End If
        Text8.Text = DocDate.Value & vbNewLine & StatStart.Value & vbNewLine & StatEnd.Value & vbNewLine & Resolved.Value
        Text11.Text = OpenBal.Value & vbNewLine & CloseBal.Value & vbNewLine & IntIncome.Value & vbNewLine & IntExp.Value
        ' The middle line is the computed uncleared difference, which exists only in this local
        ' string, not in any report field.
        Text16.Text = StatementBalance.Value & vbNewLine & unclearedText & vbNewLine & LedgerBalance.Value

    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        Text9.Text = "Comments: " & vbNewLine & Comments.Value
    End Sub

    Private Sub arRecon_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' These boxes get an OutputFormat the report applies itself, whereas Section2's fields are
        ' converted to text by hand.
        If DecimalPlaces.Value = 2 Then
            'REPEAT FOR EACH VALUE TEXTBOX
            Deposits1.OutputFormat = "#,##0.00"
            Withdrawls1.OutputFormat = "#,##0.00"
            SumofDeposits1.OutputFormat = "#,##0.00"
            SumofWithdrawls1.OutputFormat = "#,##0.00"

        Else
            'REPEAT FOR EACH VALUE TEXTBOX
            Deposits1.OutputFormat = "#,##0"
            Withdrawls1.OutputFormat = "#,##0"
            SumofDeposits1.OutputFormat = "#,##0"
            SumofWithdrawls1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
