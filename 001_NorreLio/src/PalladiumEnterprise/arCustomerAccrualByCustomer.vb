' Formats a per-customer report of document lines. At report start it picks the number format for
' the amount fields. Each detail row then gets a link from its line amount to its document number,
' plus a quantity format that fits its decimals. Group headers and footers build caption text from
' the current field values.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustomerAccrualByCustomer

  Private Sub arCustomerAccrualByCustomer_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    ' Only a value of exactly 2 gives two decimals; any other value, such as 0 or 3, shows whole
    ' numbers.
    If CDbl(DecimalPlaces.Value) = 2 Then
      LineAmount1.OutputFormat = "#,##0.00"
      SubTotalAmount1.OutputFormat = "#,##0.00"
      TotalAmount1.OutputFormat = "#,##0.00"
      UnitPrice1.OutputFormat = "#,##0.00"
      txtLineAmount1.OutputFormat = "#,##0.00"
    Else
      LineAmount1.OutputFormat = "#,##0"
      SubTotalAmount1.OutputFormat = "#,##0"
      TotalAmount1.OutputFormat = "#,##0"
      UnitPrice1.OutputFormat = "#,##0"
      txtLineAmount1.OutputFormat = "#,##0"
    End If
  End Sub

  Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
    LineAmount1.HyperLink = Fields!DocNumber.Value
    ' Uses the fewest decimals that keep the value unchanged: 2.5 fails the whole-number test but
    ' passes the one-decimal test, so it shows as "2.5".
    If Fields!Qty.Value = Math.Round(Fields!Qty.Value, 0) Then
      Qty1.OutputFormat = "#,##0"
    ElseIf Fields!Qty.Value = Math.Round(Fields!Qty.Value, 1) Then
      Qty1.OutputFormat = "#,##0.0"
    ElseIf Fields!Qty.Value = Math.Round(Fields!Qty.Value, 2) Then
      Qty1.OutputFormat = "#,##0.00"
    Else
      Qty1.OutputFormat = "#,##0.000"
    End If
    Qty1.Value = Qty1.Value
  End Sub

  Private Sub GroupHeader2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader2.Format
    GroupNameDocNumber1.Text = "Document Number: " + Fields!DocNumber.Value
    Text1.Text = "Date: " + Fields!JournalDate.Value + " - Sales Order: " + Fields!SONumber.Value + " - Reference: " + Fields!Reference.Value
  End Sub

  Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
    ' Reuses the text already set in the customer group header.
    Text10.Text = "Total: " + GroupNameCustomer1.Text
  End Sub

End Class
End Namespace
