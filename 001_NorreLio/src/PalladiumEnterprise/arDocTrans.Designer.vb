Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''Summary description for arDocTrans.
'''</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arDocTrans
	Inherits GrapeCity.ActiveReports.SectionReport

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer... 
	'Do not modify it using the code editor.
	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents EntryDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents DocumentDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents UserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents CustVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameDocument1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents SumofTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsDocTrans1 As dsDocTrans
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arDocTrans))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.EntryDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.DocumentDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.UserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.CustVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNameDocument1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsDocTrans1 = New dsDocTrans()
		Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EntryDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DocumentDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.UserName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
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
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNameDocument1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsDocTrans1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Source1, Me.EntryDate1, Me.DocumentDate1, Me.UserName1, Me.Journal1, Me.CustVendName1, Me.Total1})
		Me.Section3.Height = 0.1318898!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'Source1
		'
		Me.Source1.DataField = "Source"
		Me.Source1.Height = 0.1700788!
		Me.Source1.Left = 0.083!
		Me.Source1.Name = "Source1"
		Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Source1.Text = "Source"
		Me.Source1.Top = -0.03149606!
		Me.Source1.Width = 1.094084!
		'
		'EntryDate1
		'
		Me.EntryDate1.CanGrow = False
		Me.EntryDate1.DataField = "Entry Date"
		Me.EntryDate1.Height = 0.1700788!
		Me.EntryDate1.Left = 1.177!
		Me.EntryDate1.Name = "EntryDate1"
		Me.EntryDate1.OutputFormat = resources.GetString("EntryDate1.OutputFormat")
		Me.EntryDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.EntryDate1.Text = "EntryDate"
		Me.EntryDate1.Top = -0.03149606!
		Me.EntryDate1.Width = 0.6460001!
		'
		'DocumentDate1
		'
		Me.DocumentDate1.CanGrow = False
		Me.DocumentDate1.DataField = "Document Date"
		Me.DocumentDate1.Height = 0.1700788!
		Me.DocumentDate1.Left = 1.823!
		Me.DocumentDate1.Name = "DocumentDate1"
		Me.DocumentDate1.OutputFormat = resources.GetString("DocumentDate1.OutputFormat")
		Me.DocumentDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.DocumentDate1.Text = "DocumentDate"
		Me.DocumentDate1.Top = -0.03149606!
		Me.DocumentDate1.Width = 0.9167641!
		'
		'UserName1
		'
		Me.UserName1.DataField = "User Name"
		Me.UserName1.Height = 0.1700788!
		Me.UserName1.Left = 2.74!
		Me.UserName1.Name = "UserName1"
		Me.UserName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.UserName1.Text = "UserName"
		Me.UserName1.Top = -0.03149606!
		Me.UserName1.Width = 0.9161358!
		'
		'Journal1
		'
		Me.Journal1.CanGrow = False
		Me.Journal1.DataField = "Journal"
		Me.Journal1.Height = 0.1700788!
		Me.Journal1.Left = 3.656!
		Me.Journal1.Name = "Journal1"
		Me.Journal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
		Me.Journal1.ShrinkToFit = True
		Me.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
		Me.Journal1.Text = "Journal"
		Me.Journal1.Top = -0.03149606!
		Me.Journal1.Width = 0.4445801!
		'
		'CustVendName1
		'
		Me.CustVendName1.DataField = "CustVend Name"
		Me.CustVendName1.Height = 0.1700788!
		Me.CustVendName1.Left = 4.101!
		Me.CustVendName1.Name = "CustVendName1"
		Me.CustVendName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.CustVendName1.Text = "CustVendName"
		Me.CustVendName1.Top = -0.03149606!
		Me.CustVendName1.Width = 1.902358!
		'
		'Total1
		'
		Me.Total1.CanGrow = False
		Me.Total1.DataField = "Total"
		Me.Total1.Height = 0.1700788!
		Me.Total1.Left = 6.004!
		Me.Total1.Name = "Total1"
		Me.Total1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
		Me.Total1.ShrinkToFit = True
		Me.Total1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
		Me.Total1.Text = "Total"
		Me.Total1.Top = -0.03149606!
		Me.Total1.Width = 1.784!
		'
		'Section1
		'
		Me.Section1.Height = 0!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Height = 0!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		Me.Section4.Visible = False
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text11, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
		Me.Section2.Height = 0.7961653!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.21875!
		Me.CoName1.Left = 0!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
		Me.CoName1.Text = "Company Name"
		Me.CoName1.Top = 0.083!
		Me.CoName1.Width = 7.788001!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.1979167!
		Me.ReportInfo1.Left = 0!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.08346457!
		Me.ReportInfo1.Width = 7.78819!
		'
		'Text11
		'
		Me.Text11.DataField = "=""Document Transactions "" + param:StartDate + "" to "" + param:FinishDate"
		Me.Text11.Height = 0.1534722!
		Me.Text11.HyperLink = Nothing
		Me.Text11.Left = 0!
		Me.Text11.Name = "Text11"
		Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text11.Text = "Document Transactions"
		Me.Text11.Top = 0.3333333!
		Me.Text11.Width = 7.788001!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.1771653!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.08346457!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = ""
		Me.Label1.Text = "Source"
		Me.Label1.Top = 0.5834646!
		Me.Label1.Width = 1.093701!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.1771653!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 1.177!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = ""
		Me.Label2.Text = "Entry Date"
		Me.Label2.Top = 0.583!
		Me.Label2.Width = 0.6460632!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.1771653!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 1.823!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = ""
		Me.Label3.Text = "Document Date"
		Me.Label3.Top = 0.5834646!
		Me.Label3.Width = 0.9167639!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.1771653!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 2.74!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = ""
		Me.Label4.Text = "User Name"
		Me.Label4.Top = 0.5834646!
		Me.Label4.Width = 0.9162991!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.1771653!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 3.656!
		Me.Label5.Name = "Label5"
		Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
		Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
		Me.Label5.Text = "Journal"
		Me.Label5.Top = 0.5834646!
		Me.Label5.Width = 0.4443936!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.1771653!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 4.101!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = ""
		Me.Label6.Text = "Customer / Vendor Name"
		Me.Label6.Top = 0.5834646!
		Me.Label6.Width = 1.902544!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.1771653!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 6.003!
		Me.Label7.Name = "Label7"
		Me.Label7.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
		Me.Label7.ShrinkToFit = True
		Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
		Me.Label7.Text = "Total"
		Me.Label7.Top = 0.5834646!
		Me.Label7.Width = 1.785!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.Section5.Height = 0.2813812!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:Footer"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0!
		Me.Text14.Name = "Text14"
		Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
		Me.Text14.ShrinkToFit = True
		Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
		Me.Text14.Text = "Powered by Contoso Systems Inc® - ©2017 (www.contoso.example)"
		Me.Text14.Top = 0.08346457!
		Me.Text14.Width = 7.788058!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.1979167!
		Me.ReportInfo2.Left = 0!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = ""
		Me.ReportInfo2.Top = 0.08346457!
		Me.ReportInfo2.Width = 7.788001!
		'
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDocument1})
		Me.GroupHeaderSection1.DataField = "Document"
		Me.GroupHeaderSection1.Height = 0.2708333!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupNameDocument1
		'
		Me.GroupNameDocument1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.GroupNameDocument1.DataField = "Document"
		Me.GroupNameDocument1.Height = 0.1597222!
		Me.GroupNameDocument1.Left = 0!
		Me.GroupNameDocument1.Name = "GroupNameDocument1"
		Me.GroupNameDocument1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
		Me.GroupNameDocument1.Text = "GroupName Document"
		Me.GroupNameDocument1.Top = 0.08333334!
		Me.GroupNameDocument1.Width = 7.788001!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotal1})
		Me.GroupFooterSection1.Height = 0.3118055!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		'
		'SumofTotal1
		'
		Me.SumofTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofTotal1.CanGrow = False
		Me.SumofTotal1.DataField = "Total"
		Me.SumofTotal1.Height = 0.1700788!
		Me.SumofTotal1.Left = 6.004!
		Me.SumofTotal1.Name = "SumofTotal1"
		Me.SumofTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
		Me.SumofTotal1.ShrinkToFit = True
		Me.SumofTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
		Me.SumofTotal1.SummaryGroup = "GroupHeaderSection1"
		Me.SumofTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofTotal1.Text = "Sum ({tblDocTrans.Total}, {tblDocTrans.Document})"
		Me.SumofTotal1.Top = 0.07283465!
		Me.SumofTotal1.Width = 1.784!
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
		'DsDocTrans1
		'
		Me.DsDocTrans1.DataSetName = "dsDocTrans"
		Me.DsDocTrans1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'Footer
		'
		Me.Footer.DefaultValue = ""
		Me.Footer.Key = "Footer"
		Me.Footer.Prompt = Nothing
		Me.Footer.PromptUser = False
		Me.Footer.QueryCreated = False
		Me.Footer.Tag = Nothing
		Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'arDocTrans
		'
		Me.MasterReport = False
		Me.DataMember = "tblDocTrans"
		Me.DataSource = Me.DsDocTrans1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.1972222!
		Me.PageSettings.Margins.Left = 0.1972222!
		Me.PageSettings.Margins.Right = 0.1972222!
		Me.PageSettings.Margins.Top = 0.1972222!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.Footer})
		Me.PrintWidth = 7.831945!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EntryDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DocumentDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.UserName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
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
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNameDocument1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsDocTrans1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
	End Sub
End Class
End Namespace
