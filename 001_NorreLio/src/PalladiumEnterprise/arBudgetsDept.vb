' A twelve-period budget report that shows revenue and expense groups. At report start, one
' decimal-places setting picks the number format for every period column, every period sum and
' both totals. Each group header is labelled from its Type field. Each group footer gets its grand
' total by adding the twelve period sums it reads back from those controls' text. The footer total
' is then written in the format set at report start.
Namespace NorreLio.PalladiumEnterprise
Public Class arBudgetsDept

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' A Type of 4 is the only value shown as REVENUE; every other Type value is labelled
        ' EXPENSE.
        If Me.Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        Else
            GroupNameType1.Text = "EXPENSE"
        End If

    End Sub

    Private Sub arBudgetsDept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only a value of exactly 2 gives two decimals, and any other value, such as 0 or 3, falls
        ' to whole numbers. This runs before any section is formatted, so
        ' SumofPeriodTotal.OutputFormat is already set when the footer handler reuses it.
        If DecimalPlaces.Value = 2 Then
            Period11111.OutputFormat = "#,##0.00"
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
            Total.OutputFormat = "#,##0.00"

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
            SumofPeriodTotal.OutputFormat = "#,##0.00"

        Else
            ' Whole-number format rounds for display, so 1234.56 shows as "1,235".
            Period11111.OutputFormat = "#,##0"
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
            Total.OutputFormat = "#,##0"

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
            SumofPeriodTotal.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupFooterSection1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.BeforePrint
        Dim nAmount As Decimal

        ' The total comes from each sum control's Text rather than from the data fields. Each text
        ' must therefore parse as a decimal in the current culture, and a blank or non-numeric
        ' value makes Convert.ToDecimal throw.
        nAmount = Convert.ToDecimal(SumofPeriod11.Text) + Convert.ToDecimal(SumofPeriod21.Text) + Convert.ToDecimal(SumofPeriod31.Text) + Convert.ToDecimal(SumofPeriod41.Text) + Convert.ToDecimal(SumofPeriod51.Text) + Convert.ToDecimal(SumofPeriod61.Text) + Convert.ToDecimal(SumofPeriod71.Text) + Convert.ToDecimal(SumofPeriod81.Text) + Convert.ToDecimal(SumofPeriod91.Text) + Convert.ToDecimal(SumofPeriod101.Text) + Convert.ToDecimal(SumofPeriod111.Text) + Convert.ToDecimal(SumofPeriod121.Text)
        ' The total is formatted with the same pattern as the period sums, so it shows the same
        ' number of decimals.
        SumofPeriodTotal.Text = nAmount.ToString(SumofPeriodTotal.OutputFormat)
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
