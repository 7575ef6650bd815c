' Builds a project actual-versus-budget section report that groups rows by project and then by
' stage. ReportStart runs before any section formats: it builds and fills the profit subreport and
' picks the number format for every cost and revenue value and total. Each group header's Format
' handler then writes that group's caption from the current row's fields.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjActVSBudget
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Subreport control that shows the arProjActVSBudgetProfit report built in ReportStart.
    ''' </summary>
    Private WithEvents SRReport As GrapeCity.ActiveReports.SectionReportModel.SubReport
    ''' <summary>
    ''' Declared WithEvents so that GroupHeader1_Format can attach to it through Handles; without
    ''' that, the stage caption would never be set.
    ''' </summary>
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter

    ''' <summary>
    ''' Runs once for each project group, so Text2 shows the values from that group's current row,
    ''' for example "P100 - Depot" for ProjectNumber P100 and ProjectName Depot.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        Text2.Text = Fields("ProjectNumber").Value + " - " + Fields("ProjectName").Value
    End Sub

    ''' <summary>
    ''' Runs once for each stage group. CStr turns whatever type the Stage field holds into the
    ''' label's text.
    ''' </summary>
    Private Sub GroupHeader1_Format(sender As Object, e As EventArgs) Handles GroupHeader1.Format
        Label15.Text = CStr(Fields("Stage").Value)
    End Sub

    Private Sub arProjActVSBudget_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' The subreport is built and filled before it is given to SRReport, so it already has its
        ' footer value and data when it renders.
        sReport = New arProjActVSBudgetProfit
        sReport.ReportFooter.Value = PL_ReportFooter
        ' DataSet.Merge copies this report's rows into the subreport's own dataset, so both
        ' reports work from the same data.
        sReport.DsProjActualVSBudget1.Merge(DsProjActualVSBudget1)
        SRReport.Report = sReport
        ' Only a value of exactly 2 gives two decimals, so 1234.567 prints as "1,234.57". Any
        ' other value, such as 0 or 3, goes to the Else branch.
        If PL_CurrencyDecimal = 2 Then
            CostValue1.OutputFormat = "#,##0.00"
            CostBudgetValue1.OutputFormat = "#,##0.00"
            CostVarianceValue1.OutputFormat = "#,##0.00"
            RevenueValue1.OutputFormat = "#,##0.00"
            RevenueBudgetValue1.OutputFormat = "#,##0.00"
            RevenueVarianceValue1.OutputFormat = "#,##0.00"
            SumofCostValue1.OutputFormat = "#,##0.00"
            SumofCostBudgetValue1.OutputFormat = "#,##0.00"
            SumofCostVarianceValue1.OutputFormat = "#,##0.00"
            SumofRevenueValue1.OutputFormat = "#,##0.00"
            SumofRevenueBudgetValue1.OutputFormat = "#,##0.00"
            SumofRevenueVarianceValue1.OutputFormat = "#,##0.00"
            SumofCostValue2.OutputFormat = "#,##0.00"
            SumofCostBudgetValue2.OutputFormat = "#,##0.00"
            SumofCostVarianceValue2.OutputFormat = "#,##0.00"
            SumofRevenueValue2.OutputFormat = "#,##0.00"
            SumofRevenueBudgetValue2.OutputFormat = "#,##0.00"
            SumofRevenueVarianceValue2.OutputFormat = "#,##0.00"
        Else
            ' Whole-number format rounds to the nearest unit, so 1234.56 prints as "1,235".
            CostValue1.OutputFormat = "#,##0"
            CostBudgetValue1.OutputFormat = "#,##0"
            CostVarianceValue1.OutputFormat = "#,##0"
            RevenueValue1.OutputFormat = "#,##0"
            RevenueBudgetValue1.OutputFormat = "#,##0"
            RevenueVarianceValue1.OutputFormat = "#,##0"
            SumofCostValue1.OutputFormat = "#,##0"
            SumofCostBudgetValue1.OutputFormat = "#,##0"
            SumofCostVarianceValue1.OutputFormat = "#,##0"
            SumofRevenueValue1.OutputFormat = "#,##0"
            SumofRevenueBudgetValue1.OutputFormat = "#,##0"
            SumofRevenueVarianceValue1.OutputFormat = "#,##0"
            SumofCostValue2.OutputFormat = "#,##0"
            SumofCostBudgetValue2.OutputFormat = "#,##0"
            SumofCostVarianceValue2.OutputFormat = "#,##0"
            SumofRevenueValue2.OutputFormat = "#,##0"
            SumofRevenueBudgetValue2.OutputFormat = "#,##0"
            SumofRevenueVarianceValue2.OutputFormat = "#,##0"
        End If

    End Sub
End Class
End Namespace
