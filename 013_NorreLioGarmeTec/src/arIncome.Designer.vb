Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
''' <summary>
''' Summary description for arIncome.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class arIncome
    Inherits SectionReport

	Public Sub New()
		MyBase.New()
		'
		' Required for designer support
		'
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	#Region "ActiveReports Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arIncome))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Description2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GLNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.GroupSeqDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.NetIncome1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupTypeDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupTypeTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsBalSheet1 = New NorreLio.GarmeTec.dsBalSheet()
		Me.TotalRevenue = New GrapeCity.ActiveReports.Data.Field()
		Me.TotalExpense = New GrapeCity.ActiveReports.Data.Field()
		Me.TotalCostOfSales = New GrapeCity.ActiveReports.Data.Field()
		Me.TotalInterest = New GrapeCity.ActiveReports.Data.Field()
		Me.TotalTax = New GrapeCity.ActiveReports.Data.Field()
		Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Description2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GLNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupTypeTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsBalSheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance1, Me.Description2, Me.GLNumber1})
		Me.Section3.Height = 0.1805555!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'Balance1
		'
		Me.Balance1.CanGrow = False
		Me.Balance1.DataField = "Balance"
		Me.Balance1.Height = 0.16!
		Me.Balance1.Left = 4.166667!
		Me.Balance1.Name = "Balance1"
		Me.Balance1.OutputFormat = resources.GetString("Balance1.OutputFormat")
		Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.Balance1.Text = "Balance"
		Me.Balance1.Top = 0.0!
		Me.Balance1.Width = 1.25!
		'
		'Description2
		'
		Me.Description2.DataField = "Description"
		Me.Description2.Height = 0.16!
		Me.Description2.Left = 2.385!
		Me.Description2.Name = "Description2"
		Me.Description2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Description2.Text = "Description"
		Me.Description2.Top = 0.0!
		Me.Description2.Width = 1.782!
		'
		'GLNumber1
		'
		Me.GLNumber1.CanGrow = False
		Me.GLNumber1.DataField = "GLNumber"
		Me.GLNumber1.Height = 0.1565278!
		Me.GLNumber1.Left = 0.625!
		Me.GLNumber1.Name = "GLNumber1"
		Me.GLNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.GLNumber1.Text = "GLNumber"
		Me.GLNumber1.Top = 0.0!
		Me.GLNumber1.Width = 1.76!
		'
		'Section1
		'
		Me.Section1.Height = 0.1527778!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Height = 0.1840278!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		Me.Section4.Visible = False
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1})
		Me.Section2.Height = 0.7090278!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.21875!
		Me.CoName1.Left = 0.1666667!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" &
    "-align: left"
		Me.CoName1.Text = "Company Name"
		Me.CoName1.Top = 0.08333334!
		Me.CoName1.Width = 7.583334!
		'
		'Text6
		'
		Me.Text6.DataField = "=""Income Statement "" + param:StartDate + "" to "" + param:FinishDate"
		Me.Text6.Height = 0.1666667!
		Me.Text6.HyperLink = Nothing
		Me.Text6.Left = 0.1666667!
		Me.Text6.Name = "Text6"
		Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text6.Text = "Income Statement {?StartDate} to {?FinishDate}"
		Me.Text6.Top = 0.3333333!
		Me.Text6.Width = 7.583334!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.1669998!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 7.583!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.Section5.Height = 0.29375!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:Footer"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.1670001!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
		Me.Text14.Text = "Powered by Northwind Systems Inc® - ©2015 (www.northwind.example)" & Global.Microsoft.VisualBasic.ChrW(10)
		Me.Text14.Top = 0.0875!
		Me.Text14.Width = 7.583!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.1979167!
		Me.ReportInfo2.Left = 0.167!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = ""
		Me.ReportInfo2.Top = 0.087!
		Me.ReportInfo2.Width = 7.583!
		'
		'GroupHeaderSection2
		'
		Me.GroupHeaderSection2.DataField = "GroupSeq"
		Me.GroupHeaderSection2.Height = 0.125!
		Me.GroupHeaderSection2.KeepTogether = True
		Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
		Me.GroupHeaderSection2.Visible = False
		'
		'GroupFooterSection2
		'
		Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupSeqDesc1, Me.NetIncome1})
		Me.GroupFooterSection2.Height = 0.2993056!
		Me.GroupFooterSection2.KeepTogether = True
		Me.GroupFooterSection2.Name = "GroupFooterSection2"
		'
		'GroupSeqDesc1
		'
		Me.GroupSeqDesc1.CanGrow = False
		Me.GroupSeqDesc1.DataField = "'= [@GroupSeqDesc]"
		Me.GroupSeqDesc1.Height = 0.1534722!
		Me.GroupSeqDesc1.Left = 0.1666667!
		Me.GroupSeqDesc1.Name = "GroupSeqDesc1"
		Me.GroupSeqDesc1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
		Me.GroupSeqDesc1.Text = "'= [@GroupSeqDesc]"
		Me.GroupSeqDesc1.Top = 0.08333334!
		Me.GroupSeqDesc1.Width = 7.583334!
		'
		'NetIncome1
		'
		Me.NetIncome1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.NetIncome1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.NetIncome1.CanGrow = False
		Me.NetIncome1.DataField = "'= [@GroupSeqTotal]"
		Me.NetIncome1.Height = 0.1536667!
		Me.NetIncome1.Left = 4.167!
		Me.NetIncome1.Name = "NetIncome1"
		Me.NetIncome1.OutputFormat = resources.GetString("NetIncome1.OutputFormat")
		Me.NetIncome1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-al" &
    "ign: right"
		Me.NetIncome1.Text = "'= [@GroupSeqTotal]"
		Me.NetIncome1.Top = 0.08333334!
		Me.NetIncome1.Width = 1.25!
		'
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDesc1})
		Me.GroupHeaderSection1.DataField = "Type"
		Me.GroupHeaderSection1.Height = 0.2576389!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupTypeDesc1
		'
		Me.GroupTypeDesc1.CanGrow = False
		Me.GroupTypeDesc1.DataField = "'= [@GroupTypeDesc]"
		Me.GroupTypeDesc1.Height = 0.1534722!
		Me.GroupTypeDesc1.Left = 0.1666667!
		Me.GroupTypeDesc1.Name = "GroupTypeDesc1"
		Me.GroupTypeDesc1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
		Me.GroupTypeDesc1.Text = "'= [@GroupTypeDesc]"
		Me.GroupTypeDesc1.Top = 0.08333334!
		Me.GroupTypeDesc1.Width = 7.583334!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeTotal1, Me.Grouptotal1})
		Me.GroupFooterSection1.Height = 0.3034722!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		'
		'Grouptotal1
		'
		Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Grouptotal1.CanGrow = False
		Me.Grouptotal1.DataField = "Balance"
		Me.Grouptotal1.Height = 0.1536667!
		Me.Grouptotal1.Left = 4.167!
		Me.Grouptotal1.Name = "Grouptotal1"
		Me.Grouptotal1.OutputFormat = resources.GetString("Grouptotal1.OutputFormat")
		Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
		Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.Grouptotal1.Text = "{#Grouptotal}"
		Me.Grouptotal1.Top = 0.08333334!
		Me.Grouptotal1.Width = 1.25!
		'
		'GroupTypeTotal1
		'
		Me.GroupTypeTotal1.CanGrow = False
		Me.GroupTypeTotal1.DataField = "'= [@GroupTypeTotal]"
		Me.GroupTypeTotal1.Height = 0.1534722!
		Me.GroupTypeTotal1.Left = 0.1666667!
		Me.GroupTypeTotal1.Name = "GroupTypeTotal1"
		Me.GroupTypeTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
		Me.GroupTypeTotal1.Text = "'= [@GroupTypeTotal]"
		Me.GroupTypeTotal1.Top = 0.08333334!
		Me.GroupTypeTotal1.Width = 7.583334!
		'
		'GroupHeaderSection3
		'
		Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
		Me.GroupHeaderSection3.DataField = "intAccClass"
		Me.GroupHeaderSection3.Height = 0.2368056!
		Me.GroupHeaderSection3.KeepTogether = True
		Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
		'
		'AccountClass1
		'
		Me.AccountClass1.CanGrow = False
		Me.AccountClass1.DataField = "AccountClass"
		Me.AccountClass1.Height = 0.1534722!
		Me.AccountClass1.Left = 0.4166667!
		Me.AccountClass1.Name = "AccountClass1"
		Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
		Me.AccountClass1.Text = "AccountClass"
		Me.AccountClass1.Top = 0.08333334!
		Me.AccountClass1.Width = 7.333334!
		'
		'GroupFooterSection3
		'
		Me.GroupFooterSection3.Height = 0.1527778!
		Me.GroupFooterSection3.KeepTogether = True
		Me.GroupFooterSection3.Name = "GroupFooterSection3"
		Me.GroupFooterSection3.Visible = False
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
		'DsBalSheet1
		'
		Me.DsBalSheet1.DataSetName = "dsBalSheet"
		Me.DsBalSheet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'TotalRevenue
		'
		Me.TotalRevenue.DefaultValue = "0"
		Me.TotalRevenue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
		Me.TotalRevenue.Formula = Nothing
		Me.TotalRevenue.Name = "TotalRevenue"
		Me.TotalRevenue.Tag = Nothing
		'
		'TotalExpense
		'
		Me.TotalExpense.DefaultValue = "0"
		Me.TotalExpense.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
		Me.TotalExpense.Formula = Nothing
		Me.TotalExpense.Name = "TotalExpense"
		Me.TotalExpense.Tag = Nothing
		'
		'TotalCostOfSales
		'
		Me.TotalCostOfSales.DefaultValue = "0"
		Me.TotalCostOfSales.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
		Me.TotalCostOfSales.Formula = Nothing
		Me.TotalCostOfSales.Name = "TotalCostOfSales"
		Me.TotalCostOfSales.Tag = Nothing
		'
		'TotalInterest
		'
		Me.TotalInterest.DefaultValue = "0"
		Me.TotalInterest.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
		Me.TotalInterest.Formula = Nothing
		Me.TotalInterest.Name = "TotalInterest"
		Me.TotalInterest.Tag = Nothing
		'
		'TotalTax
		'
		Me.TotalTax.DefaultValue = "0"
		Me.TotalTax.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
		Me.TotalTax.Formula = Nothing
		Me.TotalTax.Name = "TotalTax"
		Me.TotalTax.Tag = Nothing
		'
		'Footer
		'
		Me.Footer.DefaultValue = ""
		Me.Footer.Key = "Footer"
		Me.Footer.Prompt = Nothing
		Me.Footer.PromptUser = False
		Me.Footer.QueryCreated = False
		Me.Footer.Tag = Nothing
		Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'PageSettings
		'
		Me.MasterReport = False
		Me.CalculatedFields.Add(Me.TotalRevenue)
		Me.CalculatedFields.Add(Me.TotalExpense)
		Me.CalculatedFields.Add(Me.TotalCostOfSales)
		Me.CalculatedFields.Add(Me.TotalInterest)
		Me.CalculatedFields.Add(Me.TotalTax)
		Me.DataMember = "tblBalSheet"
		Me.DataSource = Me.DsBalSheet1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.1694444!
		Me.PageSettings.Margins.Left = 0.2368056!
		Me.PageSettings.Margins.Right = 0.2381945!
		Me.PageSettings.Margins.Top = 0.1666667!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.Footer})
		Me.PrintWidth = 7.79375!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.GroupHeaderSection3)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection3)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.GroupFooterSection2)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: " &
            "Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Description2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GLNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupTypeTotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsBalSheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Description2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GLNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents GroupSeqDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents NetIncome1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupTypeDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupTypeTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsBalSheet1 As dsBalSheet
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents TotalRevenue As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpense As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalCostOfSales As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field3 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalInterest As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field4 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalTax As GrapeCity.ActiveReports.Data.Field
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
#End Region

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        If Fields("GroupSeq").Value = 1 Then
            GroupTypeDesc1.Text = "COST OF SALES"
        ElseIf Fields("GroupSeq").Value = 2 Then
            GroupTypeDesc1.Text = "EXPENSE"
        ElseIf Fields("GroupSeq").Value = 3 Then
            GroupTypeDesc1.Text = "INTEREST"
        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupTypeDesc1.Text = "TAX"
        ElseIf Fields("Type").Value = 1 Then
            GroupTypeDesc1.Text = "ASSETS"
        ElseIf Fields("Type").Value = 2 Then
            GroupTypeDesc1.Text = "LIABILITIES"
        ElseIf Fields("Type").Value = 3 Then
            GroupTypeDesc1.Text = "EQUITY"
        ElseIf Fields("Type").Value = 4 Then
            GroupTypeDesc1.Text = "REVENUE"
        ElseIf Fields("Type").Value = 5 Then
            GroupTypeDesc1.Text = "EXPENSE"
        Else
            GroupTypeDesc1.Text = "UNKNOWN"
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        GroupTypeTotal1.Text = "TOTAL " & GroupTypeDesc1.Text
    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format
        If Fields("GroupSeq").Value = 1 Then
            GroupSeqDesc1.Text = "GROSS PROFIT"
        ElseIf Fields("GroupSeq").Value = 2 Then
            GroupSeqDesc1.Text = "OPERATING PROFIT"
        ElseIf Fields("GroupSeq").Value = 3 Then
            GroupSeqDesc1.Text = "PROFIT BEFORE TAX"
        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupSeqDesc1.Text = "PROFIT AFTER TAX"
        Else
            GroupSeqDesc1.Text = ""
        End If
    End Sub

    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format
        If Fields("GroupSeq").Value = 0 Then
            NetIncome1.Value = 0
        ElseIf Fields("GroupSeq").Value = 1 Then
            NetIncome1.Value = TotalRevenue.Value - TotalCostOfSales.Value
        ElseIf Fields("GroupSeq").Value = 2 Then
            NetIncome1.Value = TotalRevenue.Value - TotalCostOfSales.Value - TotalExpense.Value
        ElseIf Fields("GroupSeq").Value = 3 Then
            NetIncome1.Value = TotalRevenue.Value - TotalCostOfSales.Value - TotalExpense.Value - TotalInterest.Value
        ElseIf Fields("GroupSeq").Value = 4 Then
            NetIncome1.Value = TotalRevenue.Value - TotalCostOfSales.Value - TotalExpense.Value - TotalInterest.Value - TotalTax.Value
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        If Fields("GroupSeq").Value = 0 Then
            TotalRevenue.Value += Fields("Balance").Value
        ElseIf Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales.Value += Fields("Balance").Value
        ElseIf Fields("GroupSeq").Value = 2 Then
            TotalExpense.Value += Fields("Balance").Value
        ElseIf Fields("GroupSeq").Value = 3 Then
            TotalInterest.Value += Fields("Balance").Value
        ElseIf Fields("GroupSeq").Value = 4 Then
            TotalTax.Value += Fields("Balance").Value
        End If
    End Sub
End Class
