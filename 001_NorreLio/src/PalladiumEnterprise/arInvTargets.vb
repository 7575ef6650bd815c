' Shows four figures (annual target, period target, period sales and variance) with totals in a
' GrapeCity ActiveReports report. When the report starts, the four total fields get a number
' format chosen from the system currency decimal setting. Each time Section3 is formatted, each of
' the four field values is copied into its text box, rounded to the fewest decimal places that
' keep the value unchanged.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise
Public Class arInvTargets

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on ReportStart, before any section is formatted, so the totals already have their
    ''' format when they print.
    ''' </summary>
    Private Sub arInvTargets_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives two decimals. Every other value, including 3, shows
        ' the totals as whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            SumofAnnualTarget1.OutputFormat = "#,##0.00"
            SumofPeriodTarget1.OutputFormat = "#,##0.00"
            SumofPeriodSales1.OutputFormat = "#,##0.00"
            SumofVariance1.OutputFormat = "#,##0.00"
        Else
            SumofAnnualTarget1.OutputFormat = "#,##0"
            SumofPeriodTarget1.OutputFormat = "#,##0"
            SumofPeriodSales1.OutputFormat = "#,##0"
            SumofVariance1.OutputFormat = "#,##0"
        End If

    End Sub

    ''' <summary>
    ''' Each of the four blocks tries rounding to 0, then 1, then 2 places and keeps the first
    ''' result that equals the raw value. Otherwise it rounds to 3 places. For example, 12.3456
    ''' fails all three tests and shows as 12.346.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' A whole amount such as 500 passes here and shows with no decimal places.
        If Math.Round(Me.Fields("AnnualTarget").Value, 0) = Me.Fields("AnnualTarget").Value Then
            AnnualTarget1.Value = Math.Round(Me.Fields("AnnualTarget").Value, 0)
        ElseIf Math.Round(Me.Fields("AnnualTarget").Value, 1) = Me.Fields("AnnualTarget").Value Then
            AnnualTarget1.Value = Math.Round(Me.Fields("AnnualTarget").Value, 1)
        ElseIf Math.Round(Me.Fields("AnnualTarget").Value, 2) = Me.Fields("AnnualTarget").Value Then
            AnnualTarget1.Value = Math.Round(Me.Fields("AnnualTarget").Value, 2)
        Else
            AnnualTarget1.Value = Math.Round(Me.Fields("AnnualTarget").Value, 3)
        End If

        If Math.Round(Me.Fields("PeriodTarget").Value, 0) = Me.Fields("PeriodTarget").Value Then
            PeriodTarget1.Value = Math.Round(Me.Fields("PeriodTarget").Value, 0)
        ElseIf Math.Round(Me.Fields("PeriodTarget").Value, 1) = Me.Fields("PeriodTarget").Value Then
            PeriodTarget1.Value = Math.Round(Me.Fields("PeriodTarget").Value, 1)
        ElseIf Math.Round(Me.Fields("PeriodTarget").Value, 2) = Me.Fields("PeriodTarget").Value Then
            PeriodTarget1.Value = Math.Round(Me.Fields("PeriodTarget").Value, 2)
        Else
            PeriodTarget1.Value = Math.Round(Me.Fields("PeriodTarget").Value, 3)
        End If

        If Math.Round(Me.Fields("PeriodSales").Value, 0) = Me.Fields("PeriodSales").Value Then
            PeriodSales1.Value = Math.Round(Me.Fields("PeriodSales").Value, 0)
        ElseIf Math.Round(Me.Fields("PeriodSales").Value, 1) = Me.Fields("PeriodSales").Value Then
            PeriodSales1.Value = Math.Round(Me.Fields("PeriodSales").Value, 1)
        ElseIf Math.Round(Me.Fields("PeriodSales").Value, 2) = Me.Fields("PeriodSales").Value Then
            PeriodSales1.Value = Math.Round(Me.Fields("PeriodSales").Value, 2)
        Else
            PeriodSales1.Value = Math.Round(Me.Fields("PeriodSales").Value, 3)
        End If

        ' Variance follows the same rule, so a value such as -42.75 passes at 2 places.
        If Math.Round(Me.Fields("Variance").Value, 0) = Me.Fields("Variance").Value Then
            Variance1.Value = Math.Round(Me.Fields("Variance").Value, 0)
        ElseIf Math.Round(Me.Fields("Variance").Value, 1) = Me.Fields("Variance").Value Then
            Variance1.Value = Math.Round(Me.Fields("Variance").Value, 1)
        ElseIf Math.Round(Me.Fields("Variance").Value, 2) = Me.Fields("Variance").Value Then
            Variance1.Value = Math.Round(Me.Fields("Variance").Value, 2)
        Else
            Variance1.Value = Math.Round(Me.Fields("Variance").Value, 3)
        End If

    End Sub


End Class
End Namespace
