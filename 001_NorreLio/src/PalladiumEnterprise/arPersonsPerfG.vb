' Defines a section report over the tblPersons rows of its bound dataset, grouped by sales person
' and, within that, by category, with revenue, COGS, GP and margin on each row.
' InitializeComponent lays out the sections and binds each column and summary box to a data field.
' The sections are added in print order, so each category footer closes before the footer of the
' sales person that contains it, and the hidden report header serves as the group for the grand
' totals. ReportStart picks number formats from the DecimalPlaces parameter before anything
' renders. The footer Format handlers then work out margins from the sums their summary boxes
' already hold, and the detail Format handler sets a per-row link on the revenue figure. Groups
' break whenever the field value changes, so rows should arrive ordered by sales person and then
' by category.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Sales person performance detail report, grouped by sales person and then by category. It shows
''' revenue, COGS, GP and margin per document, with a subtotal for each category, each sales person
''' and the whole report.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arPersonsPerfG
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Only passes disposal to the base report; no extra resources are held here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPersonsPerfG))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Customer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Margin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.AvgofGP2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TotalMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNameSalesPerson1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.AvgofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNameCategory1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofRevenue3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofCOGS3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.CategoryMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.DsPersonsPerfG1 = New NorreLio.PalladiumEnterprise.dsPersonsPerfG()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Customer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgofGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameSalesPerson1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameCategory1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPersonsPerfG1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Document1, Me.Customer1, Me.Revenue1, Me.COGS1, Me.GP1, Me.Margin1, Me.Text14})
		Me.Section3.Height = 0.15!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'Date1
		'
		Me.Date1.CanGrow = False
		Me.Date1.DataField = "Date"
		Me.Date1.Height = 0.15!
		Me.Date1.Left = 0.01388889!
		Me.Date1.Name = "Date1"
		Me.Date1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Date1.Text = "Date"
		Me.Date1.Top = 0!
		Me.Date1.Width = 0.698!
		'
		'Document1
		'
		Me.Document1.DataField = "Document"
		Me.Document1.Height = 0.15!
		Me.Document1.Left = 0.7534722!
		Me.Document1.Name = "Document1"
		Me.Document1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Document1.Text = "Document"
		Me.Document1.Top = 0!
		Me.Document1.Width = 0.875!
		'
		'Customer1
		'
		Me.Customer1.DataField = "Customer"
		Me.Customer1.Height = 0.15!
		Me.Customer1.Left = 1.680556!
		Me.Customer1.Name = "Customer1"
		Me.Customer1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Customer1.Text = "Customer"
		Me.Customer1.Top = 0!
		Me.Customer1.Width = 2.385417!
		'
		'Revenue1
		'
		Me.Revenue1.CanGrow = False
		Me.Revenue1.DataField = "Revenue"
		Me.Revenue1.Height = 0.15!
		Me.Revenue1.Left = 4.097222!
		Me.Revenue1.Name = "Revenue1"
		Me.Revenue1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
		Me.Revenue1.Text = "Revenue"
		Me.Revenue1.Top = 0!
		Me.Revenue1.Width = 1.020833!
		'
		'COGS1
		'
		Me.COGS1.CanGrow = False
		Me.COGS1.DataField = "COGS"
		Me.COGS1.Height = 0.15!
		Me.COGS1.Left = 5.170139!
		Me.COGS1.Name = "COGS1"
		Me.COGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.COGS1.Text = "COGS"
		Me.COGS1.Top = 0!
		Me.COGS1.Width = 1.020833!
		'
		'GP1
		'
		Me.GP1.CanGrow = False
		Me.GP1.DataField = "GP"
		Me.GP1.Height = 0.15!
		Me.GP1.Left = 6.222222!
		Me.GP1.Name = "GP1"
		Me.GP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.GP1.Text = "GP"
		Me.GP1.Top = 0!
		Me.GP1.Width = 0.9167786!
		'
		'Margin1
		'
		Me.Margin1.CanGrow = False
		Me.Margin1.DataField = "Margin"
		Me.Margin1.Height = 0.15!
		Me.Margin1.Left = 7.191!
		Me.Margin1.Name = "Margin1"
		Me.Margin1.OutputFormat = resources.GetString("Margin1.OutputFormat")
		Me.Margin1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.Margin1.Text = "Margin"
		Me.Margin1.Top = 0!
		Me.Margin1.Width = 0.4375281!
		'
		'Text14
		'
		Me.Text14.Height = 0.15!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 7.629!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text14.Text = "%"
		Me.Text14.Top = 0!
		Me.Text14.Width = 0.1145833!
		'
		'Section1
		'
		Me.Section1.Height = 0.1527778!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue2, Me.SumofCOGS2, Me.AvgofGP2, Me.TotalMargin1, Me.Text16})
		Me.Section4.Height = 0.325!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		'
		'SumofRevenue2
		'
		Me.SumofRevenue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.SumofRevenue2.CanGrow = False
		Me.SumofRevenue2.DataField = "Revenue"
		Me.SumofRevenue2.Height = 0.15!
		Me.SumofRevenue2.Left = 4.097222!
		Me.SumofRevenue2.Name = "SumofRevenue2"
		Me.SumofRevenue2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofRevenue2.SummaryGroup = "Section1"
		Me.SumofRevenue2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofRevenue2.Text = "Sum ({tblPersons.Revenue})"
		Me.SumofRevenue2.Top = 0.08333334!
		Me.SumofRevenue2.Width = 1.020833!
		'
		'SumofCOGS2
		'
		Me.SumofCOGS2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.SumofCOGS2.CanGrow = False
		Me.SumofCOGS2.DataField = "COGS"
		Me.SumofCOGS2.Height = 0.15!
		Me.SumofCOGS2.Left = 5.170139!
		Me.SumofCOGS2.Name = "SumofCOGS2"
		Me.SumofCOGS2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofCOGS2.SummaryGroup = "Section1"
		Me.SumofCOGS2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofCOGS2.Text = "Sum ({tblPersons.COGS})"
		Me.SumofCOGS2.Top = 0.08333334!
		Me.SumofCOGS2.Width = 1.020833!
		'
		'AvgofGP2
		'
		Me.AvgofGP2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.AvgofGP2.CanGrow = False
		Me.AvgofGP2.DataField = "GP"
		Me.AvgofGP2.Height = 0.15!
		Me.AvgofGP2.Left = 6.222222!
		Me.AvgofGP2.Name = "AvgofGP2"
		Me.AvgofGP2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.AvgofGP2.SummaryGroup = "Section1"
		Me.AvgofGP2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.AvgofGP2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.AvgofGP2.Text = "Sum ({tblPersons.GP})"
		Me.AvgofGP2.Top = 0.08333334!
		Me.AvgofGP2.Width = 0.9167786!
		'
		'TotalMargin1
		'
		Me.TotalMargin1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.TotalMargin1.CanGrow = False
		Me.TotalMargin1.Height = 0.15!
		Me.TotalMargin1.Left = 7.191!
		Me.TotalMargin1.Name = "TotalMargin1"
		Me.TotalMargin1.OutputFormat = resources.GetString("TotalMargin1.OutputFormat")
		Me.TotalMargin1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.TotalMargin1.Text = "'= [@TotalMargin]"
		Me.TotalMargin1.Top = 0.083!
		Me.TotalMargin1.Width = 0.4375281!
		'
		'Text16
		'
		Me.Text16.Height = 0.15!
		Me.Text16.HyperLink = Nothing
		Me.Text16.Left = 7.629!
		Me.Text16.Name = "Text16"
		Me.Text16.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text16.Text = "%"
		Me.Text16.Top = 0.118!
		Me.Text16.Width = 0.1145833!
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.Text11, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
		Me.Section2.Height = 0.848!
		Me.Section2.Name = "Section2"
		'
		'Text1
		'
		Me.Text1.Height = 0.1534722!
		Me.Text1.HyperLink = Nothing
		Me.Text1.Left = 4.097!
		Me.Text1.Name = "Text1"
		Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-" & _
    "align: left"
		Me.Text1.Text = "GP may be incorrect if using negative inventory"
		Me.Text1.Top = 0.323!
		Me.Text1.Width = 3.677!
		'
		'Text11
		'
		Me.Text11.DataField = "=""Sales Person Performance Detail "" + param:StartDate + "" to "" + param:EndDate"
		Me.Text11.Height = 0.1534722!
		Me.Text11.HyperLink = Nothing
		Me.Text11.Left = 0!
		Me.Text11.Name = "Text11"
		Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text11.Text = "Sales Person Performance Detail [StartDate] to [EndDate]"
		Me.Text11.Top = 0.323!
		Me.Text11.Width = 4.066!
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.2395833!
		Me.CoName1.Left = 0!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
    "align: left"
		Me.CoName1.Text = "Company Name"
		Me.CoName1.Top = 0.08333334!
		Me.CoName1.Width = 7.774!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.01399994!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 7.76!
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
		Me.Label3.Width = 2.385!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 4.097!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label4.Text = "Revenue"
		Me.Label4.Top = 0.648!
		Me.Label4.Width = 1.021!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 5.17!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label5.Text = "COGS"
		Me.Label5.Top = 0.648!
		Me.Label5.Width = 1.021!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 6.222!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label6.Text = "GP"
		Me.Label6.Top = 0.648!
		Me.Label6.Width = 0.9170005!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 7.191!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label7.Text = "Margin"
		Me.Label7.Top = 0.648!
		Me.Label7.Width = 0.4380002!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text6, Me.ReportInfo2})
		Me.Section5.Height = 0.3041667!
		Me.Section5.Name = "Section5"
		'
		'Text6
		'
		Me.Text6.Height = 0.1534722!
		Me.Text6.HyperLink = Nothing
		Me.Text6.Left = 0.01399994!
		Me.Text6.Name = "Text6"
		Me.Text6.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
		Me.Text6.Text = "Powered by Example Systems (Pty) Ltd® - ©2017 (www.example-systems.example)"
		Me.Text6.Top = 0.083!
		Me.Text6.Width = 7.760778!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = ""
		Me.ReportInfo2.Top = 0.083!
		Me.ReportInfo2.Width = 7.774!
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
		Me.GroupNameSalesPerson1.Height = 0.1597222!
		Me.GroupNameSalesPerson1.Left = 0.014!
		Me.GroupNameSalesPerson1.Name = "GroupNameSalesPerson1"
		Me.GroupNameSalesPerson1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.GroupNameSalesPerson1.Text = "GroupName SalesPerson"
		Me.GroupNameSalesPerson1.Top = 0.04!
		Me.GroupNameSalesPerson1.Width = 7.615!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue1, Me.SumofCOGS1, Me.AvgofGP1, Me.GroupMargin1, Me.Text15})
		Me.GroupFooterSection1.Height = 0.2805555!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		'
		'SumofRevenue1
		'
		Me.SumofRevenue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.SumofRevenue1.CanGrow = False
		Me.SumofRevenue1.DataField = "Revenue"
		Me.SumofRevenue1.Height = 0.15!
		Me.SumofRevenue1.Left = 4.097222!
		Me.SumofRevenue1.Name = "SumofRevenue1"
		Me.SumofRevenue1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofRevenue1.SummaryGroup = "GroupHeaderSection1"
		Me.SumofRevenue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofRevenue1.Text = "Sum ({tblPersons.Revenue}, {tblPersons.SalesPerson})"
		Me.SumofRevenue1.Top = 0.1111111!
		Me.SumofRevenue1.Width = 1.020833!
		'
		'SumofCOGS1
		'
		Me.SumofCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.SumofCOGS1.CanGrow = False
		Me.SumofCOGS1.DataField = "COGS"
		Me.SumofCOGS1.Height = 0.15!
		Me.SumofCOGS1.Left = 5.170139!
		Me.SumofCOGS1.Name = "SumofCOGS1"
		Me.SumofCOGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofCOGS1.SummaryGroup = "GroupHeaderSection1"
		Me.SumofCOGS1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofCOGS1.Text = "Sum ({tblPersons.COGS}, {tblPersons.SalesPerson})"
		Me.SumofCOGS1.Top = 0.1111111!
		Me.SumofCOGS1.Width = 1.020833!
		'
		'AvgofGP1
		'
		Me.AvgofGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.AvgofGP1.CanGrow = False
		Me.AvgofGP1.DataField = "GP"
		Me.AvgofGP1.Height = 0.15!
		Me.AvgofGP1.Left = 6.222222!
		Me.AvgofGP1.Name = "AvgofGP1"
		Me.AvgofGP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.AvgofGP1.SummaryGroup = "GroupHeaderSection1"
		Me.AvgofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.AvgofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.AvgofGP1.Text = "Sum ({tblPersons.GP}, {tblPersons.SalesPerson})"
		Me.AvgofGP1.Top = 0.1111111!
		Me.AvgofGP1.Width = 0.9167786!
		'
		'GroupMargin1
		'
		Me.GroupMargin1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.GroupMargin1.CanGrow = False
		Me.GroupMargin1.Height = 0.15!
		Me.GroupMargin1.Left = 7.191!
		Me.GroupMargin1.Name = "GroupMargin1"
		Me.GroupMargin1.OutputFormat = resources.GetString("GroupMargin1.OutputFormat")
		Me.GroupMargin1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.GroupMargin1.Text = "'= [@GroupMargin]"
		Me.GroupMargin1.Top = 0.111!
		Me.GroupMargin1.Width = 0.4375281!
		'
		'Text15
		'
		Me.Text15.Height = 0.15!
		Me.Text15.HyperLink = Nothing
		Me.Text15.Left = 7.629!
		Me.Text15.Name = "Text15"
		Me.Text15.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text15.Text = "%"
		Me.Text15.Top = 0.118!
		Me.Text15.Width = 0.1145833!
		'
		'GroupHeaderSection2
		'
		Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameCategory1})
		Me.GroupHeaderSection2.DataField = "Category"
		Me.GroupHeaderSection2.Height = 0.15!
		Me.GroupHeaderSection2.KeepTogether = True
		Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
		'
		'GroupNameCategory1
		'
		Me.GroupNameCategory1.DataField = "Category"
		Me.GroupNameCategory1.Height = 0.15!
		Me.GroupNameCategory1.Left = 0.06597222!
		Me.GroupNameCategory1.Name = "GroupNameCategory1"
		Me.GroupNameCategory1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
		Me.GroupNameCategory1.Text = "GroupName Category"
		Me.GroupNameCategory1.Top = 0!
		Me.GroupNameCategory1.Width = 7.708028!
		'
		'GroupFooterSection2
		'
		Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue3, Me.SumofCOGS3, Me.SumofGP1, Me.Text2, Me.CategoryMargin1})
		Me.GroupFooterSection2.Height = 0.2569444!
		Me.GroupFooterSection2.KeepTogether = True
		Me.GroupFooterSection2.Name = "GroupFooterSection2"
		'
		'SumofRevenue3
		'
		Me.SumofRevenue3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofRevenue3.CanGrow = False
		Me.SumofRevenue3.DataField = "Revenue"
		Me.SumofRevenue3.Height = 0.15!
		Me.SumofRevenue3.Left = 4.097222!
		Me.SumofRevenue3.Name = "SumofRevenue3"
		Me.SumofRevenue3.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofRevenue3.SummaryGroup = "GroupHeaderSection2"
		Me.SumofRevenue3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofRevenue3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofRevenue3.Text = "Sum ({tblPersons.Revenue}, {tblPersons.Category})"
		Me.SumofRevenue3.Top = 0.05555556!
		Me.SumofRevenue3.Width = 1.020833!
		'
		'SumofCOGS3
		'
		Me.SumofCOGS3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofCOGS3.CanGrow = False
		Me.SumofCOGS3.DataField = "COGS"
		Me.SumofCOGS3.Height = 0.15!
		Me.SumofCOGS3.Left = 5.170139!
		Me.SumofCOGS3.Name = "SumofCOGS3"
		Me.SumofCOGS3.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofCOGS3.SummaryGroup = "GroupHeaderSection2"
		Me.SumofCOGS3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofCOGS3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofCOGS3.Text = "Sum ({tblPersons.COGS}, {tblPersons.Category})"
		Me.SumofCOGS3.Top = 0.05555556!
		Me.SumofCOGS3.Width = 1.020833!
		'
		'SumofGP1
		'
		Me.SumofGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofGP1.CanGrow = False
		Me.SumofGP1.DataField = "GP"
		Me.SumofGP1.Height = 0.15!
		Me.SumofGP1.Left = 6.222222!
		Me.SumofGP1.Name = "SumofGP1"
		Me.SumofGP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.SumofGP1.SummaryGroup = "GroupHeaderSection2"
		Me.SumofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofGP1.Text = "Sum ({tblPersons.GP}, {tblPersons.Category})"
		Me.SumofGP1.Top = 0.05555556!
		Me.SumofGP1.Width = 0.9167786!
		'
		'Text2
		'
		Me.Text2.Height = 0.15!
		Me.Text2.HyperLink = Nothing
		Me.Text2.Left = 7.629!
		Me.Text2.Name = "Text2"
		Me.Text2.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text2.Text = "%"
		Me.Text2.Top = 0.062!
		Me.Text2.Width = 0.1145833!
		'
		'CategoryMargin1
		'
		Me.CategoryMargin1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.CategoryMargin1.CanGrow = False
		Me.CategoryMargin1.Height = 0.15!
		Me.CategoryMargin1.Left = 7.191!
		Me.CategoryMargin1.Name = "CategoryMargin1"
		Me.CategoryMargin1.OutputFormat = resources.GetString("CategoryMargin1.OutputFormat")
		Me.CategoryMargin1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
		Me.CategoryMargin1.Text = "'= [@CategoryMargin]"
		Me.CategoryMargin1.Top = 0.056!
		Me.CategoryMargin1.Width = 0.4375281!
		'
		'DsPersonsPerfG1
		'
		Me.DsPersonsPerfG1.DataSetName = "dsPersonsPerfG"
		Me.DsPersonsPerfG1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
		Me.DecimalPlaces.DefaultValue = ""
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
		'arPersonsPerfG
		'
		Me.MasterReport = False
		Me.DataMember = "tblPersons"
		Me.DataSource = Me.DsPersonsPerfG1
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
		Me.Sections.Add(Me.GroupHeaderSection2)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection2)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-" & _
            "size: 8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol" & _
            "d", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Customer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgofGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameSalesPerson1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameCategory1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPersonsPerfG1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Customer1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Margin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	''' <summary>
	''' Never printed, because it is set invisible, but the grand-total boxes in the report footer
	''' name it as their SummaryGroup with SummaryRunning.All, so their sums span every row.
	''' </summary>
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents AvgofGP2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	''' <summary>
	''' Has no DataField. Its shown text is only a placeholder until Section4_Format assigns the
	''' computed grand-total margin.
	''' </summary>
	Private WithEvents TotalMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameSalesPerson1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents AvgofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	''' <summary>
	''' Like the other margin boxes, it is filled only in its footer's Format handler, so the layout
	''' text never reaches the page.
	''' </summary>
	Private WithEvents GroupMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameCategory1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents SumofRevenue3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SumofCOGS3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SumofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents CategoryMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Supplies the report's rows through DataMember "tblPersons". Every detail field, group field
    ''' and summary box reads its columns by name, so renaming a column breaks the binding silently.
    ''' </summary>
    Friend WithEvents DsPersonsPerfG1 As NorreLio.PalladiumEnterprise.dsPersonsPerfG
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Read only by the page-header title box through the param:CoName expression.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' StartDate and EndDate are string parameters joined as text into the page-header title, so
    ''' they appear exactly as passed, with no date formatting.
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents EndDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Compared with 2 in ReportStart. Its string value is converted for that comparison, and
    ''' anything that is not 2 selects whole-number formats.
    ''' </summary>
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

    ''' <summary>
    ''' Choose number formats once, before any row or total is rendered.
    ''' </summary>
    Private Sub arPersonsPerfG_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Any value other than 2 selects whole-number formats for every amount and margin. These
        ' formats replace the margin formats loaded from resources, because ReportStart runs
        ' before any section is formatted.
        If DecimalPlaces.Value = 2 Then
            Revenue1.OutputFormat = "#,##0.00"
            COGS1.OutputFormat = "#,##0.00"
            GP1.OutputFormat = "#,##0.00"
            ' Row margins come straight from the Margin column. The footer margins are computed
            ' instead, so a row margin and its footer margin can differ when the data's Margin is
            ' worked out another way.
            Margin1.OutputFormat = "#,##0.00"

            SumofRevenue3.OutputFormat = "#,##0.00"
            SumofCOGS3.OutputFormat = "#,##0.00"
            ' Category subtotals, which restart at each Category break.
            SumofGP1.OutputFormat = "#,##0.00"

            SumofRevenue1.OutputFormat = "#,##0.00"
            SumofCOGS1.OutputFormat = "#,##0.00"
            ' Sales person subtotals, which restart at each SalesPerson break and span all of that
            ' person's categories.
            AvgofGP1.OutputFormat = "#,##0.00"

            SumofRevenue2.OutputFormat = "#,##0.00"
            SumofCOGS2.OutputFormat = "#,##0.00"
            ' Grand totals across the whole report.
            AvgofGP2.OutputFormat = "#,##0.00"

            CategoryMargin1.OutputFormat = "#,##0.00"
            GroupMargin1.OutputFormat = "#,##0.00"
            TotalMargin1.OutputFormat = "#,##0.00"
        Else
            Revenue1.OutputFormat = "#,##0"
            COGS1.OutputFormat = "#,##0"
            GP1.OutputFormat = "#,##0"
            Margin1.OutputFormat = "#,##0"

            SumofRevenue3.OutputFormat = "#,##0"
            SumofCOGS3.OutputFormat = "#,##0"
            SumofGP1.OutputFormat = "#,##0"

            SumofRevenue1.OutputFormat = "#,##0"
            SumofCOGS1.OutputFormat = "#,##0"
            AvgofGP1.OutputFormat = "#,##0"

            SumofRevenue2.OutputFormat = "#,##0"
            SumofCOGS2.OutputFormat = "#,##0"
            AvgofGP2.OutputFormat = "#,##0"

            CategoryMargin1.OutputFormat = "#,##0"
            GroupMargin1.OutputFormat = "#,##0"
            ' With this format a margin of 24.6 prints as 25.
            TotalMargin1.OutputFormat = "#,##0"
        End If

    End Sub

    ''' <summary>
    ''' Runs as each category footer is formatted, after its SubTotal summaries hold the category's
    ''' sums.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' Zero category revenue would divide by zero, so the margin shows 0 instead.
        If SumofRevenue3.Value = 0 Then
            CategoryMargin1.Value = 0
        Else
            ' Margin comes from the summed COGS and revenue, not from averaging the row margins.
            ' For example, revenue 200 and COGS 150 give (1 - 150 / 200) * 100 = 25.
            CategoryMargin1.Value = (1 - SumofCOGS3.Value / SumofRevenue3.Value) * 100
        End If
    End Sub

    ''' <summary>
    ''' Runs as each sales person footer is formatted. Section order places it after the last
    ''' category footer of that person, when the SubTotal boxes hold the person's sums.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Only exactly zero is caught. A tiny revenue still divides, so revenue 1 and COGS 5 give
        ' (1 - 5) * 100 = -400.
        If SumofRevenue1.Value = 0 Then
            GroupMargin1.Value = 0
        Else
            ' Same formula as the category footer, over the sales person subtotals. For example,
            ' revenue 1,000 and COGS 800 give 20.
            GroupMargin1.Value = (1 - SumofCOGS1.Value / SumofRevenue1.Value) * 100
        End If

    End Sub

    ''' <summary>
    ''' Report footer: computes the grand-total margin from the grand totals, with the same
    ''' zero-revenue rule.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' These grand totals accumulate over every row. For example, revenue 5,000 and COGS 3,500
        ' give (1 - 0.7) * 100 = 30.
        If SumofRevenue2.Value = 0 Then
            TotalMargin1.Value = 0
        Else
            ' Negative revenue with negative COGS still gives a positive ratio: revenue -100 and
            ' COGS -80 give 20.
            TotalMargin1.Value = (1 - SumofCOGS2.Value / SumofRevenue2.Value) * 100
        End If
    End Sub

    ''' <summary>
    ''' Runs once per detail row, before that row is rendered, so Fields holds the current row's
    ''' values.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Links the revenue figure to the document number. The same control renders every row, so
        ' the link is cleared on empty rather than kept from the previous row.
        If Fields("Document").Value <> "" Then
            ' The document value itself becomes the link target, so whatever handles the link
            ' receives the document number as it stands.
            Revenue1.HyperLink = Fields("Document").Value
        Else
            Revenue1.HyperLink = Nothing
        End If
    End Sub
End Class
End Namespace
