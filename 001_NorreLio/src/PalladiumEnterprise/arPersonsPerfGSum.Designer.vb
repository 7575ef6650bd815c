Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''Active report arPersonsPerfGSum.
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arPersonsPerfGSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

#Region "ActiveReports Designer generated code"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPersonsPerfGSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Margin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Category1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AvgofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameSalesPerson1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumMarginCat1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsPersonsPerfGSum1 = New NorreLio.PalladiumEnterprise.dsPersonsPerfGSum()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Category1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameSalesPerson1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumMarginCat1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPersonsPerfGSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Revenue1, Me.COGS1, Me.GP1, Me.Margin1, Me.Text14, Me.Category1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.15!
        Me.Revenue1.Left = 1.927083!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0!
        Me.Revenue1.Width = 1.125!
        '
        'COGS1
        '
        Me.COGS1.CanGrow = False
        Me.COGS1.DataField = "COGS"
        Me.COGS1.Height = 0.15!
        Me.COGS1.Left = 3.104167!
        Me.COGS1.Name = "COGS1"
        Me.COGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.COGS1.Text = "COGS"
        Me.COGS1.Top = 0!
        Me.COGS1.Width = 1.343833!
        '
        'GP1
        '
        Me.GP1.CanGrow = False
        Me.GP1.DataField = "GP"
        Me.GP1.Height = 0.15!
        Me.GP1.Left = 4.5!
        Me.GP1.Name = "GP1"
        Me.GP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.GP1.Text = "GP"
        Me.GP1.Top = 0!
        Me.GP1.Width = 1.312!
        '
        'Margin1
        '
        Me.Margin1.CanGrow = False
        Me.Margin1.DataField = "Margin"
        Me.Margin1.Height = 0.15!
        Me.Margin1.Left = 5.864!
        Me.Margin1.Name = "Margin1"
        Me.Margin1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Margin1.Text = "Margin"
        Me.Margin1.Top = 0!
        Me.Margin1.Width = 1.354!
        '
        'Text14
        '
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.218!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text14.Text = "%"
        Me.Text14.Top = 0!
        Me.Text14.Width = 0.1145833!
        '
        'Category1
        '
        Me.Category1.DataField = "Category"
        Me.Category1.Height = 0.15!
        Me.Category1.Left = 0.25!
        Me.Category1.Name = "Category1"
        Me.Category1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Category1.Text = "Category"
        Me.Category1.Top = 0!
        Me.Category1.Width = 1.636!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue1, Me.SumofCOGS1, Me.AvgofGP1, Me.SumMargin1, Me.Text8})
        Me.Section4.Height = 0.2951389!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofRevenue1
        '
        Me.SumofRevenue1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRevenue1.CanGrow = False
        Me.SumofRevenue1.DataField = "Revenue"
        Me.SumofRevenue1.Height = 0.15!
        Me.SumofRevenue1.Left = 1.927083!
        Me.SumofRevenue1.Name = "SumofRevenue1"
        Me.SumofRevenue1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue1.SummaryGroup = "Section1"
        Me.SumofRevenue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenue1.Text = "Sum ({tblPersons.Revenue})"
        Me.SumofRevenue1.Top = 0.1111111!
        Me.SumofRevenue1.Width = 1.125!
        '
        'SumofCOGS1
        '
        Me.SumofCOGS1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofCOGS1.CanGrow = False
        Me.SumofCOGS1.DataField = "COGS"
        Me.SumofCOGS1.Height = 0.15!
        Me.SumofCOGS1.Left = 3.104167!
        Me.SumofCOGS1.Name = "SumofCOGS1"
        Me.SumofCOGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCOGS1.SummaryGroup = "Section1"
        Me.SumofCOGS1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCOGS1.Text = "Sum ({tblPersons.COGS})"
        Me.SumofCOGS1.Top = 0.1111111!
        Me.SumofCOGS1.Width = 1.343833!
        '
        'AvgofGP1
        '
        Me.AvgofGP1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.AvgofGP1.CanGrow = False
        Me.AvgofGP1.DataField = "GP"
        Me.AvgofGP1.Height = 0.15!
        Me.AvgofGP1.Left = 4.5!
        Me.AvgofGP1.Name = "AvgofGP1"
        Me.AvgofGP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.AvgofGP1.SummaryGroup = "Section1"
        Me.AvgofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.AvgofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.AvgofGP1.Text = "Sum ({tblPersons.GP})"
        Me.AvgofGP1.Top = 0.111!
        Me.AvgofGP1.Width = 1.312!
        '
        'SumMargin1
        '
        Me.SumMargin1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumMargin1.CanGrow = False
        Me.SumMargin1.Height = 0.15!
        Me.SumMargin1.Left = 5.864!
        Me.SumMargin1.Name = "SumMargin1"
        Me.SumMargin1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumMargin1.Text = "'= [@SumMargin]"
        Me.SumMargin1.Top = 0.111!
        Me.SumMargin1.Width = 1.354!
        '
        'Text8
        '
        Me.Text8.Height = 0.15!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 7.218!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "%"
        Me.Text8.Top = 0.118!
        Me.Text8.Width = 0.1145833!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text11, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.848!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2395833!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.334!
        '
        'Text11
        '
        Me.Text11.DataField = "=""Sales Person Performance Summary "" + param:StartDate + "" to "" + param:EndDate"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.083!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Sales Person Performance Summary [StartDate] to [EndDate]"
        Me.Text11.Top = 0.323!
        Me.Text11.Width = 4.365!
        '
        'Text10
        '
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 4.448!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "color: Black; font-size: 8pt; font-style: italic; text-align: left"
        Me.Text10.Text = "GP may be incorrect if using negative inventory"
        Me.Text10.Top = 0.323!
        Me.Text10.Width = 2.969!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.334!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.25!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Category"
        Me.Label1.Top = 0.648!
        Me.Label1.Width = 1.636!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.927!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Revenue"
        Me.Label2.Top = 0.648!
        Me.Label2.Width = 1.125!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.104!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "COGS"
        Me.Label3.Top = 0.648!
        Me.Label3.Width = 1.344!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.5!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "GP"
        Me.Label4.Top = 0.648!
        Me.Label4.Width = 1.312!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.864!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Margin"
        Me.Label5.Top = 0.648!
        Me.Label5.Width = 1.354!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08299994!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text1.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text1.Top = 0.08333334!
        Me.Text1.Width = 7.334001!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.334!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameSalesPerson1})
        Me.GroupHeaderSection1.DataField = "SalesPerson"
        Me.GroupHeaderSection1.Height = 0.1527778!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameSalesPerson1
        '
        Me.GroupNameSalesPerson1.DataField = "SalesPerson"
        Me.GroupNameSalesPerson1.Height = 0.15!
        Me.GroupNameSalesPerson1.Left = 0.083!
        Me.GroupNameSalesPerson1.Name = "GroupNameSalesPerson1"
        Me.GroupNameSalesPerson1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameSalesPerson1.Text = "GroupName SalesPerson"
        Me.GroupNameSalesPerson1.Top = 0!
        Me.GroupNameSalesPerson1.Width = 7.135!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofGP1, Me.SumofRevenue2, Me.SumofCOGS2, Me.Text9, Me.SumMarginCat1})
        Me.GroupFooterSection1.Height = 0.2152778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofGP1
        '
        Me.SumofGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofGP1.CanGrow = False
        Me.SumofGP1.DataField = "GP"
        Me.SumofGP1.Height = 0.15!
        Me.SumofGP1.Left = 4.5!
        Me.SumofGP1.Name = "SumofGP1"
        Me.SumofGP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofGP1.Text = "Sum ({tblPersons.GP}, {tblPersons.SalesPerson})"
        Me.SumofGP1.Top = 0.028!
        Me.SumofGP1.Width = 1.312!
        '
        'SumofRevenue2
        '
        Me.SumofRevenue2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenue2.CanGrow = False
        Me.SumofRevenue2.DataField = "Revenue"
        Me.SumofRevenue2.Height = 0.15!
        Me.SumofRevenue2.Left = 1.927083!
        Me.SumofRevenue2.Name = "SumofRevenue2"
        Me.SumofRevenue2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenue2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue2.Text = "Sum ({tblPersons.Revenue}, {tblPersons.SalesPerson})"
        Me.SumofRevenue2.Top = 0.02777778!
        Me.SumofRevenue2.Width = 1.125!
        '
        'SumofCOGS2
        '
        Me.SumofCOGS2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCOGS2.CanGrow = False
        Me.SumofCOGS2.DataField = "COGS"
        Me.SumofCOGS2.Height = 0.15!
        Me.SumofCOGS2.Left = 3.104167!
        Me.SumofCOGS2.Name = "SumofCOGS2"
        Me.SumofCOGS2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCOGS2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCOGS2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCOGS2.Text = "Sum ({tblPersons.COGS}, {tblPersons.SalesPerson})"
        Me.SumofCOGS2.Top = 0.02777778!
        Me.SumofCOGS2.Width = 1.343833!
        '
        'Text9
        '
        Me.Text9.Height = 0.15!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 7.218!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "%"
        Me.Text9.Top = 0.034!
        Me.Text9.Width = 0.1145833!
        '
        'SumMarginCat1
        '
        Me.SumMarginCat1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumMarginCat1.CanGrow = False
        Me.SumMarginCat1.Height = 0.15!
        Me.SumMarginCat1.Left = 5.864!
        Me.SumMarginCat1.Name = "SumMarginCat1"
        Me.SumMarginCat1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumMarginCat1.Text = "'= [@SumMarginCat]"
        Me.SumMarginCat1.Top = 0.028!
        Me.SumMarginCat1.Width = 1.354!
        '
        'DsPersonsPerfGSum1
        '
        Me.DsPersonsPerfGSum1.DataSetName = "dsPersonsPerfGSum"
        Me.DsPersonsPerfGSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'EndDate
        '
        Me.EndDate.DefaultValue = ""
        Me.EndDate.Key = "EndDate"
        Me.EndDate.Prompt = Nothing
        Me.EndDate.PromptUser = False
        Me.EndDate.QueryCreated = False
        Me.EndDate.Tag = Nothing
        Me.EndDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arPersonsPerfGSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblPersons"
        Me.DataSource = Me.DsPersonsPerfGSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.EndDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.40625!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; col" &
            "or: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8" &
            "pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Category1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameSalesPerson1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumMarginCat1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPersonsPerfGSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Margin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Category1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AvgofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameSalesPerson1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumMarginCat1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsPersonsPerfGSum1 As NorreLio.PalladiumEnterprise.dsPersonsPerfGSum
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents EndDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
