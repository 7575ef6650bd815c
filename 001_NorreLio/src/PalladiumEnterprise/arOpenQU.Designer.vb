Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arOpenQU
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arOpenQU))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.decTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decSubTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSalesName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strOrdDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCurrency1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decVAT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.RptOptions1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.RptSalesReps1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrCustName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Subtotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsOpenQU1 = New NorreLio.PalladiumEnterprise.dsOpenQU()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.RptOptions = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.RptSalesReps = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.decTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decSubTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSalesName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strReference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strOrdDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCurrency1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decVAT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RptOptions1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RptSalesReps1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrCustName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Subtotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOpenQU1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.decTotal1, Me.decSubTotal1, Me.dteJournalDate1, Me.strSalesName1, Me.strReference1, Me.strOrdDocID1, Me.strCurrency1, Me.decVAT1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'decTotal1
        '
        Me.decTotal1.CanGrow = False
        Me.decTotal1.DataField = "decTotal"
        Me.decTotal1.Height = 0.15!
        Me.decTotal1.Left = 6.736001!
        Me.decTotal1.Name = "decTotal1"
        Me.decTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.decTotal1.Text = "decTotal"
        Me.decTotal1.Top = 0.0!
        Me.decTotal1.Width = 1.097111!
        '
        'decSubTotal1
        '
        Me.decSubTotal1.CanGrow = False
        Me.decSubTotal1.DataField = "decSubTotal"
        Me.decSubTotal1.Height = 0.15!
        Me.decSubTotal1.Left = 4.652778!
        Me.decSubTotal1.Name = "decSubTotal1"
        Me.decSubTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.decSubTotal1.Text = "decSubTotal"
        Me.decSubTotal1.Top = 0.0!
        Me.decSubTotal1.Width = 1.111111!
        '
        'dteJournalDate1
        '
        Me.dteJournalDate1.CanGrow = False
        Me.dteJournalDate1.DataField = "dteJournalDate"
        Me.dteJournalDate1.Height = 0.15!
        Me.dteJournalDate1.Left = 3.319444!
        Me.dteJournalDate1.Name = "dteJournalDate1"
        Me.dteJournalDate1.OutputFormat = resources.GetString("dteJournalDate1.OutputFormat")
        Me.dteJournalDate1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.dteJournalDate1.Text = "dteJournalDate"
        Me.dteJournalDate1.Top = 0.0!
        Me.dteJournalDate1.Width = 0.7270833!
        '
        'strSalesName1
        '
        Me.strSalesName1.CanGrow = False
        Me.strSalesName1.DataField = "strSalesName"
        Me.strSalesName1.Height = 0.15!
        Me.strSalesName1.Left = 2.319!
        Me.strSalesName1.Name = "strSalesName1"
        Me.strSalesName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strSalesName1.Text = "strSalesName"
        Me.strSalesName1.Top = 0.0!
        Me.strSalesName1.Width = 0.9580002!
        '
        'strReference1
        '
        Me.strReference1.CanGrow = False
        Me.strReference1.DataField = "strReference"
        Me.strReference1.Height = 0.15!
        Me.strReference1.Left = 1.25!
        Me.strReference1.Name = "strReference1"
        Me.strReference1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strReference1.Text = "strReference"
        Me.strReference1.Top = 0.0!
        Me.strReference1.Width = 1.018!
        '
        'strOrdDocID1
        '
        Me.strOrdDocID1.CanGrow = False
        Me.strOrdDocID1.DataField = "strOrdDocID"
        Me.strOrdDocID1.Height = 0.15!
        Me.strOrdDocID1.Left = 0.062!
        Me.strOrdDocID1.Name = "strOrdDocID1"
        Me.strOrdDocID1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strOrdDocID1.Text = "strOrdDocID"
        Me.strOrdDocID1.Top = 0.0!
        Me.strOrdDocID1.Width = 1.146!
        '
        'strCurrency1
        '
        Me.strCurrency1.CanGrow = False
        Me.strCurrency1.DataField = "strCurrency"
        Me.strCurrency1.Height = 0.15!
        Me.strCurrency1.Left = 4.069445!
        Me.strCurrency1.Name = "strCurrency1"
        Me.strCurrency1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strCurrency1.Text = "strCurrency"
        Me.strCurrency1.Top = 0.0!
        Me.strCurrency1.Width = 0.5415549!
        '
        'decVAT1
        '
        Me.decVAT1.CanGrow = False
        Me.decVAT1.DataField = "decVAT"
        Me.decVAT1.Height = 0.15!
        Me.decVAT1.Left = 5.819445!
        Me.decVAT1.Name = "decVAT1"
        Me.decVAT1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.decVAT1.Text = "decVAT"
        Me.decVAT1.Top = 0.0!
        Me.decVAT1.Width = 0.8645552!
        '
        'Section1
        '
        Me.Section1.Height = 0.0!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.Total1})
        Me.Section4.Height = 0.3201389!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text7
        '
        Me.Text7.Height = 0.15!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.062!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.Text7.Text = "Total Of All Open Quotes:"
        Me.Text7.Top = 0.17!
        Me.Text7.Width = 7.771!
        '
        'Total1
        '
        Me.Total1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "decTotal"
        Me.Total1.Height = 0.15!
        Me.Total1.Left = 6.736001!
        Me.Total1.Name = "Total1"
        Me.Total1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.Total1.SummaryGroup = "Section1"
        Me.Total1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.Total1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.Total1.Text = "{#Total}"
        Me.Total1.Top = 0.17!
        Me.Total1.Width = 1.097!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.RptOptions1, Me.Text13, Me.RptSalesReps1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 1.115!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2706667!
        Me.CoName1.Left = 0.062!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.771!
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.062!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.Text12.Text = "Quote Options:"
        Me.Text12.Top = 0.417!
        Me.Text12.Width = 1.146!
        '
        'RptOptions1
        '
        Me.RptOptions1.CanGrow = False
        Me.RptOptions1.DataField = "=param:RptOptions"
        Me.RptOptions1.Height = 0.1534722!
        Me.RptOptions1.Left = 1.25!
        Me.RptOptions1.Name = "RptOptions1"
        Me.RptOptions1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.RptOptions1.Text = "[RptOptions]"
        Me.RptOptions1.Top = 0.4166667!
        Me.RptOptions1.Width = 6.583!
        '
        'Text13
        '
        Me.Text13.Height = 0.1534722!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.062!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.Text13.Text = "Selected Sales Reps:"
        Me.Text13.Top = 0.6670001!
        Me.Text13.Width = 1.146!
        '
        'RptSalesReps1
        '
        Me.RptSalesReps1.CanGrow = False
        Me.RptSalesReps1.DataField = "=param:RptSalesReps"
        Me.RptSalesReps1.Height = 0.1534722!
        Me.RptSalesReps1.Left = 1.25!
        Me.RptSalesReps1.Name = "RptSalesReps1"
        Me.RptSalesReps1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.RptSalesReps1.Text = "[RptSalesReps]"
        Me.RptSalesReps1.Top = 0.6666667!
        Me.RptSalesReps1.Width = 6.583!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.062!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.771!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.062!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Document Number"
        Me.Label1.Top = 0.915!
        Me.Label1.Width = 1.146!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.25!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Reference"
        Me.Label2.Top = 0.915!
        Me.Label2.Width = 1.018!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.319!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Sales Rep"
        Me.Label3.Top = 0.915!
        Me.Label3.Width = 0.9580002!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.319!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Trans Date"
        Me.Label4.Top = 0.915!
        Me.Label4.Width = 0.7280003!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.069!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Currency"
        Me.Label5.Top = 0.915!
        Me.Label5.Width = 0.5420004!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.653!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Total (Excl)"
        Me.Label6.Top = 0.915!
        Me.Label6.Width = 1.111001!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.819!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "VAT"
        Me.Label7.Top = 0.915!
        Me.Label7.Width = 0.8650008!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.736001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Total"
        Me.Label8.Top = 0.915!
        Me.Label8.Width = 1.096999!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.062!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.771!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.062!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind-systems.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.771333!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrCustName1})
        Me.GroupHeaderSection1.DataField = "strCustName"
        Me.GroupHeaderSection1.Height = 0.23!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrCustName1
        '
        Me.GroupNamestrCustName1.CanGrow = False
        Me.GroupNamestrCustName1.DataField = "strCustName"
        Me.GroupNamestrCustName1.Height = 0.18!
        Me.GroupNamestrCustName1.Left = 0.062!
        Me.GroupNamestrCustName1.Name = "GroupNamestrCustName1"
        Me.GroupNamestrCustName1.Style = "color: Black; font-size: 10pt; font-weight: bold; text-align: left; ddo-char-set" &
    ": 1"
        Me.GroupNamestrCustName1.Text = "GroupName strCustName"
        Me.GroupNamestrCustName1.Top = 0.05!
        Me.GroupNamestrCustName1.Width = 7.771!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Subtotal1})
        Me.GroupFooterSection1.Height = 0.15!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Subtotal1
        '
        Me.Subtotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Subtotal1.CanGrow = False
        Me.Subtotal1.DataField = "decTotal"
        Me.Subtotal1.Height = 0.15!
        Me.Subtotal1.Left = 6.736001!
        Me.Subtotal1.Name = "Subtotal1"
        Me.Subtotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.Subtotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Subtotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Subtotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Subtotal1.Text = "{#Subtotal}"
        Me.Subtotal1.Top = 0.0!
        Me.Subtotal1.Width = 1.097!
        '
        'DsOpenQU1
        '
        Me.DsOpenQU1.DataSetName = "dsOpenQU"
        Me.DsOpenQU1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'RptOptions
        '
        Me.RptOptions.DefaultValue = ""
        Me.RptOptions.Key = "RptOptions"
        Me.RptOptions.Prompt = Nothing
        Me.RptOptions.PromptUser = False
        Me.RptOptions.QueryCreated = False
        Me.RptOptions.Tag = Nothing
        Me.RptOptions.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'RptSalesReps
        '
        Me.RptSalesReps.DefaultValue = ""
        Me.RptSalesReps.Key = "RptSalesReps"
        Me.RptSalesReps.Prompt = Nothing
        Me.RptSalesReps.PromptUser = False
        Me.RptSalesReps.QueryCreated = False
        Me.RptSalesReps.Tag = Nothing
        Me.RptSalesReps.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arOpenQU
        '
        Me.MasterReport = False
        Me.DataMember = "tblOpenQuotes"
        Me.DataSource = Me.DsOpenQU1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1972222!
        Me.PageSettings.Margins.Left = 0.1972222!
        Me.PageSettings.Margins.Right = 0.1972222!
        Me.PageSettings.Margins.Top = 0.1972222!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.RptOptions, Me.RptSalesReps, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.872222!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" &
            "al; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font" &
            "-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bo" &
            "ld", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.decTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decSubTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSalesName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strReference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strOrdDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCurrency1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decVAT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RptOptions1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RptSalesReps1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrCustName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Subtotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOpenQU1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents decTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decSubTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSalesName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strOrdDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCurrency1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decVAT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents RptOptions1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents RptSalesReps1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrCustName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Subtotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsOpenQU1 As NorreLio.PalladiumEnterprise.dsOpenQU
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents RptOptions As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents RptSalesReps As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
