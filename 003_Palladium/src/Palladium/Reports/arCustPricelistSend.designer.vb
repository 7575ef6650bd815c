Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustPricelistSend
    Inherits GrapeCity.ActiveReports.SectionReport
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustPricelistSend))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Price1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Discount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SellUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PriceStockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtCoAddress11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoCity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoPhone11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoCK1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.txtCustomerName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPricelist1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsCustPricelist1 = New Palladium.Reports.dsCustPricelist()
        Me.CustomerName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Pricelist = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCity = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoProvince = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPostal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoFax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoEmail = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCK = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Price1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Discount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SellUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceStockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoCity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoPhone11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoCK1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPricelist1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustPricelist1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Price1, Me.Unit1, Me.Discount1, Me.Description1, Me.SellUnit1, Me.PriceStockUnit1})
        Me.Section3.Height = 0.1451389!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1451389!
        Me.PartNumber1.Left = 0.09722222!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 1.152778!
        '
        'Price1
        '
        Me.Price1.CanGrow = False
        Me.Price1.DataField = "Price"
        Me.Price1.Height = 0.1451389!
        Me.Price1.Left = 5.430555!
        Me.Price1.Name = "Price1"
        Me.Price1.OutputFormat = resources.GetString("Price1.OutputFormat")
        Me.Price1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.Price1.Text = "Price"
        Me.Price1.Top = 0!
        Me.Price1.Width = 0.9166667!
        '
        'Unit1
        '
        Me.Unit1.CanGrow = False
        Me.Unit1.DataField = "Unit"
        Me.Unit1.Height = 0.1451389!
        Me.Unit1.Left = 6.388889!
        Me.Unit1.Name = "Unit1"
        Me.Unit1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Unit1.Text = "Unit"
        Me.Unit1.Top = 0!
        Me.Unit1.Width = 0.5833333!
        '
        'Discount1
        '
        Me.Discount1.CanGrow = False
        Me.Discount1.DataField = "Discount"
        Me.Discount1.Height = 0.1451389!
        Me.Discount1.Left = 7.0!
        Me.Discount1.Name = "Discount1"
        Me.Discount1.OutputFormat = resources.GetString("Discount1.OutputFormat")
        Me.Discount1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.Discount1.Text = "Discount"
        Me.Discount1.Top = 0!
        Me.Discount1.Width = 0.6666667!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1451389!
        Me.Description1.Left = 1.291667!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.416667!
        '
        'SellUnit1
        '
        Me.SellUnit1.CanGrow = False
        Me.SellUnit1.DataField = "SellUnit"
        Me.SellUnit1.Height = 0.1451389!
        Me.SellUnit1.Left = 4.708333!
        Me.SellUnit1.Name = "SellUnit1"
        Me.SellUnit1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-m" &
    "ode: inherit"
        Me.SellUnit1.Text = "SellUnit"
        Me.SellUnit1.Top = 0!
        Me.SellUnit1.Width = 0.6805556!
        '
        'PriceStockUnit1
        '
        Me.PriceStockUnit1.CanGrow = False
        Me.PriceStockUnit1.DataField = "PriceStockUnit"
        Me.PriceStockUnit1.Height = 0.1451389!
        Me.PriceStockUnit1.Left = 3.75!
        Me.PriceStockUnit1.Name = "PriceStockUnit1"
        Me.PriceStockUnit1.OutputFormat = resources.GetString("PriceStockUnit1.OutputFormat")
        Me.PriceStockUnit1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-wrap-" &
    "mode: inherit"
        Me.PriceStockUnit1.Text = "PriceStockUnit"
        Me.PriceStockUnit1.Top = 0!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text13, Me.Text6, Me.txtCoAddress11, Me.txtCoAddress21, Me.txtCoCity1, Me.txtCoPhone11, Me.txtCoEmail1, Me.txtCoCK1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.ReportInfo1, Me.ReportInfo2, Me.txtCustomerName1, Me.txtPricelist1, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.TextBox1, Me.Label13, Me.Label14, Me.Label15, Me.TextBox2})
        Me.Section2.Height = 1.598!
        Me.Section2.Name = "Section2"
        '
        'Text13
        '
        Me.Text13.Height = 0.28125!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 5.5!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "color: Black; font-size: 16pt; font-weight: bold; text-align: right"
        Me.Text13.Text = "PRICELIST"
        Me.Text13.Top = 0.08333334!
        Me.Text13.Width = 2.166667!
        '
        'Text6
        '
        Me.Text6.DataField = "=param:CoName"
        Me.Text6.Height = 0.2!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08333334!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "color: Black; font-size: 11pt; font-weight: bold; text-align: left"
        Me.Text6.Text = "Company Name"
        Me.Text6.Top = 0.08333334!
        Me.Text6.Width = 3.667!
        '
        'txtCoAddress11
        '
        Me.txtCoAddress11.DataField = "param:CoAddress1"
        Me.txtCoAddress11.Height = 0.15!
        Me.txtCoAddress11.Left = 0.097!
        Me.txtCoAddress11.Name = "txtCoAddress11"
        Me.txtCoAddress11.Text = "txtCoAddress11"
        Me.txtCoAddress11.Top = 0.283!
        Me.txtCoAddress11.Width = 3.653!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.15!
        Me.txtCoAddress21.Left = 0.097!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Text = "txtCoAddress21"
        Me.txtCoAddress21.Top = 0.433!
        Me.txtCoAddress21.Width = 3.653!
        '
        'txtCoCity1
        '
        Me.txtCoCity1.DataField = "=param:CoCity + "" "" + param:CoProvince + "" "" + param:CoPostal"
        Me.txtCoCity1.Height = 0.15!
        Me.txtCoCity1.Left = 0.097!
        Me.txtCoCity1.Name = "txtCoCity1"
        Me.txtCoCity1.Text = "txtCoCity1"
        Me.txtCoCity1.Top = 0.583!
        Me.txtCoCity1.Width = 3.653!
        '
        'txtCoPhone11
        '
        Me.txtCoPhone11.DataField = "=param:CoPhone1"
        Me.txtCoPhone11.Height = 0.15!
        Me.txtCoPhone11.Left = 0.097!
        Me.txtCoPhone11.Name = "txtCoPhone11"
        Me.txtCoPhone11.Text = "txtCoPhone11"
        Me.txtCoPhone11.Top = 0.733!
        Me.txtCoPhone11.Width = 1.275!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "=param:CoEmail"
        Me.txtCoEmail1.Height = 0.15!
        Me.txtCoEmail1.Left = 0.52!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Text = "txtCoEmail1"
        Me.txtCoEmail1.Top = 0.883!
        Me.txtCoEmail1.Width = 3.23!
        '
        'txtCoCK1
        '
        Me.txtCoCK1.DataField = "param:CoCK"
        Me.txtCoCK1.Height = 0.15!
        Me.txtCoCK1.Left = 0.385!
        Me.txtCoCK1.Name = "txtCoCK1"
        Me.txtCoCK1.Text = "txtCoCK1"
        Me.txtCoCK1.Top = 1.05!
        Me.txtCoCK1.Width = 1.032!
        '
        'Label1
        '
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 5.5!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date:"
        Me.Label1.Top = 0.583!
        Me.Label1.Width = 0.625!
        '
        'Label2
        '
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.5!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Page:"
        Me.Label2.Top = 0.733!
        Me.Label2.Width = 0.625!
        '
        'Label3
        '
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.5!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Account:"
        Me.Label3.Top = 0.8830001!
        Me.Label3.Width = 0.625!
        '
        'Label4
        '
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.5!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Pricelist:"
        Me.Label4.Top = 1.019!
        Me.Label4.Width = 0.625!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "{RunDateTime:d}"
        Me.ReportInfo1.Height = 0.15!
        Me.ReportInfo1.Left = 6.25!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = ""
        Me.ReportInfo1.Top = 0.583!
        Me.ReportInfo1.Width = 1.417!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo2.Height = 0.15!
        Me.ReportInfo2.Left = 6.25!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.733!
        Me.ReportInfo2.Width = 1.417!
        '
        'txtCustomerName1
        '
        Me.txtCustomerName1.DataField = "param:CustomerName"
        Me.txtCustomerName1.Height = 0.15!
        Me.txtCustomerName1.Left = 6.25!
        Me.txtCustomerName1.Name = "txtCustomerName1"
        Me.txtCustomerName1.Text = "txtCustomerName1"
        Me.txtCustomerName1.Top = 0.8830001!
        Me.txtCustomerName1.Width = 1.417!
        '
        'txtPricelist1
        '
        Me.txtPricelist1.DataField = "param:Pricelist"
        Me.txtPricelist1.Height = 0.15!
        Me.txtPricelist1.Left = 6.25!
        Me.txtPricelist1.Name = "txtPricelist1"
        Me.txtPricelist1.Text = "txtPricelist1"
        Me.txtPricelist1.Top = 1.019!
        Me.txtPricelist1.Width = 1.417!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.097!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Number"
        Me.Label5.Top = 1.398!
        Me.Label5.Width = 1.153!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 1.292!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = ""
        Me.Label6.Text = "Description"
        Me.Label6.Top = 1.398!
        Me.Label6.Width = 2.416!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.75!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Price (Stock Unit)"
        Me.Label7.Top = 1.398!
        Me.Label7.Width = 0.9170002!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 4.708!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = ""
        Me.Label8.Text = "Unit of Stock"
        Me.Label8.Top = 1.398!
        Me.Label8.Width = 0.6810001!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 5.431001!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label9.Text = "Price (Sell Unit)"
        Me.Label9.Top = 1.398!
        Me.Label9.Width = 0.9159992!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.389!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = ""
        Me.Label10.Text = "Unit of Sell"
        Me.Label10.Top = 1.398!
        Me.Label10.Width = 0.5829996!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 7.0!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label11.Text = "Discount %"
        Me.Label11.Top = 1.398!
        Me.Label11.Width = 0.6670002!
        '
        'Label12
        '
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 1.119!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-weight: bold"
        Me.Label12.Text = "Fax:"
        Me.Label12.Top = 0.733!
        Me.Label12.Width = 0.2979999!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "param:CoFax"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 1.417!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Text = "txtFax"
        Me.TextBox1.Top = 0.733!
        Me.TextBox1.Width = 1.069!
        '
        'Label13
        '
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.097!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-weight: bold"
        Me.Label13.Text = "Email:"
        Me.Label13.Top = 0.883!
        Me.Label13.Width = 0.423!
        '
        'Label14
        '
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.09700012!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-weight: bold"
        Me.Label14.Text = "Reg:"
        Me.Label14.Top = 1.05!
        Me.Label14.Width = 0.2879999!
        '
        'Label15
        '
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 1.372!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-weight: bold"
        Me.Label15.Text = "VAT:"
        Me.Label15.Top = 1.05!
        Me.Label15.Width = 0.319!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "param:CoVAT"
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 1.694!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = "txtFax"
        Me.TextBox2.Top = 1.05!
        Me.TextBox2.Width = 1.1!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo3})
        Me.Section5.Height = 0.2993056!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.833333!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Obberen Software (Pty) Ltd® - ©2015 (www.obberen.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo3.Height = 0.2!
        Me.ReportInfo3.Left = 0.08300006!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = ""
        Me.ReportInfo3.Top = 0.083!
        Me.ReportInfo3.Width = 3.0!
        '
        'DsCustPricelist1
        '
        Me.DsCustPricelist1.DataSetName = "dsCustPricelist"
        Me.DsCustPricelist1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CustomerName
        '
        Me.CustomerName.DefaultValue = ""
        Me.CustomerName.Key = "CustomerName"
        Me.CustomerName.Prompt = Nothing
        Me.CustomerName.PromptUser = False
        Me.CustomerName.QueryCreated = False
        Me.CustomerName.Tag = Nothing
        Me.CustomerName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Pricelist
        '
        Me.Pricelist.DefaultValue = ""
        Me.Pricelist.Key = "Pricelist"
        Me.Pricelist.Prompt = Nothing
        Me.Pricelist.PromptUser = False
        Me.Pricelist.QueryCreated = False
        Me.Pricelist.Tag = Nothing
        Me.Pricelist.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = False
        Me.CoAddress1.QueryCreated = False
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = False
        Me.CoAddress2.QueryCreated = False
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = False
        Me.CoCity.QueryCreated = False
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = False
        Me.CoProvince.QueryCreated = False
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = False
        Me.CoPostal.QueryCreated = False
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = False
        Me.CoPhone1.QueryCreated = False
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPhone2
        '
        Me.CoPhone2.DefaultValue = ""
        Me.CoPhone2.Key = "CoPhone2"
        Me.CoPhone2.Prompt = Nothing
        Me.CoPhone2.PromptUser = False
        Me.CoPhone2.QueryCreated = False
        Me.CoPhone2.Tag = Nothing
        Me.CoPhone2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = False
        Me.CoFax.QueryCreated = False
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = False
        Me.CoEmail.QueryCreated = False
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = False
        Me.CoCK.QueryCreated = False
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = False
        Me.CoVAT.QueryCreated = False
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'arCustPricelistSend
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
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CustomerName, Me.Pricelist, Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoFax, Me.CoEmail, Me.CoCK, Me.CoVAT, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
    "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font" &
    "-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold" &
    "", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Price1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Discount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SellUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceStockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoCity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoPhone11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoCK1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPricelist1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustPricelist1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Price1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Discount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PriceStockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtCoAddress11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoAddress21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoCity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoPhone11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoEmail1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoCK1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents txtCustomerName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtPricelist1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Public WithEvents DsCustPricelist1 As dsCustPricelist
    Public WithEvents CustomerName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents Pricelist As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoAddress1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoAddress2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoCity As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoProvince As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoPostal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoPhone1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoPhone2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoFax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoEmail As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoCK As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SellUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
