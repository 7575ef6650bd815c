Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arShipmentSummaryDR
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arShipmentSummaryDR))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.DocDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Type1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TrackNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.WayNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Reference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ReqDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.CustName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
		Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsShipmentSum1 = New NorreLio.PalladiumEnterprise.dsShipmentSum()
		CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DocDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Type1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TrackNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.WayNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Reference1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReqDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CustName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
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
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsShipmentSum1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocNumber1, Me.DocDate1, Me.Type1, Me.TrackNumber1, Me.WayNumber1, Me.Reference1, Me.ReqDate1, Me.CustName1})
		Me.Section3.Height = 0.15!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'DocNumber1
		'
		Me.DocNumber1.DataField = "strShpDocID"
		Me.DocNumber1.DistinctField = ""
		Me.DocNumber1.Height = 0.15!
		Me.DocNumber1.Left = 0.083!
		Me.DocNumber1.Name = "DocNumber1"
		Me.DocNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.DocNumber1.SummaryGroup = ""
		Me.DocNumber1.Text = "strShpDocID"
		Me.DocNumber1.Top = 0.0!
		Me.DocNumber1.Width = 1.188!
		'
		'DocDate1
		'
		Me.DocDate1.CanGrow = False
		Me.DocDate1.DataField = "dteJournalDate"
		Me.DocDate1.DistinctField = ""
		Me.DocDate1.Height = 0.15!
		Me.DocDate1.Left = 3.997!
		Me.DocDate1.Name = "DocDate1"
		Me.DocDate1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.DocDate1.SummaryGroup = ""
		Me.DocDate1.Text = "dteJournalDate"
		Me.DocDate1.Top = 0.0!
		Me.DocDate1.Width = 1.01!
		'
		'Type1
		'
		Me.Type1.DataField = "strType"
		Me.Type1.DistinctField = ""
		Me.Type1.Height = 0.15!
		Me.Type1.Left = 7.817!
		Me.Type1.Name = "Type1"
		Me.Type1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Type1.SummaryGroup = ""
		Me.Type1.Text = "strType"
		Me.Type1.Top = 0.0!
		Me.Type1.Width = 0.75!
		'
		'TrackNumber1
		'
		Me.TrackNumber1.DataField = "strTrackingNo"
		Me.TrackNumber1.DistinctField = ""
		Me.TrackNumber1.Height = 0.15!
		Me.TrackNumber1.Left = 8.667001!
		Me.TrackNumber1.Name = "TrackNumber1"
		Me.TrackNumber1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.TrackNumber1.SummaryGroup = ""
		Me.TrackNumber1.Text = "strTrackingNo"
		Me.TrackNumber1.Top = 0.0!
		Me.TrackNumber1.Width = 1.15!
		'
		'WayNumber1
		'
		Me.WayNumber1.DataField = "strWayBillNo"
		Me.WayNumber1.DistinctField = ""
		Me.WayNumber1.Height = 0.15!
		Me.WayNumber1.Left = 9.925!
		Me.WayNumber1.Name = "WayNumber1"
		Me.WayNumber1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.WayNumber1.SummaryGroup = ""
		Me.WayNumber1.Text = "strWayBillNo"
		Me.WayNumber1.Top = 0.0!
		Me.WayNumber1.Width = 1.15!
		'
		'Reference1
		'
		Me.Reference1.DataField = "strReference"
		Me.Reference1.DistinctField = ""
		Me.Reference1.Height = 0.15!
		Me.Reference1.Left = 6.237!
		Me.Reference1.Name = "Reference1"
		Me.Reference1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Reference1.SummaryGroup = ""
		Me.Reference1.Text = "strReference"
		Me.Reference1.Top = 0.0!
		Me.Reference1.Width = 1.48!
		'
		'ReqDate1
		'
		Me.ReqDate1.CanGrow = False
		Me.ReqDate1.DataField = "dteRequired"
		Me.ReqDate1.DistinctField = ""
		Me.ReqDate1.Height = 0.15!
		Me.ReqDate1.Left = 5.107!
		Me.ReqDate1.Name = "ReqDate1"
		Me.ReqDate1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.ReqDate1.SummaryGroup = ""
		Me.ReqDate1.Text = "dteRequired"
		Me.ReqDate1.Top = 0.0!
		Me.ReqDate1.Width = 1.01!
		'
		'CustName1
		'
		Me.CustName1.DataField = "strCustName"
		Me.CustName1.DistinctField = ""
		Me.CustName1.Height = 0.15!
		Me.CustName1.Left = 1.371!
		Me.CustName1.Name = "CustName1"
		Me.CustName1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.CustName1.SummaryGroup = ""
		Me.CustName1.Text = "strCustName"
		Me.CustName1.Top = 0.0!
		Me.CustName1.Width = 2.526!
		'
		'Section1
		'
		Me.Section1.Height = 0.1527778!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Height = 0.0!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
		Me.Section2.Height = 0.782!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.25!
		Me.CoName1.Left = 0.083!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
		Me.CoName1.Text = "Company Name"
		Me.CoName1.Top = 0.083!
		Me.CoName1.Width = 7.534!
		'
		'Text15
		'
		Me.Text15.DataField = "=""Shipment Summary Report by Delivery Route - "" + param:StartDate + "" to "" + par" &
	"am:FinishDate"
		Me.Text15.Height = 0.1534722!
		Me.Text15.HyperLink = Nothing
		Me.Text15.Left = 0.083!
		Me.Text15.Name = "Text15"
		Me.Text15.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text15.Text = "Shipment Summary Report by Delivery Route - [StartDate] to [FinishDate]"
		Me.Text15.Top = 0.333!
		Me.Text15.Width = 7.534!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 7.767!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 3.308!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.083!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = ""
		Me.Label1.Text = "Shpment"
		Me.Label1.Top = 0.6!
		Me.Label1.Width = 1.188!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 3.997!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = ""
		Me.Label2.Text = "Document Date"
		Me.Label2.Top = 0.6!
		Me.Label2.Width = 1.01!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 6.237!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label3.Text = "Reference"
		Me.Label3.Top = 0.6!
		Me.Label3.Width = 1.48!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 7.817!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label4.Text = "Type"
		Me.Label4.Top = 0.6!
		Me.Label4.Width = 0.7500002!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 8.667!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label5.Text = "Tracking Number"
		Me.Label5.Top = 0.6!
		Me.Label5.Width = 1.15!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 9.925!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label6.Text = "Waybill Number"
		Me.Label6.Top = 0.6!
		Me.Label6.Width = 1.15!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 5.107!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = ""
		Me.Label7.Text = "Requested Date"
		Me.Label7.Top = 0.6!
		Me.Label7.Width = 1.01!
		'
		'Label8
		'
		Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label8.Height = 0.15!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 1.371!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = ""
		Me.Label8.Text = "Customer"
		Me.Label8.Top = 0.6!
		Me.Label8.Width = 2.526!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text6})
		Me.Section5.Height = 0.2809167!
		Me.Section5.Name = "Section5"
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.1979167!
		Me.ReportInfo2.Left = 0.083!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = ""
		Me.ReportInfo2.Top = 0.083!
		Me.ReportInfo2.Width = 6.209!
		'
		'Text6
		'
		Me.Text6.Height = 0.198!
		Me.Text6.HyperLink = Nothing
		Me.Text6.Left = 6.529!
		Me.Text6.Name = "Text6"
		Me.Text6.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
		Me.Text6.Text = "Powered by Contoso Systems Inc.® - ©2017 (www.contoso.example)"
		Me.Text6.Top = 0.083!
		Me.Text6.Width = 4.545666!
		'
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
		Me.GroupHeaderSection1.DataField = "strGroupName"
		Me.GroupHeaderSection1.Height = 0.2!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupNameName1
		'
		Me.GroupNameName1.CanGrow = False
		Me.GroupNameName1.DataField = "strGroupName"
		Me.GroupNameName1.Height = 0.1597222!
		Me.GroupNameName1.Left = 0.083!
		Me.GroupNameName1.Name = "GroupNameName1"
		Me.GroupNameName1.Style = "color: Black; font-size: 7.8pt; font-weight: bold; text-align: left"
		Me.GroupNameName1.Text = "GroupName strGroupName"
		Me.GroupNameName1.Top = 0.04!
		Me.GroupNameName1.Width = 7.584!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Height = 0.05!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
		'DsShipmentSum1
		'
		Me.DsShipmentSum1.DataSetName = "dsShipmentSum"
		Me.DsShipmentSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'arShipmentSummaryDR
		'
		Me.MasterReport = False
		Me.DataMember = "tblShipments"
		Me.DataSource = Me.DsShipmentSum1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.1666667!
		Me.PageSettings.Margins.Left = 0.1680555!
		Me.PageSettings.Margins.Right = 0.1666667!
		Me.PageSettings.Margins.Top = 0.1680555!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
		Me.PrintWidth = 11.332!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color" &
						": Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: " &
						"8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
		CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DocDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Type1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TrackNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.WayNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Reference1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReqDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CustName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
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
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsShipmentSum1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents DocDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Type1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents TrackNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents WayNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Reference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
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
	Friend WithEvents DsShipmentSum1 As NorreLio.PalladiumEnterprise.dsShipmentSum
	Private WithEvents ReqDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents CustName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
