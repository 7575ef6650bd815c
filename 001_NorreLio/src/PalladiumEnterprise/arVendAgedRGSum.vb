' Formats a summary report whose amounts are laid out as a total plus five amount columns, shown
' on detail rows, in a group footer and in a second summary section. At report start, one number
' format is picked for all eighteen amount controls from the DecimalPlaces value, before any
' section is formatted. The Format handlers then show a dash in place of zero amounts, and the
' detail handler also sets or clears a hyperlink on the total. The group header handler shows or
' hides the group header and footer together, based on GroupByTerms.
Namespace NorreLio.PalladiumEnterprise
Public Class arVendAgedRGSum

    ''' <summary>
    ''' Runs once before any section is formatted, so the OutputFormat chosen here applies to all
    ''' later detail rows and sums.
    ''' </summary>
    Private Sub arVendAgedRGSum_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' For example, 1234.56 prints as 1,234.56 when DecimalPlaces is 2. Any other setting,
        ' including 0 or 3, uses the whole-number format and prints 1,235.
        If Me.DecimalPlaces.Value = 2 Then
            Me.AmountTotal1.OutputFormat = "#,##0.00"
            Me.Amount11.OutputFormat = "#,##0.00"
            Me.Amount21.OutputFormat = "#,##0.00"
            Me.Amount31.OutputFormat = "#,##0.00"
            Me.Amount41.OutputFormat = "#,##0.00"
            Me.Amount51.OutputFormat = "#,##0.00"

            Me.SumofAmountTotal1.OutputFormat = "#,##0.00"
            Me.SumofAmount11.OutputFormat = "#,##0.00"
            Me.SumofAmount21.OutputFormat = "#,##0.00"
            Me.SumofAmount31.OutputFormat = "#,##0.00"
            Me.SumofAmount41.OutputFormat = "#,##0.00"
            Me.SumofAmount51.OutputFormat = "#,##0.00"

            Me.SumofAmountTotal2.OutputFormat = "#,##0.00"
            Me.SumofAmount12.OutputFormat = "#,##0.00"
            Me.SumofAmount22.OutputFormat = "#,##0.00"
            Me.SumofAmount32.OutputFormat = "#,##0.00"
            Me.SumofAmount42.OutputFormat = "#,##0.00"
            Me.SumofAmount52.OutputFormat = "#,##0.00"
        Else
            Me.AmountTotal1.OutputFormat = "#,##0"
            Me.Amount11.OutputFormat = "#,##0"
            Me.Amount21.OutputFormat = "#,##0"
            Me.Amount31.OutputFormat = "#,##0"
            Me.Amount41.OutputFormat = "#,##0"
            Me.Amount51.OutputFormat = "#,##0"

            Me.SumofAmountTotal1.OutputFormat = "#,##0"
            Me.SumofAmount11.OutputFormat = "#,##0"
            Me.SumofAmount21.OutputFormat = "#,##0"
            Me.SumofAmount31.OutputFormat = "#,##0"
            Me.SumofAmount41.OutputFormat = "#,##0"
            Me.SumofAmount51.OutputFormat = "#,##0"

            Me.SumofAmountTotal2.OutputFormat = "#,##0"
            Me.SumofAmount12.OutputFormat = "#,##0"
            Me.SumofAmount22.OutputFormat = "#,##0"
            Me.SumofAmount32.OutputFormat = "#,##0"
            Me.SumofAmount42.OutputFormat = "#,##0"
            Me.SumofAmount52.OutputFormat = "#,##0"
        End If

    End Sub

    ''' <summary>
    ''' Runs for each detail row after its fields are bound.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' The test uses the bound Value, not the displayed text. Setting Text then replaces the
        ' formatted output, so a zero shows as a dash instead of 0 or 0.00.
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

        ' The link uses the raw AmountTotal and Name fields, not the controls, so it does not
        ' depend on the dash substitution above.
        If Me.Fields.Item("AmountTotal").Value <> 0 Then
            Me.AmountTotal1.HyperLink = Me.Fields.Item("Name").Value
        Else
            Me.AmountTotal1.HyperLink = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Applies the zero-to-dash substitution to the group-level sums when the group footer is
    ''' formatted.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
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

    ''' <summary>
    ''' Applies the zero-to-dash substitution to the second set of sums, whose control names end in
    ''' 2.
    ''' </summary>
    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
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

    ''' <summary>
    ''' Setting both sections from the header keeps them paired. When GroupByTerms is false, neither
    ''' the group header nor the group footer prints.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        Me.GroupHeaderSection1.Visible = Me.GroupByTerms.Value
        Me.GroupFooterSection1.Visible = Me.GroupByTerms.Value
    End Sub

End Class
End Namespace
