' Lays out and fills a comparative balance sheet from the tblBudgetBalSheet table of a
' dsBudgetBalSheet dataset, putting actual, sub-account, budget and variance columns side by side.
' Rows are grouped by Type, then by intAccClass. ReportStart picks one number format for all
' amount boxes from the DecimalPlaces parameter. During the run, each Type group header names the
' type and zeroes its subtotals, and each detail row sets which cells show and adds into private
' Decimal sums. The group footer and report footer copy those sums into their text boxes, so the
' code depends on header, detail and footer Format events firing in that order.
Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arBudgetBalSheet
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Builds every section, control, parameter and the Variance calculated field, so all of them
    ''' exist before any Format handler below can touch them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds no cleanup of its own and leaves all disposal to SectionReport.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBudgetBalSheet))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Description2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubAccBalance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BudgetAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Variance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LiabEquity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BudgetTotalAll1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarianceTotalAll1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BudgetTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarianceTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsBudgetBalSheet1 = New NorreLio.PalladiumEnterprise.dsBudgetBalSheet()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BudgetStart = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BudgetFinish = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Variance = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.Description2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubAccBalance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BudgetAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BudgetTotalAll1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarianceTotalAll1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BudgetTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarianceTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBudgetBalSheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description2, Me.Balance3, Me.Balance2, Me.SubAccBalance2, Me.BudgetAmount1, Me.Variance1})
        Me.Section3.Height = 0.1318898!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Description2
        '
        Me.Description2.DataField = "Description"
        Me.Description2.Height = 0.1700788!
        Me.Description2.Left = 0.9166667!
        Me.Description2.Name = "Description2"
        Me.Description2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description2.Text = "Description"
        Me.Description2.Top = -0.03149606!
        Me.Description2.Width = 2.833333!
        '
        'Balance3
        '
        Me.Balance3.CanGrow = False
        Me.Balance3.DataField = "Balance"
        Me.Balance3.Height = 0.1700788!
        Me.Balance3.Left = 3.75!
        Me.Balance3.Name = "Balance3"
        Me.Balance3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance3.Text = "Balance"
        Me.Balance3.Top = -0.03149606!
        Me.Balance3.Width = 1.653!
        '
        'Balance2
        '
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.1700788!
        Me.Balance2.Left = 5.427083!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = -0.03149606!
        Me.Balance2.Width = 1.652778!
        '
        'SubAccBalance2
        '
        Me.SubAccBalance2.CanGrow = False
        Me.SubAccBalance2.DataField = "SubAccBalance"
        Me.SubAccBalance2.Height = 0.1700788!
        Me.SubAccBalance2.Left = 5.427!
        Me.SubAccBalance2.Name = "SubAccBalance2"
        Me.SubAccBalance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubAccBalance2.Text = "SubAccBalance"
        Me.SubAccBalance2.Top = -0.03149606!
        Me.SubAccBalance2.Width = 1.653!
        '
        'BudgetAmount1
        '
        Me.BudgetAmount1.CanGrow = False
        Me.BudgetAmount1.DataField = "BudgetAmount"
        Me.BudgetAmount1.Height = 0.1700788!
        Me.BudgetAmount1.Left = 7.111001!
        Me.BudgetAmount1.Name = "BudgetAmount1"
        Me.BudgetAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BudgetAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.BudgetAmount1.Text = "BudgetAmount"
        Me.BudgetAmount1.Top = -0.03149606!
        Me.BudgetAmount1.Width = 1.958443!
        '
        'Variance1
        '
        Me.Variance1.CanGrow = False
        Me.Variance1.DataField = "Variance"
        Me.Variance1.Height = 0.1700788!
        Me.Variance1.Left = 9.1!
        Me.Variance1.Name = "Variance1"
        Me.Variance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Variance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Variance1.Text = "'= [@Variance]"
        Me.Variance1.Top = -0.03149606!
        Me.Variance1.Width = 2.004!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.LiabEquity1, Me.BudgetTotalAll1, Me.VarianceTotalAll1})
        Me.Section4.Height = 0.4069445!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
    "ign: left"
        Me.Text1.Text = "LIABILITIES AND EQUITY"
        Me.Text1.Top = 0.1666667!
        Me.Text1.Width = 11.021!
        '
        'LiabEquity1
        '
        Me.LiabEquity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.LiabEquity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquity1.CanGrow = False
        Me.LiabEquity1.Height = 0.1534722!
        Me.LiabEquity1.Left = 5.427!
        Me.LiabEquity1.Name = "LiabEquity1"
        Me.LiabEquity1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquity1.SummaryGroup = "Section1"
        Me.LiabEquity1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.LiabEquity1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.LiabEquity1.Text = "{#LiabEquity}"
        Me.LiabEquity1.Top = 0.1666667!
        Me.LiabEquity1.Width = 1.653!
        '
        'BudgetTotalAll1
        '
        Me.BudgetTotalAll1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.BudgetTotalAll1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.BudgetTotalAll1.CanGrow = False
        Me.BudgetTotalAll1.Height = 0.1534722!
        Me.BudgetTotalAll1.Left = 7.111001!
        Me.BudgetTotalAll1.Name = "BudgetTotalAll1"
        Me.BudgetTotalAll1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BudgetTotalAll1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.BudgetTotalAll1.SummaryGroup = "Section1"
        Me.BudgetTotalAll1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.BudgetTotalAll1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.BudgetTotalAll1.Text = "{#BudgetTotalAll}"
        Me.BudgetTotalAll1.Top = 0.1666667!
        Me.BudgetTotalAll1.Width = 1.958!
        '
        'VarianceTotalAll1
        '
        Me.VarianceTotalAll1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.VarianceTotalAll1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.VarianceTotalAll1.CanGrow = False
        Me.VarianceTotalAll1.Height = 0.1534722!
        Me.VarianceTotalAll1.Left = 9.1!
        Me.VarianceTotalAll1.Name = "VarianceTotalAll1"
        Me.VarianceTotalAll1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarianceTotalAll1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarianceTotalAll1.SummaryGroup = "Section1"
        Me.VarianceTotalAll1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.VarianceTotalAll1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.VarianceTotalAll1.Text = "{#VarianceTotalAll}"
        Me.VarianceTotalAll1.Top = 0.167!
        Me.VarianceTotalAll1.Width = 2.004!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text4, Me.Text5, Me.Text6, Me.Text3, Me.Text9, Me.ReportInfo1, Me.Label1})
        Me.Section2.Height = 0.84375!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 11.104!
        '
        'Text4
        '
        Me.Text4.DataField = "=""Comparative Balance Sheet "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text4.Height = 0.1666667!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 0.0!
        Me.Text4.Name = "Text4"
        Me.Text4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text4.Text = "Comparative Balance Sheet "
        Me.Text4.Top = 0.3333333!
        Me.Text4.Width = 11.104!
        '
        'Text5
        '
        Me.Text5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text5.Height = 0.1595746!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 3.75!
        Me.Text5.Name = "Text5"
        Me.Text5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text5.Text = "Sub-Accounts"
        Me.Text5.Top = 0.6666667!
        Me.Text5.Width = 1.652776!
        '
        'Text6
        '
        Me.Text6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text6.Height = 0.1595746!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 7.111001!
        Me.Text6.Name = "Text6"
        Me.Text6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text6.Text = "Budget"
        Me.Text6.Top = 0.6666667!
        Me.Text6.Width = 1.958444!
        '
        'Text3
        '
        Me.Text3.DataField = "=""Budget Period "" + param:BudgetStart + "" to "" + param:BudgetFinish"
        Me.Text3.Height = 0.1666667!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.0!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "Budget Period "
        Me.Text3.Top = 0.5!
        Me.Text3.Width = 11.104!
        '
        'Text9
        '
        Me.Text9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text9.Height = 0.1592412!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 5.427!
        Me.Text9.Name = "Text9"
        Me.Text9.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text9.Text = "Actual"
        Me.Text9.Top = 0.6670001!
        Me.Text9.Width = 1.652861!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.1043307!
        Me.ReportInfo1.Width = 11.10433!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1593779!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 9.1!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Variance"
        Me.Label1.Top = 0.6670001!
        Me.Label1.Width = 2.004!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.0!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" & _
    "align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Contoso Software (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 11.104!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 11.104!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.1666667!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1597222!
        Me.GroupNameType1.Left = 0.0!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0.0!
        Me.GroupNameType1.Width = 11.104!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.Grouptotal1, Me.BudgetTotal1, Me.VarianceTotal1})
        Me.GroupFooterSection1.Height = 0.2722222!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text7
        '
        Me.Text7.Height = 0.1595801!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08333334!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
    "ign: left"
        Me.Text7.Text = "TOTAL " & Global.Microsoft.VisualBasic.ChrW(10) & "GroupName ({tblBudgetBalSheet.Type})"
        Me.Text7.Top = 0.08333334!
        Me.Text7.Width = 11.02067!
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.Height = 0.1595801!
        Me.Grouptotal1.Left = 5.427!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.08333334!
        Me.Grouptotal1.Width = 1.653!
        '
        'BudgetTotal1
        '
        Me.BudgetTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.BudgetTotal1.CanGrow = False
        Me.BudgetTotal1.Height = 0.1595801!
        Me.BudgetTotal1.Left = 7.111001!
        Me.BudgetTotal1.Name = "BudgetTotal1"
        Me.BudgetTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BudgetTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.BudgetTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.BudgetTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.BudgetTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.BudgetTotal1.Text = "{#BudgetTotal}"
        Me.BudgetTotal1.Top = 0.08333334!
        Me.BudgetTotal1.Width = 1.958!
        '
        'VarianceTotal1
        '
        Me.VarianceTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.VarianceTotal1.CanGrow = False
        Me.VarianceTotal1.Height = 0.1595801!
        Me.VarianceTotal1.Left = 9.1!
        Me.VarianceTotal1.Name = "VarianceTotal1"
        Me.VarianceTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarianceTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarianceTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.VarianceTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.VarianceTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.VarianceTotal1.Text = "{#VarianceTotal}"
        Me.VarianceTotal1.Top = 0.08333334!
        Me.VarianceTotal1.Width = 2.004!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass2})
        Me.GroupHeaderSection2.DataField = "intAccClass"
        Me.GroupHeaderSection2.Height = 0.2368056!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'AccountClass2
        '
        Me.AccountClass2.CanGrow = False
        Me.AccountClass2.DataField = "AccountClass"
        Me.AccountClass2.Height = 0.1534722!
        Me.AccountClass2.Left = 0.657!
        Me.AccountClass2.Name = "AccountClass2"
        Me.AccountClass2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.AccountClass2.Text = "AccountClass"
        Me.AccountClass2.Top = 0.083!
        Me.AccountClass2.Width = 10.447!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1534722!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'DsBudgetBalSheet1
        '
        Me.DsBudgetBalSheet1.DataSetName = "dsBudgetBalSheet"
        Me.DsBudgetBalSheet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'BudgetStart
        '
        Me.BudgetStart.DefaultValue = ""
        Me.BudgetStart.Key = "BudgetStart"
        Me.BudgetStart.Prompt = Nothing
        Me.BudgetStart.PromptUser = False
        Me.BudgetStart.QueryCreated = False
        Me.BudgetStart.Tag = Nothing
        Me.BudgetStart.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'BudgetFinish
        '
        Me.BudgetFinish.DefaultValue = ""
        Me.BudgetFinish.Key = "BudgetFinish"
        Me.BudgetFinish.Prompt = Nothing
        Me.BudgetFinish.PromptUser = False
        Me.BudgetFinish.QueryCreated = False
        Me.BudgetFinish.Tag = Nothing
        Me.BudgetFinish.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Variance
        '
        Me.Variance.DefaultValue = "0"
        Me.Variance.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.Variance.Formula = "Balance - BudgetAmount"
        Me.Variance.Name = "Variance"
        Me.Variance.Tag = Nothing
        '
        'arBudgetBalSheet
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Variance)
        Me.DataMember = "tblBudgetBalSheet"
        Me.DataSource = Me.DsBudgetBalSheet1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2381945!
        Me.PageSettings.Margins.Left = 0.1930556!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.2368056!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.BudgetStart, Me.BudgetFinish, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 11.33194!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubAccBalance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetTotalAll1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarianceTotalAll1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarianceTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBudgetBalSheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to the Format events of Section3,
    ''' the group header and footer, Section4 and Section2.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Description2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Variance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LiabEquity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetTotalAll1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarianceTotalAll1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarianceTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Friend access, unlike the Private controls, lets other code in the assembly reach the
    ''' dataset that DataSource and the DataMember tblBudgetBalSheet point at.
    ''' </summary>
    Friend WithEvents DsBudgetBalSheet1 As NorreLio.PalladiumEnterprise.dsBudgetBalSheet
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' All seven parameters are String with an empty default and no prompt, so the caller must
    ''' supply values. CoName, the four dates and Footer feed the param: expressions in the page
    ''' header and footer, and DecimalPlaces is read in ReportStart.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BudgetStart As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BudgetFinish As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Evaluated per row as Balance - BudgetAmount with default "0". Variance1 prints it, and
    ''' Section3_Format reads its Value straight into the variance sums.
    ''' </summary>
    Friend WithEvents Variance As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

    ''' <summary>
    ''' Running sums are written by Section3_Format and copied into the footer text boxes when those
    ''' footers format.
    ''' </summary>
    Private LiabEquity As Decimal = 0
    ''' <summary>
    ''' Grouptotal, BudgetTotal and VarianceTotal cover one Type group and are zeroed in
    ''' GroupHeaderSection1_Format. LiabEquity, BudgetTotalAll and VarianceTotalAll are not reset
    ''' anywhere in this class, so they run across the whole report.
    ''' </summary>
    Private Grouptotal As Decimal = 0
    Private BudgetTotal As Decimal = 0
    Private VarianceTotal As Decimal = 0
    Private VarianceTotalAll As Decimal = 0
    Private BudgetTotalAll As Decimal = 0

    ''' <summary>
    ''' The group breaks whenever the Type value changes. Rows therefore need to arrive ordered by
    ''' Type, or the same type opens again as a new group with freshly zeroed totals.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        'assign type text to GroupNameType depending on the type value

        If Me.Fields("Type").Value = 1 Then

            Me.GroupNameType1.Text = "ASSETS"

        ElseIf Me.Fields("Type").Value = 2 Then

            Me.GroupNameType1.Text = "LIABILITIES"

        ElseIf Me.Fields("Type").Value = 3 Then

            Me.GroupNameType1.Text = "EQUITY"

        ElseIf Me.Fields("Type").Value = 4 Then

            Me.GroupNameType1.Text = "REVENUE"

        ElseIf Me.Fields("Type").Value = 5 Then

            Me.GroupNameType1.Text = "EXPENSE"

        Else

            ' Any Type outside 1 to 5 is labelled UNKNOWN and still gets its own group totals.
            Me.GroupNameType1.Text = "UNKNOWN"

        End If

        ' This zeroing has to stay in the group header. It runs before the group's detail rows,
        ' and the group footer reads the sums after them, so moving it would carry one type's
        ' totals into the next.
        Me.Grouptotal = 0
        Me.BudgetTotal = 0
        Me.VarianceTotal = 0

    End Sub
    ''' <summary>
    ''' Runs once per detail row before it renders. It decides which cells show, then adds the row
    ''' into the running sums that the footers read later.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        'format balance/sub-account balance cells based on whether account takes sub-accounts

        If Me.Fields("SubAccTotal").Value = 1 Then
            ' Each branch sets every style because the same controls are reused for every detail
            ' row. Setting only the SubAccTotal = 1 case would leave the underline on later rows.
            Me.Balance3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            ' SubAccBalance2 sits at almost the same position as Balance2. What prints in that
            ' column therefore depends on both the SubAccTotal test and the GroupCode test below.
            Me.SubAccBalance2.Visible = True
            Me.BudgetAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Variance1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Else
            Me.Balance3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
            Me.SubAccBalance2.Visible = False
            Me.BudgetAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
            Me.Variance1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
        End If

        'show correct balance column based on the account's group code
        If Me.Fields("GroupCode").Value = 1 Then
            ' Only GroupCode 1 shows Balance2 and only GroupCode 2 shows Balance3, so rows with
            ' any other code print neither balance.
            Me.Balance2.Visible = True
        Else
            Me.Balance2.Visible = False
        End If
        ' Balance3 lies under the Sub-Accounts heading and Balance2 under Actual. A GroupCode 2
        ' row prints its balance under Sub-Accounts, and a GroupCode 1 row prints it under Actual.
        If Me.Fields("GroupCode").Value = 2 Then
            Me.Balance3.Visible = True
        Else
            Me.Balance3.Visible = False
        End If

        'add balance and budget amounts to total variables; group totals are reset for each new account type
        If Me.Fields("Type").Value <> 1 And Me.Fields("GroupCode").Value <> 5 Then
            ' Grand totals take every row whose Type is not 1 and whose GroupCode is not 5, so
            ' rows of any type from 2 upward count, not only liabilities and equity.
            Me.LiabEquity += Me.Fields("Balance").Value
            ' Variance is the calculated field Balance - BudgetAmount. A balance of 1,200 against
            ' a budget of 1,000 adds 200, and a balance under budget adds a negative amount.
            Me.VarianceTotalAll += Me.Variance.Value
            ' BudgetTotalAll uses the same filter as LiabEquity, so the three grand totals always
            ' cover the same rows. For example, a Type 2 row with Balance 500 and a Type 3 row
            ' with Balance 300 give LiabEquity 800, while a Type 1 row adds nothing.
            Me.BudgetTotalAll += Me.Fields("BudgetAmount").Value
        End If
        If Me.Fields("GroupCode").Value <> 3 And Me.Fields("GroupCode").Value <> 5 Then
            ' Group totals skip GroupCode 3 and 5 rows. They rely on the group header zeroing them
            ' before the first row of each Type.
            Me.Grouptotal += Me.Fields("Balance").Value
            ' The group filter differs from the grand-total filter. A Type 2, GroupCode 3 row with
            ' Balance 400 adds 400 to LiabEquity but nothing to its group's Grouptotal.
            Me.BudgetTotal += Me.Fields("BudgetAmount").Value
            Me.VarianceTotal += Me.Variance.Value
        End If

        ' Link text is the GL number and the description joined by ";", for example "1000;Bank".
        Me.Balance3.HyperLink = Me.Fields("GLNumber2").Value.ToString() + ";" + Me.Fields("Description").Value
        ' Both balance boxes get the same link text, so the link is present whichever balance
        ' column the GroupCode test left visible.
        Me.Balance2.HyperLink = Me.Fields("GLNumber2").Value.ToString() + ";" + Me.Fields("Description").Value
    End Sub

    ''' <summary>
    ''' Text7 uses the label GroupNameType1 still holds from this group's header, giving for example
    ''' "TOTAL ASSETS".
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        'set values for total variables in group footer

        Me.Text7.Text = ("TOTAL " & Me.GroupNameType1.Text)
        ' Grouptotal leaves out GroupCode 3 and 5 rows, so this subtotal can differ from the sum
        ' of the balances printed above it in the group.
        Me.Grouptotal1.Value = Me.Grouptotal
        Me.BudgetTotal1.Value = Me.BudgetTotal
        Me.VarianceTotal1.Value = Me.VarianceTotal
    End Sub

    ''' <summary>
    ''' This runs after the last detail row, so the grand totals are complete here.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        'set values for total variables in report footer

        Me.LiabEquity1.Value = Me.LiabEquity
        ' The value is assigned from the running sum kept in code. It holds only rows that passed
        ' the Type and GroupCode filter in Section3_Format.
        Me.BudgetTotalAll1.Value = Me.BudgetTotalAll
        Me.VarianceTotalAll1.Value = Me.VarianceTotalAll
    End Sub

    ''' <summary>
    ''' Only a DecimalPlaces value of 2 gives two decimals. Any other value, including the empty
    ''' default, shows whole numbers.
    ''' </summary>
    Private Sub arBudgetBalSheet_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        'set number of decimal places that are displayed in numeric fields based on value of decimal places parameter

        If Me.DecimalPlaces.Value = 2 Then
            ' With two decimals, 1234.5 prints as "1,234.50". Both branches set the same eleven
            ' amount boxes, so every amount on the report shares one format for the whole run.
            Me.Balance3.OutputFormat = "#,##0.00"
            Me.Balance2.OutputFormat = "#,##0.00"
            Me.SubAccBalance2.OutputFormat = "#,##0.00"
            Me.BudgetAmount1.OutputFormat = "#,##0.00"
            Me.Variance1.OutputFormat = "#,##0.00"
            Me.Grouptotal1.OutputFormat = "#,##0.00"
            Me.BudgetTotal1.OutputFormat = "#,##0.00"
            Me.VarianceTotal1.OutputFormat = "#,##0.00"
            Me.LiabEquity1.OutputFormat = "#,##0.00"
            Me.BudgetTotalAll1.OutputFormat = "#,##0.00"
            Me.VarianceTotalAll1.OutputFormat = "#,##0.00"
        Else
            ' Whole-number formats round for display only, so 1234.56 prints as "1,235". The
            ' running sums keep full precision.
            Me.Balance3.OutputFormat = "#,##0"
            Me.Balance2.OutputFormat = "#,##0"
            Me.SubAccBalance2.OutputFormat = "#,##0"
            Me.BudgetAmount1.OutputFormat = "#,##0"
            Me.Variance1.OutputFormat = "#,##0"
            Me.Grouptotal1.OutputFormat = "#,##0"
            Me.BudgetTotal1.OutputFormat = "#,##0"
            Me.VarianceTotal1.OutputFormat = "#,##0"
            Me.LiabEquity1.OutputFormat = "#,##0"
            Me.BudgetTotalAll1.OutputFormat = "#,##0"
            Me.VarianceTotalAll1.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' Attached to the page header but does nothing. The header's text comes from the param:
    ''' DataField expressions set in InitializeComponent.
    ''' </summary>
    Private Sub Section2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
