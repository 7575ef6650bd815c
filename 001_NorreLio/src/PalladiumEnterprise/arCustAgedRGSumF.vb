' Formats an ActiveReports aged-amount summary. At report start it picks two-decimal or
' whole-number formats for every amount box, and then each section's Format event adjusts that
' section's controls before it renders. Detail rows and both group footers show "-" in place of
' zero amounts. The detail row also links its total to the record's Name field and switches
' wrapping, the title text gets a date-basis suffix, and the first group header shows only when
' GroupByTerms is set. Controls keep their properties from one format pass to the next, so each
' per-row setting is assigned in both branches.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGSumF


    Private Sub arCustAgedRGSumF_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives two decimals; any other value, 0 or 3 alike, gives whole
        ' numbers, so 1234.56 shows as "1,234.56" or "1,235".
        If DecimalPlaces.Value = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"
            SumofAmount52.OutputFormat = "#,##0.00"
            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmountTotal3.OutputFormat = "#,##0.00"
            SumofAmount13.OutputFormat = "#,##0.00"
            SumofAmount23.OutputFormat = "#,##0.00"
            SumofAmount33.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount53.OutputFormat = "#,##0.00"
        Else
            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"
            SumofAmount52.OutputFormat = "#,##0"
            SumofAmountTotal1.OutputFormat = "#,##0"
            SumofAmount11.OutputFormat = "#,##0"
            SumofAmount21.OutputFormat = "#,##0"
            SumofAmount31.OutputFormat = "#,##0"
            SumofAmount41.OutputFormat = "#,##0"
            SumofAmountTotal3.OutputFormat = "#,##0"
            SumofAmount13.OutputFormat = "#,##0"
            SumofAmount23.OutputFormat = "#,##0"
            SumofAmount33.OutputFormat = "#,##0"
            SumofAmount43.OutputFormat = "#,##0"
            SumofAmount53.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        If DueDate.Value Then
            ' Stripping the suffix before adding it keeps the text stable when the section formats
            ' again: "Summary (Document Due Date)" becomes "Summary" and then goes back, rather
            ' than gaining a second suffix.
            Text13.Text = Text13.Text.Replace("Summary (Document Due Date)", "Summary").Replace("Summary", "Summary (Document Due Date)")
        Else
            Text13.Text = Text13.Text.Replace("Summary (Document Date)", "Summary").Replace("Summary", "Summary (Document Date)")
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' The dash replaces only the displayed text of a zero; nonzero values keep the format
        ' chosen at report start.
        If AmountTotal1.Value = 0 Then AmountTotal1.Text = "-"
        If Amount11.Value = 0 Then Amount11.Text = "-"
        If Amount21.Value = 0 Then Amount21.Text = "-"
        If Amount31.Value = 0 Then Amount31.Text = "-"
        If Amount41.Value = 0 Then Amount41.Text = "-"
        If Amount51.Value = 0 Then Amount51.Text = "-"

        ' Tests the raw AmountTotal field rather than the formatted box, and clears the link
        ' otherwise so that a previous row's link does not carry onto a zero row.
        If Me.Fields("AmountTotal").Value <> 0 Then
            AmountTotal1.HyperLink = Me.Fields("Name").Value
        Else
            AmountTotal1.HyperLink = Nothing
        End If

        If ActivateWrap.Value = False Then
            Name1.WrapMode = WrapMode.NoWrap
            Description1.WrapMode = WrapMode.NoWrap
        Else
            Name1.WrapMode = WrapMode.WordWrap
            Description1.WrapMode = WrapMode.WordWrap
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Applies the same zero-to-dash rule as the detail row to the group totals each time this
        ' footer renders.
        If SumofAmount52.Value = 0 Then SumofAmount52.Text = "-"
        If SumofAmountTotal1.Value = 0 Then SumofAmountTotal1.Text = "-"
        If SumofAmount11.Value = 0 Then SumofAmount11.Text = "-"
        If SumofAmount21.Value = 0 Then SumofAmount21.Text = "-"
        If SumofAmount31.Value = 0 Then SumofAmount31.Text = "-"
        If SumofAmount41.Value = 0 Then SumofAmount41.Text = "-"
    End Sub

    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format
        If SumofAmountTotal3.Value = 0 Then SumofAmountTotal3.Text = "-"
        If SumofAmount13.Value = 0 Then SumofAmount13.Text = "-"
        If SumofAmount23.Value = 0 Then SumofAmount23.Text = "-"
        If SumofAmount33.Value = 0 Then SumofAmount33.Text = "-"
        If SumofAmount43.Value = 0 Then SumofAmount43.Text = "-"
        If SumofAmount53.Value = 0 Then SumofAmount53.Text = "-"
    End Sub

    ''' <summary>
    ''' Reevaluated on every format, so the header shows or hides for each group according to
    ''' GroupByTerms.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        GroupHeaderSection1.Visible = GroupByTerms.Value
    End Sub
End Class
End Namespace
