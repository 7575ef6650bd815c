' Lays out a Pending Purchase Orders Summary report over the tblPendingPO table of a
' dsPendingPOSummary dataset. Rows are grouped by Name, and each row shows its document number,
' date, required date, Total and Remain. Each group ends with subtotals of Total and Remain, and
' the report footer gives grand totals of both. The page header shows the CoName parameter and the
' page count, and the page footer shows the ReportFooter parameter and the print time. ReportStart
' reads DecimalPlaces to choose the number formats before any row is printed, and the Format
' handlers then replace zero amounts with a dash.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arPendingPOSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingPOSummary))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Remain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumofTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsPendingPOSummary1 = New dsPendingPOSummary()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingPOSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocNumber1, Me.Date1, Me.Required1, Me.Total1, Me.Remain1})
        Me.Section3.Height = 0.1284722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.1284722!
        Me.DocNumber1.Left = 0.177!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0!
        Me.DocNumber1.Width = 1.761!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1284722!
        Me.Date1.Left = 2.0!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 1.104!
        '
        'Required1
        '
        Me.Required1.CanGrow = False
        Me.Required1.DataField = "Required"
        Me.Required1.Height = 0.1284722!
        Me.Required1.Left = 3.15625!
        Me.Required1.Name = "Required1"
        Me.Required1.OutputFormat = resources.GetString("Required1.OutputFormat")
        Me.Required1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Required1.Text = "Required"
        Me.Required1.Top = 0!
        Me.Required1.Width = 1.12475!
        '
        'Total1
        '
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "Total"
        Me.Total1.Height = 0.1284722!
        Me.Total1.Left = 4.333!
        Me.Total1.Name = "Total1"
        Me.Total1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Total1.Text = "Total"
        Me.Total1.Top = 0!
        Me.Total1.Width = 1.427!
        '
        'Remain1
        '
        Me.Remain1.CanGrow = False
        Me.Remain1.DataField = "Remain"
        Me.Remain1.Height = 0.1284722!
        Me.Remain1.Left = 5.812!
        Me.Remain1.Name = "Remain1"
        Me.Remain1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Remain1.Text = "Remain"
        Me.Remain1.Top = 0!
        Me.Remain1.Width = 1.427083!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.SumofTotal2, Me.SumofRemain1})
        Me.Section4.Height = 0.3770833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.1569444!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Purchase Orders Outstanding:"
        Me.Text1.Top = 0.083!
        Me.Text1.Width = 7.156!
        '
        'SumofTotal2
        '
        Me.SumofTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofTotal2.CanGrow = False
        Me.SumofTotal2.DataField = "Total"
        Me.SumofTotal2.Height = 0.1566667!
        Me.SumofTotal2.Left = 4.333!
        Me.SumofTotal2.Name = "SumofTotal2"
        Me.SumofTotal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotal2.SummaryGroup = "Section1"
        Me.SumofTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotal2.Text = "Sum Total"
        Me.SumofTotal2.Top = 0.083!
        Me.SumofTotal2.Width = 1.427!
        '
        'SumofRemain1
        '
        Me.SumofRemain1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRemain1.CanGrow = False
        Me.SumofRemain1.DataField = "Remain"
        Me.SumofRemain1.Height = 0.157!
        Me.SumofRemain1.Left = 5.812!
        Me.SumofRemain1.Name = "SumofRemain1"
        Me.SumofRemain1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofRemain1.SummaryGroup = "Section1"
        Me.SumofRemain1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemain1.Text = "Sum Remain"
        Me.SumofRemain1.Top = 0.083!
        Me.SumofRemain1.Width = 1.427!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text15, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label9, Me.Label10})
        Me.Section2.Height = 0.8303333!
        Me.Section2.Name = "Section2"
        '
        'Text15
        '
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.083!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Pending Purchase Orders Summary"
        Me.Text15.Top = 0.259!
        Me.Text15.Width = 7.667001!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 7.667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.177!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "vertical-align: bottom"
        Me.Label1.Text = "Document Number"
        Me.Label1.Top = 0.597!
        Me.Label1.Width = 1.761!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.0!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.597!
        Me.Label2.Width = 1.104!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.156!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: left; vertical-align: bottom"
        Me.Label3.Text = "Required"
        Me.Label3.Top = 0.597!
        Me.Label3.Width = 1.125!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 4.333!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; vertical-align: bottom"
        Me.Label9.Text = "Total "
        Me.Label9.Top = 0.597!
        Me.Label9.Width = 1.427!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 5.812!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: right; vertical-align: bottom"
        Me.Label10.Text = "Approx Value Remaining"
        Me.Label10.Top = 0.597!
        Me.Label10.Width = 1.427!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3968334!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
    "t-align: right"
        Me.Text14.Text = "Powered by Northwind Systems Ltd® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08472222!
        Me.Text14.Width = 7.667001!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "vertical-align: bottom"
        Me.ReportInfo2.Top = 0.08500001!
        Me.ReportInfo2.Width = 7.667!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.1534723!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "Name"
        Me.GroupNameName1.Height = 0.1354167!
        Me.GroupNameName1.Left = 0.083!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.0!
        Me.GroupNameName1.Width = 7.156!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotal1, Me.SumofRemain2})
        Me.GroupFooterSection1.Height = 0.2284722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotal1
        '
        Me.SumofTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotal1.CanGrow = False
        Me.SumofTotal1.DataField = "Total"
        Me.SumofTotal1.Height = 0.202!
        Me.SumofTotal1.Left = 4.333!
        Me.SumofTotal1.Name = "SumofTotal1"
        Me.SumofTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotal1.Text = "Sum Total"
        Me.SumofTotal1.Top = 0.05288889!
        Me.SumofTotal1.Width = 1.427!
        '
        'SumofRemain2
        '
        Me.SumofRemain2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemain2.CanGrow = False
        Me.SumofRemain2.DataField = "Remain"
        Me.SumofRemain2.Height = 0.202!
        Me.SumofRemain2.Left = 5.812!
        Me.SumofRemain2.Name = "SumofRemain2"
        Me.SumofRemain2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofRemain2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemain2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRemain2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemain2.Text = "Sum Approx"
        Me.SumofRemain2.Top = 0.053!
        Me.SumofRemain2.Width = 1.427083!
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
        'DsPendingPOSummary1
        '
        Me.DsPendingPOSummary1.DataSetName = "dsPendingPOSummary"
        Me.DsPendingPOSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arPendingPOSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingPO"
        Me.DataSource = Me.DsPendingPOSummary1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingPOSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Detail band that prints one line per tblPendingPO row; KeepTogether keeps that line from
    ''' splitting across pages.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Required1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Remain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Report header that is never shown, but it is still the SummaryGroup that the two grand-total
    ''' boxes accumulate over.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Grand total of Total, drawn with a double underline in the report footer beneath the group
    ''' subtotals.
    ''' </summary>
    Private WithEvents SumofTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofRemain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Groups break whenever Name changes between consecutive rows, so tblPendingPO rows must
    ''' arrive sorted by Name, or one supplier is split into several groups.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Per-group subtotal of Total; SummaryRunning.Group resets it when the Name group changes.
    ''' </summary>
    Private WithEvents SumofTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Bound by CoName1 through "=param:CoName"; with PromptUser False the caller must set it, or
    ''' the default empty string prints.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' A String parameter that only ReportStart reads, so setting it after the report starts has no
    ''' effect on the formats.
    ''' </summary>
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Supplies the page-footer text through Text14's "=param:ReportFooter" binding.
    ''' </summary>
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' The report's data source; the caller must fill tblPendingPO before running, sorted by Name
    ''' as the group header needs.
    ''' </summary>
    Friend WithEvents DsPendingPOSummary1 As dsPendingPOSummary

    ''' <summary>
    ''' Runs once before any rows are formatted, so these formats apply to every detail amount,
    ''' subtotal and grand total. Only a DecimalPlaces value of 2 gives two decimals; any other
    ''' value rounds to whole units, so 1234.56 prints as "1,234.56" or "1,235".
    ''' </summary>
    Private Sub arPendingPOSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' The parameter is compared with the number 2 after conversion, so a value of "2" takes
        ' this branch.
        If DecimalPlaces.Value = 2 Then
            Total1.OutputFormat = "#,##0.00"
            Remain1.OutputFormat = "#,##0.00"
            SumofTotal1.OutputFormat = "#,##0.00"
            SumofTotal2.OutputFormat = "#,##0.00"
            SumofRemain1.OutputFormat = "#,##0.00"
            SumofRemain2.OutputFormat = "#,##0.00"
        Else
            Total1.OutputFormat = "#,##0"
            Remain1.OutputFormat = "#,##0"
            SumofTotal1.OutputFormat = "#,##0"
            SumofTotal2.OutputFormat = "#,##0"
            SumofRemain1.OutputFormat = "#,##0"
            SumofRemain2.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' The dash is written to Text after formatting, so a zero prints as "-" rather than "0" or
        ' "0.00".
        If Total1.Value = 0 Then Total1.Text = "-"
        If Remain1.Value = 0 Then Remain1.Text = "-"

        ' The link is cleared in the other branch because this one text box renders every row;
        ' without that, a zero-total row would keep the previous order's link.
        If IsNumeric(Fields("Total").Value) And Fields("Total").Value <> 0 Then

            ' The row's DocNumber becomes the link target, so a row with Total 150 links to its
            ' own order number.
            Total1.HyperLink = Fields("DocNumber").Value

        Else

            Total1.HyperLink = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Subtotals restart for each supplier group, and a group whose orders sum to zero shows a
    ''' dash.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        ' These sums restart for each group, so one supplier's zero subtotal does not affect the
        ' next supplier.
        If SumofTotal1.Value = 0 Then SumofTotal1.Text = "-"
        If SumofRemain2.Value = 0 Then SumofRemain2.Text = "-"

    End Sub

    ''' <summary>
    ''' Grand totals run over the whole report through the hidden report header Section1, and a zero
    ''' grand total also prints as a dash.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format

        ' Runs once, at the report footer, after every group has added to these totals.
        If SumofTotal2.Value = 0 Then SumofTotal2.Text = "-"
        If SumofRemain1.Value = 0 Then SumofRemain1.Text = "-"

    End Sub

End Class
End Namespace
