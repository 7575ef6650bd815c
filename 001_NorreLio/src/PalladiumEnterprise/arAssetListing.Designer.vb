Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetListing
	Inherits GrapeCity.ActiveReports.SectionReport

	'Required by the Active Reports Designer
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAssetDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteDepreciateFrom1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decPurchasePrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decInsuredValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decSalvageValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decReplacementValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrAssetTypeCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsAssetListing1 As dsAssetListing

	 
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub 

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetListing))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.strAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.strAssetDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.dteDepreciateFrom1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decPurchasePrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decInsuredValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decSalvageValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decReplacementValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
		Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNamestrAssetTypeCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNamestrLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsAssetListing1 = New NorreLio.PalladiumEnterprise.dsAssetListing()
		CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dteDepreciateFrom1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decInsuredValue1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decSalvageValue1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decReplacementValue1, System.ComponentModel.ISupportInitialize).BeginInit()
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
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNamestrAssetTypeCode1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNamestrLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsAssetListing1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strAssetCode1, Me.strAssetDesc1, Me.decQuantity1, Me.dteDepreciateFrom1, Me.decPurchasePrice1, Me.decInsuredValue1, Me.decSalvageValue1, Me.decReplacementValue1})
		Me.Section3.Height = 0.1534722!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'strAssetCode1
		'
		Me.strAssetCode1.DataField = "strAssetCode"
		Me.strAssetCode1.Height = 0.1534722!
		Me.strAssetCode1.Left = 0.0!
		Me.strAssetCode1.Name = "strAssetCode1"
		Me.strAssetCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.strAssetCode1.Text = "strAssetCode"
		Me.strAssetCode1.Top = 0.0!
		Me.strAssetCode1.Width = 0.8958333!
		'
		'strAssetDesc1
		'
		Me.strAssetDesc1.CanGrow = False
		Me.strAssetDesc1.DataField = "strAssetDesc"
		Me.strAssetDesc1.Height = 0.1534722!
		Me.strAssetDesc1.Left = 1.0!
		Me.strAssetDesc1.Name = "strAssetDesc1"
		Me.strAssetDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.strAssetDesc1.Text = "strAssetDesc"
		Me.strAssetDesc1.Top = 0.0!
		Me.strAssetDesc1.Width = 1.302!
		'
		'decQuantity1
		'
		Me.decQuantity1.CanGrow = False
		Me.decQuantity1.DataField = "decQuantity"
		Me.decQuantity1.Height = 0.1284722!
		Me.decQuantity1.Left = 2.399!
		Me.decQuantity1.Name = "decQuantity1"
		Me.decQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.decQuantity1.Text = "decQuantity"
		Me.decQuantity1.Top = 0.0!
		Me.decQuantity1.Width = 0.473!
		'
		'dteDepreciateFrom1
		'
		Me.dteDepreciateFrom1.CanGrow = False
		Me.dteDepreciateFrom1.DataField = "dteDepreciateFrom"
		Me.dteDepreciateFrom1.Height = 0.1284722!
		Me.dteDepreciateFrom1.Left = 2.960917!
		Me.dteDepreciateFrom1.Name = "dteDepreciateFrom1"
		Me.dteDepreciateFrom1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.dteDepreciateFrom1.Text = "dteDepreciateFrom"
		Me.dteDepreciateFrom1.Top = 0.0!
		Me.dteDepreciateFrom1.Width = 0.8630834!
		'
		'decPurchasePrice1
		'
		Me.decPurchasePrice1.CanGrow = False
		Me.decPurchasePrice1.DataField = "decPurchasePrice"
		Me.decPurchasePrice1.Height = 0.1284722!
		Me.decPurchasePrice1.Left = 3.916306!
		Me.decPurchasePrice1.Name = "decPurchasePrice1"
		Me.decPurchasePrice1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.decPurchasePrice1.Text = "decPurchasePrice"
		Me.decPurchasePrice1.Top = 0.0!
		Me.decPurchasePrice1.Width = 0.8506944!
		'
		'decInsuredValue1
		'
		Me.decInsuredValue1.CanGrow = False
		Me.decInsuredValue1.DataField = "decInsuredValue"
		Me.decInsuredValue1.Height = 0.1284722!
		Me.decInsuredValue1.Left = 4.781583!
		Me.decInsuredValue1.Name = "decInsuredValue1"
		Me.decInsuredValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.decInsuredValue1.Text = "decInsuredValue"
		Me.decInsuredValue1.Top = 0.0!
		Me.decInsuredValue1.Width = 0.8854167!
		'
		'decSalvageValue1
		'
		Me.decSalvageValue1.CanGrow = False
		Me.decSalvageValue1.DataField = "decSalvageValue"
		Me.decSalvageValue1.Height = 0.1284722!
		Me.decSalvageValue1.Left = 5.672917!
		Me.decSalvageValue1.Name = "decSalvageValue1"
		Me.decSalvageValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.decSalvageValue1.Text = "decSalvageValue"
		Me.decSalvageValue1.Top = 0.0!
		Me.decSalvageValue1.Width = 0.9270833!
		'
		'decReplacementValue1
		'
		Me.decReplacementValue1.CanGrow = False
		Me.decReplacementValue1.DataField = "decReplacementValue"
		Me.decReplacementValue1.Height = 0.1534722!
		Me.decReplacementValue1.Left = 6.750001!
		Me.decReplacementValue1.Name = "decReplacementValue1"
		Me.decReplacementValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
		Me.decReplacementValue1.Text = "decReplacementValue"
		Me.decReplacementValue1.Top = 0.0!
		Me.decReplacementValue1.Width = 1.01!
		'
		'Section1
		'
		Me.Section1.Height = 0.21875!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Height = 0.1875!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		Me.Section4.Visible = False
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
		Me.Section2.Height = 0.8201389!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.21875!
		Me.CoName1.Left = 0.0!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
		"align: left"
		Me.CoName1.Text = "'= rpt.mpCoName"
		Me.CoName1.Top = 0.0!
		Me.CoName1.Width = 6.03125!
		'
		'Text6
		'
		Me.Text6.Height = 0.1534722!
		Me.Text6.HyperLink = Nothing
		Me.Text6.Left = 0.1666667!
		Me.Text6.Name = "Text6"
		Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text6.Text = "Asset Listing"
		Me.Text6.Top = 0.25!
		Me.Text6.Width = 3.302083!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 6.427001!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
		Me.ReportInfo1.Top = 0.05!
		Me.ReportInfo1.Width = 1.332999!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.0!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label1.Text = "Asset Code"
		Me.Label1.Top = 0.62!
		Me.Label1.Width = 0.9170001!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 1.0!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label2.Text = "Description"
		Me.Label2.Top = 0.62!
		Me.Label2.Width = 1.302!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 2.399!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label3.Text = "Quantity"
		Me.Label3.Top = 0.62!
		Me.Label3.Width = 0.473!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 2.938!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label4.Text = "Depreciate From"
		Me.Label4.Top = 0.62!
		Me.Label4.Width = 0.8860002!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 3.917!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label5.Text = "Purchase Price"
		Me.Label5.Top = 0.62!
		Me.Label5.Width = 0.8499999!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 4.817!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label6.Text = "Insured Value"
		Me.Label6.Top = 0.62!
		Me.Label6.Width = 0.85!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 5.75!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label7.Text = "Salvage Value"
		Me.Label7.Top = 0.62!
		Me.Label7.Width = 0.85!
		'
		'Label8
		'
		Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label8.Height = 0.15!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 6.677001!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Label8.Text = "Replacement Value"
		Me.Label8.Top = 0.62!
		Me.Label8.Width = 1.083!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.Section5.Height = 0.2!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 4.25!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
		"align: right"
		Me.Text14.Text = "Powered by Northwind Systems - ©2017 (www.northwind.example)"
		Me.Text14.Top = 0.0!
		Me.Text14.Width = 3.854167!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0.1670001!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
		Me.ReportInfo2.Top = 0.0!
		Me.ReportInfo2.Width = 2.864!
		'
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrAssetTypeCode1})
		Me.GroupHeaderSection1.DataField = "strAssetType"
		Me.GroupHeaderSection1.Height = 0.1534722!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupNamestrAssetTypeCode1
		'
		Me.GroupNamestrAssetTypeCode1.CanGrow = False
		Me.GroupNamestrAssetTypeCode1.DataField = "strAssetType"
		Me.GroupNamestrAssetTypeCode1.Height = 0.1534722!
		Me.GroupNamestrAssetTypeCode1.Left = 0.0!
		Me.GroupNamestrAssetTypeCode1.Name = "GroupNamestrAssetTypeCode1"
		Me.GroupNamestrAssetTypeCode1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
		Me.GroupNamestrAssetTypeCode1.Text = "GroupName strAssetType"
		Me.GroupNamestrAssetTypeCode1.Top = 0.0!
		Me.GroupNamestrAssetTypeCode1.Width = 5.15625!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Height = 0.1527778!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		'
		'GroupHeaderSection2
		'
		Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrLocation1})
		Me.GroupHeaderSection2.DataField = "strLocation"
		Me.GroupHeaderSection2.Height = 0.15!
		Me.GroupHeaderSection2.KeepTogether = True
		Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
		'
		'GroupNamestrLocation1
		'
		Me.GroupNamestrLocation1.CanGrow = False
		Me.GroupNamestrLocation1.DataField = "strLocation"
		Me.GroupNamestrLocation1.Height = 0.15!
		Me.GroupNamestrLocation1.Left = 0.0!
		Me.GroupNamestrLocation1.Name = "GroupNamestrLocation1"
		Me.GroupNamestrLocation1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
		Me.GroupNamestrLocation1.Text = "GroupName strLocation"
		Me.GroupNamestrLocation1.Top = 0.0!
		Me.GroupNamestrLocation1.Width = 3.875!
		'
		'GroupFooterSection2
		'
		Me.GroupFooterSection2.Height = 0.1527778!
		Me.GroupFooterSection2.KeepTogether = True
		Me.GroupFooterSection2.Name = "GroupFooterSection2"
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
		'DsAssetListing1
		'
		Me.DsAssetListing1.DataSetName = "dsAssetListing"
		Me.DsAssetListing1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'arAssetListing
		'
		Me.MasterReport = False
		Me.DataMember = "tblAssetByLocation"
		Me.DataSource = Me.DsAssetListing1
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
		Me.PrintWidth = 7.777083!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.GroupHeaderSection2)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection2)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-si" &
						"ze: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Norm" &
						"al"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Headin" &
						"g2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norm" &
						"al"))
		CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dteDepreciateFrom1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decInsuredValue1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decSalvageValue1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decReplacementValue1, System.ComponentModel.ISupportInitialize).EndInit()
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
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNamestrAssetTypeCode1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNamestrLocation1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsAssetListing1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
End Class
End Namespace
