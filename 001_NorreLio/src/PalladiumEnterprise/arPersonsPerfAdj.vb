' Report class that picks the number format for its detail amounts and two sets of totals before
' rendering begins. The format depends on the value of DecimalPlaces. Each field's OutputFormat
' must be set in both branches, so the rows and totals always show the same precision.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arPersonsPerfAdj

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ActiveReports raises ReportStart once, before any section is rendered, so these formats
    ''' apply to every row and total the report prints.
    ''' </summary>
    Private Sub arPersonsPerfAdj_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Only a value of exactly 2 gives two decimals. For example, 1234.56 prints as "1,234.56".
        ' Any other value, such as 0 or 3, falls to the whole-number branch.
        If Me.DecimalPlaces.Value = 2 Then
            Me.Revenue1.OutputFormat = "#,##0.00"
            Me.COGS1.OutputFormat = "#,##0.00"
            Me.GP1.OutputFormat = "#,##0.00"
            Me.AdjustedCOGS1.OutputFormat = "#,##0.00"
            Me.TotalCOGS1.OutputFormat = "#,##0.00"
            Me.AdjustedGP1.OutputFormat = "#,##0.00"

            ' The totals use the same pattern as the detail fields in 16–21, so sums line up with
            ' the rows they add.
            Me.SumofRevenue1.OutputFormat = "#,##0.00"
            Me.SumofCOGS1.OutputFormat = "#,##0.00"
            Me.SumofGP1.OutputFormat = "#,##0.00"
            Me.SumofAdjustedCOGS1.OutputFormat = "#,##0.00"
            Me.SumofTotalCOGS1.OutputFormat = "#,##0.00"
            Me.SumofAdjustedGP1.OutputFormat = "#,##0.00"

            Me.SumofRevenue2.OutputFormat = "#,##0.00"
            Me.SumofCOGS2.OutputFormat = "#,##0.00"
            Me.SumofGP2.OutputFormat = "#,##0.00"
            Me.SumofAdjustedCOGS2.OutputFormat = "#,##0.00"
            Me.SumofTotalCOGS2.OutputFormat = "#,##0.00"
            Me.SumofAdjustedGP2.OutputFormat = "#,##0.00"

        Else
            ' Here 1234.56 prints rounded as "1,235". The thousands separator comes from the
            ' current culture.
            Me.Revenue1.OutputFormat = "#,##0"
            Me.COGS1.OutputFormat = "#,##0"
            Me.GP1.OutputFormat = "#,##0"
            Me.AdjustedCOGS1.OutputFormat = "#,##0"
            Me.TotalCOGS1.OutputFormat = "#,##0"
            Me.AdjustedGP1.OutputFormat = "#,##0"

            Me.SumofRevenue1.OutputFormat = "#,##0"
            Me.SumofCOGS1.OutputFormat = "#,##0"
            Me.SumofGP1.OutputFormat = "#,##0"
            Me.SumofAdjustedCOGS1.OutputFormat = "#,##0"
            Me.SumofTotalCOGS1.OutputFormat = "#,##0"
            Me.SumofAdjustedGP1.OutputFormat = "#,##0"

            Me.SumofRevenue2.OutputFormat = "#,##0"
            Me.SumofCOGS2.OutputFormat = "#,##0"
            Me.SumofGP2.OutputFormat = "#,##0"
            Me.SumofAdjustedCOGS2.OutputFormat = "#,##0"
            Me.SumofTotalCOGS2.OutputFormat = "#,##0"
            Me.SumofAdjustedGP2.OutputFormat = "#,##0"

        End If

    End Sub

End Class
End Namespace
