' Formats the vendor reconciliation report section by section as it renders: amounts are read from
' their fields, differences computed, and values rewritten as culture-formatted number or date
' text. The group header and footer hide when the first table of DsRecon1 has no rows.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arVendorRecon

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
    Dim curBalance As Decimal
    If DecimalPlaces.Value = 2 Then
      Resolved.Value = CDec(Resolved.Value).ToString("N")
      ' The difference is taken while both values are still numeric, before the next lines replace
      ' them with formatted text.
      curBalance = CDec(StatementBalance.Value) - CDec(LedgerBalance.Value)
      StatementBalance.Value = CDec(StatementBalance.Value).ToString("N")
      LedgerBalance.Value = CDec(LedgerBalance.Value).ToString("N")
    Else
      Resolved.Value = CDec(Resolved.Value).ToString("N")
      curBalance = CDec(StatementBalance.Value) - CDec(LedgerBalance.Value)
      StatementBalance.Value = CDec(StatementBalance.Value).ToString("N")
      curBalance.ToString("N")

      LedgerBalance.Value = CDec(LedgerBalance.Value).ToString("N")
    End If
    txtLedgerBalance1.Value = CDec(txtLedgerBalance1.Value).ToString("N")
    txtVendorName1.Text = txtVendorName1.Text.Trim()
  End Sub

  Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
    ' Ledger minus statement, so a ledger of 1500 and a statement of 1200 show 300.00.
    txtField12.Text = (CDec(LedgerBalance.Value) - CDec(StatementBalance.Value)).ToString("N")
  End Sub
  Private Sub arRecon_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

  End Sub

  Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
    ' Blank dates are skipped because CDate throws on empty or whitespace text.
    If Not String.IsNullOrWhiteSpace(txtDate1.Text) Then
      txtDate1.Text = CDate(txtDate1.Text).ToString("d")
    End If

  End Sub
  Private Sub GroupFooter1_Format(sender As Object, e As EventArgs) Handles GroupFooter1.Format
    ' Computed before the next lines overwrite both sums with formatted text.
    TextBox11.Text = (CDec(SumDeposits.Text) - CDec(SumWithdrawls.Text)).ToString("N")
    SumWithdrawls.Text = CDec(SumWithdrawls.Text).ToString("N")
    SumDeposits.Text = CDec(SumDeposits.Text).ToString("N")
    txtStatementBalance1.Text = CDec(txtStatementBalance1.Text).ToString("N")
    If DsRecon1.Tables(0).Rows.Count = 0 Then
      GroupFooter1.Visible = False
    End If
  End Sub

  Private Sub GroupHeader1_Format(sender As Object, e As EventArgs) Handles GroupHeader1.Format
    If DsRecon1.Tables(0).Rows.Count = 0 Then
      GroupHeader1.Visible = False
    End If
  End Sub
End Class
End Namespace
