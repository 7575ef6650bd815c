' Formats a customer aged-balance report whose layout events run in report order: ReportStart
' fixes number formats once, then each detail and group section adjusts its own text and
' visibility as it is laid out. Report parameters drive the choices: DecimalPlaces picks the
' amount format, DueDate relabels the detail heading, SubTotal and GroupByTerms hide footers and
' headers. The detail row and each footer level have their own set of six amount controls (a total
' plus five aging columns). Each set prints "-" for a zero value. Detail rows also get a
' transaction-type code derived from the two type fields, the amount sign and the document-number
' prefix.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRG

    Private Sub arCustAgedRG_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only an exact value of 2 gives two decimals; any other value, including 0 or 3, falls to
        ' the whole-number branch. For example, 1234.56 prints as "1,234.56" here but as "1,235"
        ' in the other branch.
        If DecimalPlaces.Value = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"

            Amount21.OutputFormat = "#,##0.00"

            Amount31.OutputFormat = "#,##0.00"

            Amount41.OutputFormat = "#,##0.00"

            Amount51.OutputFormat = "#,##0.00"


            ' The second group footer's six sums are formatted here; they must match the detail
            ' controls so the subtotals line up with the rows above them.
            SumofAmount14.OutputFormat = "#,##0.00"
            SumofAmount15.OutputFormat = "#,##0.00"

            SumofAmount24.OutputFormat = "#,##0.00"
            SumofAmount34.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount54.OutputFormat = "#,##0.00"
            'Grp1
            SumofAmountTotal1.OutputFormat = "#,##0.00"

            SumofAmount11.OutputFormat = "#,##0.00"

            SumofAmount21.OutputFormat = "#,##0.00"

            SumofAmount31.OutputFormat = "#,##0.00"

            SumofAmount41.OutputFormat = "#,##0.00"

            SumofAmount52.OutputFormat = "#,##0.00"

            'Grp3
            SumofAmountTotal3.OutputFormat = "#,##0.00"

            SumofAmount13.OutputFormat = "#,##0.00"

            SumofAmount23.OutputFormat = "#,##0.00"

            SumofAmount33.OutputFormat = "#,##0.00"

            SumofAmount44.OutputFormat = "#,##0.00"

            SumofAmount53.OutputFormat = "#,##0.00"


            'Section4:
            SumofAmountTotal2.OutputFormat = "#,##0.00"

            SumofAmount12.OutputFormat = "#,##0.00"


            SumofAmount22.OutputFormat = "#,##0.00"


            SumofAmount32.OutputFormat = "#,##0.00"


            SumofAmount42.OutputFormat = "#,##0.00"


            SumofAmount51.OutputFormat = "#,##0.00"

        Else
            ' Both branches must list the same controls; a control set in only one branch keeps
            ' its designer format when the other branch runs.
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
            'Grp1
            SumofAmountTotal1.OutputFormat = "#,##0"

            SumofAmount11.OutputFormat = "#,##0"

            SumofAmount21.OutputFormat = "#,##0"

            SumofAmount31.OutputFormat = "#,##0"

            SumofAmount41.OutputFormat = "#,##0"

            SumofAmount52.OutputFormat = "#,##0"


            'Grp3
            SumofAmountTotal3.OutputFormat = "#,##0"

            SumofAmount13.OutputFormat = "#,##0"

            SumofAmount23.OutputFormat = "#,##0"

            SumofAmount33.OutputFormat = "#,##0"

            SumofAmount44.OutputFormat = "#,##0"

            SumofAmount53.OutputFormat = "#,##0"


            'Section4:
            SumofAmountTotal2.OutputFormat = "#,##0"

            SumofAmount12.OutputFormat = "#,##0"


            SumofAmount22.OutputFormat = "#,##0"


            SumofAmount32.OutputFormat = "#,##0"


            SumofAmount42.OutputFormat = "#,##0"


            SumofAmount51.OutputFormat = "#,##0"

        End If
    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        ' DueDate must hold something CBool can convert, such as True or "False"; the heading then
        ' says which date the aging is based on.
        If CBool(Me.DueDate.Value) = True Then
            Me.Text13.Text = Me.Text13.Text.Replace("Detail", "Detail (Document Due Date)")
        Else
            Me.Text13.Text = Me.Text13.Text.Replace("Detail", "Detail (Document Date)")
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format


        ' Branches are tested in order, so a row matching none of them falls to "UNKNOWN". For
        ' type 1/1 rows, the sign of AmountTotal separates charges from receipts and the DocNumber
        ' prefix refines the code.
        If Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value > 0 Then 'Invoice 
            If Fields("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "SO"
            ElseIf Fields("DocNumber").Value.ToString.StartsWith("LB-") Then
                TransType1.Text = "LB"
            Else
                TransType1.Text = "IN"
            End If
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value < 0 Then
            ' In the negative branch a code is set first and then overwritten by the CR-/CN-
            ' checks below. For example, "CN-0042" with a negative total is first set to "REC" and
            ' ends as "CN", while "SO-0042" stays "DEP".
            If Fields("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "DEP"
            Else
                TransType1.Text = "REC"
            End If
            If Fields("DocNumber").Value.ToString.StartsWith("CR-") Then
                TransType1.Text = "CR"
            ElseIf Fields("DocNumber").Value.ToString.StartsWith("CN-") Then
                TransType1.Text = "CN"
            End If
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value = 0 Then
            ' Zero-total documents are classified by prefix alone; CR- and CN- are tested before
            ' SO- and LB-, and anything else counts as an invoice.
            If Fields("DocNumber").Value.ToString.StartsWith("CR-") Then
                TransType1.Text = "CR"
            ElseIf Fields("DocNumber").Value.ToString.StartsWith("CN-") Then
                TransType1.Text = "CN"
            ElseIf Fields("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "SO"
            ElseIf Fields("DocNumber").Value.ToString.StartsWith("LB-") Then
                TransType1.Text = "LB"
            Else
                TransType1.Text = "IN"
            End If
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 2 Then 'Payment 
            ' For payment rows, either the SO- or the LB- prefix makes the row a deposit.
            If Fields("DocNumber").Value.ToString.StartsWith("SO-") Or Fields("DocNumber").Value.ToString.StartsWith("LB-") Then
                TransType1.Text = "DEP"
            Else
                TransType1.Text = "REC"
            End If
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 3 Then 'Discount 
            TransType1.Text = "DISC"
        ElseIf Fields("TransType").Value = 2 And Fields("TransTypeDT").Value = 1 Then 'Invoice applied to Payment/CN 
            TransType1.Text = "DEP"
        ElseIf Fields("TransType").Value = 2 And Fields("TransTypeDT").Value = 2 Then 'Payment applied to Invoice/DN 
            TransType1.Text = "APLD"
        ElseIf Fields("TransType").Value = 3 And Fields("TransTypeDT").Value = 5 Then 'Journal Entries 
            TransType1.Text = "JE"
        ElseIf Fields("TransType").Value = 3 And Fields("TransTypeDT").Value = 2 Then 'Payment applied to Invoice/DN 
            TransType1.Text = "REC"
        Else
            ' Any type pair not listed above, such as TransType 3 with TransTypeDT 1, lands here.
            TransType1.Text = "UNKNOWN"
        End If

        ' These replacements run after the value is bound, so a zero amount prints "-" instead of
        ' "0.00" or "0".
        If AmountTotal1.Value = 0 Then
            AmountTotal1.Text = "-"
        End If
        If Amount11.Value = 0 Then
            Amount11.Text = "-"
        End If
        If Amount21.Value = 0 Then
            Amount21.Text = "-"
        End If
        If Amount31.Value = 0 Then
            Amount31.Text = "-"
        End If
        If Amount41.Value = 0 Then
            Amount41.Text = "-"
        End If
        If Amount51.Value = 0 Then
            Amount51.Text = "-"
        End If

        ' A non-empty document number becomes the link target on the total cell. Clearing the link
        ' otherwise keeps a previous row's link from showing on a row with no number.
        If (Fields("DocNumber").Value <> "") Then
            AmountTotal1.HyperLink = CStr(Fields("DocNumber").Value)

        Else
            AmountTotal1.HyperLink = Nothing
        End If
    End Sub

    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format
        ' The footer is hidden when subtotals are switched off or when the group has exactly one
        ' detail row, so a single-row group prints no subtotal.
        If SubTotal.Value = False Or CountofAmount11.Value = 1 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
            'Zero-Amount suppression
            If SumofAmount14.Value = 0 Then
                ' Here zero sums are hidden outright rather than shown as "-" as in the other
                ' footers. Each control's visibility is set in both directions, so a value hidden
                ' in one group shows again in the next group if it is non-zero.
                SumofAmount14.Visible = False
            Else
                SumofAmount14.Visible = True
            End If
            If SumofAmount15.Value = 0 Then
                SumofAmount15.Visible = False
            Else
                SumofAmount15.Visible = True
            End If
            If SumofAmount24.Value = 0 Then
                SumofAmount24.Visible = False
            Else
                SumofAmount24.Visible = True
            End If
            If SumofAmount34.Value = 0 Then
                SumofAmount34.Visible = False
            Else
                SumofAmount34.Visible = True
            End If
            If SumofAmount43.Value = 0 Then
                SumofAmount43.Visible = False
            Else
                SumofAmount43.Visible = True
            End If
            If SumofAmount54.Value = 0 Then
                SumofAmount54.Visible = False
            Else
                SumofAmount54.Visible = True
            End If
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' These are the first group footer's totals; a zero sum prints "-" to match the detail
        ' rows.
        If SumofAmountTotal1.Value = 0 Then
            SumofAmountTotal1.Text = "-"
        End If
        If SumofAmount11.Value = 0 Then
            SumofAmount11.Text = "-"
        End If
        If SumofAmount21.Value = 0 Then
            SumofAmount21.Text = "-"
        End If
        If SumofAmount31.Value = 0 Then
            SumofAmount31.Text = "-"
        End If
        If SumofAmount41.Value = 0 Then
            SumofAmount41.Text = "-"
        End If
        If SumofAmount52.Value = 0 Then
            SumofAmount52.Text = "-"
        End If
    End Sub

    Private Sub GroupFooterSection3_Format(sender As Object, e As EventArgs) Handles GroupFooterSection3.Format
        ' These are the terms-group footer's totals, with the same zero-to-dash rule.
        If SumofAmountTotal3.Value = 0 Then
            SumofAmountTotal3.Text = "-"
        End If
        If SumofAmount13.Value = 0 Then
            SumofAmount13.Text = "-"
        End If
        If SumofAmount23.Value = 0 Then
            SumofAmount23.Text = "-"
        End If
        If SumofAmount33.Value = 0 Then
            SumofAmount33.Text = "-"
        End If
        If SumofAmount44.Value = 0 Then
            SumofAmount44.Text = "-"
        End If
        If SumofAmount53.Value = 0 Then
            SumofAmount53.Text = "-"
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' These are the totals of the section that prints after the groups, with the same
        ' zero-to-dash rule.
        If SumofAmountTotal2.Value = 0 Then
            SumofAmountTotal2.Text = "-"
        End If
        If SumofAmount12.Value = 0 Then
            SumofAmount12.Text = "-"
        End If
        If SumofAmount22.Value = 0 Then
            SumofAmount22.Text = "-"
        End If
        If SumofAmount32.Value = 0 Then
            SumofAmount32.Text = "-"
        End If
        If SumofAmount42.Value = 0 Then
            SumofAmount42.Text = "-"
        End If
        If SumofAmount51.Value = 0 Then
            SumofAmount51.Text = "-"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' The header joins the two fields with a single space. For example, Name "ABC" and
        ' Description "Wholesale" give "ABC Wholesale".
        GroupNameVendorName1.Text = Fields("Name").Value + " " + Fields("Description").Value
    End Sub

    Private Sub GroupHeaderSection3_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection3.Format
        'Suppress Terms grouping if the parameter is not set.
        If GroupByTerms.Value = "" Then
            ' An empty parameter hides both the terms header and its footer, so the terms level
            ' adds no lines to the report.
            GroupHeaderSection3.Visible = False
            GroupFooterSection3.Visible = False
        Else
            ' A non-empty value goes through CBool, so "True" shows the level and "False" hides
            ' it; text CBool cannot convert raises an error here.
            GroupHeaderSection3.Visible = CBool(GroupByTerms.Value)
            GroupFooterSection3.Visible = CBool(GroupByTerms.Value)
        End If
    End Sub

    Private Sub GroupHeaderSection4_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection4.Format
        ' The header is hidden whenever its grouping text is empty, so rows with no grouping value
        ' get no blank header line.
        GroupHeaderSection4.Visible = IIf(GroupNameGrouping1.Text = "", False, True)
    End Sub

End Class
End Namespace
