Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class arProjActVSBudgetProfit
	Inherits GrapeCity.ActiveReports.SectionReport

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjActVSBudgetProfit))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ProfitActualValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ProfitBudgetValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ProfitVarianceValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Text20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofProfitActualValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofProfitBudgetValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofProfitVarianceValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.gsumRevenueValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.gsumCostValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.gsumBudgetRevenue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.gsumBudgetCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofProfitActualValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofProfitBudgetValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofProfitVarianceValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumRevenueValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumCostValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumBudgetRev = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumBedgetCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsProjActualVSBudget1 = New NorreLio.PalladiumEnterprise.dsProjActualVSBudget()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProfitActualValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProfitBudgetValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProfitVarianceValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfitActualValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfitBudgetValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfitVarianceValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gsumRevenueValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gsumCostValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gsumBudgetRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gsumBudgetCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfitActualValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfitBudgetValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfitVarianceValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumRevenueValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumCostValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumBudgetRev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumBedgetCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsProjActualVSBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDescription1, Me.ProfitActualValue1, Me.ProfitBudgetValue1, Me.ProfitVarianceValue1})
        Me.Section3.Height = 0.16875!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.CanGrow = False
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 0.90625!
        '
        'PartDescription1
        '
        Me.PartDescription1.DataField = "PartDescription"
        Me.PartDescription1.Height = 0.15!
        Me.PartDescription1.Left = 1!
        Me.PartDescription1.Name = "PartDescription1"
        Me.PartDescription1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartDescription1.Text = "PartDescription"
        Me.PartDescription1.Top = 0!
        Me.PartDescription1.Width = 1.916667!
        '
        'ProfitActualValue1
        '
        Me.ProfitActualValue1.CanGrow = False
        Me.ProfitActualValue1.Height = 0.15!
        Me.ProfitActualValue1.Left = 3.166!
        Me.ProfitActualValue1.Name = "ProfitActualValue1"
        Me.ProfitActualValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ProfitActualValue1.Text = "'= [@ProfitActualValue]"
        Me.ProfitActualValue1.Top = 0!
        Me.ProfitActualValue1.Width = 1.5!
        '
        'ProfitBudgetValue1
        '
        Me.ProfitBudgetValue1.CanGrow = False
        Me.ProfitBudgetValue1.Height = 0.15!
        Me.ProfitBudgetValue1.Left = 4.749333!
        Me.ProfitBudgetValue1.Name = "ProfitBudgetValue1"
        Me.ProfitBudgetValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ProfitBudgetValue1.Text = "'= [@ProfitBudgetValue]"
        Me.ProfitBudgetValue1.Top = 0!
        Me.ProfitBudgetValue1.Width = 1.5!
        '
        'ProfitVarianceValue1
        '
        Me.ProfitVarianceValue1.CanGrow = False
        Me.ProfitVarianceValue1.Height = 0.15!
        Me.ProfitVarianceValue1.Left = 6.332667!
        Me.ProfitVarianceValue1.Name = "ProfitVarianceValue1"
        Me.ProfitVarianceValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ProfitVarianceValue1.Text = "'= [@ProfitVarianceValue]"
        Me.ProfitVarianceValue1.Top = 0!
        Me.ProfitVarianceValue1.Width = 1.5!
        '
        'Section1
        '
        Me.Section1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text20, Me.Text18, Me.Text15, Me.Text14, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5})
        Me.Section1.Height = 0.9236945!
        Me.Section1.Name = "Section1"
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
        Me.Text20.Left = 3.166!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text20.Text = "PROFIT"
        Me.Text20.Top = 0.34!
        Me.Text20.Width = 4.666667!
        '
        'Text18
        '
        Me.Text18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Height = 0.15!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 6.332667!
        Me.Text18.Name = "Text18"
        Me.Text18.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text18.Text = "Variance"
        Me.Text18.Top = 0.5342222!
        Me.Text18.Width = 1.5!
        '
        'Text15
        '
        Me.Text15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Height = 0.15!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 4.749333!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text15.Text = "Budget"
        Me.Text15.Top = 0.5342222!
        Me.Text15.Width = 1.5!
        '
        'Text14
        '
        Me.Text14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.166!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text14.Text = "Actual"
        Me.Text14.Top = 0.5344445!
        Me.Text14.Width = 1.5!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8pt"
        Me.TextBox1.Text = "Number"
        Me.TextBox1.Top = 0.7424445!
        Me.TextBox1.Width = 0.8229998!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 1!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8pt"
        Me.TextBox2.Text = "Description"
        Me.TextBox2.Top = 0.7424445!
        Me.TextBox2.Width = 1.78!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 3.166!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8pt; text-align: center"
        Me.TextBox3.Text = "[Revenue - Cost]"
        Me.TextBox3.Top = 0.7424445!
        Me.TextBox3.Width = 1.416999!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.15!
        Me.TextBox4.Left = 4.749!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8pt; text-align: center"
        Me.TextBox4.Text = "[Revenue - Cost]"
        Me.TextBox4.Top = 0.7424445!
        Me.TextBox4.Width = 1.5!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.15!
        Me.TextBox5.Left = 6.333!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8pt; text-align: center"
        Me.TextBox5.Text = "[Actual Profit - Budget Profit]"
        Me.TextBox5.Top = 0.7424445!
        Me.TextBox5.Width = 1.5!
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofProfitActualValue2, Me.SumofProfitBudgetValue2, Me.SumofProfitVarianceValue2, Me.gsumRevenueValue, Me.gsumCostValue, Me.gsumBudgetRevenue, Me.gsumBudgetCost})
        Me.Section4.Height = 0.2152778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofProfitActualValue2
        '
        Me.SumofProfitActualValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofProfitActualValue2.CanGrow = False
        Me.SumofProfitActualValue2.Height = 0.15!
        Me.SumofProfitActualValue2.Left = 3.166!
        Me.SumofProfitActualValue2.Name = "SumofProfitActualValue2"
        Me.SumofProfitActualValue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfitActualValue2.SummaryGroup = "Section1"
        Me.SumofProfitActualValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofProfitActualValue2.Text = "Sum ({@ProfitActualValue})"
        Me.SumofProfitActualValue2.Top = 0!
        Me.SumofProfitActualValue2.Width = 1.5!
        '
        'SumofProfitBudgetValue2
        '
        Me.SumofProfitBudgetValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofProfitBudgetValue2.CanGrow = False
        Me.SumofProfitBudgetValue2.Height = 0.15!
        Me.SumofProfitBudgetValue2.Left = 4.749333!
        Me.SumofProfitBudgetValue2.Name = "SumofProfitBudgetValue2"
        Me.SumofProfitBudgetValue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfitBudgetValue2.SummaryGroup = "Section1"
        Me.SumofProfitBudgetValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofProfitBudgetValue2.Text = "Sum ({@ProfitBudgetValue})"
        Me.SumofProfitBudgetValue2.Top = 0!
        Me.SumofProfitBudgetValue2.Width = 1.5!
        '
        'SumofProfitVarianceValue2
        '
        Me.SumofProfitVarianceValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofProfitVarianceValue2.CanGrow = False
        Me.SumofProfitVarianceValue2.Height = 0.15!
        Me.SumofProfitVarianceValue2.Left = 6.332667!
        Me.SumofProfitVarianceValue2.Name = "SumofProfitVarianceValue2"
        Me.SumofProfitVarianceValue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfitVarianceValue2.SummaryGroup = "Section1"
        Me.SumofProfitVarianceValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofProfitVarianceValue2.Text = "Sum ({@ProfitVarianceValue})"
        Me.SumofProfitVarianceValue2.Top = 0!
        Me.SumofProfitVarianceValue2.Width = 1.5!
        '
        'gsumRevenueValue
        '
        Me.gsumRevenueValue.DataField = "RevenueValue"
        Me.gsumRevenueValue.Height = 0.2!
        Me.gsumRevenueValue.Left = 7.844!
        Me.gsumRevenueValue.Name = "gsumRevenueValue"
        Me.gsumRevenueValue.SummaryGroup = "GroupHeaderSection1"
        Me.gsumRevenueValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.gsumRevenueValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.gsumRevenueValue.Text = "TextBox6"
        Me.gsumRevenueValue.Top = 0!
        Me.gsumRevenueValue.Visible = False
        Me.gsumRevenueValue.Width = 0.6560001!
        '
        'gsumCostValue
        '
        Me.gsumCostValue.DataField = "CostValue"
        Me.gsumCostValue.Height = 0.2!
        Me.gsumCostValue.Left = 8.549001!
        Me.gsumCostValue.Name = "gsumCostValue"
        Me.gsumCostValue.SummaryGroup = "GroupHeaderSection1"
        Me.gsumCostValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.gsumCostValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.gsumCostValue.Text = "TextBox6"
        Me.gsumCostValue.Top = 0!
        Me.gsumCostValue.Visible = False
        Me.gsumCostValue.Width = 0.6560001!
        '
        'gsumBudgetRevenue
        '
        Me.gsumBudgetRevenue.DataField = "BudgetRevenue"
        Me.gsumBudgetRevenue.Height = 0.2!
        Me.gsumBudgetRevenue.Left = 9.278001!
        Me.gsumBudgetRevenue.Name = "gsumBudgetRevenue"
        Me.gsumBudgetRevenue.SummaryGroup = "GroupHeaderSection1"
        Me.gsumBudgetRevenue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.gsumBudgetRevenue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.gsumBudgetRevenue.Text = "TextBox6"
        Me.gsumBudgetRevenue.Top = 0!
        Me.gsumBudgetRevenue.Visible = False
        Me.gsumBudgetRevenue.Width = 0.6560001!
        '
        'gsumBudgetCost
        '
        Me.gsumBudgetCost.DataField = "BudgetCost"
        Me.gsumBudgetCost.Height = 0.2!
        Me.gsumBudgetCost.Left = 10.007!
        Me.gsumBudgetCost.Name = "gsumBudgetCost"
        Me.gsumBudgetCost.SummaryGroup = "GroupHeaderSection1"
        Me.gsumBudgetCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.gsumBudgetCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.gsumBudgetCost.Text = "TextBox6"
        Me.gsumBudgetCost.Top = 0!
        Me.gsumBudgetCost.Visible = False
        Me.gsumBudgetCost.Width = 0.6560001!
        '
        'Section2
        '
        Me.Section2.Height = 0.003583372!
        Me.Section2.Name = "Section2"
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text6})
        Me.Section5.Height = 0.28125!
        Me.Section5.Name = "Section5"
        '
        'Text6
        '
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 7.166667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text6.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text6.Top = 0.08333334!
        Me.Text6.Width = 3.916667!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text2})
        Me.GroupHeaderSection1.DataField = "ProjectNumber"
        Me.GroupHeaderSection1.Height = 0.193!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text2
        '
        Me.Text2.Height = 0.15!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 0!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text2.Text = "{tblActualVSBudget.ProjectNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblActualVSBudget.ProjectName}"
        Me.Text2.Top = 0.043!
        Me.Text2.Width = 11.0!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofProfitActualValue1, Me.SumofProfitBudgetValue1, Me.SumofProfitVarianceValue1, Me.SumRevenueValue, Me.SumCostValue, Me.SumBudgetRev, Me.SumBedgetCost})
        Me.GroupFooterSection1.Height = 0.2175833!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofProfitActualValue1
        '
        Me.SumofProfitActualValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofProfitActualValue1.CanGrow = False
        Me.SumofProfitActualValue1.Height = 0.15!
        Me.SumofProfitActualValue1.Left = 3.166!
        Me.SumofProfitActualValue1.Name = "SumofProfitActualValue1"
        Me.SumofProfitActualValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfitActualValue1.Text = "Sum ({@ProfitActualValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofProfitActualValue1.Top = 0.02777778!
        Me.SumofProfitActualValue1.Width = 1.5!
        '
        'SumofProfitBudgetValue1
        '
        Me.SumofProfitBudgetValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofProfitBudgetValue1.CanGrow = False
        Me.SumofProfitBudgetValue1.Height = 0.15!
        Me.SumofProfitBudgetValue1.Left = 4.749333!
        Me.SumofProfitBudgetValue1.Name = "SumofProfitBudgetValue1"
        Me.SumofProfitBudgetValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfitBudgetValue1.Text = "Sum ({@ProfitBudgetValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofProfitBudgetValue1.Top = 0.02777778!
        Me.SumofProfitBudgetValue1.Width = 1.5!
        '
        'SumofProfitVarianceValue1
        '
        Me.SumofProfitVarianceValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofProfitVarianceValue1.CanGrow = False
        Me.SumofProfitVarianceValue1.Height = 0.15!
        Me.SumofProfitVarianceValue1.Left = 6.332667!
        Me.SumofProfitVarianceValue1.Name = "SumofProfitVarianceValue1"
        Me.SumofProfitVarianceValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfitVarianceValue1.Text = "Sum ({@ProfitVarianceValue}, {tblActualVSBudget.ProjectNumber})"
        Me.SumofProfitVarianceValue1.Top = 0.02777778!
        Me.SumofProfitVarianceValue1.Width = 1.5!
        '
        'SumRevenueValue
        '
        Me.SumRevenueValue.DataField = "RevenueValue"
        Me.SumRevenueValue.Height = 0.2!
        Me.SumRevenueValue.Left = 7.844!
        Me.SumRevenueValue.Name = "SumRevenueValue"
        Me.SumRevenueValue.SummaryGroup = "GroupHeaderSection1"
        Me.SumRevenueValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumRevenueValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumRevenueValue.Text = "TextBox6"
        Me.SumRevenueValue.Top = 0!
        Me.SumRevenueValue.Visible = False
        Me.SumRevenueValue.Width = 0.6560001!
        '
        'SumCostValue
        '
        Me.SumCostValue.DataField = "CostValue"
        Me.SumCostValue.Height = 0.2!
        Me.SumCostValue.Left = 8.622001!
        Me.SumCostValue.Name = "SumCostValue"
        Me.SumCostValue.SummaryGroup = "GroupHeaderSection1"
        Me.SumCostValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumCostValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumCostValue.Text = "TextBox6"
        Me.SumCostValue.Top = 0!
        Me.SumCostValue.Visible = False
        Me.SumCostValue.Width = 0.6560001!
        '
        'SumBudgetRev
        '
        Me.SumBudgetRev.DataField = "BudgetRevenue"
        Me.SumBudgetRev.Height = 0.2!
        Me.SumBudgetRev.Left = 9.351001!
        Me.SumBudgetRev.Name = "SumBudgetRev"
        Me.SumBudgetRev.SummaryGroup = "GroupHeaderSection1"
        Me.SumBudgetRev.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumBudgetRev.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumBudgetRev.Text = "TextBox6"
        Me.SumBudgetRev.Top = 0!
        Me.SumBudgetRev.Visible = False
        Me.SumBudgetRev.Width = 0.6560001!
        '
        'SumBedgetCost
        '
        Me.SumBedgetCost.DataField = "BudgetCost"
        Me.SumBedgetCost.Height = 0.2!
        Me.SumBedgetCost.Left = 10.08!
        Me.SumBedgetCost.Name = "SumBedgetCost"
        Me.SumBedgetCost.SummaryGroup = "GroupHeaderSection1"
        Me.SumBedgetCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumBedgetCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumBedgetCost.Text = "TextBox6"
        Me.SumBedgetCost.Top = 0!
        Me.SumBedgetCost.Visible = False
        Me.SumBedgetCost.Width = 0.6560001!
        '
        'DsProjActualVSBudget1
        '
        Me.DsProjActualVSBudget1.DataSetName = "dsProjActualVSBudget"
        Me.DsProjActualVSBudget1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Default]
        '
        'arProjActVSBudgetProfit
        '
        Me.MasterReport = False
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
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.ReportFooter})
        Me.PrintWidth = 11.35833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-s" &
            "ize: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Norma" &
            "l"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Headin" &
            "g2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norma" &
            "l"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProfitActualValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProfitBudgetValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProfitVarianceValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfitActualValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfitBudgetValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfitVarianceValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gsumRevenueValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gsumCostValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gsumBudgetRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gsumBudgetCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfitActualValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfitBudgetValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfitVarianceValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumRevenueValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumCostValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumBudgetRev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumBedgetCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsProjActualVSBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ProfitActualValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ProfitBudgetValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ProfitVarianceValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofProfitActualValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofProfitBudgetValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofProfitVarianceValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofProfitActualValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofProfitBudgetValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofProfitVarianceValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsProjActualVSBudget1 As dsProjActualVSBudget
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents SumRevenueValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumCostValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumBudgetRev As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumBedgetCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gsumRevenueValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gsumCostValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gsumBudgetRevenue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gsumBudgetCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
