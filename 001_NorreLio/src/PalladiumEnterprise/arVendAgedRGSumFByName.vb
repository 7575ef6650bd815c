' Formats an aged-amount summary report grouped by name. At report start it picks a two-decimal or
' whole-number format for every amount box. As each detail row and group footer is laid out, zero
' amounts are shown as a dash. The detail step also puts the row's Name field on the total amount
' as a hyperlink, but only for a nonzero total. The group header's format step shows or hides that
' group's header and footer from GroupByTerms.
Namespace NorreLio.PalladiumEnterprise
Public Class arVendAgedRGSumFByName

    ''' <summary>
    ''' Runs once, before any section is formatted, so every later Format handler shows values in
    ''' the format chosen here. Only a DecimalPlaces value of exactly 2 gives "#,##0.00" (1234.5
    ''' prints as 1,234.50). Any other value, such as 0 or 3, gives "#,##0" (1,235).
    ''' </summary>
    Private Sub arVendAgedRGSumFByName_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart
        If DecimalPlaces.Value = 2 Then
            Me.AmountTotal1.OutputFormat = "#,##0.00"
            Me.Amount11.OutputFormat = "#,##0.00"
            Me.Amount21.OutputFormat = "#,##0.00"
            Me.Amount31.OutputFormat = "#,##0.00"
            Me.Amount41.OutputFormat = "#,##0.00"
            Me.Amount51.OutputFormat = "#,##0.00"
            Me.SumofAmount52.OutputFormat = "#,##0.00"
            Me.SumofAmountTotal1.OutputFormat = "#,##0.00"
            Me.SumofAmount11.OutputFormat = "#,##0.00"
            Me.SumofAmount21.OutputFormat = "#,##0.00"
            Me.SumofAmount31.OutputFormat = "#,##0.00"
            Me.SumofAmount41.OutputFormat = "#,##0.00"
            Me.SumofAmountTotal3.OutputFormat = "#,##0.00"
            Me.SumofAmount13.OutputFormat = "#,##0.00"
            Me.SumofAmount23.OutputFormat = "#,##0.00"
            Me.SumofAmount33.OutputFormat = "#,##0.00"
            Me.SumofAmount43.OutputFormat = "#,##0.00"
            Me.SumofAmount53.OutputFormat = "#,##0.00"
        Else
            Me.AmountTotal1.OutputFormat = "#,##0"
            Me.Amount11.OutputFormat = "#,##0"
            Me.Amount21.OutputFormat = "#,##0"
            Me.Amount31.OutputFormat = "#,##0"
            Me.Amount41.OutputFormat = "#,##0"
            Me.Amount51.OutputFormat = "#,##0"
            Me.SumofAmount52.OutputFormat = "#,##0"
            Me.SumofAmountTotal1.OutputFormat = "#,##0"
            Me.SumofAmount11.OutputFormat = "#,##0"
            Me.SumofAmount21.OutputFormat = "#,##0"
            Me.SumofAmount31.OutputFormat = "#,##0"
            Me.SumofAmount41.OutputFormat = "#,##0"
            Me.SumofAmountTotal3.OutputFormat = "#,##0"
            Me.SumofAmount13.OutputFormat = "#,##0"
            Me.SumofAmount23.OutputFormat = "#,##0"
            Me.SumofAmount33.OutputFormat = "#,##0"
            Me.SumofAmount43.OutputFormat = "#,##0"
            Me.SumofAmount53.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' The test reads the numeric Value and then overwrites only the displayed Text. A zero
        ' prints as "-" instead of "0" or "0.00", while nonzero amounts keep their output format.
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

        ' This reads the bound AmountTotal field rather than the text box, so the test does not
        ' depend on the dash set above. The same control serves every detail row, so clearing the
        ' link on a zero row stops an earlier row's link from carrying over.
        If Me.Fields.Item("AmountTotal").Value <> 0 Then
            Me.AmountTotal1.HyperLink = Me.Fields.Item("Name").Value
        Else
            Me.AmountTotal1.HyperLink = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Replaces zero subtotals in the footer of the inner group with a dash, in the same way as the
    ''' detail row.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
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
    ''' Does the same zero-to-dash step for the totals in the second group footer.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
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

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Both the header and its footer take the GroupByTerms value. When it is false, the header
        ' hides itself during its own format event and hides its footer too, so that grouping
        ' level and its subtotals do not print.
        Me.GroupHeaderSection1.Visible = Me.GroupByTerms.Value
        Me.GroupFooterSection1.Visible = Me.GroupByTerms.Value
    End Sub
End Class
End Namespace
