' Section report whose start handler picks the number format for its cost and total boxes from the
' system currency-decimal setting.
Namespace NorreLio.PalladiumEnterprise
Public Class arAssetEfficiencySR

    Inherits GrapeCity.ActiveReports.SectionReport
    Public ds As dsAssetEfficiency

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.DataSource = ds
    End Sub

    Private Sub arAssetEfficiencySR_ReportStart(ByVal sender As Object,
                                                ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Only a setting of exactly 2 shows two decimals (1234.56 prints "1,234.56"); any other
        ' setting rounds to whole units ("1,235").
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            txtdecCost1.OutputFormat = "#,##0.00"
            txtdecTotal1.OutputFormat = "#,##0.00"
        Else
            txtdecCost1.OutputFormat = "#,##0"
            txtdecTotal1.OutputFormat = "#,##0"
        End If

    End Sub

End Class
End Namespace
