' Formats a report that shows a total and five amount columns per detail row, with matching sums
' in a group footer and in a further section. ReportStart sets the number format once, before any
' section is formatted. Each section's Format handler then runs for every printed instance of that
' section and shows a zero as a dash. The detail handler also links nonzero totals to the row's
' Name field and sets text wrapping from ActivateWrap. The header caption follows DueDate, and the
' group header is shown or hidden by GroupByTerms.
Imports System.Math
Imports DDCssLib
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGSum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arCustAgedRGSum_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        ' Only exactly 2 gives two decimals; any other value, such as 0 or 3, falls to the
        ' whole-number format, so 1234.5 prints as 1,235.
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

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        If DueDate.Value Then
            ' The first Replace strips a suffix left by an earlier pass, and the second adds it
            ' back. Without the first step, each repeat of this section would add another suffix,
            ' as in "Summary (Document Due Date) (Document Due Date)".
            Text13.Text = (Text13.Text).Replace("Summary (Document Due Date)", "Summary").Replace("Summary", "Summary (Document Due Date)")
        Else
            Text13.Text = (Text13.Text).Replace("Summary (Document Date)", "Summary").Replace("Summary", "Summary (Document Date)")
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' This tests the bound number while changing only the displayed text, so the dash replaces
        ' a value that would print as 0 or 0.00.
        If AmountTotal1.Value = 0 Then AmountTotal1.Text = "-"
        If Amount11.Value = 0 Then Amount11.Text = "-"
        If Amount21.Value = 0 Then Amount21.Text = "-"
        If Amount31.Value = 0 Then Amount31.Text = "-"
        If Amount41.Value = 0 Then Amount41.Text = "-"
        If Amount51.Value = 0 Then Amount51.Text = "-"

        ' This reads the raw data field rather than the formatted control, so the check does not
        ' depend on the dash written just above.
        If Fields("AmountTotal").Value <> 0 Then
            AmountTotal1.HyperLink = Fields("Name").Value
        Else
            AmountTotal1.HyperLink = Nothing
        End If

        ' CBool turns the stored value into a Boolean first, so False leaves both Name1 and
        ' Description1 on one line.
        If CBool(ActivateWrap.Value) = False Then
            Name1.WrapMode = WrapMode.NoWrap
            Description1.WrapMode = WrapMode.NoWrap
        Else
            Name1.WrapMode = WrapMode.WordWrap
            Description1.WrapMode = WrapMode.WordWrap
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Each group instance is checked on its own, so one group may show dashes while the next
        ' shows amounts.
        If SumofAmountTotal1.Value = 0 Then SumofAmountTotal1.Text = "-"
        If SumofAmount11.Value = 0 Then SumofAmount11.Text = "-"
        If SumofAmount21.Value = 0 Then SumofAmount21.Text = "-"
        If SumofAmount31.Value = 0 Then SumofAmount31.Text = "-"
        If SumofAmount41.Value = 0 Then SumofAmount41.Text = "-"
        If SumofAmount52.Value = 0 Then SumofAmount52.Text = "-"
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' The same zero-to-dash display rule is used for the second set of sum controls.
        If SumofAmountTotal2.Value = 0 Then SumofAmountTotal2.Text = "-"
        If SumofAmount12.Value = 0 Then SumofAmount12.Text = "-"
        If SumofAmount22.Value = 0 Then SumofAmount22.Text = "-"
        If SumofAmount32.Value = 0 Then SumofAmount32.Text = "-"
        If SumofAmount42.Value = 0 Then SumofAmount42.Text = "-"
        If SumofAmount51.Value = 0 Then SumofAmount51.Text = "-"
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' The header's visibility is set again each time it is formatted, using the current
        ' GroupByTerms value.
        GroupHeaderSection1.Visible = GroupByTerms.Value
    End Sub
End Class
End Namespace
