Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Summary description for arInvPricing.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class arInvPricing
    Inherits SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvPricing))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Pricelist1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Price1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LastPP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Margin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SellUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PriceStockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvPricing1 = New dsInvPricing()
        CType(Me.Pricelist1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Price1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastPP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SellUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceStockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvPricing1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Pricelist1, Me.Price1, Me.Unit1, Me.LastPP1, Me.Margin1, Me.Text9, Me.SellUnit1, Me.PriceStockUnit1})
        Me.Section3.Height = 0.1493055!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Pricelist1
        '
        Me.Pricelist1.DataField = "Pricelist"
        Me.Pricelist1.Height = 0.1284722!
        Me.Pricelist1.Left = 0.417!
        Me.Pricelist1.Name = "Pricelist1"
        Me.Pricelist1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Pricelist1.Text = "Pricelist"
        Me.Pricelist1.Top = 0!
        Me.Pricelist1.Width = 1.718!
        '
        'Price1
        '
        Me.Price1.CanGrow = False
        Me.Price1.DataField = "Price"
        Me.Price1.Height = 0.1284722!
        Me.Price1.Left = 3.917!
        Me.Price1.Name = "Price1"
        Me.Price1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Price1.Text = "Price"
        Me.Price1.Top = 0!
        Me.Price1.Width = 1.042!
        '
        'Unit1
        '
        Me.Unit1.CanGrow = False
        Me.Unit1.DataField = "Unit"
        Me.Unit1.Height = 0.1284722!
        Me.Unit1.Left = 5.0!
        Me.Unit1.Name = "Unit1"
        Me.Unit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Unit1.Text = "Unit"
        Me.Unit1.Top = 0!
        Me.Unit1.Width = 0.7920003!
        '
        'LastPP1
        '
        Me.LastPP1.CanGrow = False
        Me.LastPP1.DataField = "LastPP"
        Me.LastPP1.Height = 0.1284722!
        Me.LastPP1.Left = 5.833!
        Me.LastPP1.Name = "LastPP1"
        Me.LastPP1.OutputFormat = resources.GetString("LastPP1.OutputFormat")
        Me.LastPP1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.LastPP1.Text = "LastPP"
        Me.LastPP1.Top = 0!
        Me.LastPP1.Width = 1.031!
        '
        'Margin1
        '
        Me.Margin1.CanGrow = False
        Me.Margin1.DataField = "Margin"
        Me.Margin1.Height = 0.1284722!
        Me.Margin1.Left = 6.917!
        Me.Margin1.Name = "Margin1"
        Me.Margin1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Margin1.Text = "Margin"
        Me.Margin1.Top = 0!
        Me.Margin1.Width = 0.6666667!
        '
        'Text9
        '
        Me.Text9.Height = 0.1284722!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 7.583333!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "%"
        Me.Text9.Top = 0!
        Me.Text9.Width = 0.1666671!
        '
        'SellUnit1
        '
        Me.SellUnit1.CanGrow = False
        Me.SellUnit1.DataField = "SellUnit"
        Me.SellUnit1.Height = 0.1284722!
        Me.SellUnit1.Left = 3.177!
        Me.SellUnit1.Name = "SellUnit1"
        Me.SellUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.SellUnit1.Text = "SellUnit"
        Me.SellUnit1.Top = 0!
        Me.SellUnit1.Width = 0.687!
        '
        'PriceStockUnit1
        '
        Me.PriceStockUnit1.CanGrow = False
        Me.PriceStockUnit1.DataField = "PriceStockUnit"
        Me.PriceStockUnit1.Height = 0.1284722!
        Me.PriceStockUnit1.Left = 2.177!
        Me.PriceStockUnit1.Name = "PriceStockUnit1"
        Me.PriceStockUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.PriceStockUnit1.Text = "PriceStockUnit"
        Me.PriceStockUnit1.Top = 0!
        Me.PriceStockUnit1.Width = 0.9690001!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1527778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text7, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.765!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.666667!
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08333334!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text7.Text = "Inventory Pricing"
        Me.Text7.Top = 0.3333333!
        Me.Text7.Width = 7.666667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.417!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "PriceList"
        Me.Label1.Top = 0.565!
        Me.Label1.Width = 1.718!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.177!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; text-align: right"
        Me.Label2.Text = "Price (Stock Unit)"
        Me.Label2.Top = 0.565!
        Me.Label2.Width = 0.9690001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.177!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Unit of Stock"
        Me.Label3.Top = 0.565!
        Me.Label3.Width = 0.687!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.917!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Price (Sell Unit)"
        Me.Label4.Top = 0.565!
        Me.Label4.Width = 1.042!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.0!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt"
        Me.Label5.Text = "Unit of Sell"
        Me.Label5.Top = 0.565!
        Me.Label5.Width = 0.7920003!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.833!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Last Cost per Unit"
        Me.Label6.Top = 0.565!
        Me.Label6.Width = 1.031!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.917!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Margin"
        Me.Label7.Top = 0.565!
        Me.Label7.Width = 0.6660004!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Contoso Works® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.667001!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.667!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection1.DataField = "Grouping"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameGrouping1
        '
        Me.GroupNameGrouping1.CanGrow = False
        Me.GroupNameGrouping1.DataField = "Grouping"
        Me.GroupNameGrouping1.Height = 0.1534722!
        Me.GroupNameGrouping1.Left = 0.083!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 7.667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1})
        Me.GroupHeaderSection2.DataField = "PartNumber"
        Me.GroupHeaderSection2.Height = 0.1638889!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'Text1
        '
        Me.Text1.DataField = "=PartNumber + "" - "" + Description"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "{tblInvPricelist.PartNumber}" & vbLf & " - " & vbLf & "{tblInvPricelist.Description}"
        Me.Text1.Top = 0!
        Me.Text1.Width = 7.667!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1048611!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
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
        'DsInvPricing1
        '
        Me.DsInvPricing1.DataSetName = "dsInvPricing"
        Me.DsInvPricing1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvPricing
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvPricelist"
        Me.DataSource = Me.DsInvPricing1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Pricelist1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Price1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastPP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SellUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceStockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvPricing1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents Pricelist1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Price1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents LastPP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Margin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents SellUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents PriceStockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As Parameter
    Friend WithEvents ReportFooter As Parameter
    Friend WithEvents DsInvPricing1 As dsInvPricing
    Private WithEvents Label1 As SectionReportModel.Label
    Private WithEvents Label2 As SectionReportModel.Label
    Private WithEvents Label3 As SectionReportModel.Label
    Private WithEvents Label4 As SectionReportModel.Label
    Private WithEvents Label5 As SectionReportModel.Label
    Private WithEvents Label6 As SectionReportModel.Label
    Private WithEvents Label7 As SectionReportModel.Label
End Class
End Namespace
