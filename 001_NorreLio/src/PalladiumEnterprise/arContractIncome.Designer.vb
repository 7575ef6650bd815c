Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arContractIncome
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'ActiveReports overrides Dispose to clean up the component list. 
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by ActiveReports Designer (Not required in VS 2012 and above)
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arContractIncome))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Budget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Budget2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Variance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarPct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupSeqDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NetIncome1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NetIncomeBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarianceNET1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarPctNET1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupTypeDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupTypeTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotalBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarianceGT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarPctGT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Box1Bottom = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsBudgetIncome1 = New NorreLio.PalladiumEnterprise.dsBudgetIncome()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BudgetStart = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BudgetFinish = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Variance = New GrapeCity.ActiveReports.Data.Field()
        Me.VarPct = New GrapeCity.ActiveReports.Data.Field()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ProfitAfterTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ProfitBeforeTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GrossProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.OperatingProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Budget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Budget2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarPct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetIncomeBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarianceNET1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarPctNET1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotalBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarianceGT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarPctGT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBudgetIncome1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance1, Me.Balance2, Me.Description2, Me.Budget1, Me.Budget2, Me.Variance1, Me.VarPct1, Me.Text10})
        Me.Section3.Height = 0.1598425!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.1598425!
        Me.Balance1.Left = 4.122!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = -0.03149606!
        Me.Balance1.Width = 1.211!
        '
        'Balance2
        '
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.1598425!
        Me.Balance2.Left = 2.667!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = -0.03149606!
        Me.Balance2.Width = 1.455!
        '
        'Description2
        '
        Me.Description2.DataField = "Description"
        Me.Description2.Height = 0.1598425!
        Me.Description2.Left = 0.115!
        Me.Description2.Name = "Description2"
        Me.Description2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description2.Text = "Description"
        Me.Description2.Top = 0!
        Me.Description2.Width = 2.552!
        '
        'Budget1
        '
        Me.Budget1.CanGrow = False
        Me.Budget1.DataField = "Budget"
        Me.Budget1.Height = 0.1598425!
        Me.Budget1.Left = 5.427!
        Me.Budget1.Name = "Budget1"
        Me.Budget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Budget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Budget1.Text = "Budget"
        Me.Budget1.Top = -0.03149606!
        Me.Budget1.Width = 1.423!
        '
        'Budget2
        '
        Me.Budget2.CanGrow = False
        Me.Budget2.DataField = "Budget"
        Me.Budget2.Height = 0.1598425!
        Me.Budget2.Left = 6.85!
        Me.Budget2.Name = "Budget2"
        Me.Budget2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Budget2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Budget2.Text = "Budget"
        Me.Budget2.Top = -0.03149606!
        Me.Budget2.Width = 1.233!
        '
        'Variance1
        '
        Me.Variance1.CanGrow = False
        Me.Variance1.DataField = "Variance"
        Me.Variance1.Height = 0.1563703!
        Me.Variance1.Left = 8.177!
        Me.Variance1.Name = "Variance1"
        Me.Variance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Variance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Variance1.Text = "'= [@Variance]"
        Me.Variance1.Top = 0!
        Me.Variance1.Width = 2.042001!
        '
        'VarPct1
        '
        Me.VarPct1.CanGrow = False
        Me.VarPct1.Height = 0.1563703!
        Me.VarPct1.Left = 10.219!
        Me.VarPct1.Name = "VarPct1"
        Me.VarPct1.OutputFormat = resources.GetString("VarPct1.OutputFormat")
        Me.VarPct1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarPct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.VarPct1.Text = "'= [@VarPct]"
        Me.VarPct1.Top = -0.03149606!
        Me.VarPct1.Width = 0.666419!
        '
        'Text10
        '
        Me.Text10.Height = 0.1563703!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 10.885!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "%"
        Me.Text10.Top = -0.03149606!
        Me.Text10.Width = 0.2709999!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1423611!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo2, Me.Text6, Me.Text3, Me.Text8, Me.Text9, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.Label1})
        Me.Section2.Height = 0.93125!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.115!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.041!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.115!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "text-align: right"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.041!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Comparative Income Statement "" + param:StartDate + "" to "" + param:FinishDate" &
    ""
        Me.Text6.Height = 0.1666667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.115!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Comparative Income Statement"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 11.041!
        '
        'Text3
        '
        Me.Text3.DataField = "=""Contract  Period "" + param:BudgetStart + "" to "" + param:BudgetFinish"
        Me.Text3.Height = 0.1666667!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.115!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "Contract Period " & Global.Microsoft.VisualBasic.ChrW(10) & "{?BudgetStart}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?BudgetFinish}"
        Me.Text3.Top = 0.5!
        Me.Text3.Width = 11.041!
        '
        'Text8
        '
        Me.Text8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 2.667!
        Me.Text8.Name = "Text8"
        Me.Text8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text8.Text = "Actual"
        Me.Text8.Top = 0.75!
        Me.Text8.Width = 2.666!
        '
        'Text9
        '
        Me.Text9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text9.Height = 0.1534722!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 5.427!
        Me.Text9.Name = "Text9"
        Me.Text9.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text9.Text = "Contract"
        Me.Text9.Top = 0.75!
        Me.Text9.Width = 2.656!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.0!
        Me.CrossSectionBox1.Left = 2.666536!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.15625!
        Me.CrossSectionBox1.Top = 0.71875!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.0!
        Me.CrossSectionLine1.Left = 5.427083!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.7188976!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0!
        Me.CrossSectionLine2.Left = 8.177083!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.7188976!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1534722!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 8.177!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Variance"
        Me.Label1.Top = 0.7500001!
        Me.Label1.Width = 2.979!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo1})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.1149998!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
    "align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Northwind Books Inc.® - ©2017 (www.northwind-books.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 11.041!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.115!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = ""
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 11.041!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.DataField = "GroupSeq"
        Me.GroupHeaderSection2.Height = 0.1534722!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        Me.GroupHeaderSection2.Visible = False
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupSeqDesc1, Me.NetIncome1, Me.NetIncomeBudget1, Me.VarianceNET1, Me.VarPctNET1, Me.Text12})
        Me.GroupFooterSection2.Height = 0.3097222!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupSeqDesc1
        '
        Me.GroupSeqDesc1.CanGrow = False
        Me.GroupSeqDesc1.DataField = "'= [@GroupSeqDesc]"
        Me.GroupSeqDesc1.Height = 0.174147!
        Me.GroupSeqDesc1.Left = 0.115!
        Me.GroupSeqDesc1.Name = "GroupSeqDesc1"
        Me.GroupSeqDesc1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupSeqDesc1.Text = "'= [@GroupSeqDesc]"
        Me.GroupSeqDesc1.Top = 0.08333334!
        Me.GroupSeqDesc1.Width = 2.552!
        '
        'NetIncome1
        '
        Me.NetIncome1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetIncome1.CanGrow = False
        Me.NetIncome1.DataField = "'= [@GroupSeqTotal]"
        Me.NetIncome1.Height = 0.174147!
        Me.NetIncome1.Left = 4.122!
        Me.NetIncome1.Name = "NetIncome1"
        Me.NetIncome1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncome1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetIncome1.Text = "'= [@GroupSeqTotal]"
        Me.NetIncome1.Top = 0.08333334!
        Me.NetIncome1.Width = 1.211!
        '
        'NetIncomeBudget1
        '
        Me.NetIncomeBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetIncomeBudget1.CanGrow = False
        Me.NetIncomeBudget1.DataField = "'= [@GroupSeqTotalBudget]"
        Me.NetIncomeBudget1.Height = 0.174147!
        Me.NetIncomeBudget1.Left = 6.85!
        Me.NetIncomeBudget1.Name = "NetIncomeBudget1"
        Me.NetIncomeBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncomeBudget1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-" &
    "align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetIncomeBudget1.Text = "'= [@GroupSeqTotalBudget]"
        Me.NetIncomeBudget1.Top = 0.08333334!
        Me.NetIncomeBudget1.Width = 1.233!
        '
        'VarianceNET1
        '
        Me.VarianceNET1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.VarianceNET1.CanGrow = False
        Me.VarianceNET1.DataField = "'= [@VarianceNET]"
        Me.VarianceNET1.Height = 0.174147!
        Me.VarianceNET1.Left = 8.177!
        Me.VarianceNET1.Name = "VarianceNET1"
        Me.VarianceNET1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarianceNET1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarianceNET1.Text = "'= [@VarianceNET]"
        Me.VarianceNET1.Top = 0.08333334!
        Me.VarianceNET1.Width = 2.04175!
        '
        'VarPctNET1
        '
        Me.VarPctNET1.CanGrow = False
        Me.VarPctNET1.DataField = "'= [@VarPctNET]"
        Me.VarPctNET1.Height = 0.174147!
        Me.VarPctNET1.Left = 10.219!
        Me.VarPctNET1.Name = "VarPctNET1"
        Me.VarPctNET1.OutputFormat = resources.GetString("VarPctNET1.OutputFormat")
        Me.VarPctNET1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarPctNET1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarPctNET1.Text = "'= [@VarPctNET]"
        Me.VarPctNET1.Top = 0.08333334!
        Me.VarPctNET1.Width = 0.666419!
        '
        'Text12
        '
        Me.Text12.Height = 0.174147!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 10.885!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text12.Text = "%"
        Me.Text12.Top = 0.08333334!
        Me.Text12.Width = 0.2709999!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDesc1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2368056!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupTypeDesc1
        '
        Me.GroupTypeDesc1.CanGrow = False
        Me.GroupTypeDesc1.DataField = "'= [@GroupTypeDesc]"
        Me.GroupTypeDesc1.Height = 0.1534722!
        Me.GroupTypeDesc1.Left = 0.115!
        Me.GroupTypeDesc1.Name = "GroupTypeDesc1"
        Me.GroupTypeDesc1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupTypeDesc1.Text = "'= [@GroupTypeDesc]"
        Me.GroupTypeDesc1.Top = 0.08333334!
        Me.GroupTypeDesc1.Width = 11.041!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeTotal1, Me.Grouptotal1, Me.GroupTotalBudget1, Me.VarianceGT1, Me.VarPctGT1, Me.Text11, Me.Box1Bottom})
        Me.GroupFooterSection1.Height = 0.3347222!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupTypeTotal1
        '
        Me.GroupTypeTotal1.CanGrow = False
        Me.GroupTypeTotal1.DataField = "'= [@GroupTypeTotal]"
        Me.GroupTypeTotal1.Height = 0.2054462!
        Me.GroupTypeTotal1.Left = 0.115!
        Me.GroupTypeTotal1.Name = "GroupTypeTotal1"
        Me.GroupTypeTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupTypeTotal1.Text = "'= [@GroupTypeTotal]"
        Me.GroupTypeTotal1.Top = 0.08333334!
        Me.GroupTypeTotal1.Width = 11.041!
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.DataField = "Balance"
        Me.Grouptotal1.Height = 0.1804462!
        Me.Grouptotal1.Left = 4.122!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.08333334!
        Me.Grouptotal1.Width = 1.211!
        '
        'GroupTotalBudget1
        '
        Me.GroupTotalBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotalBudget1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotalBudget1.CanGrow = False
        Me.GroupTotalBudget1.DataField = "Budget"
        Me.GroupTotalBudget1.Height = 0.1804462!
        Me.GroupTotalBudget1.Left = 6.85!
        Me.GroupTotalBudget1.Name = "GroupTotalBudget1"
        Me.GroupTotalBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotalBudget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GroupTotalBudget1.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotalBudget1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.GroupTotalBudget1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotalBudget1.Text = "{#GroupTotalBudget}"
        Me.GroupTotalBudget1.Top = 0.08333334!
        Me.GroupTotalBudget1.Width = 1.233333!
        '
        'VarianceGT1
        '
        Me.VarianceGT1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.VarianceGT1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.VarianceGT1.CanGrow = False
        Me.VarianceGT1.DataField = "Variance"
        Me.VarianceGT1.Height = 0.1804462!
        Me.VarianceGT1.Left = 8.177!
        Me.VarianceGT1.Name = "VarianceGT1"
        Me.VarianceGT1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarianceGT1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarianceGT1.Text = "'= [@VarianceGT]"
        Me.VarianceGT1.Top = 0.083!
        Me.VarianceGT1.Width = 2.04175!
        '
        'VarPctGT1
        '
        Me.VarPctGT1.CanGrow = False
        Me.VarPctGT1.DataField = "'= [@VarPctGT]"
        Me.VarPctGT1.Height = 0.176974!
        Me.VarPctGT1.Left = 10.219!
        Me.VarPctGT1.Name = "VarPctGT1"
        Me.VarPctGT1.OutputFormat = resources.GetString("VarPctGT1.OutputFormat")
        Me.VarPctGT1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarPctGT1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.VarPctGT1.Text = "'= [@VarPctGT]"
        Me.VarPctGT1.Top = 0.08333334!
        Me.VarPctGT1.Width = 0.666419!
        '
        'Text11
        '
        Me.Text11.Height = 0.176974!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 10.885!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "%"
        Me.Text11.Top = 0.08333334!
        Me.Text11.Width = 0.2709999!
        '
        'Box1Bottom
        '
        Me.Box1Bottom.Height = 0.0!
        Me.Box1Bottom.Left = 2.666667!
        Me.Box1Bottom.LineWeight = 0.0!
        Me.Box1Bottom.Name = "Box1Bottom"
        Me.Box1Bottom.Top = 0.8270833!
        Me.Box1Bottom.Width = 8.500003!
        Me.Box1Bottom.X1 = 2.666667!
        Me.Box1Bottom.X2 = 11.16667!
        Me.Box1Bottom.Y1 = 0.8270833!
        Me.Box1Bottom.Y2 = 0.8270833!
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection3.DataField = "intAccClass"
        Me.GroupHeaderSection3.Height = 0.2368056!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.115!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.08333334!
        Me.AccountClass1.Width = 11.041!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.1527778!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
        '
        'DsBudgetIncome1
        '
        Me.DsBudgetIncome1.DataSetName = "dsBudgetIncome"
        Me.DsBudgetIncome1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'BudgetStart
        '
        Me.BudgetStart.DefaultValue = ""
        Me.BudgetStart.Key = "BudgetStart"
        Me.BudgetStart.Prompt = Nothing
        Me.BudgetStart.PromptUser = False
        Me.BudgetStart.QueryCreated = False
        Me.BudgetStart.Tag = Nothing
        Me.BudgetStart.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'BudgetFinish
        '
        Me.BudgetFinish.DefaultValue = ""
        Me.BudgetFinish.Key = "BudgetFinish"
        Me.BudgetFinish.Prompt = Nothing
        Me.BudgetFinish.PromptUser = False
        Me.BudgetFinish.QueryCreated = False
        Me.BudgetFinish.Tag = Nothing
        Me.BudgetFinish.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Variance
        '
        Me.Variance.DefaultValue = "0"
        Me.Variance.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.Variance.Formula = "Balance - Budget"
        Me.Variance.Name = "Variance"
        Me.Variance.Tag = Nothing
        '
        'VarPct
        '
        Me.VarPct.DefaultValue = "0"
        Me.VarPct.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.VarPct.Formula = "IIF(Budget <> 0, ((Balance - Budget) / Budget) * 100, 0)"
        Me.VarPct.Name = "VarPct"
        Me.VarPct.Tag = Nothing
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ProfitAfterTax
        '
        Me.ProfitAfterTax.DefaultValue = ""
        Me.ProfitAfterTax.Key = "ProfitAfterTax"
        Me.ProfitAfterTax.Prompt = Nothing
        Me.ProfitAfterTax.PromptUser = False
        Me.ProfitAfterTax.QueryCreated = False
        Me.ProfitAfterTax.Tag = Nothing
        Me.ProfitAfterTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ProfitBeforeTax
        '
        Me.ProfitBeforeTax.DefaultValue = ""
        Me.ProfitBeforeTax.Key = "ProfitBeforeTax"
        Me.ProfitBeforeTax.Prompt = Nothing
        Me.ProfitBeforeTax.PromptUser = False
        Me.ProfitBeforeTax.QueryCreated = False
        Me.ProfitBeforeTax.Tag = Nothing
        Me.ProfitBeforeTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'GrossProfit
        '
        Me.GrossProfit.DefaultValue = ""
        Me.GrossProfit.Key = "GrossProfit"
        Me.GrossProfit.Prompt = Nothing
        Me.GrossProfit.PromptUser = False
        Me.GrossProfit.QueryCreated = False
        Me.GrossProfit.Tag = Nothing
        Me.GrossProfit.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'OperatingProfit
        '
        Me.OperatingProfit.DefaultValue = ""
        Me.OperatingProfit.Key = "OperatingProfit"
        Me.OperatingProfit.Prompt = Nothing
        Me.OperatingProfit.PromptUser = False
        Me.OperatingProfit.QueryCreated = False
        Me.OperatingProfit.Tag = Nothing
        Me.OperatingProfit.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arContractIncome
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Variance)
        Me.CalculatedFields.Add(Me.VarPct)
        Me.DataMember = "tblBudget"
        Me.DataSource = Me.DsBudgetIncome1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2381945!
        Me.PageSettings.Margins.Left = 0.1930556!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.2368056!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.BudgetStart, Me.BudgetFinish, Me.DecimalPlaces, Me.Footer, Me.ProfitAfterTax, Me.ProfitBeforeTax, Me.GrossProfit, Me.OperatingProfit})
        Me.PrintWidth = 11.22916!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" &
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Budget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Budget2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarPct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetIncomeBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarianceNET1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarPctNET1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotalBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarianceGT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarPctGT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBudgetIncome1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Budget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Budget2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Variance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarPct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupSeqDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetIncome1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetIncomeBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarianceNET1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarPctNET1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupTypeDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotalBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarianceGT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarPctGT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupTypeTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Box1Bottom As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Description2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionBox1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Friend WithEvents DsBudgetIncome1 As dsBudgetIncome
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BudgetStart As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BudgetFinish As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Variance As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents VarPct As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitAfterTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitBeforeTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GrossProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents OperatingProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
