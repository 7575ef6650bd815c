Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvoiceGPSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvoiceGPSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Cost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Pct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsInvoiceGPSum1 = New NorreLio.PalladiumEnterprise.dsInvoiceGPSum()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrandPct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvoiceGPSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Revenue1, Me.Cost1, Me.GP1, Me.Pct1, Me.Text4, Me.Date1, Me.Document1, Me.Name1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.15!
        Me.Revenue1.Left = 4.328!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0!
        Me.Revenue1.Width = 0.8333333!
        '
        'Cost1
        '
        Me.Cost1.CanGrow = False
        Me.Cost1.DataField = "Cost"
        Me.Cost1.Height = 0.15!
        Me.Cost1.Left = 5.183!
        Me.Cost1.Name = "Cost1"
        Me.Cost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Cost1.Text = "Cost"
        Me.Cost1.Top = 0!
        Me.Cost1.Width = 0.8333333!
        '
        'GP1
        '
        Me.GP1.CanGrow = False
        Me.GP1.DataField = "=Revenue - Cost"
        Me.GP1.Height = 0.15!
        Me.GP1.Left = 6.058!
        Me.GP1.Name = "GP1"
        Me.GP1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.GP1.Text = "GP"
        Me.GP1.Top = 0!
        Me.GP1.Width = 0.8333333!
        '
        'Pct1
        '
        Me.Pct1.CanGrow = False
        Me.Pct1.Height = 0.15!
        Me.Pct1.Left = 6.941!
        Me.Pct1.Name = "Pct1"
        Me.Pct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Pct1.Text = "Pct"
        Me.Pct1.Top = 0!
        Me.Pct1.Width = 0.6353879!
        '
        'Text4
        '
        Me.Text4.Height = 0.15!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 7.597222!
        Me.Text4.Name = "Text4"
        Me.Text4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text4.Text = "%"
        Me.Text4.Top = 0!
        Me.Text4.Width = 0.1145833!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.03472222!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 0.76!
        '
        'Document1
        '
        Me.Document1.CanGrow = False
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.15!
        Me.Document1.Left = 0.8263889!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0!
        Me.Document1.Width = 1.28125!
        '
        'Name1
        '
        Me.Name1.DataField = "Name"
        Me.Name1.Height = 0.15!
        Me.Name1.Left = 2.138889!
        Me.Name1.Name = "Name1"
        Me.Name1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Name1.Text = "Name"
        Me.Name1.Top = 0!
        Me.Name1.Width = 2.15625!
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
        Me.Section4.Height = 0.3770833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofRevenue2
        '
        Me.SumofRevenue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRevenue2.CanGrow = False
        Me.SumofRevenue2.DataField = "Revenue"
        Me.SumofRevenue2.Height = 0.15!
        Me.SumofRevenue2.Left = 4.328!
        Me.SumofRevenue2.Name = "SumofRevenue2"
        Me.SumofRevenue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue2.SummaryGroup = "Section1"
        Me.SumofRevenue2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue2.Text = "Sum ({tblCOGS.Revenue})"
        Me.SumofRevenue2.Top = 0.083!
        Me.SumofRevenue2.Width = 0.8333333!
        '
        'SumofCost2
        '
        Me.SumofCost2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofCost2.CanGrow = False
        Me.SumofCost2.DataField = "Cost"
        Me.SumofCost2.Height = 0.15!
        Me.SumofCost2.Left = 5.183!
        Me.SumofCost2.Name = "SumofCost2"
        Me.SumofCost2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCost2.SummaryGroup = "Section1"
        Me.SumofCost2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofCost2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCost2.Text = "Sum ({tblCOGS.Cost})"
        Me.SumofCost2.Top = 0.083!
        Me.SumofCost2.Width = 0.8333333!
        '
        'SumofGP2
        '
        Me.SumofGP2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofGP2.CanGrow = False
        Me.SumofGP2.Height = 0.15!
        Me.SumofGP2.Left = 6.058!
        Me.SumofGP2.Name = "SumofGP2"
        Me.SumofGP2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP2.Text = "Sum ({@GP})"
        Me.SumofGP2.Top = 0.083!
        Me.SumofGP2.Width = 0.8333333!
        '
        'GrandPct1
        '
        Me.GrandPct1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.GrandPct1.CanGrow = False
        Me.GrandPct1.Height = 0.15!
        Me.GrandPct1.Left = 6.941!
        Me.GrandPct1.Name = "GrandPct1"
        Me.GrandPct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.GrandPct1.Text = "'= [@GrandPct]"
        Me.GrandPct1.Top = 0.083!
        Me.GrandPct1.Width = 0.6353335!
        '
        'Text14
        '
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.597001!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text14.Text = "%"
        Me.Text14.Top = 0.094!
        Me.Text14.Width = 0.1145833!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text11, Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.93125!
        Me.Section2.Name = "Section2"
        '
        'Text11
        '
        Me.Text11.DataField = "=""Gross Profit by Invoice Summary "" + param:StartDate + "" to "" + param:EndDate"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.035!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Gross Profit by Invoice Summary [StartDate] to [EndDate]"
        Me.Text11.Top = 0.313!
        Me.Text11.Width = 7.715001!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.035!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.715001!
        '
        'Text10
        '
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.035!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-a" & _
    "lign: left"
        Me.Text10.Text = "GP may be incorrect if using negative inventory"
        Me.Text10.Top = 0.483!
        Me.Text10.Width = 7.715!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.035!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.715!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.035!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.731!
        Me.Label1.Width = 0.76!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.826!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Document"
        Me.Label2.Top = 0.731!
        Me.Label2.Width = 1.282!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.139!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Name"
        Me.Label3.Top = 0.731!
        Me.Label3.Width = 2.156!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.328!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Revenue"
        Me.Label4.Top = 0.731!
        Me.Label4.Width = 0.8330002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.183!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Cost"
        Me.Label5.Top = 0.731!
        Me.Label5.Width = 0.8330004!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.058!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "GP"
        Me.Label6.Top = 0.731!
        Me.Label6.Width = 0.8330004!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.941!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Margin"
        Me.Label7.Top = 0.731!
        Me.Label7.Width = 0.6350002!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text7
        '
        Me.Text7.DataField = "=param:ReportFooter"
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.03500009!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.Text7.Text = "Powered by Example Vendor® - ©2017 (www.vendor.example)"
        Me.Text7.Top = 0.083!
        Me.Text7.Width = 7.715333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.035!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.715!
        '
        'DsInvoiceGPSum1
        '
        Me.DsInvoiceGPSum1.DataSetName = "dsInvoiceGPSum"
        Me.DsInvoiceGPSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'EndDate
        '
        Me.EndDate.DefaultValue = ""
        Me.EndDate.Key = "EndDate"
        Me.EndDate.Prompt = Nothing
        Me.EndDate.PromptUser = False
        Me.EndDate.QueryCreated = False
        Me.EndDate.Tag = Nothing
        Me.EndDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'arInvoiceGPSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblCOGS"
        Me.DataSource = Me.DsInvoiceGPSum1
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
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: " & _
            "Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold" & _
            "", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrandPct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvoiceGPSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Cost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Pct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsInvoiceGPSum1 As NorreLio.PalladiumEnterprise.dsInvoiceGPSum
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
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

End Class
End Namespace
