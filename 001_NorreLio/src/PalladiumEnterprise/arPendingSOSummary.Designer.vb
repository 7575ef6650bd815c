Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPendingSOSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingSOSummary))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Remain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDocumentDisc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumofTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsPendingSOSummary1 = New NorreLio.PalladiumEnterprise.dsPendingSOSummary()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDocumentDisc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingSOSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocNumber1, Me.Date1, Me.Required1, Me.Total1, Me.Remain1, Me.txtSubTotal1, Me.txtDocumentDisc1, Me.txtTax1})
        Me.Section3.Height = 0.1500875!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 0.1770833!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0!
        Me.DocNumber1.Width = 1.76!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 2.0!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 1.104!
        '
        'Required1
        '
        Me.Required1.CanGrow = False
        Me.Required1.DataField = "Required"
        Me.Required1.Height = 0.15!
        Me.Required1.Left = 3.15625!
        Me.Required1.Name = "Required1"
        Me.Required1.OutputFormat = resources.GetString("Required1.OutputFormat")
        Me.Required1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Required1.Text = "Required"
        Me.Required1.Top = 0!
        Me.Required1.Width = 1.11475!
        '
        'Total1
        '
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "Total"
        Me.Total1.Height = 0.15!
        Me.Total1.Left = 7.531333!
        Me.Total1.Name = "Total1"
        Me.Total1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
        Me.Total1.Text = "Total"
        Me.Total1.Top = 8.749217E-05!
        Me.Total1.Width = 1.197917!
        '
        'Remain1
        '
        Me.Remain1.CanGrow = False
        Me.Remain1.DataField = "Remain"
        Me.Remain1.Height = 0.15!
        Me.Remain1.Left = 8.781333!
        Me.Remain1.Name = "Remain1"
        Me.Remain1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
        Me.Remain1.Text = "Remain"
        Me.Remain1.Top = 0!
        Me.Remain1.Width = 1.676833!
        '
        'txtSubTotal1
        '
        Me.txtSubTotal1.DataField = "SubTotal"
        Me.txtSubTotal1.Height = 0.15!
        Me.txtSubTotal1.Left = 4.301969!
        Me.txtSubTotal1.Name = "txtSubTotal1"
        Me.txtSubTotal1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtSubTotal1.Text = "txtSubTotal1"
        Me.txtSubTotal1.Top = 0!
        Me.txtSubTotal1.Width = 1.031031!
        '
        'txtDocumentDisc1
        '
        Me.txtDocumentDisc1.DataField = "DocumentDisc"
        Me.txtDocumentDisc1.Height = 0.15!
        Me.txtDocumentDisc1.Left = 5.375!
        Me.txtDocumentDisc1.Name = "txtDocumentDisc1"
        Me.txtDocumentDisc1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtDocumentDisc1.Text = "txtDocumentDisc1"
        Me.txtDocumentDisc1.Top = 0!
        Me.txtDocumentDisc1.Width = 1.031!
        '
        'txtTax1
        '
        Me.txtTax1.DataField = "Tax"
        Me.txtTax1.Height = 0.15!
        Me.txtTax1.Left = 6.448!
        Me.txtTax1.Name = "txtTax1"
        Me.txtTax1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtTax1.Text = "txtTax1"
        Me.txtTax1.Top = 0!
        Me.txtTax1.Width = 1.042!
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
        Me.Text1.Height = 0.157!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Sales Orders Outstanding:"
        Me.Text1.Top = 0.124!
        Me.Text1.Width = 1.854!
        '
        'SumofTotal2
        '
        Me.SumofTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofTotal2.CanGrow = False
        Me.SumofTotal2.DataField = "Total"
        Me.SumofTotal2.Height = 0.15!
        Me.SumofTotal2.Left = 7.531!
        Me.SumofTotal2.Name = "SumofTotal2"
        Me.SumofTotal2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
        Me.SumofTotal2.SummaryGroup = "Section1"
        Me.SumofTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotal2.Text = "Sum ({tblPendingPO.Total})"
        Me.SumofTotal2.Top = 0.124!
        Me.SumofTotal2.Width = 1.198!
        '
        'SumofRemain1
        '
        Me.SumofRemain1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRemain1.CanGrow = False
        Me.SumofRemain1.DataField = "Remain"
        Me.SumofRemain1.Height = 0.15!
        Me.SumofRemain1.Left = 8.781!
        Me.SumofRemain1.Name = "SumofRemain1"
        Me.SumofRemain1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
        Me.SumofRemain1.SummaryGroup = "Section1"
        Me.SumofRemain1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRemain1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemain1.Text = "Sum ({tblPendingPO.Remain})"
        Me.SumofRemain1.Top = 0.124!
        Me.SumofRemain1.Width = 1.676833!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.815!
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
        Me.CoName1.Top = 0.108!
        Me.CoName1.Width = 10.855!
        '
        'Text8
        '
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.083!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Open Sales Orders Summary"
        Me.Text8.Top = 0.326!
        Me.Text8.Width = 10.855!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.108!
        Me.ReportInfo1.Width = 10.85464!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.177!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Document Number"
        Me.Label1.Top = 0.615!
        Me.Label1.Width = 1.76!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.0!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.615!
        Me.Label2.Width = 1.104!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.156!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Required"
        Me.Label3.Top = 0.615!
        Me.Label3.Width = 1.115!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 7.531!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Total"
        Me.Label4.Top = 0.6150875!
        Me.Label4.Width = 1.198!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.781167!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Approx Value Remaining (Excl)"
        Me.Label5.Top = 0.615!
        Me.Label5.Width = 1.676833!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.302!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Sub Total"
        Me.Label6.Top = 0.615!
        Me.Label6.Width = 1.031!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.375!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Document Discount"
        Me.Label7.Top = 0.615!
        Me.Label7.Width = 1.031!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.448!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Tax"
        Me.Label8.Top = 0.615!
        Me.Label8.Width = 1.042!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.081!
        Me.ReportInfo2.Width = 10.855!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.081!
        Me.Text14.Width = 10.85467!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.2!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "Name"
        Me.GroupNameName1.Height = 0.15!
        Me.GroupNameName1.Left = 0.083!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.05!
        Me.GroupNameName1.Width = 10.855!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotal1, Me.SumofRemain2, Me.TextBox1, Me.TextBox2, Me.TextBox3})
        Me.GroupFooterSection1.Height = 0.2944444!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotal1
        '
        Me.SumofTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotal1.CanGrow = False
        Me.SumofTotal1.DataField = "Total"
        Me.SumofTotal1.Height = 0.15!
        Me.SumofTotal1.Left = 7.531!
        Me.SumofTotal1.Name = "SumofTotal1"
        Me.SumofTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
        Me.SumofTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotal1.Text = "Sum ({tblPendingPO.Total}, {tblPendingPO.Name})"
        Me.SumofTotal1.Top = 0.089!
        Me.SumofTotal1.Width = 1.198!
        '
        'SumofRemain2
        '
        Me.SumofRemain2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemain2.CanGrow = False
        Me.SumofRemain2.DataField = "Remain"
        Me.SumofRemain2.Height = 0.15!
        Me.SumofRemain2.Left = 8.781!
        Me.SumofRemain2.Name = "SumofRemain2"
        Me.SumofRemain2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" & _
    "mode: nowrap"
        Me.SumofRemain2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemain2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRemain2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemain2.Text = "Sum ({tblPendingPO.Remain}, {tblPendingPO.Name})"
        Me.SumofRemain2.Top = 0.089!
        Me.SumofRemain2.Width = 1.676833!
        '
        'TextBox1
        '
        Me.TextBox1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.DataField = "SubTotal"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 4.302!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox1.SummaryGroup = "GroupHeaderSection1"
        Me.TextBox1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TextBox1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Top = 0.089!
        Me.TextBox1.Width = 1.031!
        '
        'TextBox2
        '
        Me.TextBox2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.DataField = "DocumentDisc"
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 5.375!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox2.SummaryGroup = "GroupHeaderSection1"
        Me.TextBox2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TextBox2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox2.Text = "TextBox1"
        Me.TextBox2.Top = 0.089!
        Me.TextBox2.Width = 1.031!
        '
        'TextBox3
        '
        Me.TextBox3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.DataField = "Tax"
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 6.448!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox3.SummaryGroup = "GroupHeaderSection1"
        Me.TextBox3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TextBox3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox3.Text = "TextBox1"
        Me.TextBox3.Top = 0.089!
        Me.TextBox3.Width = 1.042!
        '
        'DsPendingSOSummary1
        '
        Me.DsPendingSOSummary1.DataSetName = "dsPendingSOSummary"
        Me.DsPendingSOSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arPendingSOSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingSO"
        Me.DataSource = Me.DsPendingSOSummary1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.02083!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; color: Black; text-align: left; vertical-align: top; font-size: 8pt; ddo-char" & _
            "-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDocumentDisc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingSOSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Required1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Remain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofRemain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsPendingSOSummary1 As NorreLio.PalladiumEnterprise.dsPendingSOSummary
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents txtSubTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDocumentDisc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
