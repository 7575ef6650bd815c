' Formats a vendor aged summary report for ActiveReports. At report start, the amount controls in
' the detail and both group footers get a format with two decimals or none, based on
' DecimalPlaces. Each section's Format handler then shows any zero amount as a dash. The detail
' handler also sets or clears a per-row hyperlink. The first group's header and footer are shown
' or hidden together, based on GroupByTerms.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arVendAgedRGSumF

    ''' <summary>
    ''' Runs once before any section is formatted, so the chosen formats hold for the whole report.
    ''' Only a DecimalPlaces value of exactly 2 gives "#,##0.00", so 1234.5 prints as "1,234.50".
    ''' Any other value, such as 0 or 3, gives "#,##0", which prints 1234.5 as a rounded whole
    ''' number with a thousands separator.
    ''' </summary>
    Private Sub arVendAgedRGSumF_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        If Me.DecimalPlaces.Value = 2 Then

            'Detail
            Me.AmountTotal1.OutputFormat = "#,##0.00"
            Me.Amount11.OutputFormat = "#,##0.00"
            Me.Amount21.OutputFormat = "#,##0.00"
            Me.Amount31.OutputFormat = "#,##0.00"
            Me.Amount41.OutputFormat = "#,##0.00"
            Me.Amount51.OutputFormat = "#,##0.00"

            'GroupFooter1
            Me.SumofAmount52.OutputFormat = "#,##0.00"
            Me.SumofAmountTotal1.OutputFormat = "#,##0.00"
            Me.SumofAmount11.OutputFormat = "#,##0.00"
            Me.SumofAmount21.OutputFormat = "#,##0.00"
            Me.SumofAmount31.OutputFormat = "#,##0.00"
            Me.SumofAmount41.OutputFormat = "#,##0.00"

            'GroupFooter2
            Me.SumofAmountTotal3.OutputFormat = "#,##0.00"
            Me.SumofAmount13.OutputFormat = "#,##0.00"
            Me.SumofAmount23.OutputFormat = "#,##0.00"
            Me.SumofAmount33.OutputFormat = "#,##0.00"
            Me.SumofAmount43.OutputFormat = "#,##0.00"
            Me.SumofAmount53.OutputFormat = "#,##0.00"

        Else

            'Detail
            Me.AmountTotal1.OutputFormat = "#,##0"
            Me.Amount11.OutputFormat = "#,##0"
            Me.Amount21.OutputFormat = "#,##0"
            Me.Amount31.OutputFormat = "#,##0"
            Me.Amount41.OutputFormat = "#,##0"
            Me.Amount51.OutputFormat = "#,##0"

            'GroupFooter1
            Me.SumofAmount52.OutputFormat = "#,##0"
            Me.SumofAmountTotal1.OutputFormat = "#,##0"
            Me.SumofAmount11.OutputFormat = "#,##0"
            Me.SumofAmount21.OutputFormat = "#,##0"
            Me.SumofAmount31.OutputFormat = "#,##0"
            Me.SumofAmount41.OutputFormat = "#,##0"

            'GroupFooter2
            Me.SumofAmountTotal3.OutputFormat = "#,##0"
            Me.SumofAmount13.OutputFormat = "#,##0"
            Me.SumofAmount23.OutputFormat = "#,##0"
            Me.SumofAmount33.OutputFormat = "#,##0"
            Me.SumofAmount43.OutputFormat = "#,##0"
            Me.SumofAmount53.OutputFormat = "#,##0"

        End If
    End Sub

    ''' <summary>
    ''' Runs for each detail record after its values are bound. A control whose value is zero gets
    ''' its text replaced by "-", so a zero shows as a dash instead of "0" or "0.00".
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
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

        '2017.02.20
        If Me.Fields.Item("AmountTotal").Value <> 0 Then
            Me.AmountTotal1.HyperLink = CType(Me.Fields.Item("Name").Value, String)
        Else
            Me.AmountTotal1.HyperLink = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Applies the same zero-to-dash rule to the first group's footer sums, which are the total and
    ''' the five bucket sums.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        If Me.SumofAmount52.Value = 0 Then
            Me.SumofAmount52.Text = "-"
        End If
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
    End Sub

    ''' <summary>
    ''' Applies the zero-to-dash rule to the second group footer's sums.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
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
        If Me.SumofAmount43.Value = 0 Then
            Me.SumofAmount43.Text = "-"
        End If
        If Me.SumofAmount53.Value = 0 Then
            Me.SumofAmount53.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Sets the header and footer from the same GroupByTerms value, so the first grouping is shown
    ''' or hidden as a pair. When the value is false, the footer sums handled above are not printed.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Me.GroupHeaderSection1.Visible = Me.GroupByTerms.Value

        Me.GroupFooterSection1.Visible = Me.GroupByTerms.Value
    End Sub
End Class
End Namespace
