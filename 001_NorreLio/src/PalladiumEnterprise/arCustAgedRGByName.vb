' Formats a customer aged-balance section report, grouped by name, through ActiveReports section
' events. At report start, the DecimalPlaces value decides whether all amount and sum boxes show
' two decimals or whole numbers. Formatting each detail row turns two type codes, the amount sign
' and the document-number prefix into a short transaction label. It also shows zero amounts as a
' dash and links the total to its document number. Each footer applies the dash rule, or hides
' zero sums, for its own sums. The handlers share only the report's controls and values and rely
' on ReportStart running before any Format event.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGByName

   Private Sub arCustAgedRGByName_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
      ' Only an exact value of 2 selects the two-decimal pattern. Any other value, such as 0 or 3,
      ' falls to the whole-number branch, so 1234.56 prints as "1,234.56" in the first case and
      ' "1,235" otherwise.
      If CDbl(DecimalPlaces.Value) = 2.0 Then
         AmountTotal1.OutputFormat = "#,##0.00"
         Amount11.OutputFormat = "#,##0.00"
         Amount21.OutputFormat = "#,##0.00"
         Amount31.OutputFormat = "#,##0.00"
         Amount41.OutputFormat = "#,##0.00"
         Amount51.OutputFormat = "#,##0.00"
         SumofAmount14.OutputFormat = "#,##0.00"
         SumofAmount15.OutputFormat = "#,##0.00"
         SumofAmount24.OutputFormat = "#,##0.00"
         SumofAmount34.OutputFormat = "#,##0.00"
         SumofAmount43.OutputFormat = "#,##0.00"
         SumofAmount54.OutputFormat = "#,##0.00"
         SumofAmountTotal1.OutputFormat = "#,##0.00"
         SumofAmount11.OutputFormat = "#,##0.00"
         SumofAmount21.OutputFormat = "#,##0.00"
         SumofAmount31.OutputFormat = "#,##0.00"
         SumofAmount41.OutputFormat = "#,##0.00"
         SumofAmount52.OutputFormat = "#,##0.00"
         SumofAmountTotal3.OutputFormat = "#,##0.00"
         SumofAmount13.OutputFormat = "#,##0.00"
         SumofAmount23.OutputFormat = "#,##0.00"
         SumofAmount33.OutputFormat = "#,##0.00"
         SumofAmount44.OutputFormat = "#,##0.00"
         SumofAmount53.OutputFormat = "#,##0.00"
         SumofAmountTotal2.OutputFormat = "#,##0.00"
         SumofAmount12.OutputFormat = "#,##0.00"
         SumofAmount22.OutputFormat = "#,##0.00"
         SumofAmount32.OutputFormat = "#,##0.00"
         SumofAmount42.OutputFormat = "#,##0.00"
         SumofAmount51.OutputFormat = "#,##0.00"
      Else
         ' This list must name the same thirty boxes as the branch above, or a box left out keeps
         ' its design-time format.
         AmountTotal1.OutputFormat = "#,##0"
         Amount11.OutputFormat = "#,##0"
         Amount21.OutputFormat = "#,##0"
         Amount31.OutputFormat = "#,##0"
         Amount41.OutputFormat = "#,##0"
         Amount51.OutputFormat = "#,##0"
         SumofAmount14.OutputFormat = "#,##0"
         SumofAmount15.OutputFormat = "#,##0"
         SumofAmount24.OutputFormat = "#,##0"
         SumofAmount34.OutputFormat = "#,##0"
         SumofAmount43.OutputFormat = "#,##0"
         SumofAmount54.OutputFormat = "#,##0"
         SumofAmountTotal1.OutputFormat = "#,##0"
         SumofAmount11.OutputFormat = "#,##0"
         SumofAmount21.OutputFormat = "#,##0"
         SumofAmount31.OutputFormat = "#,##0"
         SumofAmount41.OutputFormat = "#,##0"
         SumofAmount52.OutputFormat = "#,##0"
         SumofAmountTotal3.OutputFormat = "#,##0"
         SumofAmount13.OutputFormat = "#,##0"
         SumofAmount23.OutputFormat = "#,##0"
         SumofAmount33.OutputFormat = "#,##0"
         SumofAmount44.OutputFormat = "#,##0"
         SumofAmount53.OutputFormat = "#,##0"
         SumofAmountTotal2.OutputFormat = "#,##0"
         SumofAmount12.OutputFormat = "#,##0"
         SumofAmount22.OutputFormat = "#,##0"
         SumofAmount32.OutputFormat = "#,##0"
         SumofAmount42.OutputFormat = "#,##0"
         SumofAmount51.OutputFormat = "#,##0"
      End If
   End Sub

   Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
      ' The value is converted to Boolean to choose which date basis the heading names. Replace
      ' changes every occurrence of "Detail" in the heading text.
      If CBool(Me.DueDate.Value) Then
         Text13.Text = Text13.Text.Replace("Detail", "Detail (Document Due Date)")
      Else
         Text13.Text = Text13.Text.Replace("Detail", "Detail (Document Date)")
      End If
   End Sub

   Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
      ' The branches are tested in order and the first match wins. VB's And evaluates all three
      ' comparisons even when the first is false.
      If Fields.Item("TransType").Value = 1 And Fields.Item("TransTypeDT").Value = 1 And Fields.Item("AmountTotal").Value > 0 Then
         If Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
            Me.TransType1.Text = "SO"
         Else
            Me.TransType1.Text = "IN"
         End If
      ElseIf Fields.Item("TransType").Value = 1 And Fields.Item("TransTypeDT").Value = 1 And Fields.Item("AmountTotal").Value < 0 Then
         ' For negative totals, a sales-order number is labelled as a deposit and anything else as
         ' a receipt. The prefix checks below may still override that label.
         If Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
            Me.TransType1.Text = "DEP"
         Else
            Me.TransType1.Text = "REC"
         End If
         ' This runs after the DEP/REC choice so credit and credit-note prefixes win. For example,
         ' TransType 1, TransTypeDT 1, amount -50 and "CR-0012" first gets "REC" and ends as "CR".
         If Fields.Item("DocNumber").Value.ToString.StartsWith("CR-") Then
            Me.TransType1.Text = "CR"
         ElseIf Fields.Item("DocNumber").Value.ToString.StartsWith("CN-") Then
            Me.TransType1.Text = "CN"
         End If
      ElseIf Fields.Item("TransType").Value = 1 And Fields.Item("TransTypeDT").Value = 1 And Fields.Item("AmountTotal").Value = 0 Then
         ' With a zero total, CR- and CN- are checked before SO-, and any other number is labelled
         ' as an invoice.
         If Fields.Item("DocNumber").Value.ToString.StartsWith("CR-") Then
            Me.TransType1.Text = "CR"
         ElseIf Fields.Item("DocNumber").Value.ToString.StartsWith("CN-") Then
            Me.TransType1.Text = "CN"
         ElseIf Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
            Me.TransType1.Text = "SO"
         Else
            Me.TransType1.Text = "IN"
         End If
      ElseIf Fields.Item("TransType").Value = 1 And Fields.Item("TransTypeDT").Value = 2 Then
         ' Under TransType 1, detail type 2 uses the same SO- test as negative totals, whatever
         ' the amount's sign.
         If Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
            Me.TransType1.Text = "DEP"
         Else
            Me.TransType1.Text = "REC"
         End If
      ElseIf Fields.Item("TransType").Value = 1 And Fields.Item("TransTypeDT").Value = 3 Then
         Me.TransType1.Text = "DISC"
      ElseIf Fields.Item("TransType").Value = 2 And Fields.Item("TransTypeDT").Value = 1 Then
         Me.TransType1.Text = "DEP"
      ElseIf Fields.Item("TransType").Value = 2 And Fields.Item("TransTypeDT").Value = 2 Then
         Me.TransType1.Text = "APLD"
      ElseIf Fields.Item("TransType").Value = 3 And Fields.Item("TransTypeDT").Value = 5 Then
         Me.TransType1.Text = "JE"
      ElseIf Fields.Item("TransType").Value = 3 And Fields.Item("TransTypeDT").Value = 2 Then
         Me.TransType1.Text = "REC"
      Else
         ' Any code pair not listed above, for example TransType 3 with TransTypeDT 1, is shown as
         ' "UNKNOWN" rather than left blank.
         Me.TransType1.Text = "UNKNOWN"
      End If
      ' Zero amounts print as a dash instead of "0.00" or "0". Value is still zero, so only the
      ' displayed text changes.
      If Me.AmountTotal1.Value = 0 Then
         Me.AmountTotal1.Text = "-"
      End If
      If Me.Amount11.Value = 0 Then
         Me.Amount11.Text = "-"
      End If
      If Me.Amount21.Value = 0 Then
         Me.Amount21.Text = "-"
      End If
      If Me.Amount31.Value = 0 Then
         Me.Amount31.Text = "-"
      End If
      If Me.Amount41.Value = 0 Then
         Me.Amount41.Text = "-"
      End If
      If Me.Amount51.Value = 0 Then
         Me.Amount51.Text = "-"
      End If
      ' A non-empty document number becomes the hyperlink target of the total box. An empty one
      ' clears the link so it does not carry over from the previous row's formatting of the same
      ' control.
      If Fields.Item("DocNumber").Value <> "" Then
         Me.AmountTotal1.HyperLink = Fields.Item("DocNumber").Value
      Else
         Me.AmountTotal1.HyperLink = Nothing
      End If
   End Sub

   Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format
      ' The footer is suppressed when subtotals are off, or when the group holds a single row,
      ' since its sums would repeat that row. Return skips the per-box checks below.
      If Not CBool(Subtotal.Value) Or CountofAmount11.Value = 1 Then
         GroupFooterSection2.Visible = False
         Return
      End If
      ' Visible is set back explicitly because the False set for an earlier group would otherwise
      ' stay in force.
      GroupFooterSection2.Visible = True
      ' In this footer, zero sums are hidden instead of replaced by a dash as in the other
      ' footers.
      If Me.SumofAmount14.Value = 0 Then
         Me.SumofAmount14.Visible = False
      Else
         Me.SumofAmount14.Visible = True
      End If
      If Me.SumofAmount15.Value = 0 Then
         Me.SumofAmount15.Visible = False
      Else
         Me.SumofAmount15.Visible = True
      End If
      If Me.SumofAmount24.Value = 0 Then
         Me.SumofAmount24.Visible = False
      Else
         Me.SumofAmount24.Visible = True
      End If
      If Me.SumofAmount34.Value = 0 Then
         Me.SumofAmount34.Visible = False
      Else
         Me.SumofAmount34.Visible = True
      End If
      If Me.SumofAmount43.Value = 0 Then
         Me.SumofAmount43.Visible = False
      Else
         Me.SumofAmount43.Visible = True
      End If
      If Me.SumofAmount54.Value = 0 Then
         Me.SumofAmount54.Visible = False
      Else
         Me.SumofAmount54.Visible = True
      End If
   End Sub

   Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
      ' Same dash rule as the detail rows, applied to this group's six sums.
      If Me.SumofAmountTotal1.Value = 0 Then
         Me.SumofAmountTotal1.Text = "-"
      End If
      If Me.SumofAmount11.Value = 0 Then
         Me.SumofAmount11.Text = "-"
      End If
      If Me.SumofAmount21.Value = 0 Then
         Me.SumofAmount21.Text = "-"
      End If
      If Me.SumofAmount31.Value = 0 Then
         Me.SumofAmount31.Text = "-"
      End If
      If Me.SumofAmount41.Value = 0 Then
         Me.SumofAmount41.Text = "-"
      End If
      If Me.SumofAmount52.Value = 0 Then
         Me.SumofAmount52.Text = "-"
      End If
   End Sub

   Private Sub GroupFooterSection3_Format(sender As Object, e As EventArgs) Handles GroupFooterSection3.Format
      ' The terms-group footer gets the dash rule for its sums. GroupHeaderSection3_Format may
      ' hide this footer entirely.
      If Me.SumofAmountTotal3.Value = 0 Then
         Me.SumofAmountTotal3.Text = "-"
      End If
      If Me.SumofAmount13.Value = 0 Then
         Me.SumofAmount13.Text = "-"
      End If
      If Me.SumofAmount23.Value = 0 Then
         Me.SumofAmount23.Text = "-"
      End If
      If Me.SumofAmount33.Value = 0 Then
         Me.SumofAmount33.Text = "-"
      End If
      If Me.SumofAmount44.Value = 0 Then
         Me.SumofAmount44.Text = "-"
      End If
      If Me.SumofAmount53.Value = 0 Then
         Me.SumofAmount53.Text = "-"
      End If
   End Sub

   Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
      ' Same dash rule for the sums in Section4.
      If Me.SumofAmountTotal2.Value = 0 Then
         Me.SumofAmountTotal2.Text = "-"
      End If
      If Me.SumofAmount12.Value = 0 Then
         Me.SumofAmount12.Text = "-"
      End If
      If Me.SumofAmount22.Value = 0 Then
         Me.SumofAmount22.Text = "-"
      End If
      If Me.SumofAmount32.Value = 0 Then
         Me.SumofAmount32.Text = "-"
      End If
      If Me.SumofAmount42.Value = 0 Then
         Me.SumofAmount42.Text = "-"
      End If
      If Me.SumofAmount51.Value = 0 Then
         Me.SumofAmount51.Text = "-"
      End If
   End Sub

   Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
      ' The group heading joins Description and Name with a single space between them.
      Me.GroupNameVendorDescription1.Text = Fields.Item("Description").Value + " " + Fields.Item("Name").Value
   End Sub

   Private Sub GroupHeaderSection3_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection3.Format
      ' An empty GroupByTerms hides both the terms header and its footer. Setting the footer from
      ' the header's handler keeps the pair showing or hiding together.
      If GroupByTerms.Value = "" Then
         GroupHeaderSection3.Visible = False
         GroupFooterSection3.Visible = False
      Else
         ' Any other value is converted to Boolean when it is assigned, so text such as "True" or
         ' "False" decides visibility for both sections.
         GroupHeaderSection3.Visible = GroupByTerms.Value
         GroupFooterSection3.Visible = GroupByTerms.Value
      End If
   End Sub

End Class
End Namespace
