Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''   Summary description for arInvoiceGP.
''' </summary>
Public Class arInvoiceGP
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Quantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Part1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Cost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Pct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCost2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGP2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GrandPct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalPct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsInvoiceGP1 As NorreLio.PalladiumEnterprise.dsInvoiceGP
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents EndDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Public Sub New()
        MyBase.New()
        '
        ' Required for ActiveReports Designer support
        '
        Me.InitializeComponent()
    End Sub
    'Override Dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvoiceGP))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Quantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Part1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Cost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Pct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCost2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGP2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GrandPct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalPct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DsInvoiceGP1 = New NorreLio.PalladiumEnterprise.dsInvoiceGP()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Part1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrandPct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalPct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvoiceGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Quantity1, Me.Part1, Me.Revenue1, Me.Cost1, Me.GP1, Me.Pct1, Me.Text4})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Quantity1
        '
        Me.Quantity1.CanGrow = False
        Me.Quantity1.DataField = "Quantity"
        Me.Quantity1.Height = 0.15!
        Me.Quantity1.Left = 1.608!
        Me.Quantity1.Name = "Quantity1"
        Me.Quantity1.OutputFormat = resources.GetString("Quantity1.OutputFormat")
        Me.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Quantity1.Text = "Quantity"
        Me.Quantity1.Top = 0.0!
        Me.Quantity1.Width = 0.5940001!
        '
        'Part1
        '
        Me.Part1.CanGrow = False
        Me.Part1.DataField = "Part"
        Me.Part1.Height = 0.15!
        Me.Part1.Left = 2.243417!
        Me.Part1.Name = "Part1"
        Me.Part1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Part1.Text = "Part"
        Me.Part1.Top = 0.0!
        Me.Part1.Width = 2.0625!
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.15!
        Me.Revenue1.Left = 4.347!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0.0!
        Me.Revenue1.Width = 0.8339999!
        '
        'Cost1
        '
        Me.Cost1.CanGrow = False
        Me.Cost1.DataField = "Cost"
        Me.Cost1.Height = 0.15!
        Me.Cost1.Left = 5.223!
        Me.Cost1.Name = "Cost1"
        Me.Cost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Cost1.Text = "Cost"
        Me.Cost1.Top = 0.0!
        Me.Cost1.Width = 0.8333333!
        '
        'GP1
        '
        Me.GP1.CanGrow = False
        Me.GP1.Height = 0.15!
        Me.GP1.Left = 6.108!
        Me.GP1.Name = "GP1"
        Me.GP1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" &
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.GP1.Text = "GP"
        Me.GP1.Top = 0.0!
        Me.GP1.Width = 0.8333333!
        '
        'Pct1
        '
        Me.Pct1.CanGrow = False
        Me.Pct1.Height = 0.15!
        Me.Pct1.Left = 6.983!
        Me.Pct1.Name = "Pct1"
        Me.Pct1.OutputFormat = resources.GetString("Pct1.OutputFormat")
        Me.Pct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" &
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.Pct1.Text = "Pct"
        Me.Pct1.Top = 0.0!
        Me.Pct1.Width = 0.6140003!
        '
        'Text4
        '
        Me.Text4.Height = 0.15!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 7.597001!
        Me.Text4.Name = "Text4"
        Me.Text4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text4.Text = "%"
        Me.Text4.Top = 0.0!
        Me.Text4.Width = 0.1145835!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue2, Me.SumofCost2, Me.SumofGP2, Me.GrandPct1, Me.Text14})
        Me.Section4.Height = 0.3458333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofRevenue2
        '
        Me.SumofRevenue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRevenue2.CanGrow = False
        Me.SumofRevenue2.DataField = "Revenue"
        Me.SumofRevenue2.Height = 0.15!
        Me.SumofRevenue2.Left = 4.348!
        Me.SumofRevenue2.Name = "SumofRevenue2"
        Me.SumofRevenue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue2.SummaryGroup = "Section1"
        Me.SumofRevenue2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenue2.Text = "Sum ({tblCOGS.Revenue})"
        Me.SumofRevenue2.Top = 0.087!
        Me.SumofRevenue2.Width = 0.8333333!
        '
        'SumofCost2
        '
        Me.SumofCost2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofCost2.CanGrow = False
        Me.SumofCost2.DataField = "Cost"
        Me.SumofCost2.Height = 0.15!
        Me.SumofCost2.Left = 5.223!
        Me.SumofCost2.Name = "SumofCost2"
        Me.SumofCost2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCost2.SummaryGroup = "Section1"
        Me.SumofCost2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofCost2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCost2.Text = "Sum ({tblCOGS.Cost})"
        Me.SumofCost2.Top = 0.087!
        Me.SumofCost2.Width = 0.8333333!
        '
        'SumofGP2
        '
        Me.SumofGP2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofGP2.CanGrow = False
        Me.SumofGP2.Height = 0.15!
        Me.SumofGP2.Left = 6.108!
        Me.SumofGP2.Name = "SumofGP2"
        Me.SumofGP2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP2.Text = "Sum ({@GP})"
        Me.SumofGP2.Top = 0.087!
        Me.SumofGP2.Width = 0.8333614!
        '
        'GrandPct1
        '
        Me.GrandPct1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.GrandPct1.CanGrow = False
        Me.GrandPct1.Height = 0.15!
        Me.GrandPct1.Left = 6.983!
        Me.GrandPct1.Name = "GrandPct1"
        Me.GrandPct1.OutputFormat = resources.GetString("GrandPct1.OutputFormat")
        Me.GrandPct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GrandPct1.Text = "'= [@GrandPct]"
        Me.GrandPct1.Top = 0.087!
        Me.GrandPct1.Width = 0.6140003!
        '
        'Text14
        '
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.597001!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text14.Text = "%"
        Me.Text14.Top = 0.097!
        Me.Text14.Width = 0.1145833!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text11, Me.CoName1, Me.Text7, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.93125!
        Me.Section2.Name = "Section2"
        '
        'Text11
        '
        Me.Text11.DataField = "=""Gross Profit by Invoice Detail "" + param:StartDate + "" to "" + param:EndDate"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.014!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Gross Profit by Invoice Detail [StartDate] to [EndDate]"
        Me.Text11.Top = 0.306!
        Me.Text11.Width = 7.75!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.014!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.07600001!
        Me.CoName1.Width = 7.75!
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.014!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-" &
    "align: left"
        Me.Text7.Text = "GP may be incorrect if using negative inventory"
        Me.Text7.Top = 0.459!
        Me.Text7.Width = 7.75!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.01399994!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.07600001!
        Me.ReportInfo1.Width = 7.75!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.608!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Quantity"
        Me.Label1.Top = 0.731!
        Me.Label1.Width = 0.593!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.243!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: left"
        Me.Label2.Text = "Number"
        Me.Label2.Top = 0.731!
        Me.Label2.Width = 2.063!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.347!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Revenue"
        Me.Label3.Top = 0.731!
        Me.Label3.Width = 0.8340002!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.223!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Cost"
        Me.Label4.Top = 0.731!
        Me.Label4.Width = 0.8330002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 6.108!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "GP"
        Me.Label5.Top = 0.731!
        Me.Label5.Width = 0.8330002!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.983!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Margin"
        Me.Label6.Top = 0.731!
        Me.Label6.Width = 0.6140003!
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
        Me.Text1.Left = 0.01399994!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text1.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text1.Top = 0.08333334!
        Me.Text1.Width = 7.749889!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.014!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.750001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Document1, Me.Date1, Me.Name1})
        Me.GroupHeaderSection1.DataField = "Document"
        Me.GroupHeaderSection1.Height = 0.2!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Document1
        '
        Me.Document1.CanGrow = False
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.15!
        Me.Document1.Left = 0.764!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0.05!
        Me.Document1.Width = 0.844!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.014!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.05!
        Me.Date1.Width = 0.75!
        '
        'Name1
        '
        Me.Name1.CanGrow = False
        Me.Name1.DataField = "Name"
        Me.Name1.Height = 0.15!
        Me.Name1.Left = 1.608!
        Me.Name1.Name = "Name1"
        Me.Name1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Name1.Text = "Name"
        Me.Name1.Top = 0.05!
        Me.Name1.Width = 6.156001!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue1, Me.SumofCost1, Me.SumofGP1, Me.TotalPct1, Me.Text12})
        Me.GroupFooterSection1.Height = 0.2388889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofRevenue1
        '
        Me.SumofRevenue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenue1.CanGrow = False
        Me.SumofRevenue1.DataField = "Revenue"
        Me.SumofRevenue1.Height = 0.15!
        Me.SumofRevenue1.Left = 4.347!
        Me.SumofRevenue1.Name = "SumofRevenue1"
        Me.SumofRevenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue1.Text = "Sum ({tblCOGS.Revenue}, {tblCOGS.Document})"
        Me.SumofRevenue1.Top = 0.044!
        Me.SumofRevenue1.Width = 0.8339999!
        '
        'SumofCost1
        '
        Me.SumofCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCost1.CanGrow = False
        Me.SumofCost1.DataField = "Cost"
        Me.SumofCost1.Height = 0.15!
        Me.SumofCost1.Left = 5.223!
        Me.SumofCost1.Name = "SumofCost1"
        Me.SumofCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCost1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCost1.Text = "Sum ({tblCOGS.Cost}, {tblCOGS.Document})"
        Me.SumofCost1.Top = 0.044!
        Me.SumofCost1.Width = 0.8333333!
        '
        'SumofGP1
        '
        Me.SumofGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofGP1.CanGrow = False
        Me.SumofGP1.Height = 0.15!
        Me.SumofGP1.Left = 6.108!
        Me.SumofGP1.Name = "SumofGP1"
        Me.SumofGP1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP1.Text = "Sum ({@GP}, {tblCOGS.Document})"
        Me.SumofGP1.Top = 0.044!
        Me.SumofGP1.Width = 0.8333333!
        '
        'TotalPct1
        '
        Me.TotalPct1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalPct1.CanGrow = False
        Me.TotalPct1.Height = 0.15!
        Me.TotalPct1.Left = 6.983!
        Me.TotalPct1.Name = "TotalPct1"
        Me.TotalPct1.OutputFormat = resources.GetString("TotalPct1.OutputFormat")
        Me.TotalPct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalPct1.Text = "'= [@TotalPct]"
        Me.TotalPct1.Top = 0.044!
        Me.TotalPct1.Width = 0.6140003!
        '
        'Text12
        '
        Me.Text12.Height = 0.15!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 7.597001!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "%"
        Me.Text12.Top = 0.044!
        Me.Text12.Width = 0.1145833!
        '
        'DsInvoiceGP1
        '
        Me.DsInvoiceGP1.DataSetName = "dsInvoiceGP"
        Me.DsInvoiceGP1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arInvoiceGP
        '
        Me.MasterReport = False
        Me.DataMember = "tblCOGS"
        Me.DataSource = Me.DsInvoiceGP1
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
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color" &
    ": Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt" &
    "", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Part1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrandPct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalPct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvoiceGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#Region "Drill Down"

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        GP1.Value = Revenue1.Value - Cost1.Value
        If Fields("Revenue").Value <> 0 Then ' now check for Revenue = 0
            Pct1.Value = (1 - (Fields("Cost").Value / Fields("Revenue").Value)) * 100
        Else
            Pct1.Value = 0
        End If

        If Fields("Document").Value <> "" Then
            Revenue1.HyperLink = Fields("Document").Value
        Else
            Revenue1.HyperLink = Nothing
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        SumofGP1.Value = SumofRevenue1.Value - SumofCost1.Value
        If SumofRevenue1.Value <> 0 Then ' now check for SumofRevenue1 = 0
            TotalPct1.Value = (1 - (SumofCost1.Value / SumofRevenue1.Value)) * 100
        Else
            TotalPct1.Value = 0
        End If
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        SumofGP2.Value = SumofRevenue2.Value - SumofCost2.Value
        If SumofRevenue2.Value <> 0 Then ' now check for SumofRevenue2 = 0
            GrandPct1.Value = (1 - (SumofCost2.Value / SumofRevenue2.Value)) * 100
        Else
            GrandPct1.Value = 0
        End If
    End Sub

    Private Sub arInvoiceGP_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        '// default output format to 0 decimal places 
        ' if = 2 then two decimal places
        If DecimalPlaces.Value = 2 Then
            Revenue1.OutputFormat = "#,##0.00"
            Cost1.OutputFormat = "#,##0.00"
            GP1.OutputFormat = "#,##0.00"
            SumofRevenue1.OutputFormat = "#,##0.00"
            SumofCost1.OutputFormat = "#,##0.00"
            SumofGP1.OutputFormat = "#,##0.00"
            SumofRevenue2.OutputFormat = "#,##0.00"
            SumofCost2.OutputFormat = "#,##0.00"
            SumofGP2.OutputFormat = "#,##0.00"
        Else
            Revenue1.OutputFormat = "#,##0"
            Cost1.OutputFormat = "#,##0"
            GP1.OutputFormat = "#,##0"
            SumofRevenue1.OutputFormat = "#,##0"
            SumofCost1.OutputFormat = "#,##0"
            SumofGP1.OutputFormat = "#,##0"
            SumofRevenue2.OutputFormat = "#,##0"
            SumofCost2.OutputFormat = "#,##0"
            SumofGP2.OutputFormat = "#,##0"
        End If
    End Sub

#End Region

End Class
End Namespace
