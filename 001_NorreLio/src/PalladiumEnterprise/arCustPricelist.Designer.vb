Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustPricelist
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustPricelist))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Price1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Discount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SellUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.PriceStockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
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
		Me.GroupNameCategory1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.DsCustPricelist1 = New Global.Palladium.Reports.dsCustPricelist()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.CustomerName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.PriceModel = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Price1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Discount1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SellUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PriceStockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNameCategory1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsCustPricelist1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.Price1, Me.Unit1, Me.Discount1, Me.SellUnit1, Me.PriceStockUnit1})
		Me.Section3.Height = 0.15!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'PartNumber1
		'
		Me.PartNumber1.DataField = "PartNumber"
		Me.PartNumber1.Height = 0.15!
		Me.PartNumber1.Left = 0.083!
		Me.PartNumber1.Name = "PartNumber1"
		Me.PartNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.PartNumber1.Text = "PartNumber"
		Me.PartNumber1.Top = 0.0!
		Me.PartNumber1.Width = 1.153!
		'
		'Description1
		'
		Me.Description1.DataField = "Description"
		Me.Description1.Height = 0.15!
		Me.Description1.Left = 1.305!
		Me.Description1.Name = "Description1"
		Me.Description1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Description1.Text = "Description"
		Me.Description1.Top = 0.0!
		Me.Description1.Width = 2.416667!
		'
		'Price1
		'
		Me.Price1.CanGrow = False
		Me.Price1.DataField = "Price"
		Me.Price1.Height = 0.15!
		Me.Price1.Left = 5.431!
		Me.Price1.Name = "Price1"
		Me.Price1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
		"de: nowrap"
		Me.Price1.Text = "Price"
		Me.Price1.Top = 0.0!
		Me.Price1.Width = 0.9156666!
		'
		'Unit1
		'
		Me.Unit1.CanGrow = False
		Me.Unit1.DataField = "Unit"
		Me.Unit1.Height = 0.15!
		Me.Unit1.Left = 6.389!
		Me.Unit1.Name = "Unit1"
		Me.Unit1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Unit1.Text = "Unit"
		Me.Unit1.Top = 0.0!
		Me.Unit1.Width = 0.5833333!
		'
		'Discount1
		'
		Me.Discount1.CanGrow = False
		Me.Discount1.DataField = "Discount"
		Me.Discount1.Height = 0.15!
		Me.Discount1.Left = 7.0!
		Me.Discount1.Name = "Discount1"
		Me.Discount1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
		"ode: nowrap"
		Me.Discount1.Text = "Discount"
		Me.Discount1.Top = 0.0!
		Me.Discount1.Width = 0.7500007!
		'
		'SellUnit1
		'
		Me.SellUnit1.CanGrow = False
		Me.SellUnit1.DataField = "SellUnit"
		Me.SellUnit1.Height = 0.15!
		Me.SellUnit1.Left = 4.708!
		Me.SellUnit1.Name = "SellUnit1"
		Me.SellUnit1.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.SellUnit1.Text = "SellUnit"
		Me.SellUnit1.Top = 0.0!
		Me.SellUnit1.Width = 0.6805556!
		'
		'PriceStockUnit1
		'
		Me.PriceStockUnit1.CanGrow = False
		Me.PriceStockUnit1.DataField = "PriceStockUnit"
		Me.PriceStockUnit1.Height = 0.15!
		Me.PriceStockUnit1.Left = 3.763889!
		Me.PriceStockUnit1.Name = "PriceStockUnit1"
		Me.PriceStockUnit1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
		"ode: nowrap"
		Me.PriceStockUnit1.Text = "PriceStockUnit"
		Me.PriceStockUnit1.Top = 0.0!
		Me.PriceStockUnit1.Width = 0.9166667!
		'
		'Section1
		'
		Me.Section1.Height = 0.04861111!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Height = 0.09027778!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		Me.Section4.Visible = False
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
		Me.Section2.Height = 0.765!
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
		Me.CoName1.Width = 7.667!
		'
		'Text6
		'
		Me.Text6.DataField = "=""Pricelist: "" + param:CustomerName + "" - Pricelist: "" + param:PriceModel"
		Me.Text6.Height = 0.1534722!
		Me.Text6.HyperLink = Nothing
		Me.Text6.Left = 0.083!
		Me.Text6.Name = "Text6"
		Me.Text6.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text6.Text = "Pricelist: [CustomerName] - Pricelist: [PriceModel]"
		Me.Text6.Top = 0.333!
		Me.Text6.Width = 7.666667!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.09700012!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 7.653!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.083!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = ""
		Me.Label1.Text = "Number"
		Me.Label1.Top = 0.565!
		Me.Label1.Width = 1.153!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 1.306!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = ""
		Me.Label2.Text = "Description"
		Me.Label2.Top = 0.565!
		Me.Label2.Width = 2.416!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 3.764!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label3.Text = "Price (Stock Unit)"
		Me.Label3.Top = 0.565!
		Me.Label3.Width = 0.9169999!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 4.708!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = ""
		Me.Label4.Text = "Unit of Stock"
		Me.Label4.Top = 0.565!
		Me.Label4.Width = 0.6810004!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 5.431001!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label5.Text = "Price (Sell Unit)"
		Me.Label5.Top = 0.565!
		Me.Label5.Width = 0.9159996!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 6.389!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = ""
		Me.Label6.Text = "Unit of Sell"
		Me.Label6.Top = 0.565!
		Me.Label6.Width = 0.5829996!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 7.0!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label7.Text = "Discount"
		Me.Label7.Top = 0.565!
		Me.Label7.Width = 0.7500004!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.Section5.Height = 0.2993056!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.083!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
		Me.Text14.Text = "Powered by Contoso Ltd® - ©2017 (www.contoso.example)"
		Me.Text14.Top = 0.083!
		Me.Text14.Width = 7.667!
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
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameCategory1})
		Me.GroupHeaderSection1.DataField = "Category"
		Me.GroupHeaderSection1.Height = 0.2!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupNameCategory1
		'
		Me.GroupNameCategory1.CanGrow = False
		Me.GroupNameCategory1.DataField = "Category"
		Me.GroupNameCategory1.Height = 0.15!
		Me.GroupNameCategory1.Left = 0.083!
		Me.GroupNameCategory1.Name = "GroupNameCategory1"
		Me.GroupNameCategory1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
		Me.GroupNameCategory1.Text = "GroupName Category"
		Me.GroupNameCategory1.Top = 0.05!
		Me.GroupNameCategory1.Width = 7.667!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Height = 0.1361111!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		Me.GroupFooterSection1.Visible = False
		'
		'DsCustPricelist1
		'
		Me.DsCustPricelist1.DataSetName = "dsCustPricelist"
		Me.DsCustPricelist1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
		'AsAt
		'
		Me.AsAt.DefaultValue = ""
		Me.AsAt.Key = "AsAt"
		Me.AsAt.Prompt = Nothing
		Me.AsAt.PromptUser = False
		Me.AsAt.QueryCreated = False
		Me.AsAt.Tag = Nothing
		Me.AsAt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'CustomerName
		'
		Me.CustomerName.DefaultValue = ""
		Me.CustomerName.Key = "CustomerName"
		Me.CustomerName.Prompt = Nothing
		Me.CustomerName.PromptUser = False
		Me.CustomerName.QueryCreated = False
		Me.CustomerName.Tag = Nothing
		Me.CustomerName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'PriceModel
		'
		Me.PriceModel.DefaultValue = ""
		Me.PriceModel.Key = "PriceModel"
		Me.PriceModel.Prompt = Nothing
		Me.PriceModel.PromptUser = False
		Me.PriceModel.QueryCreated = False
		Me.PriceModel.Tag = Nothing
		Me.PriceModel.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
		'arCustPricelist
		'
		Me.MasterReport = False
		Me.DataMember = "tblCustPricelist"
		Me.DataSource = Me.DsCustPricelist1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.1930556!
		Me.PageSettings.Margins.Left = 0.2368056!
		Me.PageSettings.Margins.Right = 0.2381945!
		Me.PageSettings.Margins.Top = 0.1666667!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.CustomerName, Me.PriceModel, Me.DecimalPlaces, Me.ReportFooter})
		Me.PrintWidth = 7.791667!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" &
				"; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-s" &
				"ize: 8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
		CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Price1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Discount1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SellUnit1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PriceStockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNameCategory1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsCustPricelist1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub

	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Price1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Discount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SellUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents PriceStockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameCategory1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Friend WithEvents DsCustPricelist1 As dsCustPricelist
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents CustomerName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents PriceModel As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
