' Formats a vendor aged summary report by name. ReportStart picks the number format for every
' amount and total control from DecimalPlaces. The Format handlers for the row section, the group
' footer and Section4 then show a dash in place of a zero amount. The group header handler shows
' or hides the group header and footer from GroupByTerms. ReportStart runs before any section
' formats, so the chosen formats are already set when values render.
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arVendAgedRGSumByName

    ''' <summary>
    ''' Only a DecimalPlaces value of exactly 2 gives two decimals, so 1234.5 prints as 1,234.50.
    ''' Any other value, including 0 or 3, falls to "#,##0", which prints 1,235. Both branches list
    ''' the same eighteen controls, so a new amount control must be added to each.
    ''' </summary>
    Private Sub arVendAgedRGSumByName_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        If DecimalPlaces.Value = 2 Then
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

    ''' <summary>
    ''' Runs for each row. Only an exact zero is replaced, and the dash overrides the text the
    ''' OutputFormat would produce.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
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


        ' The test reads the bound AmountTotal field, not the control. The link carries the row's
        ' Name value, so a click can identify the vendor. The Else clears the link so one set for
        ' an earlier row does not carry over.
        If Me.Fields("AmountTotal").Value <> 0 Then
            Me.AmountTotal1.HyperLink = Me.Fields("Name").Value
        Else
            Me.AmountTotal1.HyperLink = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Applies the same zero-to-dash rule to the group totals each time a group closes.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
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

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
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

    ''' <summary>
    ''' Setting the footer's visibility here works because the header formats before its footer, so
    ''' both follow GroupByTerms for the same group.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Me.GroupHeaderSection1.Visible = Me.GroupByTerms.Value
        Me.GroupFooterSection1.Visible = Me.GroupByTerms.Value
    End Sub



End Class
End Namespace
