Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arProjTenders
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjTenders))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Quantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.LineTotExc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.SumofLineTotExc3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.Text17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofLineTotExc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofLineTotExc2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsPrjTenders1 = New dsPrjTenders()
		CType(Me.PartNumber1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.PartDesc1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Quantity1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Unit1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LineTotExc1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.SumofLineTotExc3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.CoName1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Text14,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label5,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Text1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Text17,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.SumofLineTotExc1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox5,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox6,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox7,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.TextBox8,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.SumofLineTotExc2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.DsPrjTenders1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDesc1, Me.Quantity1, Me.Unit1, Me.LineTotExc1})
		Me.Section3.Height = 0.15!
		Me.Section3.KeepTogether = true
		Me.Section3.Name = "Section3"
		'
		'PartNumber1
		'
		Me.PartNumber1.DataField = "PartNumber"
		Me.PartNumber1.Height = 0.15!
		Me.PartNumber1.Left = 1.53125!
		Me.PartNumber1.Name = "PartNumber1"
		Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.PartNumber1.Text = "PartNumber"
		Me.PartNumber1.Top = 0!
		Me.PartNumber1.Width = 1.010417!
		'
		'PartDesc1
		'
		Me.PartDesc1.DataField = "PartDesc"
		Me.PartDesc1.Height = 0.15!
		Me.PartDesc1.Left = 2.614583!
		Me.PartDesc1.Name = "PartDesc1"
		Me.PartDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.PartDesc1.Text = "PartDesc"
		Me.PartDesc1.Top = 0!
		Me.PartDesc1.Width = 2.541667!
		'
		'Quantity1
		'
		Me.Quantity1.CanGrow = false
		Me.Quantity1.DataField = "Quantity"
		Me.Quantity1.Height = 0.15!
		Me.Quantity1.Left = 5.229167!
		Me.Quantity1.Name = "Quantity1"
		Me.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.Quantity1.Text = "Quantity"
		Me.Quantity1.Top = 0!
		Me.Quantity1.Width = 0.6354167!
		'
		'Unit1
		'
		Me.Unit1.DataField = "Unit"
		Me.Unit1.Height = 0.15!
		Me.Unit1.Left = 5.927083!
		Me.Unit1.Name = "Unit1"
		Me.Unit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.Unit1.Text = "Unit"
		Me.Unit1.Top = 0!
		Me.Unit1.Width = 0.6937501!
		'
		'LineTotExc1
		'
		Me.LineTotExc1.CanGrow = false
		Me.LineTotExc1.DataField = "LineTotExc"
		Me.LineTotExc1.Height = 0.15!
		Me.LineTotExc1.Left = 6.6875!
		Me.LineTotExc1.Name = "LineTotExc1"
		Me.LineTotExc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.LineTotExc1.Text = "LineTotExc"
		Me.LineTotExc1.Top = 0!
		Me.LineTotExc1.Width = 1.052083!
		'
		'Section1
		'
		Me.Section1.Height = 0.1527778!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = false
		'
		'Section4
		'
		Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofLineTotExc3})
		Me.Section4.Height = 0.3138889!
		Me.Section4.KeepTogether = true
		Me.Section4.Name = "Section4"
		'
		'SumofLineTotExc3
		'
		Me.SumofLineTotExc3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofLineTotExc3.CanGrow = false
		Me.SumofLineTotExc3.DataField = "LineTotExc"
		Me.SumofLineTotExc3.Height = 0.15!
		Me.SumofLineTotExc3.Left = 6.6875!
		Me.SumofLineTotExc3.Name = "SumofLineTotExc3"
		Me.SumofLineTotExc3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.SumofLineTotExc3.SummaryGroup = "Section1"
		Me.SumofLineTotExc3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofLineTotExc3.Text = "Sum ({tblTenders.LineTotExc})"
		Me.SumofLineTotExc3.Top = 0.08333334!
		Me.SumofLineTotExc3.Width = 1.052083!
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text14, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
		Me.Section2.Height = 0.84375!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = false
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.2013889!
		Me.CoName1.Left = 0.08333334!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
		Me.CoName1.Text = "'= rpt.mpCoName"
		Me.CoName1.Top = 0.08333334!
		Me.CoName1.Width = 5.083333!
		'
		'Text14
		'
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.08333334!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text14.Text = "Project Tenders and Change Orders"
		Me.Text14.Top = 0.3333333!
		Me.Text14.Width = 4.916667!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 5.848!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 1.892!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 1.531!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 8pt"
		Me.Label1.Text = "Number"
		Me.Label1.Top = 0.677!
		Me.Label1.Width = 1.011!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 2.615!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 8pt"
		Me.Label2.Text = "Description"
		Me.Label2.Top = 0.677!
		Me.Label2.Width = 2.541!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 5.229!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 8pt; text-align: right"
		Me.Label3.Text = "Quantity"
		Me.Label3.Top = 0.677!
		Me.Label3.Width = 0.6360004!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 5.927!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-size: 8pt; text-align: right"
		Me.Label4.Text = "Unit"
		Me.Label4.Top = 0.677!
		Me.Label4.Width = 0.694!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 6.687!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 8pt; text-align: right"
		Me.Label5.Text = "Line Total  (Exc.)"
		Me.Label5.Top = 0.677!
		Me.Label5.Width = 1.053!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
		Me.Section5.Height = 0.3333333!
		Me.Section5.Name = "Section5"
		'
		'Text1
		'
		Me.Text1.DataField = "=param:ReportFooter"
		Me.Text1.Height = 0.1534722!
		Me.Text1.HyperLink = Nothing
		Me.Text1.Left = 3.916667!
		Me.Text1.Name = "Text1"
		Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex"& _ 
    "t-align: right"
		Me.Text1.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
		Me.Text1.Top = 0.083!
		Me.Text1.Width = 3.833333!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0.08299994!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
		Me.ReportInfo2.Top = 0.083!
		Me.ReportInfo2.Width = 2.864!
		'
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text17})
		Me.GroupHeaderSection1.DataField = "Project"
		Me.GroupHeaderSection1.Height = 0.15!
		Me.GroupHeaderSection1.KeepTogether = true
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'Text17
		'
		Me.Text17.Height = 0.15!
		Me.Text17.HyperLink = Nothing
		Me.Text17.Left = 0.083!
		Me.Text17.Name = "Text17"
		Me.Text17.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al"& _ 
    "ign: left"
		Me.Text17.Text = "{tblTenders.Project}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblTenders.ProjectName}"
		Me.Text17.Top = 0.013!
		Me.Text17.Width = 7.666667!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofLineTotExc1})
		Me.GroupFooterSection1.Height = 0.2409722!
		Me.GroupFooterSection1.KeepTogether = true
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		'
		'SumofLineTotExc1
		'
		Me.SumofLineTotExc1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofLineTotExc1.CanGrow = false
		Me.SumofLineTotExc1.DataField = "LineTotExc"
		Me.SumofLineTotExc1.Height = 0.15!
		Me.SumofLineTotExc1.Left = 6.6875!
		Me.SumofLineTotExc1.Name = "SumofLineTotExc1"
		Me.SumofLineTotExc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.SumofLineTotExc1.SummaryGroup = "GroupHeaderSection1"
		Me.SumofLineTotExc1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofLineTotExc1.Text = "Sum ({tblTenders.LineTotExc}, {tblTenders.Project})"
		Me.SumofLineTotExc1.Top = 0.08333334!
		Me.SumofLineTotExc1.Width = 1.052083!
		'
		'GroupHeaderSection2
		'
		Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8})
		Me.GroupHeaderSection2.DataField = "Document"
		Me.GroupHeaderSection2.Height = 0.7291663!
		Me.GroupHeaderSection2.KeepTogether = true
		Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
		'
		'TextBox1
		'
		Me.TextBox1.Height = 0.15!
		Me.TextBox1.Left = 0.323!
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Style = "font-size: 8pt"
		Me.TextBox1.Text = "Document:"
		Me.TextBox1.Top = 0.06500001!
		Me.TextBox1.Width = 0.604!
		'
		'TextBox2
		'
		Me.TextBox2.Height = 0.15!
		Me.TextBox2.Left = 0.323!
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Style = "font-size: 8pt"
		Me.TextBox2.Text = "Date:"
		Me.TextBox2.Top = 0.222!
		Me.TextBox2.Width = 0.604!
		'
		'TextBox3
		'
		Me.TextBox3.Height = 0.15!
		Me.TextBox3.Left = 0.323!
		Me.TextBox3.Name = "TextBox3"
		Me.TextBox3.Style = "font-size: 8pt"
		Me.TextBox3.Text = "Customer :"
		Me.TextBox3.Top = 0.374!
		Me.TextBox3.Width = 0.604!
		'
		'TextBox4
		'
		Me.TextBox4.Height = 0.15!
		Me.TextBox4.Left = 0.323!
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.Style = "font-size: 8pt"
		Me.TextBox4.Text = "Reference:"
		Me.TextBox4.Top = 0.53!
		Me.TextBox4.Width = 0.604!
		'
		'TextBox5
		'
		Me.TextBox5.DataField = "Document"
		Me.TextBox5.Height = 0.15!
		Me.TextBox5.Left = 1.012!
		Me.TextBox5.Name = "TextBox5"
		Me.TextBox5.Style = "font-size: 8pt"
		Me.TextBox5.Text = "Document:"
		Me.TextBox5.Top = 0.065!
		Me.TextBox5.Width = 5.515!
		'
		'TextBox6
		'
		Me.TextBox6.DataField = "DocDate"
		Me.TextBox6.Height = 0.15!
		Me.TextBox6.Left = 1.012!
		Me.TextBox6.Name = "TextBox6"
		Me.TextBox6.OutputFormat = resources.GetString("TextBox6.OutputFormat")
		Me.TextBox6.Style = "font-size: 8pt"
		Me.TextBox6.Text = "Date:"
		Me.TextBox6.Top = 0.222!
		Me.TextBox6.Width = 5.515!
		'
		'TextBox7
		'
		Me.TextBox7.DataField = "=CustNo + "" - "" + CustName"
		Me.TextBox7.Height = 0.15!
		Me.TextBox7.Left = 1.012!
		Me.TextBox7.Name = "TextBox7"
		Me.TextBox7.Style = "font-size: 8pt"
		Me.TextBox7.Text = "Customer :"
		Me.TextBox7.Top = 0.374!
		Me.TextBox7.Width = 5.515!
		'
		'TextBox8
		'
		Me.TextBox8.DataField = "Reference"
		Me.TextBox8.Height = 0.15!
		Me.TextBox8.Left = 1.012!
		Me.TextBox8.Name = "TextBox8"
		Me.TextBox8.Style = "font-size: 8pt"
		Me.TextBox8.Text = "Reference:"
		Me.TextBox8.Top = 0.53!
		Me.TextBox8.Width = 5.515!
		'
		'GroupFooterSection2
		'
		Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofLineTotExc2})
		Me.GroupFooterSection2.Height = 0.2131944!
		Me.GroupFooterSection2.KeepTogether = true
		Me.GroupFooterSection2.Name = "GroupFooterSection2"
		'
		'SumofLineTotExc2
		'
		Me.SumofLineTotExc2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofLineTotExc2.CanGrow = false
		Me.SumofLineTotExc2.DataField = "LineTotExc"
		Me.SumofLineTotExc2.Height = 0.15!
		Me.SumofLineTotExc2.Left = 6.6875!
		Me.SumofLineTotExc2.Name = "SumofLineTotExc2"
		Me.SumofLineTotExc2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.SumofLineTotExc2.SummaryGroup = "GroupHeaderSection2"
		Me.SumofLineTotExc2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofLineTotExc2.Text = "Sum ({tblTenders.LineTotExc}, {tblTenders.Document})"
		Me.SumofLineTotExc2.Top = 0.02777778!
		Me.SumofLineTotExc2.Width = 1.052083!
		'
		'CoName
		'
		Me.CoName.DefaultValue = ""
		Me.CoName.Key = "CoName"
		Me.CoName.Prompt = Nothing
		Me.CoName.PromptUser = false
		Me.CoName.QueryCreated = false
		Me.CoName.Tag = Nothing
		Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'ReportFooter
		'
		Me.ReportFooter.DefaultValue = ""
		Me.ReportFooter.Key = "ReportFooter"
		Me.ReportFooter.Prompt = Nothing
		Me.ReportFooter.PromptUser = false
		Me.ReportFooter.QueryCreated = false
		Me.ReportFooter.Tag = Nothing
		Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'DsPrjTenders1
		'
		Me.DsPrjTenders1.DataSetName = "dsPrjTenders"
		Me.DsPrjTenders1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		Me.MasterReport = false
		Me.DataMember = "tblTenders"
		Me.DataSource = Me.DsPrjTenders1
		Me.PageSettings.DefaultPaperSize = false
		Me.PageSettings.Margins.Bottom = 0.1666667!
		Me.PageSettings.Margins.Left = 0.1666667!
		Me.PageSettings.Margins.Right = 0.1666667!
		Me.PageSettings.Margins.Top = 0.1666667!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.268056!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
		Me.PrintWidth = 7.749917!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.GroupHeaderSection2)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection2)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma"& _ 
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-ch"& _ 
            "ar-set: 1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol"& _ 
            "d", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
		CType(Me.PartNumber1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.PartDesc1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Quantity1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Unit1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LineTotExc1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.SumofLineTotExc3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.CoName1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text14,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text17,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.SumofLineTotExc1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox5,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox6,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox7,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.TextBox8,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.SumofLineTotExc2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.DsPrjTenders1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me,System.ComponentModel.ISupportInitialize).EndInit

	End Sub
	 Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Quantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTotExc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofLineTotExc3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofLineTotExc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofLineTotExc2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsPrjTenders1 As dsPrjTenders
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
