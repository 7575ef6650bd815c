Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPersonsPerf
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPersonsPerf))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Customer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TotalSales1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Margin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.SumofTotalSales2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.AvgofGP2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TotalMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameSalesPerson1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofTotalSales1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.AvgofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.DsPersonsPerf1 = New NorreLio.PalladiumEnterprise.dsPersonsPerf
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Customer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalSales1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalSales2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgofGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameSalesPerson1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalSales1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPersonsPerf1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Document1, Me.Customer1, Me.TotalSales1, Me.Revenue1, Me.COGS1, Me.GP1, Me.Margin1, Me.Text14})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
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
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.698!
        '
        'Document1
        '
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.15!
        Me.Document1.Left = 0.7535833!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0.0!
        Me.Document1.Width = 0.875!
        '
        'Customer1
        '
        Me.Customer1.DataField = "Customer"
        Me.Customer1.Height = 0.15!
        Me.Customer1.Left = 1.680667!
        Me.Customer1.Name = "Customer1"
        Me.Customer1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Customer1.Text = "Customer"
        Me.Customer1.Top = 0.0!
        Me.Customer1.Width = 1.770833!
        '
        'TotalSales1
        '
        Me.TotalSales1.CanGrow = False
        Me.TotalSales1.DataField = "TotalSales"
        Me.TotalSales1.Height = 0.15!
        Me.TotalSales1.Left = 3.514!
        Me.TotalSales1.Name = "TotalSales1"
        Me.TotalSales1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalSales1.Text = "TotalSales"
        Me.TotalSales1.Top = 0.0!
        Me.TotalSales1.Width = 0.8958333!
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.15!
        Me.Revenue1.Left = 4.472333!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0.0!
        Me.Revenue1.Width = 0.8958333!
        '
        'COGS1
        '
        Me.COGS1.CanGrow = False
        Me.COGS1.DataField = "COGS"
        Me.COGS1.Height = 0.15!
        Me.COGS1.Left = 5.42025!
        Me.COGS1.Name = "COGS1"
        Me.COGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.COGS1.Text = "COGS"
        Me.COGS1.Top = 0.0!
        Me.COGS1.Width = 0.8958333!
        '
        'GP1
        '
        Me.GP1.CanGrow = False
        Me.GP1.DataField = "GP"
        Me.GP1.Height = 0.15!
        Me.GP1.Left = 6.35775!
        Me.GP1.Name = "GP1"
        Me.GP1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GP1.Text = "GP"
        Me.GP1.Top = 0.0!
        Me.GP1.Width = 0.71925!
        '
        'Margin1
        '
        Me.Margin1.CanGrow = False
        Me.Margin1.DataField = "Margin"
        Me.Margin1.Height = 0.15!
        Me.Margin1.Left = 7.139!
        Me.Margin1.Name = "Margin1"
        Me.Margin1.OutputFormat = resources.GetString("Margin1.OutputFormat")
        Me.Margin1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Margin1.Text = "Margin"
        Me.Margin1.Top = 0.0!
        Me.Margin1.Width = 0.4375281!
        '
        'Text14
        '
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.577!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text14.Text = "%"
        Me.Text14.Top = 0.0!
        Me.Text14.Width = 0.1129997!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalSales2, Me.SumofRevenue2, Me.SumofCOGS2, Me.AvgofGP2, Me.TotalMargin1, Me.Text16})
        Me.Section4.Height = 0.325!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofTotalSales2
        '
        Me.SumofTotalSales2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofTotalSales2.CanGrow = False
        Me.SumofTotalSales2.DataField = "TotalSales"
        Me.SumofTotalSales2.Height = 0.15!
        Me.SumofTotalSales2.Left = 3.513889!
        Me.SumofTotalSales2.Name = "SumofTotalSales2"
        Me.SumofTotalSales2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofTotalSales2.SummaryGroup = "Section1"
        Me.SumofTotalSales2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotalSales2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalSales2.Text = "Sum ({tblPersons.TotalSales})"
        Me.SumofTotalSales2.Top = 0.08333334!
        Me.SumofTotalSales2.Width = 0.8958333!
        '
        'SumofRevenue2
        '
        Me.SumofRevenue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenue2.CanGrow = False
        Me.SumofRevenue2.DataField = "Revenue"
        Me.SumofRevenue2.Height = 0.15!
        Me.SumofRevenue2.Left = 4.472222!
        Me.SumofRevenue2.Name = "SumofRevenue2"
        Me.SumofRevenue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue2.SummaryGroup = "Section1"
        Me.SumofRevenue2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenue2.Text = "Sum ({tblPersons.Revenue})"
        Me.SumofRevenue2.Top = 0.08333334!
        Me.SumofRevenue2.Width = 0.8958333!
        '
        'SumofCOGS2
        '
        Me.SumofCOGS2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCOGS2.CanGrow = False
        Me.SumofCOGS2.DataField = "COGS"
        Me.SumofCOGS2.Height = 0.15!
        Me.SumofCOGS2.Left = 5.420139!
        Me.SumofCOGS2.Name = "SumofCOGS2"
        Me.SumofCOGS2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCOGS2.SummaryGroup = "Section1"
        Me.SumofCOGS2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCOGS2.Text = "Sum ({tblPersons.COGS})"
        Me.SumofCOGS2.Top = 0.08333334!
        Me.SumofCOGS2.Width = 0.8958333!
        '
        'AvgofGP2
        '
        Me.AvgofGP2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.AvgofGP2.CanGrow = False
        Me.AvgofGP2.DataField = "GP"
        Me.AvgofGP2.Height = 0.15!
        Me.AvgofGP2.Left = 6.357639!
        Me.AvgofGP2.Name = "AvgofGP2"
        Me.AvgofGP2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.AvgofGP2.SummaryGroup = "Section1"
        Me.AvgofGP2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.AvgofGP2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.AvgofGP2.Text = "Sum ({tblPersons.GP})"
        Me.AvgofGP2.Top = 0.08333334!
        Me.AvgofGP2.Width = 0.7193611!
        '
        'TotalMargin1
        '
        Me.TotalMargin1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalMargin1.CanGrow = False
        Me.TotalMargin1.Height = 0.15!
        Me.TotalMargin1.Left = 7.139!
        Me.TotalMargin1.Name = "TotalMargin1"
        Me.TotalMargin1.OutputFormat = resources.GetString("TotalMargin1.OutputFormat")
        Me.TotalMargin1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalMargin1.Text = "'= [@TotalMargin]"
        Me.TotalMargin1.Top = 0.083!
        Me.TotalMargin1.Width = 0.4375281!
        '
        'Text16
        '
        Me.Text16.Height = 0.1145833!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 7.577!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "%"
        Me.Text16.Top = 0.118!
        Me.Text16.Width = 0.1132782!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.CoName1, Me.ReportInfo1, Me.Text11, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.848!
        Me.Section2.Name = "Section2"
        '
        'Text1
        '
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 4.41!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-" & _
            "align: left"
        Me.Text1.Text = "GP may be incorrect if using negative inventory"
        Me.Text1.Top = 0.323!
        Me.Text1.Width = 3.318001!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2395833!
        Me.CoName1.Left = 9.313226E-10!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.728!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.01399994!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.714!
        '
        'Text11
        '
        Me.Text11.DataField = "=""Sales Person Performance Detail "" + param:StartDate + "" to "" + param:EndDate"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.014!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Sales Person Performance Detail [StartDate] to [EndDate]"
        Me.Text11.Top = 0.323!
        Me.Text11.Width = 4.396!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.014!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.648!
        Me.Label1.Width = 0.698!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.753!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Document"
        Me.Label2.Top = 0.648!
        Me.Label2.Width = 0.8750001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.681!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Name"
        Me.Label3.Top = 0.648!
        Me.Label3.Width = 1.77!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.514!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Total Sales"
        Me.Label4.Top = 0.648!
        Me.Label4.Width = 0.896!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.472!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Revenue"
        Me.Label5.Top = 0.648!
        Me.Label5.Width = 0.896!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.42!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "COGS"
        Me.Label6.Top = 0.648!
        Me.Label6.Width = 0.8960004!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.358!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "GP"
        Me.Label7.Top = 0.648!
        Me.Label7.Width = 0.7190003!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.139!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Margin"
        Me.Label8.Top = 0.648!
        Me.Label8.Width = 0.4380002!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text2, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text2
        '
        Me.Text2.DataField = "=param:ReportFooter"
        Me.Text2.Height = 0.1534722!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 0.0!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text2.Text = "Powered by Sample Vendor Ltd® - ©2017 (www.vendor.example)"
        Me.Text2.Top = 0.083!
        Me.Text2.Width = 7.728!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.014!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.714!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameSalesPerson1})
        Me.GroupHeaderSection1.DataField = "SalesPerson"
        Me.GroupHeaderSection1.Height = 0.2!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameSalesPerson1
        '
        Me.GroupNameSalesPerson1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameSalesPerson1.CanGrow = False
        Me.GroupNameSalesPerson1.DataField = "SalesPerson"
        Me.GroupNameSalesPerson1.Height = 0.15!
        Me.GroupNameSalesPerson1.Left = 0.014!
        Me.GroupNameSalesPerson1.Name = "GroupNameSalesPerson1"
        Me.GroupNameSalesPerson1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameSalesPerson1.Text = "GroupName SalesPerson"
        Me.GroupNameSalesPerson1.Top = 0.03!
        Me.GroupNameSalesPerson1.Width = 7.563!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalSales1, Me.SumofRevenue1, Me.SumofCOGS1, Me.AvgofGP1, Me.GroupMargin1, Me.Text15})
        Me.GroupFooterSection1.Height = 0.2805555!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotalSales1
        '
        Me.SumofTotalSales1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalSales1.CanGrow = False
        Me.SumofTotalSales1.DataField = "TotalSales"
        Me.SumofTotalSales1.Height = 0.15!
        Me.SumofTotalSales1.Left = 3.513889!
        Me.SumofTotalSales1.Name = "SumofTotalSales1"
        Me.SumofTotalSales1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofTotalSales1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalSales1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotalSales1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalSales1.Text = "Sum ({tblPersons.TotalSales}, {tblPersons.SalesPerson})"
        Me.SumofTotalSales1.Top = 0.1111111!
        Me.SumofTotalSales1.Width = 0.8958333!
        '
        'SumofRevenue1
        '
        Me.SumofRevenue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenue1.CanGrow = False
        Me.SumofRevenue1.DataField = "Revenue"
        Me.SumofRevenue1.Height = 0.15!
        Me.SumofRevenue1.Left = 4.472222!
        Me.SumofRevenue1.Name = "SumofRevenue1"
        Me.SumofRevenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue1.Text = "Sum ({tblPersons.Revenue}, {tblPersons.SalesPerson})"
        Me.SumofRevenue1.Top = 0.1111111!
        Me.SumofRevenue1.Width = 0.8958333!
        '
        'SumofCOGS1
        '
        Me.SumofCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCOGS1.CanGrow = False
        Me.SumofCOGS1.DataField = "COGS"
        Me.SumofCOGS1.Height = 0.15!
        Me.SumofCOGS1.Left = 5.420139!
        Me.SumofCOGS1.Name = "SumofCOGS1"
        Me.SumofCOGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCOGS1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCOGS1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCOGS1.Text = "Sum ({tblPersons.COGS}, {tblPersons.SalesPerson})"
        Me.SumofCOGS1.Top = 0.1111111!
        Me.SumofCOGS1.Width = 0.8958333!
        '
        'AvgofGP1
        '
        Me.AvgofGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.AvgofGP1.CanGrow = False
        Me.AvgofGP1.DataField = "GP"
        Me.AvgofGP1.Height = 0.15!
        Me.AvgofGP1.Left = 6.357639!
        Me.AvgofGP1.Name = "AvgofGP1"
        Me.AvgofGP1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.AvgofGP1.SummaryGroup = "GroupHeaderSection1"
        Me.AvgofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.AvgofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.AvgofGP1.Text = "Sum ({tblPersons.GP}, {tblPersons.SalesPerson})"
        Me.AvgofGP1.Top = 0.1111111!
        Me.AvgofGP1.Width = 0.7193611!
        '
        'GroupMargin1
        '
        Me.GroupMargin1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupMargin1.CanGrow = False
        Me.GroupMargin1.Height = 0.15!
        Me.GroupMargin1.Left = 7.139!
        Me.GroupMargin1.Name = "GroupMargin1"
        Me.GroupMargin1.OutputFormat = resources.GetString("GroupMargin1.OutputFormat")
        Me.GroupMargin1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GroupMargin1.Text = "'= [@GroupMargin]"
        Me.GroupMargin1.Top = 0.111!
        Me.GroupMargin1.Width = 0.4375281!
        '
        'Text15
        '
        Me.Text15.Height = 0.115!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 7.577!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "%"
        Me.Text15.Top = 0.146!
        Me.Text15.Width = 0.113!
        '
        'DsPersonsPerf1
        '
        Me.DsPersonsPerf1.DataSetName = "dsPersonsPerf"
        Me.DsPersonsPerf1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arPersonsPerf
        '
        Me.MasterReport = False
        Me.DataMember = "tblPersons"
        Me.DataSource = Me.DsPersonsPerf1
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
        Me.PrintWidth = 7.71875!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" & _
                    "ck; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Customer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalSales1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalSales2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgofGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameSalesPerson1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalSales1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPersonsPerf1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Customer1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalSales1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Margin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofTotalSales2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AvgofGP2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameSalesPerson1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofTotalSales1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AvgofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsPersonsPerf1 As NorreLio.PalladiumEnterprise.dsPersonsPerf
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents EndDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
