' Lays out a budget report by period and sets how its numbers look before printing. Each group
' header is labelled revenue or expense from the group's Type field. At report start, one setting
' picks a single number format for the twelve period fields and their twelve sums.
Namespace Palladium.Reports
Public Class arBudgets
    ''' <summary>
    ''' Runs each time a group header is formatted, so the label follows the current group. Only a
    ''' Type of exactly 4 gives REVENUE; every other value, such as 3 or 5, gives EXPENSE.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        If Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        Else
            GroupNameType1.Text = "EXPENSE"
        End If
    End Sub
    ''' <summary>
    ''' ReportStart fires before any section is formatted, so the formats set here hold for every
    ''' row and total. Only a DecimalSpaces value of 2 keeps two decimals; any other value, such as
    ''' 0 or 3, shows whole numbers.
    ''' </summary>
    Private Sub arBudgets_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        If DecimalSpaces.Value = 2 Then
            ' Period fields and their sums get the same format, so each column's total shows the
            ' same precision as its rows; 1234.56 prints as "1,234.56".
            Period1111.OutputFormat = "#,##0.00"
            Period21.OutputFormat = "#,##0.00"
            Period31.OutputFormat = "#,##0.00"
            Period41.OutputFormat = "#,##0.00"
            Period51.OutputFormat = "#,##0.00"
            Period61.OutputFormat = "#,##0.00"
            Period71.OutputFormat = "#,##0.00"
            Period81.OutputFormat = "#,##0.00"
            Period91.OutputFormat = "#,##0.00"
            Period101.OutputFormat = "#,##0.00"
            Period111.OutputFormat = "#,##0.00"
            Period121.OutputFormat = "#,##0.00"
            SumofPeriod11.OutputFormat = "#,##0.00"
            SumofPeriod21.OutputFormat = "#,##0.00"
            SumofPeriod31.OutputFormat = "#,##0.00"
            SumofPeriod41.OutputFormat = "#,##0.00"
            SumofPeriod51.OutputFormat = "#,##0.00"
            SumofPeriod61.OutputFormat = "#,##0.00"
            SumofPeriod71.OutputFormat = "#,##0.00"
            SumofPeriod81.OutputFormat = "#,##0.00"
            SumofPeriod91.OutputFormat = "#,##0.00"
            SumofPeriod101.OutputFormat = "#,##0.00"
            SumofPeriod111.OutputFormat = "#,##0.00"
            SumofPeriod121.OutputFormat = "#,##0.00"
        Else
            ' With this format the same 1234.56 prints as "1,235", since the fraction is rounded
            ' for display.
            Period1111.OutputFormat = "#,##0"
            Period21.OutputFormat = "#,##0"
            Period31.OutputFormat = "#,##0"
            Period41.OutputFormat = "#,##0"
            Period51.OutputFormat = "#,##0"
            Period61.OutputFormat = "#,##0"
            Period71.OutputFormat = "#,##0"
            Period81.OutputFormat = "#,##0"
            Period91.OutputFormat = "#,##0"
            Period101.OutputFormat = "#,##0"
            Period111.OutputFormat = "#,##0"
            Period121.OutputFormat = "#,##0"
            SumofPeriod11.OutputFormat = "#,##0"
            SumofPeriod21.OutputFormat = "#,##0"
            SumofPeriod31.OutputFormat = "#,##0"
            SumofPeriod41.OutputFormat = "#,##0"
            SumofPeriod51.OutputFormat = "#,##0"
            SumofPeriod61.OutputFormat = "#,##0"
            SumofPeriod71.OutputFormat = "#,##0"
            SumofPeriod81.OutputFormat = "#,##0"
            SumofPeriod91.OutputFormat = "#,##0"
            SumofPeriod101.OutputFormat = "#,##0"
            SumofPeriod111.OutputFormat = "#,##0"
            SumofPeriod121.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
