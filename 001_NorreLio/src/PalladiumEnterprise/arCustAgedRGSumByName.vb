' Formats an aged customer balance summary report in ActiveReports, where parameter-like controls
' on the report steer the output. At report start, DecimalPlaces chooses one number format for the
' detail amounts and both sets of sums. While each section is formatted, zero amounts and sums are
' shown as a dash, a detail's total gets a hyperlink, and the wrapping of name and description
' follows ActivateWrap. The title notes which date the ageing uses, and the group header appears
' only when GroupByTerms is set.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGSumByName


    Private Sub arCustAgedRGSumByName_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        Dim miNumDec As Double

        miNumDec = CDbl(DecimalPlaces.Value)

        ' Only a value of exactly 2 gives two decimals; any other value, such as 0 or 3, falls to
        ' whole numbers. For example, 1234.56 shows as "1,234.56" when the value is 2 and as
        ' "1,235" otherwise.
        If miNumDec = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"

            SumofAmountTotal2.OutputFormat = "#,##0.00"
            SumofAmount12.OutputFormat = "#,##0.00"
            SumofAmount22.OutputFormat = "#,##0.00"
            SumofAmount32.OutputFormat = "#,##0.00"
            SumofAmount42.OutputFormat = "#,##0.00"
            SumofAmount52.OutputFormat = "#,##0.00"
        Else
            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"

            SumofAmountTotal1.OutputFormat = "#,##0"
            SumofAmount11.OutputFormat = "#,##0"
            SumofAmount21.OutputFormat = "#,##0"
            SumofAmount31.OutputFormat = "#,##0"
            SumofAmount41.OutputFormat = "#,##0"
            SumofAmount51.OutputFormat = "#,##0"

            SumofAmountTotal2.OutputFormat = "#,##0"
            SumofAmount12.OutputFormat = "#,##0"
            SumofAmount22.OutputFormat = "#,##0"
            SumofAmount32.OutputFormat = "#,##0"
            SumofAmount42.OutputFormat = "#,##0"
            SumofAmount52.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        If CBool(DueDate.Value) Then
            ' The suffixed title is first collapsed back to plain "Summary" and then suffixed
            ' again, so formatting the section more than once doesn't stack the suffix. With
            ' DueDate false, "Aged Summary (Document Date)" becomes "Aged Summary" and then "Aged
            ' Summary (Document Date)" again.
            Text13.Text = Text13.Text.Replace("Summary (Document Due Date)", "Summary").Replace("Summary", "Summary (Document Due Date)")
        Else
            Text13.Text = Text13.Text.Replace("Summary (Document Date)", "Summary").Replace("Summary", "Summary (Document Date)")
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' A zero amount is replaced by a dash only after the bound value is known, so the format
        ' set at report start still applies to nonzero amounts.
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

        ' The link is taken from the underlying AmountTotal field rather than from the control.
        ' The Else branch clears it because the detail control is reused for every record, and a
        ' link left over from the previous row would otherwise stay on a zero row.
        If Me.Fields("AmountTotal").Value <> 0 Then
            AmountTotal1.HyperLink = Me.Fields("Name").Value
        Else
            AmountTotal1.HyperLink = Nothing
        End If

        ' Wrapping is decided per detail row, so name and description either stay on one line or
        ' grow the row to fit their text.
        If CBool(ActivateWrap.Value) = False Then
            Name1.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
            Description1.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
        Else
            Name1.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
            Description1.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
        End If
    End Sub

    ''' <summary>
    ''' Shows zero group sums as a dash, in the same way the detail section shows zero amounts.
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
    ''' Shows zero sums in this section as a dash, using the second set of sum controls.
    ''' </summary>
    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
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
        ' When GroupByTerms is false, the header is hidden, but the grouping itself and the group
        ' footer sums still run.
        Me.GroupHeaderSection1.Visible = CBool(GroupByTerms.Value)
    End Sub


End Class
End Namespace
