' Formats an aged customer balance summary when the report runs. ReportStart fires before any
' section is formatted, so it sets the number format of every detail and footer amount first. The
' section Format handlers then run once per rendered section. They show zero amounts as a dash,
' link each non-zero total to the customer name, switch text wrapping, label the title by the
' chosen date basis, and show the group header only when grouping by terms.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGSumFByName
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arCustAgedRGSumFByName_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives two decimals, so 1234.5 prints as "1,234.50". Any other
        ' value, such as 0 or 3, uses the whole-number pattern, which prints "1,235".
        If DecimalPlaces.Value = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            ' The first group footer's totals get the same pattern as the detail columns, so
            ' subtotals line up with the rows above them.
            SumofAmount52.OutputFormat = "#,##0.00"
            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"

            ' The second group footer's totals are formatted the same way.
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

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
        If DueDate.Value = True Then
            ' The suffixed label is first collapsed back to "Summary" and then re-suffixed. If the
            ' section formats again, "Aged Summary" still ends as "Aged Summary (Document Due
            ' Date)" and never gains a second suffix.
            Text13.Text = Text13.Text.Replace("Summary (Document Due Date)", "Summary").Replace("Summary", "Summary (Document Due Date)")

        Else
            ' The same collapse-then-append step labels the title by document date.
            Text13.Text = Text13.Text.Replace("Summary (Document Date)", "Summary").Replace("Summary", "Summary (Document Date)")

        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Each test compares the numeric value, not the formatted text. A zero balance then prints
        ' "-" instead of "0" or "0.00".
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


        ' The test reads the bound AmountTotal field, not the textbox. A row with a zero total
        ' gets its link cleared, so no link carries over from the previous row.
        If Me.Fields("AmountTotal").Value <> 0 Then
            AmountTotal1.HyperLink = Me.Fields("Name").Value
        Else
            AmountTotal1.HyperLink = Nothing
        End If

        ' ActivateWrap chooses between the two wrap mode values for the name and description on
        ' every row.
        If ActivateWrap.Value = True Then
            Name1.WrapMode = 1
            Description1.WrapMode = 1
        Else
            Name1.WrapMode = 0
            Description1.WrapMode = 0
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' The first footer's totals use the same zero-to-dash rule as the detail rows.
        If SumofAmount52.Value = 0 Then
            SumofAmount52.Text = "-"
        End If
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
    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' The second footer's totals use the same zero-to-dash rule.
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
        If SumofAmount43.Value = 0 Then
            SumofAmount43.Text = "-"
        End If
        If SumofAmount53.Value = 0 Then
            SumofAmount53.Text = "-"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Visibility is set again each time the header formats, so the header appears only while
        ' GroupByTerms is true.
        Me.GroupHeaderSection1.Visible = Me.GroupByTerms.Value
    End Sub

End Class
End Namespace
