Imports System
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Summary description for arAssetPurchases.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arAssetPurchases
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents strAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents strAssetDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents decQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents decPurchasePrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents dtePurchaseDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents strVendDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents strSerialNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNamestrAssetType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsAssetPurchases1 As NorreLio.PalladiumEnterprise.dsAssetPurchases
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents decInsuredValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decReplacementValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalPurchasePrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalInsuredValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalReplacementValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalPurchasePrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalInsuredValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalReplacementValue As GrapeCity.ActiveReports.SectionReportModel.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetPurchases))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAssetDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decPurchasePrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dtePurchaseDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strVendDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSerialNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decInsuredValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decReplacementValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalPurchasePrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalInsuredValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalReplacementValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrAssetType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalPurchasePrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalInsuredValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalReplacementValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsAssetPurchases1 = New NorreLio.PalladiumEnterprise.dsAssetPurchases()
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtePurchaseDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strVendDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decInsuredValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decReplacementValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalPurchasePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalInsuredValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalReplacementValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalPurchasePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalInsuredValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalReplacementValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssetPurchases1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strAssetCode1, Me.strAssetDesc1, Me.decQuantity1, Me.decPurchasePrice1, Me.dtePurchaseDate1, Me.strVendDesc1, Me.strSerialNumber1, Me.decInsuredValue1, Me.decReplacementValue1})
        Me.Section3.Height = 0.1847222!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strAssetCode1
        '
        Me.strAssetCode1.CanGrow = False
        Me.strAssetCode1.DataField = "strAssetCode"
        Me.strAssetCode1.Height = 0.1534722!
        Me.strAssetCode1.Left = 0!
        Me.strAssetCode1.Name = "strAssetCode1"
        Me.strAssetCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetCode1.Text = "strAssetCode"
        Me.strAssetCode1.Top = 0!
        Me.strAssetCode1.Width = 0.6767501!
        '
        'strAssetDesc1
        '
        Me.strAssetDesc1.CanGrow = False
        Me.strAssetDesc1.DataField = "strAssetDesc"
        Me.strAssetDesc1.Height = 0.1534722!
        Me.strAssetDesc1.Left = 0.730833!
        Me.strAssetDesc1.Name = "strAssetDesc1"
        Me.strAssetDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetDesc1.Text = "strAssetDesc"
        Me.strAssetDesc1.Top = 0!
        Me.strAssetDesc1.Width = 1.2185!
        '
        'decQuantity1
        '
        Me.decQuantity1.CanGrow = False
        Me.decQuantity1.DataField = "decQuantity"
        Me.decQuantity1.Height = 0.1534722!
        Me.decQuantity1.Left = 1.99!
        Me.decQuantity1.Name = "decQuantity1"
        Me.decQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decQuantity1.Text = "decQuantity"
        Me.decQuantity1.Top = 0!
        Me.decQuantity1.Width = 0.2988891!
        '
        'decPurchasePrice1
        '
        Me.decPurchasePrice1.CanGrow = False
        Me.decPurchasePrice1.DataField = "decPurchasePrice"
        Me.decPurchasePrice1.Height = 0.1534722!
        Me.decPurchasePrice1.Left = 3.15!
        Me.decPurchasePrice1.Name = "decPurchasePrice1"
        Me.decPurchasePrice1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decPurchasePrice1.Text = "decPurchasePrice"
        Me.decPurchasePrice1.Top = 0!
        Me.decPurchasePrice1.Width = 0.7920001!
        '
        'dtePurchaseDate1
        '
        Me.dtePurchaseDate1.CanGrow = False
        Me.dtePurchaseDate1.DataField = "dtePurchaseDate"
        Me.dtePurchaseDate1.Height = 0.1534722!
        Me.dtePurchaseDate1.Left = 2.357!
        Me.dtePurchaseDate1.Name = "dtePurchaseDate1"
        Me.dtePurchaseDate1.OutputFormat = resources.GetString("dtePurchaseDate1.OutputFormat")
        Me.dtePurchaseDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dtePurchaseDate1.Text = "dtePurchaseDate"
        Me.dtePurchaseDate1.Top = 0!
        Me.dtePurchaseDate1.Width = 0.76!
        '
        'strVendDesc1
        '
        Me.strVendDesc1.CanGrow = False
        Me.strVendDesc1.DataField = "strVendDesc"
        Me.strVendDesc1.Height = 0.1534722!
        Me.strVendDesc1.Left = 5.69!
        Me.strVendDesc1.Name = "strVendDesc1"
        Me.strVendDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strVendDesc1.Text = "strVendDesc"
        Me.strVendDesc1.Top = 0!
        Me.strVendDesc1.Width = 1.177083!
        '
        'strSerialNumber1
        '
        Me.strSerialNumber1.CanGrow = False
        Me.strSerialNumber1.DataField = "strSerialNumber"
        Me.strSerialNumber1.Height = 0.1534722!
        Me.strSerialNumber1.Left = 6.906!
        Me.strSerialNumber1.Name = "strSerialNumber1"
        Me.strSerialNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strSerialNumber1.Text = "strSerialNumber"
        Me.strSerialNumber1.Top = 0!
        Me.strSerialNumber1.Width = 0.9794168!
        '
        'decInsuredValue1
        '
        Me.decInsuredValue1.CanGrow = False
        Me.decInsuredValue1.DataField = "decInsuredValue"
        Me.decInsuredValue1.Height = 0.1534722!
        Me.decInsuredValue1.Left = 3.978!
        Me.decInsuredValue1.Name = "decInsuredValue1"
        Me.decInsuredValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decInsuredValue1.Text = "decInsuredValue"
        Me.decInsuredValue1.Top = 0!
        Me.decInsuredValue1.Width = 0.77075!
        '
        'decReplacementValue1
        '
        Me.decReplacementValue1.CanGrow = False
        Me.decReplacementValue1.DataField = "decReplacementValue"
        Me.decReplacementValue1.Height = 0.1534722!
        Me.decReplacementValue1.Left = 4.78!
        Me.decReplacementValue1.Name = "decReplacementValue1"
        Me.decReplacementValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decReplacementValue1.Text = "decReplacementValue"
        Me.decReplacementValue1.Top = 0!
        Me.decReplacementValue1.Width = 0.875!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label5, Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label6, Me.Label7, Me.Label8, Me.Label9})
        Me.Section2.Height = 0.775!
        Me.Section2.Name = "Section2"
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.15!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Purchase Price"
        Me.Label5.Top = 0.563!
        Me.Label5.Width = 0.7917501!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0!
        Me.CoName1.Width = 6.03125!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Asset Purchases Between  "" + param:StartDate + ""  to "" + param:FinishDate "
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Asset Purchases: Between " & vbLf & "{?StartDate}" & vbLf & " and " & vbLf & "{?EndDate}"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 4.166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.294!
        Me.ReportInfo1.Left = 6.5!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.01899999!
        Me.ReportInfo1.Width = 1.288!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Code"
        Me.Label1.Top = 0.563!
        Me.Label1.Width = 0.677!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.731!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.563!
        Me.Label2.Width = 1.218!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.99!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Qty"
        Me.Label3.Top = 0.563!
        Me.Label3.Width = 0.312!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.275!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.357!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Purchase Date"
        Me.Label4.Top = 0.438!
        Me.Label4.Width = 0.76!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.69!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt"
        Me.Label6.Text = "Vendor Name"
        Me.Label6.Top = 0.563!
        Me.Label6.Width = 1.177!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.906!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt"
        Me.Label7.Text = "Serial Number"
        Me.Label7.Top = 0.563!
        Me.Label7.Width = 0.9790001!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.978!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Insured Value"
        Me.Label8.Top = 0.563!
        Me.Label8.Width = 0.77075!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.275!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 4.78!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right"
        Me.Label9.Text = "Replacement Value"
        Me.Label9.Top = 0.438!
        Me.Label9.Width = 0.875!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2, Me.TextBox1, Me.txtGrandTotalPurchasePrice, Me.txtGrandTotalInsuredValue, Me.txtGrandTotalReplacementValue})
        Me.Section5.Height = 0.6583332!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 4.25!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Northwind Reports Ltd® - ©2017 (www.northwind-reports.example)"
        Me.Text14.Top = 0.39!
        Me.Text14.Width = 3.854167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.07700001!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.39!
        Me.ReportInfo2.Width = 2.864!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox1.Text = "Grand Total"
        Me.TextBox1.Top = 0.037!
        Me.TextBox1.Width = 0.74!
        '
        'txtGrandTotalPurchasePrice
        '
        Me.txtGrandTotalPurchasePrice.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalPurchasePrice.DataField = "decPurchasePrice"
        Me.txtGrandTotalPurchasePrice.Height = 0.2!
        Me.txtGrandTotalPurchasePrice.Left = 3.15!
        Me.txtGrandTotalPurchasePrice.Name = "txtGrandTotalPurchasePrice"
        Me.txtGrandTotalPurchasePrice.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalPurchasePrice.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalPurchasePrice.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalPurchasePrice.Text = "GrandTotal(decPurchasePrice)"
        Me.txtGrandTotalPurchasePrice.Top = 0.037!
        Me.txtGrandTotalPurchasePrice.Width = 0.7920001!
        '
        'txtGrandTotalInsuredValue
        '
        Me.txtGrandTotalInsuredValue.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalInsuredValue.DataField = "decInsuredValue"
        Me.txtGrandTotalInsuredValue.Height = 0.2!
        Me.txtGrandTotalInsuredValue.Left = 3.978!
        Me.txtGrandTotalInsuredValue.Name = "txtGrandTotalInsuredValue"
        Me.txtGrandTotalInsuredValue.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalInsuredValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalInsuredValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalInsuredValue.Text = "GrandTotal(decInsuredValue)"
        Me.txtGrandTotalInsuredValue.Top = 0.037!
        Me.txtGrandTotalInsuredValue.Width = 0.77075!
        '
        'txtGrandTotalReplacementValue
        '
        Me.txtGrandTotalReplacementValue.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalReplacementValue.DataField = "decReplacementValue"
        Me.txtGrandTotalReplacementValue.Height = 0.2!
        Me.txtGrandTotalReplacementValue.Left = 4.78!
        Me.txtGrandTotalReplacementValue.Name = "txtGrandTotalReplacementValue"
        Me.txtGrandTotalReplacementValue.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalReplacementValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalReplacementValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalReplacementValue.Text = "GrandTotal(decReplacementValue)"
        Me.txtGrandTotalReplacementValue.Top = 0.037!
        Me.txtGrandTotalReplacementValue.Width = 0.875!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrAssetType1})
        Me.GroupHeaderSection1.DataField = "strAssetType"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrAssetType1
        '
        Me.GroupNamestrAssetType1.CanGrow = False
        Me.GroupNamestrAssetType1.DataField = "strAssetType"
        Me.GroupNamestrAssetType1.Height = 0.1534722!
        Me.GroupNamestrAssetType1.Left = 0!
        Me.GroupNamestrAssetType1.Name = "GroupNamestrAssetType1"
        Me.GroupNamestrAssetType1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrAssetType1.Text = "GroupName strAssetType"
        Me.GroupNamestrAssetType1.Top = 0!
        Me.GroupNamestrAssetType1.Width = 4.21875!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2, Me.txtSubTotalPurchasePrice, Me.txtSubTotalInsuredValue, Me.txtSubTotalReplacementValue})
        Me.GroupFooterSection1.Height = 0.3194445!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 0!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox2.Text = "Sub Total"
        Me.TextBox2.Top = 0.06!
        Me.TextBox2.Width = 0.74!
        '
        'txtSubTotalPurchasePrice
        '
        Me.txtSubTotalPurchasePrice.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalPurchasePrice.DataField = "decPurchasePrice"
        Me.txtSubTotalPurchasePrice.Height = 0.2!
        Me.txtSubTotalPurchasePrice.Left = 3.15!
        Me.txtSubTotalPurchasePrice.Name = "txtSubTotalPurchasePrice"
        Me.txtSubTotalPurchasePrice.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalPurchasePrice.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalPurchasePrice.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalPurchasePrice.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalPurchasePrice.Text = "Sum(decPurchasePrice)"
        Me.txtSubTotalPurchasePrice.Top = 0.06!
        Me.txtSubTotalPurchasePrice.Width = 0.7920001!
        '
        'txtSubTotalInsuredValue
        '
        Me.txtSubTotalInsuredValue.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalInsuredValue.DataField = "decInsuredValue"
        Me.txtSubTotalInsuredValue.Height = 0.2!
        Me.txtSubTotalInsuredValue.Left = 3.978!
        Me.txtSubTotalInsuredValue.Name = "txtSubTotalInsuredValue"
        Me.txtSubTotalInsuredValue.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalInsuredValue.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalInsuredValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalInsuredValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalInsuredValue.Text = "Sum(decInsuredValue)"
        Me.txtSubTotalInsuredValue.Top = 0.06!
        Me.txtSubTotalInsuredValue.Width = 0.77075!
        '
        'txtSubTotalReplacementValue
        '
        Me.txtSubTotalReplacementValue.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalReplacementValue.DataField = "decReplacementValue"
        Me.txtSubTotalReplacementValue.Height = 0.2!
        Me.txtSubTotalReplacementValue.Left = 4.78!
        Me.txtSubTotalReplacementValue.Name = "txtSubTotalReplacementValue"
        Me.txtSubTotalReplacementValue.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalReplacementValue.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalReplacementValue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalReplacementValue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalReplacementValue.Text = "Sum(decReplacementValue)"
        Me.txtSubTotalReplacementValue.Top = 0.06!
        Me.txtSubTotalReplacementValue.Width = 0.875!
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
        'DsAssetPurchases1
        '
        Me.DsAssetPurchases1.DataSetName = "dsAssetPurchases"
        Me.DsAssetPurchases1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arAssetPurchases
        '
        Me.MasterReport = False
        Me.DataMember = "tblAssets"
        Me.DataSource = Me.DsAssetPurchases1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtePurchaseDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strVendDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decInsuredValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decReplacementValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalPurchasePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalInsuredValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalReplacementValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalPurchasePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalInsuredValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalReplacementValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssetPurchases1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
