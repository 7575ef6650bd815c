Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjActVSBudget
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjActVSBudget))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostBudgetQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostBudgetValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostVarianceQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostVarianceValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RevenueQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RevenueValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RevenueBudgetQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RevenueBudgetValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RevenueVarianceQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RevenueVarianceValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofCostQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostBudgetQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostBudgetValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostVarianceQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostVarianceValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueBudgetQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueBudgetValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueVarianceQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueVarianceValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SRReport = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofCostQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostBudgetValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostVarianceQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostVarianceValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostBudgetQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueBudgetQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueBudgetValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueVarianceQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenueVarianceValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.asat = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProjActualVSBudget1 = New NorreLio.PalladiumEnterprise.dsProjActualVSBudget()
        Me.VarianceCostQty = New GrapeCity.ActiveReports.Data.Field()
        Me.VarianceCostValue = New GrapeCity.ActiveReports.Data.Field()
        Me.VarianceRevenueQty = New GrapeCity.ActiveReports.Data.Field()
        Me.VarianceRevenueValue = New GrapeCity.ActiveReports.Data.Field()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostBudgetQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostBudgetValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostVarianceQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostVarianceValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevenueQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevenueValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevenueBudgetQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevenueBudgetValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevenueVarianceQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevenueVarianceValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostBudgetQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostBudgetValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostVarianceQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostVarianceValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueBudgetQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueBudgetValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueVarianceQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueVarianceValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostBudgetValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostVarianceQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostVarianceValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCostBudgetQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueBudgetQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueBudgetValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueVarianceQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenueVarianceValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsProjActualVSBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDescription1, Me.CostQty1, Me.CostValue1, Me.CostBudgetQty1, Me.CostBudgetValue1, Me.CostVarianceQty1, Me.CostVarianceValue1, Me.RevenueQty1, Me.RevenueValue1, Me.RevenueBudgetQty1, Me.RevenueBudgetValue1, Me.RevenueVarianceQty1, Me.RevenueVarianceValue1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.CanGrow = False
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.142!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-c" &
    "har-set: 0"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 0.812!
        '
        'PartDescription1
        '
        Me.PartDescription1.DataField = "PartDescription"
        Me.PartDescription1.Height = 0.15!
        Me.PartDescription1.Left = 1.004!
        Me.PartDescription1.Name = "PartDescription1"
        Me.PartDescription1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-c" &
    "har-set: 0"
        Me.PartDescription1.Text = "PartDescription"
        Me.PartDescription1.Top = 0.0!
        Me.PartDescription1.Width = 1.758!
        '
        'CostQty1
        '
        Me.CostQty1.CanGrow = False
        Me.CostQty1.DataField = "CostQty"
        Me.CostQty1.Height = 0.15!
        Me.CostQty1.Left = 2.812!
        Me.CostQty1.Name = "CostQty1"
        Me.CostQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.CostQty1.Text = "CostQty"
        Me.CostQty1.Top = 0.001!
        Me.CostQty1.Width = 0.6000001!
        '
        'CostValue1
        '
        Me.CostValue1.CanGrow = False
        Me.CostValue1.DataField = "CostValue"
        Me.CostValue1.Height = 0.15!
        Me.CostValue1.Left = 3.462!
        Me.CostValue1.Name = "CostValue1"
        Me.CostValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.CostValue1.Text = "CostValue"
        Me.CostValue1.Top = 0.001!
        Me.CostValue1.Width = 0.7089997!
        '
        'CostBudgetQty1
        '
        Me.CostBudgetQty1.CanGrow = False
        Me.CostBudgetQty1.DataField = "BudgetQty"
        Me.CostBudgetQty1.Height = 0.15!
        Me.CostBudgetQty1.Left = 4.229!
        Me.CostBudgetQty1.Name = "CostBudgetQty1"
        Me.CostBudgetQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.CostBudgetQty1.Text = "BudgetQty"
        Me.CostBudgetQty1.Top = 0.0!
        Me.CostBudgetQty1.Width = 0.5999997!
        '
        'CostBudgetValue1
        '
        Me.CostBudgetValue1.CanGrow = False
        Me.CostBudgetValue1.DataField = "BudgetCost"
        Me.CostBudgetValue1.Height = 0.15!
        Me.CostBudgetValue1.Left = 4.879!
        Me.CostBudgetValue1.Name = "CostBudgetValue1"
        Me.CostBudgetValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.CostBudgetValue1.Text = "BudgetCost"
        Me.CostBudgetValue1.Top = 0.0!
        Me.CostBudgetValue1.Width = 0.7090001!
        '
        'CostVarianceQty1
        '
        Me.CostVarianceQty1.CanGrow = False
        Me.CostVarianceQty1.DataField = "VarianceCostQty"
        Me.CostVarianceQty1.Height = 0.15!
        Me.CostVarianceQty1.Left = 5.638!
        Me.CostVarianceQty1.Name = "CostVarianceQty1"
        Me.CostVarianceQty1.OutputFormat = resources.GetString("CostVarianceQty1.OutputFormat")
        Me.CostVarianceQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.CostVarianceQty1.Text = "'= [@VarianceCostQty] "
        Me.CostVarianceQty1.Top = 0.0!
        Me.CostVarianceQty1.Width = 0.5999999!
        '
        'CostVarianceValue1
        '
        Me.CostVarianceValue1.CanGrow = False
        Me.CostVarianceValue1.DataField = "VarianceCostValue"
        Me.CostVarianceValue1.Height = 0.15!
        Me.CostVarianceValue1.Left = 6.288!
        Me.CostVarianceValue1.Name = "CostVarianceValue1"
        Me.CostVarianceValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.CostVarianceValue1.Text = "'= [@VarianceCostValue] "
        Me.CostVarianceValue1.Top = 0.0!
        Me.CostVarianceValue1.Width = 0.7090001!
        '
        'RevenueQty1
        '
        Me.RevenueQty1.CanGrow = False
        Me.RevenueQty1.DataField = "RevenueQty"
        Me.RevenueQty1.Height = 0.15!
        Me.RevenueQty1.Left = 7.047!
        Me.RevenueQty1.Name = "RevenueQty1"
        Me.RevenueQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RevenueQty1.Text = "RevenueQty"
        Me.RevenueQty1.Top = 0.0!
        Me.RevenueQty1.Width = 0.6!
        '
        'RevenueValue1
        '
        Me.RevenueValue1.CanGrow = False
        Me.RevenueValue1.DataField = "RevenueValue"
        Me.RevenueValue1.Height = 0.15!
        Me.RevenueValue1.Left = 7.697001!
        Me.RevenueValue1.Name = "RevenueValue1"
        Me.RevenueValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RevenueValue1.Text = "RevenueValue"
        Me.RevenueValue1.Top = 0.0!
        Me.RevenueValue1.Width = 0.7089996!
        '
        'RevenueBudgetQty1
        '
        Me.RevenueBudgetQty1.CanGrow = False
        Me.RevenueBudgetQty1.DataField = "BudgetQty"
        Me.RevenueBudgetQty1.Height = 0.15!
        Me.RevenueBudgetQty1.Left = 8.456!
        Me.RevenueBudgetQty1.Name = "RevenueBudgetQty1"
        Me.RevenueBudgetQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RevenueBudgetQty1.Text = "BudgetQty"
        Me.RevenueBudgetQty1.Top = 0.0!
        Me.RevenueBudgetQty1.Width = 0.6000004!
        '
        'RevenueBudgetValue1
        '
        Me.RevenueBudgetValue1.CanGrow = False
        Me.RevenueBudgetValue1.DataField = "BudgetRevenue"
        Me.RevenueBudgetValue1.Height = 0.15!
        Me.RevenueBudgetValue1.Left = 9.106001!
        Me.RevenueBudgetValue1.Name = "RevenueBudgetValue1"
        Me.RevenueBudgetValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.RevenueBudgetValue1.Text = "BudgetRevenue"
        Me.RevenueBudgetValue1.Top = 0.0!
        Me.RevenueBudgetValue1.Width = 0.7089996!
        '
        'RevenueVarianceQty1
        '
        Me.RevenueVarianceQty1.CanGrow = False
        Me.RevenueVarianceQty1.DataField = "VarianceRevenueQty"
        Me.RevenueVarianceQty1.Height = 0.15!
        Me.RevenueVarianceQty1.Left = 9.865001!
        Me.RevenueVarianceQty1.Name = "RevenueVarianceQty1"
        Me.RevenueVarianceQty1.OutputFormat = resources.GetString("RevenueVarianceQty1.OutputFormat")
        Me.RevenueVarianceQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.RevenueVarianceQty1.Text = "'= [@VarianceRevenueQty]"
        Me.RevenueVarianceQty1.Top = 0.0!
        Me.RevenueVarianceQty1.Width = 0.5999994!
        '
        'RevenueVarianceValue1
        '
        Me.RevenueVarianceValue1.CanGrow = False
        Me.RevenueVarianceValue1.DataField = "VarianceRevenueValue"
        Me.RevenueVarianceValue1.Height = 0.15!
        Me.RevenueVarianceValue1.Left = 10.515!
        Me.RevenueVarianceValue1.Name = "RevenueVarianceValue1"
        Me.RevenueVarianceValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.RevenueVarianceValue1.Text = "'= [@VarianceRevenueValue]"
        Me.RevenueVarianceValue1.Top = 0.0!
        Me.RevenueVarianceValue1.Width = 0.7090006!
        '
        'Section1
        '
        Me.Section1.Height = 0.2569444!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofCostQty2, Me.SumofCostValue2, Me.SumofCostBudgetQty2, Me.SumofCostBudgetValue2, Me.SumofCostVarianceQty2, Me.SumofCostVarianceValue2, Me.SumofRevenueQty2, Me.SumofRevenueValue2, Me.SumofRevenueBudgetQty2, Me.SumofRevenueBudgetValue2, Me.SumofRevenueVarianceQty2, Me.SumofRevenueVarianceValue2, Me.SRReport})
        Me.Section4.Height = 1.552!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofCostQty2
        '
        Me.SumofCostQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCostQty2.CanGrow = False
        Me.SumofCostQty2.DataField = "CostQty"
        Me.SumofCostQty2.Height = 0.15!
        Me.SumofCostQty2.Left = 2.812!
        Me.SumofCostQty2.Name = "SumofCostQty2"
        Me.SumofCostQty2.OutputFormat = resources.GetString("SumofCostQty2.OutputFormat")
        Me.SumofCostQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostQty2.SummaryGroup = "Section1"
        Me.SumofCostQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostQty2.Text = "Sum ({tblActualVSBudget.CostQty})"
        Me.SumofCostQty2.Top = 0.001!
        Me.SumofCostQty2.Width = 0.6000001!
        '
        'SumofCostValue2
        '
        Me.SumofCostValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCostValue2.CanGrow = False
        Me.SumofCostValue2.DataField = "CostValue"
        Me.SumofCostValue2.Height = 0.15!
        Me.SumofCostValue2.Left = 3.462!
        Me.SumofCostValue2.Name = "SumofCostValue2"
        Me.SumofCostValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostValue2.SummaryGroup = "Section1"
        Me.SumofCostValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostValue2.Text = "Sum ({tblActualVSBudget.CostValue})"
        Me.SumofCostValue2.Top = 0.001!
        Me.SumofCostValue2.Width = 0.7090001!
        '
        'SumofCostBudgetQty2
        '
        Me.SumofCostBudgetQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCostBudgetQty2.CanGrow = False
        Me.SumofCostBudgetQty2.DataField = "BudgetQty"
        Me.SumofCostBudgetQty2.Height = 0.15!
        Me.SumofCostBudgetQty2.Left = 4.229!
        Me.SumofCostBudgetQty2.Name = "SumofCostBudgetQty2"
        Me.SumofCostBudgetQty2.OutputFormat = resources.GetString("SumofCostBudgetQty2.OutputFormat")
        Me.SumofCostBudgetQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostBudgetQty2.SummaryGroup = "Section1"
        Me.SumofCostBudgetQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostBudgetQty2.Text = "Sum ({tblActualVSBudget.BudgetQty})"
        Me.SumofCostBudgetQty2.Top = 0.0!
        Me.SumofCostBudgetQty2.Width = 0.5999997!
        '
        'SumofCostBudgetValue2
        '
        Me.SumofCostBudgetValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCostBudgetValue2.CanGrow = False
        Me.SumofCostBudgetValue2.DataField = "BudgetCost"
        Me.SumofCostBudgetValue2.Height = 0.15!
        Me.SumofCostBudgetValue2.Left = 4.879!
        Me.SumofCostBudgetValue2.Name = "SumofCostBudgetValue2"
        Me.SumofCostBudgetValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostBudgetValue2.SummaryGroup = "Section1"
        Me.SumofCostBudgetValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostBudgetValue2.Text = "Sum ({tblActualVSBudget.BudgetCost})"
        Me.SumofCostBudgetValue2.Top = 0.0!
        Me.SumofCostBudgetValue2.Width = 0.7090001!
        '
        'SumofCostVarianceQty2
        '
        Me.SumofCostVarianceQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCostVarianceQty2.CanGrow = False
        Me.SumofCostVarianceQty2.DataField = "VarianceCostQty"
        Me.SumofCostVarianceQty2.Height = 0.15!
        Me.SumofCostVarianceQty2.Left = 5.638!
        Me.SumofCostVarianceQty2.Name = "SumofCostVarianceQty2"
        Me.SumofCostVarianceQty2.OutputFormat = resources.GetString("SumofCostVarianceQty2.OutputFormat")
        Me.SumofCostVarianceQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostVarianceQty2.SummaryGroup = "Section1"
        Me.SumofCostVarianceQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostVarianceQty2.Text = "Sum ({@VarianceCostQty})"
        Me.SumofCostVarianceQty2.Top = 0.0!
        Me.SumofCostVarianceQty2.Width = 0.5999998!
        '
        'SumofCostVarianceValue2
        '
        Me.SumofCostVarianceValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCostVarianceValue2.CanGrow = False
        Me.SumofCostVarianceValue2.DataField = "VarianceCostValue"
        Me.SumofCostVarianceValue2.Height = 0.15!
        Me.SumofCostVarianceValue2.Left = 6.288!
        Me.SumofCostVarianceValue2.Name = "SumofCostVarianceValue2"
        Me.SumofCostVarianceValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostVarianceValue2.SummaryGroup = "Section1"
        Me.SumofCostVarianceValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostVarianceValue2.Text = "Sum ({@VarianceCostValue})"
        Me.SumofCostVarianceValue2.Top = 0.0!
        Me.SumofCostVarianceValue2.Width = 0.7090001!
        '
        'SumofRevenueQty2
        '
        Me.SumofRevenueQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenueQty2.CanGrow = False
        Me.SumofRevenueQty2.DataField = "RevenueQty"
        Me.SumofRevenueQty2.Height = 0.15!
        Me.SumofRevenueQty2.Left = 7.047!
        Me.SumofRevenueQty2.Name = "SumofRevenueQty2"
        Me.SumofRevenueQty2.OutputFormat = resources.GetString("SumofRevenueQty2.OutputFormat")
        Me.SumofRevenueQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueQty2.SummaryGroup = "Section1"
        Me.SumofRevenueQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenueQty2.Text = "Sum ({tblActualVSBudget.RevenueQty})"
        Me.SumofRevenueQty2.Top = 0.0!
        Me.SumofRevenueQty2.Width = 0.6!
        '
        'SumofRevenueValue2
        '
        Me.SumofRevenueValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenueValue2.CanGrow = False
        Me.SumofRevenueValue2.DataField = "RevenueValue"
        Me.SumofRevenueValue2.Height = 0.15!
        Me.SumofRevenueValue2.Left = 7.697001!
        Me.SumofRevenueValue2.Name = "SumofRevenueValue2"
        Me.SumofRevenueValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueValue2.SummaryGroup = "Section1"
        Me.SumofRevenueValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenueValue2.Text = "Sum ({tblActualVSBudget.RevenueValue})"
        Me.SumofRevenueValue2.Top = 0.0!
        Me.SumofRevenueValue2.Width = 0.7089996!
        '
        'SumofRevenueBudgetQty2
        '
        Me.SumofRevenueBudgetQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenueBudgetQty2.CanGrow = False
        Me.SumofRevenueBudgetQty2.DataField = "BudgetQty"
        Me.SumofRevenueBudgetQty2.Height = 0.15!
        Me.SumofRevenueBudgetQty2.Left = 8.456!
        Me.SumofRevenueBudgetQty2.Name = "SumofRevenueBudgetQty2"
        Me.SumofRevenueBudgetQty2.OutputFormat = resources.GetString("SumofRevenueBudgetQty2.OutputFormat")
        Me.SumofRevenueBudgetQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueBudgetQty2.SummaryGroup = "Section1"
        Me.SumofRevenueBudgetQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenueBudgetQty2.Text = "Sum ({tblActualVSBudget.BudgetQty})"
        Me.SumofRevenueBudgetQty2.Top = 0.0!
        Me.SumofRevenueBudgetQty2.Width = 0.6000004!
        '
        'SumofRevenueBudgetValue2
        '
        Me.SumofRevenueBudgetValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenueBudgetValue2.CanGrow = False
        Me.SumofRevenueBudgetValue2.DataField = "BudgetRevenue"
        Me.SumofRevenueBudgetValue2.Height = 0.15!
        Me.SumofRevenueBudgetValue2.Left = 9.106001!
        Me.SumofRevenueBudgetValue2.Name = "SumofRevenueBudgetValue2"
        Me.SumofRevenueBudgetValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.SumofRevenueBudgetValue2.SummaryGroup = "Section1"
        Me.SumofRevenueBudgetValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenueBudgetValue2.Text = "Sum ({tblActualVSBudget.BudgetRevenue})"
        Me.SumofRevenueBudgetValue2.Top = 0.0!
        Me.SumofRevenueBudgetValue2.Width = 0.7089996!
        '
        'SumofRevenueVarianceQty2
        '
        Me.SumofRevenueVarianceQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenueVarianceQty2.CanGrow = False
        Me.SumofRevenueVarianceQty2.DataField = "VarianceRevenueQty"
        Me.SumofRevenueVarianceQty2.Height = 0.15!
        Me.SumofRevenueVarianceQty2.Left = 9.865001!
        Me.SumofRevenueVarianceQty2.Name = "SumofRevenueVarianceQty2"
        Me.SumofRevenueVarianceQty2.OutputFormat = resources.GetString("SumofRevenueVarianceQty2.OutputFormat")
        Me.SumofRevenueVarianceQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueVarianceQty2.SummaryGroup = "Section1"
        Me.SumofRevenueVarianceQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenueVarianceQty2.Text = "Sum ({@VarianceRevenueQty})"
        Me.SumofRevenueVarianceQty2.Top = 0.0!
        Me.SumofRevenueVarianceQty2.Width = 0.5999994!
        '
        'SumofRevenueVarianceValue2
        '
        Me.SumofRevenueVarianceValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenueVarianceValue2.CanGrow = False
        Me.SumofRevenueVarianceValue2.DataField = "VarianceRevenueValue"
        Me.SumofRevenueVarianceValue2.Height = 0.15!
        Me.SumofRevenueVarianceValue2.Left = 10.515!
        Me.SumofRevenueVarianceValue2.Name = "SumofRevenueVarianceValue2"
        Me.SumofRevenueVarianceValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueVarianceValue2.SummaryGroup = "Section1"
        Me.SumofRevenueVarianceValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenueVarianceValue2.Text = "Sum ({@VarianceRevenueValue})"
        Me.SumofRevenueVarianceValue2.Top = 0.0!
        Me.SumofRevenueVarianceValue2.Width = 0.7090005!
        '
        'SRReport
        '
        Me.SRReport.CloseBorder = False
        Me.SRReport.Height = 1.0!
        Me.SRReport.Left = 0.083!
        Me.SRReport.Name = "SRReport"
        Me.SRReport.Report = Nothing
        Me.SRReport.ReportName = "arProjActVSBudgetProfit.vb"
        Me.SRReport.Tag = ""
        Me.SRReport.Top = 0.354!
        Me.SRReport.Width = 9.053!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text16, Me.Text20, Me.Text14, Me.Text15, Me.Text18, Me.Text19, Me.Text21, Me.Text22, Me.Text23, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14})
        Me.Section2.Height = 1.181!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2636667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.083333!
        '
        'Text16
        '
        Me.Text16.DataField = "= +""Project Actual VS Budget Summary As At:"" +param:asat"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "Project Actual VS Budget Summary As At: " & Global.Microsoft.VisualBasic.ChrW(10) & "{?AsAt}"
        Me.Text16.Top = 0.374!
        Me.Text16.Width = 4.916667!
        '
        'Text20
        '
        Me.Text20.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Height = 0.15!
        Me.Text20.HyperLink = Nothing
        Me.Text20.Left = 2.812!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text20.Text = "COST"
        Me.Text20.Top = 0.597!
        Me.Text20.Width = 4.185!
        '
        'Text14
        '
        Me.Text14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 2.812333!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text14.Text = "Actual"
        Me.Text14.Top = 0.7916666!
        Me.Text14.Width = 1.358667!
        '
        'Text15
        '
        Me.Text15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Height = 0.15!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 4.229001!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text15.Text = "Budget"
        Me.Text15.Top = 0.791!
        Me.Text15.Width = 1.359!
        '
        'Text18
        '
        Me.Text18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Height = 0.15!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 5.638!
        Me.Text18.Name = "Text18"
        Me.Text18.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text18.Text = "Variance"
        Me.Text18.Top = 0.791!
        Me.Text18.Width = 1.359!
        '
        'Text19
        '
        Me.Text19.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text19.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text19.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text19.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text19.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text19.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text19.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text19.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text19.Height = 0.15!
        Me.Text19.HyperLink = Nothing
        Me.Text19.Left = 7.047001!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text19.Text = "REVENUE"
        Me.Text19.Top = 0.597!
        Me.Text19.Width = 4.177!
        '
        'Text21
        '
        Me.Text21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Height = 0.15!
        Me.Text21.HyperLink = Nothing
        Me.Text21.Left = 7.047001!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text21.Text = "Actual"
        Me.Text21.Top = 0.791!
        Me.Text21.Width = 1.359!
        '
        'Text22
        '
        Me.Text22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Height = 0.15!
        Me.Text22.HyperLink = Nothing
        Me.Text22.Left = 8.456001!
        Me.Text22.Name = "Text22"
        Me.Text22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text22.Text = "Budget"
        Me.Text22.Top = 0.791!
        Me.Text22.Width = 1.359!
        '
        'Text23
        '
        Me.Text23.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Height = 0.15!
        Me.Text23.HyperLink = Nothing
        Me.Text23.Left = 9.865002!
        Me.Text23.Name = "Text23"
        Me.Text23.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text23.Text = "Variance"
        Me.Text23.Top = 0.791!
        Me.Text23.Width = 1.359!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.672001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.551969!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.1420001!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.9860001!
        Me.Label1.Width = 0.812!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.004!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.986!
        Me.Label2.Width = 1.758!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.812!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Qty"
        Me.Label3.Top = 0.987!
        Me.Label3.Width = 0.6!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.462!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Value"
        Me.Label4.Top = 0.987!
        Me.Label4.Width = 0.7090001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.229!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.9860001!
        Me.Label5.Width = 0.6!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.879!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Value"
        Me.Label6.Top = 0.9860001!
        Me.Label6.Width = 0.709!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.638!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Qty"
        Me.Label7.Top = 0.9860001!
        Me.Label7.Width = 0.6!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.288!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Value"
        Me.Label8.Top = 0.9860001!
        Me.Label8.Width = 0.709!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 7.047!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right"
        Me.Label9.Text = "Qty"
        Me.Label9.Top = 0.9860001!
        Me.Label9.Width = 0.6!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 7.697001!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; text-align: right"
        Me.Label10.Text = "Value"
        Me.Label10.Top = 0.9860001!
        Me.Label10.Width = 0.709!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 8.456!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; text-align: right"
        Me.Label11.Text = "Qty"
        Me.Label11.Top = 0.9860001!
        Me.Label11.Width = 0.6!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 9.106001!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: right"
        Me.Label12.Text = "Value"
        Me.Label12.Top = 0.9860001!
        Me.Label12.Width = 0.709!
        '
        'Label13
        '
        Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 10.515!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8pt; text-align: right"
        Me.Label13.Text = "Value"
        Me.Label13.Top = 0.9860001!
        Me.Label13.Width = 0.709!
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 9.865001!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8pt; text-align: right"
        Me.Label14.Text = "Qty"
        Me.Label14.Top = 0.9860001!
        Me.Label14.Width = 0.6!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.Section5.Height = 0.28125!
        Me.Section5.Name = "Section5"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 7.331001!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text1.Text = "Powered by Contoso Ltd® - ©2017 (www.contoso.example)"
        Me.Text1.Top = 0.083!
        Me.Text1.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.167!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 2.297!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text2})
        Me.GroupHeaderSection1.DataField = "ProjectNumber"
        Me.GroupHeaderSection1.Height = 0.185!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text2
        '
        Me.Text2.Height = 0.15!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 0.167!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.Text2.Text = "{tblActualVSBudget.ProjectNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblActualVSBudget.ProjectName}"
        Me.Text2.Top = 0.033!
        Me.Text2.Width = 11.0!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofCostQty1, Me.SumofCostBudgetValue1, Me.SumofCostValue1, Me.SumofCostVarianceQty1, Me.SumofCostVarianceValue1, Me.SumofRevenueQty1, Me.SumofRevenueValue1, Me.SumofCostBudgetQty1, Me.SumofRevenueBudgetQty1, Me.SumofRevenueBudgetValue1, Me.SumofRevenueVarianceQty1, Me.SumofRevenueVarianceValue1})
        Me.GroupFooterSection1.Height = 0.2326389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofCostQty1
        '
        Me.SumofCostQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostQty1.CanGrow = False
        Me.SumofCostQty1.DataField = "CostQty"
        Me.SumofCostQty1.Height = 0.15!
        Me.SumofCostQty1.Left = 2.812!
        Me.SumofCostQty1.Name = "SumofCostQty1"
        Me.SumofCostQty1.OutputFormat = resources.GetString("SumofCostQty1.OutputFormat")
        Me.SumofCostQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostQty1.Text = "Sum ({tblActualVSBudget.CostQty}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofCostQty1.Top = 0.028!
        Me.SumofCostQty1.Width = 0.6000002!
        '
        'SumofCostBudgetValue1
        '
        Me.SumofCostBudgetValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostBudgetValue1.CanGrow = False
        Me.SumofCostBudgetValue1.DataField = "BudgetCost"
        Me.SumofCostBudgetValue1.Height = 0.15!
        Me.SumofCostBudgetValue1.Left = 4.879!
        Me.SumofCostBudgetValue1.Name = "SumofCostBudgetValue1"
        Me.SumofCostBudgetValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostBudgetValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostBudgetValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostBudgetValue1.Text = "Sum ({tblActualVSBudget.BudgetCost}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofCostBudgetValue1.Top = 0.028!
        Me.SumofCostBudgetValue1.Width = 0.7090001!
        '
        'SumofCostValue1
        '
        Me.SumofCostValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostValue1.CanGrow = False
        Me.SumofCostValue1.DataField = "CostValue"
        Me.SumofCostValue1.Height = 0.15!
        Me.SumofCostValue1.Left = 3.462!
        Me.SumofCostValue1.Name = "SumofCostValue1"
        Me.SumofCostValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostValue1.Text = "Sum ({tblActualVSBudget.CostValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofCostValue1.Top = 0.029!
        Me.SumofCostValue1.Width = 0.7089996!
        '
        'SumofCostVarianceQty1
        '
        Me.SumofCostVarianceQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostVarianceQty1.CanGrow = False
        Me.SumofCostVarianceQty1.DataField = "VarianceCostQty"
        Me.SumofCostVarianceQty1.Height = 0.15!
        Me.SumofCostVarianceQty1.Left = 5.638!
        Me.SumofCostVarianceQty1.Name = "SumofCostVarianceQty1"
        Me.SumofCostVarianceQty1.OutputFormat = resources.GetString("SumofCostVarianceQty1.OutputFormat")
        Me.SumofCostVarianceQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostVarianceQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostVarianceQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostVarianceQty1.Text = "Sum ({@VarianceCostQty}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofCostVarianceQty1.Top = 0.028!
        Me.SumofCostVarianceQty1.Width = 0.5999998!
        '
        'SumofCostVarianceValue1
        '
        Me.SumofCostVarianceValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostVarianceValue1.CanGrow = False
        Me.SumofCostVarianceValue1.DataField = "VarianceCostValue"
        Me.SumofCostVarianceValue1.Height = 0.15!
        Me.SumofCostVarianceValue1.Left = 6.288!
        Me.SumofCostVarianceValue1.Name = "SumofCostVarianceValue1"
        Me.SumofCostVarianceValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.SumofCostVarianceValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostVarianceValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostVarianceValue1.Text = "Sum ({@VarianceCostValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofCostVarianceValue1.Top = 0.028!
        Me.SumofCostVarianceValue1.Width = 0.7090002!
        '
        'SumofRevenueQty1
        '
        Me.SumofRevenueQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenueQty1.CanGrow = False
        Me.SumofRevenueQty1.DataField = "RevenueQty"
        Me.SumofRevenueQty1.Height = 0.15!
        Me.SumofRevenueQty1.Left = 7.047!
        Me.SumofRevenueQty1.Name = "SumofRevenueQty1"
        Me.SumofRevenueQty1.OutputFormat = resources.GetString("SumofRevenueQty1.OutputFormat")
        Me.SumofRevenueQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenueQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenueQty1.Text = "Sum ({tblActualVSBudget.RevenueQty}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofRevenueQty1.Top = 0.028!
        Me.SumofRevenueQty1.Width = 0.6!
        '
        'SumofRevenueValue1
        '
        Me.SumofRevenueValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenueValue1.CanGrow = False
        Me.SumofRevenueValue1.DataField = "RevenueValue"
        Me.SumofRevenueValue1.Height = 0.15!
        Me.SumofRevenueValue1.Left = 7.697001!
        Me.SumofRevenueValue1.Name = "SumofRevenueValue1"
        Me.SumofRevenueValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenueValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenueValue1.Text = "Sum ({tblActualVSBudget.RevenueValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofRevenueValue1.Top = 0.028!
        Me.SumofRevenueValue1.Width = 0.7089996!
        '
        'SumofCostBudgetQty1
        '
        Me.SumofCostBudgetQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostBudgetQty1.CanGrow = False
        Me.SumofCostBudgetQty1.DataField = "BudgetQty"
        Me.SumofCostBudgetQty1.Height = 0.15!
        Me.SumofCostBudgetQty1.Left = 4.229!
        Me.SumofCostBudgetQty1.Name = "SumofCostBudgetQty1"
        Me.SumofCostBudgetQty1.OutputFormat = resources.GetString("SumofCostBudgetQty1.OutputFormat")
        Me.SumofCostBudgetQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofCostBudgetQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostBudgetQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostBudgetQty1.Text = "Sum ({tblActualVSBudget.BudgetQty}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofCostBudgetQty1.Top = 0.028!
        Me.SumofCostBudgetQty1.Width = 0.5999997!
        '
        'SumofRevenueBudgetQty1
        '
        Me.SumofRevenueBudgetQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenueBudgetQty1.CanGrow = False
        Me.SumofRevenueBudgetQty1.DataField = "BudgetQty"
        Me.SumofRevenueBudgetQty1.Height = 0.15!
        Me.SumofRevenueBudgetQty1.Left = 8.456!
        Me.SumofRevenueBudgetQty1.Name = "SumofRevenueBudgetQty1"
        Me.SumofRevenueBudgetQty1.OutputFormat = resources.GetString("SumofRevenueBudgetQty1.OutputFormat")
        Me.SumofRevenueBudgetQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueBudgetQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenueBudgetQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenueBudgetQty1.Text = "Sum ({tblActualVSBudget.BudgetQty}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofRevenueBudgetQty1.Top = 0.028!
        Me.SumofRevenueBudgetQty1.Width = 0.6000004!
        '
        'SumofRevenueBudgetValue1
        '
        Me.SumofRevenueBudgetValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenueBudgetValue1.CanGrow = False
        Me.SumofRevenueBudgetValue1.DataField = "BudgetRevenue"
        Me.SumofRevenueBudgetValue1.Height = 0.15!
        Me.SumofRevenueBudgetValue1.Left = 9.106001!
        Me.SumofRevenueBudgetValue1.Name = "SumofRevenueBudgetValue1"
        Me.SumofRevenueBudgetValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.SumofRevenueBudgetValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenueBudgetValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenueBudgetValue1.Text = "Sum ({tblActualVSBudget.BudgetRevenue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofRevenueBudgetValue1.Top = 0.028!
        Me.SumofRevenueBudgetValue1.Width = 0.7089996!
        '
        'SumofRevenueVarianceQty1
        '
        Me.SumofRevenueVarianceQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenueVarianceQty1.CanGrow = False
        Me.SumofRevenueVarianceQty1.DataField = "VarianceRevenueQty"
        Me.SumofRevenueVarianceQty1.Height = 0.15!
        Me.SumofRevenueVarianceQty1.Left = 9.865001!
        Me.SumofRevenueVarianceQty1.Name = "SumofRevenueVarianceQty1"
        Me.SumofRevenueVarianceQty1.OutputFormat = resources.GetString("SumofRevenueVarianceQty1.OutputFormat")
        Me.SumofRevenueVarianceQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" &
    "-char-set: 0"
        Me.SumofRevenueVarianceQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenueVarianceQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenueVarianceQty1.Text = "Sum ({@VarianceRevenueQty}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofRevenueVarianceQty1.Top = 0.028!
        Me.SumofRevenueVarianceQty1.Width = 0.5999994!
        '
        'SumofRevenueVarianceValue1
        '
        Me.SumofRevenueVarianceValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenueVarianceValue1.CanGrow = False
        Me.SumofRevenueVarianceValue1.DataField = "VarianceRevenueValue"
        Me.SumofRevenueVarianceValue1.Height = 0.15!
        Me.SumofRevenueVarianceValue1.Left = 10.515!
        Me.SumofRevenueVarianceValue1.Name = "SumofRevenueVarianceValue1"
        Me.SumofRevenueVarianceValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRevenueVarianceValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenueVarianceValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenueVarianceValue1.Text = "Sum ({@VarianceRevenueValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofRevenueVarianceValue1.Top = 0.028!
        Me.SumofRevenueVarianceValue1.Width = 0.7090006!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'asat
        '
        Me.asat.DefaultValue = ""
        Me.asat.Key = "asat"
        Me.asat.Prompt = Nothing
        Me.asat.PromptUser = False
        Me.asat.QueryCreated = False
        Me.asat.Tag = Nothing
        Me.asat.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsProjActualVSBudget1
        '
        Me.DsProjActualVSBudget1.DataSetName = "dsProjActualVSBudget"
        Me.DsProjActualVSBudget1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VarianceCostQty
        '
        Me.VarianceCostQty.DefaultValue = Nothing
        Me.VarianceCostQty.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.[Decimal]
        Me.VarianceCostQty.Formula = "CostQty - BudgetQty"
        Me.VarianceCostQty.Name = "VarianceCostQty"
        Me.VarianceCostQty.Tag = Nothing
        '
        'VarianceCostValue
        '
        Me.VarianceCostValue.DefaultValue = Nothing
        Me.VarianceCostValue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Currency
        Me.VarianceCostValue.Formula = "CostValue -BudgetCost"
        Me.VarianceCostValue.Name = "VarianceCostValue"
        Me.VarianceCostValue.Tag = Nothing
        '
        'VarianceRevenueQty
        '
        Me.VarianceRevenueQty.DefaultValue = Nothing
        Me.VarianceRevenueQty.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.[Decimal]
        Me.VarianceRevenueQty.Formula = "RevenueQty - BudgetQty"
        Me.VarianceRevenueQty.Name = "VarianceRevenueQty"
        Me.VarianceRevenueQty.Tag = Nothing
        '
        'VarianceRevenueValue
        '
        Me.VarianceRevenueValue.DefaultValue = Nothing
        Me.VarianceRevenueValue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Currency
        Me.VarianceRevenueValue.Formula = "RevenueValue - BudgetRevenue"
        Me.VarianceRevenueValue.Name = "VarianceRevenueValue"
        Me.VarianceRevenueValue.Tag = Nothing
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label15})
        Me.GroupHeader1.DataField = "Stage"
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label15
        '
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.1791649!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.Label15.Text = "{tblActualVSBudget.Stage}"
        Me.Label15.Top = 0.05!
        Me.Label15.Width = 11.0!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'arProjActVSBudget
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.VarianceCostQty)
        Me.CalculatedFields.Add(Me.VarianceCostValue)
        Me.CalculatedFields.Add(Me.VarianceRevenueQty)
        Me.CalculatedFields.Add(Me.VarianceRevenueValue)
        Me.DataMember = "tblActualVSBudget"
        Me.DataSource = Me.DsProjActualVSBudget1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.asat})
        Me.PrintWidth = 11.27499!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size" &
            ": 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading" &
            "2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norma" &
            "l"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostBudgetQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostBudgetValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostVarianceQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostVarianceValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevenueQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevenueValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevenueBudgetQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevenueBudgetValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevenueVarianceQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevenueVarianceValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostBudgetQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostBudgetValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostVarianceQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostVarianceValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueBudgetQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueBudgetValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueVarianceQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueVarianceValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostBudgetValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostVarianceQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostVarianceValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCostBudgetQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueBudgetQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueBudgetValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueVarianceQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenueVarianceValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsProjActualVSBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
