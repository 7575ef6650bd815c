Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arSalesPersonsTargets
    Inherits GrapeCity.ActiveReports.SectionReport

    'Required by the ActiveReports Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arSalesPersonsTargets))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.SalesName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AnnualTarget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PeriodTarget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PeriodSales1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Variance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofAnnualTarget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriodTarget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriodSales1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofVariance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsSalesPersonsTargets1 = New NorreLio.PalladiumEnterprise.dsSalesPersonsTargets()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BudgetStart = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BudgetFinish = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.SalesName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnnualTarget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodTarget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodSales1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAnnualTarget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriodTarget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriodSales1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofVariance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSalesPersonsTargets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SalesName1, Me.AnnualTarget1, Me.PeriodTarget1, Me.PeriodSales1, Me.Variance1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'SalesName1
        '
        Me.SalesName1.DataField = "SalesName"
        Me.SalesName1.Height = 0.15!
        Me.SalesName1.Left = 0.083!
        Me.SalesName1.Name = "SalesName1"
        Me.SalesName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.SalesName1.Text = "SalesName"
        Me.SalesName1.Top = 0.0!
        Me.SalesName1.Width = 2.196!
        '
        'AnnualTarget1
        '
        Me.AnnualTarget1.CanGrow = False
        Me.AnnualTarget1.DataField = "AnnualTarget"
        Me.AnnualTarget1.Height = 0.15!
        Me.AnnualTarget1.Left = 2.333333!
        Me.AnnualTarget1.Name = "AnnualTarget1"
        Me.AnnualTarget1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.AnnualTarget1.Text = "AnnualTarget"
        Me.AnnualTarget1.Top = 0.0!
        Me.AnnualTarget1.Width = 1.093667!
        '
        'PeriodTarget1
        '
        Me.PeriodTarget1.CanGrow = False
        Me.PeriodTarget1.DataField = "PeriodTarget"
        Me.PeriodTarget1.Height = 0.15!
        Me.PeriodTarget1.Left = 3.46875!
        Me.PeriodTarget1.Name = "PeriodTarget1"
        Me.PeriodTarget1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.PeriodTarget1.Text = "PeriodTarget"
        Me.PeriodTarget1.Top = 0.0!
        Me.PeriodTarget1.Width = 1.072917!
        '
        'PeriodSales1
        '
        Me.PeriodSales1.CanGrow = False
        Me.PeriodSales1.DataField = "PeriodSales"
        Me.PeriodSales1.Height = 0.15!
        Me.PeriodSales1.Left = 4.59375!
        Me.PeriodSales1.Name = "PeriodSales1"
        Me.PeriodSales1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.PeriodSales1.Text = "PeriodSales"
        Me.PeriodSales1.Top = 0.0!
        Me.PeriodSales1.Width = 1.09425!
        '
        'Variance1
        '
        Me.Variance1.CanGrow = False
        Me.Variance1.DataField = "Variance"
        Me.Variance1.Height = 0.15!
        Me.Variance1.Left = 5.729167!
        Me.Variance1.Name = "Variance1"
        Me.Variance1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.Variance1.Text = "Variance"
        Me.Variance1.Top = 0.0!
        Me.Variance1.Width = 1.072917!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAnnualTarget1, Me.SumofPeriodTarget1, Me.SumofPeriodSales1, Me.SumofVariance1})
        Me.Section4.Height = 0.3090278!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofAnnualTarget1
        '
        Me.SumofAnnualTarget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofAnnualTarget1.CanGrow = False
        Me.SumofAnnualTarget1.DataField = "AnnualTarget"
        Me.SumofAnnualTarget1.Height = 0.15!
        Me.SumofAnnualTarget1.Left = 2.333!
        Me.SumofAnnualTarget1.Name = "SumofAnnualTarget1"
        Me.SumofAnnualTarget1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.SumofAnnualTarget1.SummaryGroup = "Section1"
        Me.SumofAnnualTarget1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAnnualTarget1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAnnualTarget1.Text = "Sum ({tblTargets.AnnualTarget})"
        Me.SumofAnnualTarget1.Top = 0.083!
        Me.SumofAnnualTarget1.Width = 1.094!
        '
        'SumofPeriodTarget1
        '
        Me.SumofPeriodTarget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofPeriodTarget1.CanGrow = False
        Me.SumofPeriodTarget1.DataField = "PeriodTarget"
        Me.SumofPeriodTarget1.Height = 0.15!
        Me.SumofPeriodTarget1.Left = 3.469!
        Me.SumofPeriodTarget1.Name = "SumofPeriodTarget1"
        Me.SumofPeriodTarget1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.SumofPeriodTarget1.SummaryGroup = "Section1"
        Me.SumofPeriodTarget1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofPeriodTarget1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofPeriodTarget1.Text = "Sum ({tblTargets.PeriodTarget})"
        Me.SumofPeriodTarget1.Top = 0.083!
        Me.SumofPeriodTarget1.Width = 1.072917!
        '
        'SumofPeriodSales1
        '
        Me.SumofPeriodSales1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofPeriodSales1.CanGrow = False
        Me.SumofPeriodSales1.DataField = "PeriodSales"
        Me.SumofPeriodSales1.Height = 0.15!
        Me.SumofPeriodSales1.Left = 4.594!
        Me.SumofPeriodSales1.Name = "SumofPeriodSales1"
        Me.SumofPeriodSales1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.SumofPeriodSales1.SummaryGroup = "Section1"
        Me.SumofPeriodSales1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofPeriodSales1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofPeriodSales1.Text = "Sum ({tblTargets.PeriodSales})"
        Me.SumofPeriodSales1.Top = 0.083!
        Me.SumofPeriodSales1.Width = 1.094!
        '
        'SumofVariance1
        '
        Me.SumofVariance1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofVariance1.CanGrow = False
        Me.SumofVariance1.DataField = "Variance"
        Me.SumofVariance1.Height = 0.15!
        Me.SumofVariance1.Left = 5.729167!
        Me.SumofVariance1.Name = "SumofVariance1"
        Me.SumofVariance1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.SumofVariance1.SummaryGroup = "Section1"
        Me.SumofVariance1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofVariance1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofVariance1.Text = "Sum ({tblTargets.Variance})"
        Me.SumofVariance1.Top = 0.08333334!
        Me.SumofVariance1.Width = 1.073!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.Text11, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.9861111!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.667!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Sales Persons Targets "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1666667!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.083!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Sales Persons Targets [StartDate] to [FinishDate]"
        Me.Text10.Top = 0.302!
        Me.Text10.Width = 7.667!
        '
        'Text11
        '
        Me.Text11.DataField = "=""Target Period "" + param:BudgetStart + "" to "" + param:BudgetFinish"
        Me.Text11.Height = 0.1666667!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.083!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Target Period [BudgetStart] to [BudgetFinish]"
        Me.Text11.Top = 0.469!
        Me.Text11.Width = 7.667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Sales Person"
        Me.Label1.Top = 0.786!
        Me.Label1.Width = 2.196!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.333!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Annual Target"
        Me.Label2.Top = 0.786!
        Me.Label2.Width = 1.094!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.469!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Period Target"
        Me.Label3.Top = 0.786!
        Me.Label3.Width = 1.073!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.594!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Period Sales"
        Me.Label4.Top = 0.786!
        Me.Label4.Width = 1.094!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.729!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Variance"
        Me.Label5.Top = 0.786!
        Me.Label5.Width = 1.073!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3125!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.co.za)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.667334!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.667001!
        '
        'DsSalesPersonsTargets1
        '
        Me.DsSalesPersonsTargets1.DataSetName = "dsSalesPersonsTargets"
        Me.DsSalesPersonsTargets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arSalesPersonsTargets
        '
        Me.MasterReport = False
        Me.DataMember = "tblTargets"
        Me.DataSource = Me.DsSalesPersonsTargets1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.BudgetStart, Me.BudgetFinish, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weigh" &
            "t: normal; color: Black; text-align: left; vertical-align: top; ddo-char-set: 18" &
            "6; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weigh" &
            "t: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.SalesName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnnualTarget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodTarget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodSales1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAnnualTarget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriodTarget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriodSales1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofVariance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSalesPersonsTargets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents SalesName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AnnualTarget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PeriodTarget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PeriodSales1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Variance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofAnnualTarget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriodTarget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriodSales1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofVariance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsSalesPersonsTargets1 As NorreLio.PalladiumEnterprise.dsSalesPersonsTargets
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BudgetStart As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BudgetFinish As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
