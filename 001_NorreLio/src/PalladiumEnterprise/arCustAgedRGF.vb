' Formats an aged receivables report as its sections are laid out. ReportStart runs first and sets
' the number format of every detail amount and group sum from the DecimalPlaces parameter, so each
' later section shows the same precision. Each detail row gets a short transaction-type label
' built from the TransType and TransTypeDT fields, the sign of AmountTotal and the DocNumber
' prefix. Zero amounts print as a dash, and AmountTotal links to its document number. The group
' sections read the Subtotal, DueDate and GroupByTerms parameters to choose heading text and to
' show or hide totals.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGF
    ''' <summary>
    ''' Runs once before any section is formatted, so these formats hold for every row and footer. A
    ''' DecimalPlaces of 2 gives two decimals, and any other number gives whole numbers. CDbl throws
    ''' if the parameter text is not numeric.
    ''' </summary>
    Private Sub arCustAgedRGF_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Example: 1234.5 shows as "1,234.50" when the value is 2, and as "1,235" otherwise.
        If CDbl(DecimalPlaces.Value) = 2 Then

            'decimal places

            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"
            ' The SumofAmount controls are the sums in the four group footers; both branches must
            ' list the same controls or some will keep their designer format.
            SumofAmount12.OutputFormat = "#,##0.00"
            SumofAmount15.OutputFormat = "#,##0.00"
            SumofAmount22.OutputFormat = "#,##0.00"
            SumofAmount32.OutputFormat = "#,##0.00"
            SumofAmount42.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"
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
            SumofAmountTotal4.OutputFormat = "#,##0.00"
            SumofAmount14.OutputFormat = "#,##0.00"
            SumofAmount24.OutputFormat = "#,##0.00"
            SumofAmount34.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount54.OutputFormat = "#,##0.00"

        Else

            ' This list must mirror the two-decimal list above.
            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"
            SumofAmount12.OutputFormat = "#,##0"
            SumofAmount15.OutputFormat = "#,##0"
            SumofAmount22.OutputFormat = "#,##0"
            SumofAmount32.OutputFormat = "#,##0"
            SumofAmount42.OutputFormat = "#,##0"
            SumofAmount51.OutputFormat = "#,##0"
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
            SumofAmountTotal4.OutputFormat = "#,##0"
            SumofAmount14.OutputFormat = "#,##0"
            SumofAmount24.OutputFormat = "#,##0"
            SumofAmount34.OutputFormat = "#,##0"
            SumofAmount43.OutputFormat = "#,##0"
            SumofAmount54.OutputFormat = "#,##0"

        End If

    End Sub
    ''' <summary>
    ''' Replace changes every "Detail" in the label, so the heading states whether aging is based on
    ''' the due date or the document date.
    ''' </summary>
    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

        If CBool(DueDate.Value) = True Then

            Text13.Text = Text13.Text.Replace("Detail", "Detail (Document Due Date)")

        Else

            Text13.Text = Text13.Text.Replace("Detail", "Detail (Document Date)")

        End If

    End Sub

    ''' <summary>
    ''' Runs for each detail row. The branch order matters: TransType 1 with TransTypeDT 1 is split
    ''' by the sign of AmountTotal before the other type pairs are checked.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        If (Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value > 0) Then

            If Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
                'sales order

                '1.1	1	Invoice (IN) – Accounts Receivable
                TransType1.Text = "SO"
            Else

                '1.1	1	Invoice (IN) – Accounts Receivable
                TransType1.Text = "IN"

            End If

        ElseIf (Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value < 0) Then

            ' For a negative amount the SO- test sets DEP or REC first, and the prefix checks
            ' below may override it. Example: AmountTotal -50 with DocNumber "CN-0042" becomes
            ' REC, then CN.
            If Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
                'sales order
                '1.2	1	Credit Note (CN) – Sales Deposit
                TransType1.Text = "DEP"
            Else

                '1.2	1	Credit Note (CN) – Accounts Receivable
                TransType1.Text = "REC"

            End If

            'CR- Sales Return Amount
            'DT - Sales Return

            If Fields.Item("DocNumber").Value.ToString.StartsWith("CR-") Then

                ' CR- and CN- prefixes win over the DEP/REC label set just above.
                TransType1.Text = "CR"

            ElseIf Fields.Item("DocNumber").Value.ToString.StartsWith("CN-") Then

                TransType1.Text = "CN"

            End If
        ElseIf (Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value = 0) Then

            '1.5	1	Sales Quotation (SQ) – Unapplied Amount
            If Fields.Item("DocNumber").Value.ToString.StartsWith("CR-") Then

                TransType1.Text = "CR"

            ElseIf Fields.Item("DocNumber").Value.ToString.StartsWith("CN-") Then

                TransType1.Text = "CN"
                'sales order
            ElseIf Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then

                TransType1.Text = "SO"
            Else

                ' A zero total with no known prefix falls back to IN.
                TransType1.Text = "IN"
            End If

        ElseIf (Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 2) Then
            'sales order

            '2.2	2	Receipts – Sales Deposits
            If Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then

                ' Receipts under an SO- number are shown as deposits.
                TransType1.Text = "DEP"
            Else
                '2.1	2	Receipts – Accounts Receivable

                TransType1.Text = "REC"
            End If

        ElseIf (Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 3) Then


            '3.1	3	Discount – Accounts Receivable

            TransType1.Text = "DISC"


        ElseIf (Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 1) Then
            '4.2	1	Vendor Deposits – Accounts Payable

            TransType1.Text = "DEP"

        ElseIf (Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 2) Then

            '8.1	7	Payment – Accounts Payable

            TransType1.Text = "APLD"

        ElseIf (Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 5) Then

            '7.2	5	JE-DN- Accounts Receivable 
            TransType1.Text = "JE"

        ElseIf (Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 2) Then
            '7.5	5	JE-Receipts
            TransType1.Text = "REC"


        Else
            ' Any other pair, such as TransType 2 with TransTypeDT 3, is labelled UNKNOWN so the
            ' row still prints.
            TransType1.Text = "UNKNOWN"


        End If

        ' Only the displayed text changes, so a zero bucket prints a dash instead of 0 or 0.00.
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

        ' The link is set or cleared on every row because the same control formats each row, and
        ' an earlier row's link would otherwise carry over.
        If Me.Fields("DocNumber").Value <> "" Then
            'Hyperlink to invoice or credit note or journal
            AmountTotal1.HyperLink = Me.Fields("DocNumber").Value
        Else

            AmountTotal1.HyperLink = Nothing 'ensure that detail records not linked to anything don't have a link (ie receipts and deposits of unapplied monies)
        End If


    End Sub

    ''' <summary>
    ''' Runs once per group. Example: with Subtotal true and a count of 3 the footer shows, but a
    ''' count of 1 hides it. Unlike the other footers, zero sums here are hidden instead of dashed.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format

        If Not CBool(Subtotal.Value) Or CountofAmount11.Value = 1 Then
            'logic for group totals, if subtotal=false or only one item in a group, then hide the groups total line as its just a dupliciate of the detail line
            GroupFooterSection2.Visible = False
        Else
            ' Visible must be set back to True, because a hide in an earlier group stays in force.
            GroupFooterSection2.Visible = True

            ' Each sum is hidden when zero and shown again otherwise, so one group's zero does not
            ' hide the next group's value.
            If SumofAmount12.Value = 0 Then
                SumofAmount12.Visible = False

            Else
                SumofAmount12.Visible = True

            End If

            If SumofAmount15.Value = 0 Then
                SumofAmount15.Visible = False

            Else
                SumofAmount15.Visible = True

            End If

            If SumofAmount22.Value = 0 Then
                SumofAmount22.Visible = False

            Else
                SumofAmount22.Visible = True

            End If

            If SumofAmount32.Value = 0 Then
                SumofAmount32.Visible = False

            Else
                SumofAmount32.Visible = True

            End If

            If SumofAmount42.Value = 0 Then
                SumofAmount42.Visible = False

            Else
                SumofAmount42.Visible = True

            End If

            If SumofAmount51.Value = 0 Then
                SumofAmount51.Visible = False

            Else
                SumofAmount51.Visible = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Swaps zero totals for a dash, the same as the detail rows do.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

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

    ''' <summary>
    ''' Applies the same dash rule to this footer's six sums.
    ''' </summary>
    Private Sub GroupFooterSection3_Format(sender As Object, e As EventArgs) Handles GroupFooterSection3.Format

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

    ''' <summary>
    ''' Applies the same dash rule to this footer's six sums.
    ''' </summary>
    Private Sub GroupFooterSection4_Format(sender As Object, e As EventArgs) Handles GroupFooterSection4.Format

        If SumofAmountTotal4.Value = 0 Then
            SumofAmountTotal4.Text = "-"
        End If
        If SumofAmount14.Value = 0 Then
            SumofAmount14.Text = "-"
        End If

        If SumofAmount24.Value = 0 Then
            SumofAmount24.Text = "-"
        End If
        If SumofAmount34.Value = 0 Then
            SumofAmount34.Text = "-"
        End If
        If SumofAmount43.Value = 0 Then
            SumofAmount43.Text = "-"
        End If
        If SumofAmount54.Value = 0 Then
            SumofAmount54.Text = "-"
        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Joins the two fields with one space, for example "Acme" and "Retail" give "Acme Retail".
        GroupNameVendorName1.Text = Me.Fields("Name").Value + " " + Me.Fields("Description").Value

    End Sub

    Private Sub GroupHeaderSection3_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection3.Format
        ' An empty GroupByTerms hides the group. Otherwise its text is turned into a Boolean for
        ' Visible, so "True" shows the group and "False" hides it. The header and footer are set
        ' together so neither appears without the other.
        GroupHeaderSection3.Visible = IIf(GroupByTerms.Value <> "", GroupByTerms.Value, False)
        GroupFooterSection3.Visible = IIf(GroupByTerms.Value <> "", GroupByTerms.Value, False)

    End Sub

End Class
End Namespace
