' Formats a sales performance report built on ActiveReports, with amounts, totals and margins. At
' report start, a DecimalPlaces value selects either two-decimal or whole-number output formats
' for all amount and margin controls. Group and report footers then work out margin percentages
' from their summed COGS and revenue. Each Section3 record links its sales amount to the record's
' Document field.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arPersonsPerf

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arPersonsPerf_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Only a value of exactly 2 gives two decimals. Any other value, such as 0 or 3, falls to
        ' whole-number formats.
        If DecimalPlaces.Value = 2 Then
            Me.TotalSales1.OutputFormat = "#,##0.00"
            Me.Revenue1.OutputFormat = "#,##0.00"
            Me.COGS1.OutputFormat = "#,##0.00"
            Me.GP1.OutputFormat = "#,##0.00"
            Me.Margin1.OutputFormat = "#,##0.00"

            Me.SumofTotalSales1.OutputFormat = "#,##0.00"
            Me.SumofRevenue1.OutputFormat = "#,##0.00"
            Me.SumofCOGS1.OutputFormat = "#,##0.00"
            Me.AvgofGP1.OutputFormat = "#,##0.00"

            Me.SumofTotalSales2.OutputFormat = "#,##0.00"
            Me.SumofRevenue2.OutputFormat = "#,##0.00"
            Me.SumofCOGS2.OutputFormat = "#,##0.00"
            Me.AvgofGP2.OutputFormat = "#,##0.00"

            Me.GroupMargin1.OutputFormat = "#,##0.00"
            Me.TotalMargin1.OutputFormat = "#,##0.00"

        Else
            Me.TotalSales1.OutputFormat = "#,##0"
            Me.Revenue1.OutputFormat = "#,##0"
            Me.COGS1.OutputFormat = "#,##0"
            Me.GP1.OutputFormat = "#,##0"
            Me.Margin1.OutputFormat = "#,##0"

            Me.SumofTotalSales1.OutputFormat = "#,##0"
            Me.SumofRevenue1.OutputFormat = "#,##0"
            Me.SumofCOGS1.OutputFormat = "#,##0"
            Me.AvgofGP1.OutputFormat = "#,##0"

            Me.SumofTotalSales2.OutputFormat = "#,##0"
            Me.SumofRevenue2.OutputFormat = "#,##0"
            Me.SumofCOGS2.OutputFormat = "#,##0"
            Me.AvgofGP2.OutputFormat = "#,##0"

            Me.GroupMargin1.OutputFormat = "#,##0"
            Me.TotalMargin1.OutputFormat = "#,##0"

        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' A zero revenue sum shows a margin of 0 instead of dividing by zero.
        If Me.SumofRevenue1.Value = 0 Then
            Me.GroupMargin1.Value = 0
        Else
            ' For revenue 200 and COGS 150, the margin is (1 - 0.75) * 100 = 25.
            Me.GroupMargin1.Value = (1 - (Me.SumofCOGS1.Value / Me.SumofRevenue1.Value)) * 100
        End If

    End Sub

    ''' <summary>
    ''' Repeats the group margin calculation for the report totals, using the second set of sums.
    ''' </summary>
    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        If Me.SumofRevenue2.Value = 0 Then
            Me.TotalMargin1.Value = 0
        Else
            Me.TotalMargin1.Value = (1 - (Me.SumofCOGS2.Value / Me.SumofRevenue2.Value)) * 100
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' AndAlso keeps DBNull from being compared with an empty string.
        If Not IsDBNull(Fields("Document").Value) AndAlso Fields("Document").Value <> "" Then
            Me.TotalSales1.HyperLink = CStr(Fields("Document").Value)
        Else
            ' Clearing the link stops an earlier record's link from staying on the control.
            Me.TotalSales1.HyperLink = Nothing
        End If
    End Sub
End Class
End Namespace
