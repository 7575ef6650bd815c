Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arETIMSVendorPurch
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Active Reports Designer
    'It can be modified using the Active Reports Designer.
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Active Reports Designer
    'It can be modified using the Active Reports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arETIMSVendorPurch))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.itemClsCd1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.itemNm1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.pkgUnitCd1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.qtyUnitCd1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.prc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DiscAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.vatCatCd1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxbleAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VAT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.totAmt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofTotalCost2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupNameTPIN1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofTotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsVendorPurch1 = New Palladium.Reports.dsETIMSPurchasesSummary()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemClsCd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemNm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pkgUnitCd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qtyUnitCd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vatCatCd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxbleAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VAT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.totAmt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTPIN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsVendorPurch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.itemClsCd1, Me.itemNm1, Me.pkgUnitCd1, Me.qtyUnitCd1, Me.Qty1, Me.prc1, Me.DiscAmount1, Me.vatCatCd1, Me.TaxbleAmount1, Me.VAT1, Me.totAmt1, Me.TextBox1, Me.TextBox2})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "itemCd"
        Me.Date1.DistinctField = ""
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.105!
        Me.Date1.Name = "Date1"
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.SummaryGroup = ""
        Me.Date1.Text = "itemCd"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.844!
        '
        'itemClsCd1
        '
        Me.itemClsCd1.DataField = "itemClsCd"
        Me.itemClsCd1.DistinctField = ""
        Me.itemClsCd1.Height = 0.15!
        Me.itemClsCd1.Left = 0.978!
        Me.itemClsCd1.Name = "itemClsCd1"
        Me.itemClsCd1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.itemClsCd1.SummaryGroup = ""
        Me.itemClsCd1.Text = "ItemClsCd"
        Me.itemClsCd1.Top = 0.0!
        Me.itemClsCd1.Width = 0.788!
        '
        'itemNm1
        '
        Me.itemNm1.DataField = "itemNm"
        Me.itemNm1.DistinctField = ""
        Me.itemNm1.Height = 0.15!
        Me.itemNm1.Left = 1.819!
        Me.itemNm1.Name = "itemNm1"
        Me.itemNm1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.itemNm1.SummaryGroup = ""
        Me.itemNm1.Text = "ItemNm"
        Me.itemNm1.Top = 0.0!
        Me.itemNm1.Width = 1.316!
        '
        'pkgUnitCd1
        '
        Me.pkgUnitCd1.DataField = "pkgUnitCd"
        Me.pkgUnitCd1.DistinctField = ""
        Me.pkgUnitCd1.Height = 0.15!
        Me.pkgUnitCd1.Left = 3.218!
        Me.pkgUnitCd1.Name = "pkgUnitCd1"
        Me.pkgUnitCd1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.pkgUnitCd1.SummaryGroup = ""
        Me.pkgUnitCd1.Text = "PkgUnitCd"
        Me.pkgUnitCd1.Top = 0.0!
        Me.pkgUnitCd1.Width = 0.7185831!
        '
        'qtyUnitCd1
        '
        Me.qtyUnitCd1.DataField = "qtyUnitCd"
        Me.qtyUnitCd1.DistinctField = ""
        Me.qtyUnitCd1.Height = 0.15!
        Me.qtyUnitCd1.Left = 4.625!
        Me.qtyUnitCd1.Name = "qtyUnitCd1"
        Me.qtyUnitCd1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.qtyUnitCd1.SummaryGroup = ""
        Me.qtyUnitCd1.Text = "qtyUnitCd"
        Me.qtyUnitCd1.Top = 0.0!
        Me.qtyUnitCd1.Width = 0.5309997!
        '
        'Qty1
        '
        Me.Qty1.CanGrow = False
        Me.Qty1.DataField = "qty"
        Me.Qty1.DistinctField = ""
        Me.Qty1.Height = 0.15!
        Me.Qty1.Left = 5.532001!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Qty1.SummaryGroup = ""
        Me.Qty1.Text = "QTY"
        Me.Qty1.Top = 0.0!
        Me.Qty1.Width = 0.4895833!
        '
        'prc1
        '
        Me.prc1.CanGrow = False
        Me.prc1.DataField = "prc"
        Me.prc1.DistinctField = ""
        Me.prc1.Height = 0.15!
        Me.prc1.Left = 6.084001!
        Me.prc1.Name = "prc1"
        Me.prc1.OutputFormat = resources.GetString("prc1.OutputFormat")
        Me.prc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.prc1.SummaryGroup = ""
        Me.prc1.Text = "Price"
        Me.prc1.Top = 0.0!
        Me.prc1.Width = 0.6559998!
        '
        'DiscAmount1
        '
        Me.DiscAmount1.CanGrow = False
        Me.DiscAmount1.DataField = "dcAmt"
        Me.DiscAmount1.DistinctField = ""
        Me.DiscAmount1.Height = 0.15!
        Me.DiscAmount1.Left = 7.625!
        Me.DiscAmount1.Name = "DiscAmount1"
        Me.DiscAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.DiscAmount1.SummaryGroup = ""
        Me.DiscAmount1.Text = "Disc Amount"
        Me.DiscAmount1.Top = 0.0!
        Me.DiscAmount1.Width = 0.7288327!
        '
        'vatCatCd1
        '
        Me.vatCatCd1.CanGrow = False
        Me.vatCatCd1.DataField = "vatCatCd"
        Me.vatCatCd1.DistinctField = ""
        Me.vatCatCd1.Height = 0.15!
        Me.vatCatCd1.Left = 8.427!
        Me.vatCatCd1.Name = "vatCatCd1"
        Me.vatCatCd1.OutputFormat = resources.GetString("vatCatCd1.OutputFormat")
        Me.vatCatCd1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.vatCatCd1.SummaryGroup = ""
        Me.vatCatCd1.Text = "TaxCode"
        Me.vatCatCd1.Top = 0.0!
        Me.vatCatCd1.Width = 0.5416667!
        '
        'TaxbleAmount1
        '
        Me.TaxbleAmount1.CanGrow = False
        Me.TaxbleAmount1.DataField = "totTaxblAmt"
        Me.TaxbleAmount1.DistinctField = ""
        Me.TaxbleAmount1.Height = 0.15!
        Me.TaxbleAmount1.Left = 9.021001!
        Me.TaxbleAmount1.Name = "TaxbleAmount1"
        Me.TaxbleAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TaxbleAmount1.SummaryGroup = ""
        Me.TaxbleAmount1.Text = "Taxble Amount"
        Me.TaxbleAmount1.Top = 0.0!
        Me.TaxbleAmount1.Width = 0.7918329!
        '
        'VAT1
        '
        Me.VAT1.CanGrow = False
        Me.VAT1.DataField = "vatAmt"
        Me.VAT1.DistinctField = ""
        Me.VAT1.Height = 0.15!
        Me.VAT1.Left = 9.918!
        Me.VAT1.Name = "VAT1"
        Me.VAT1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.VAT1.SummaryGroup = ""
        Me.VAT1.Text = "VAT"
        Me.VAT1.Top = 0.0!
        Me.VAT1.Width = 0.6129999!
        '
        'totAmt1
        '
        Me.totAmt1.CanGrow = False
        Me.totAmt1.DataField = "totAmt"
        Me.totAmt1.DistinctField = ""
        Me.totAmt1.Height = 0.15!
        Me.totAmt1.Left = 10.6075!
        Me.totAmt1.Name = "totAmt1"
        Me.totAmt1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.totAmt1.SummaryGroup = ""
        Me.totAmt1.Text = "TotalAmount"
        Me.totAmt1.Top = 0.0!
        Me.totAmt1.Width = 0.8125!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "pkg"
        Me.TextBox1.DistinctField = ""
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 4.053!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TextBox1.SummaryGroup = ""
        Me.TextBox1.Text = "PKG"
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 0.4895833!
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.DataField = "dcRt"
        Me.TextBox2.DistinctField = ""
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 6.844!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TextBox2.SummaryGroup = ""
        Me.TextBox2.Text = "Disc Rate"
        Me.TextBox2.Top = 0.0!
        Me.TextBox2.Width = 0.6558337!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalCost2, Me.Text1})
        Me.Section4.Height = 0.3354167!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofTotalCost2
        '
        Me.SumofTotalCost2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofTotalCost2.CanGrow = False
        Me.SumofTotalCost2.DataField = "totAmt"
        Me.SumofTotalCost2.DistinctField = ""
        Me.SumofTotalCost2.Height = 0.1809444!
        Me.SumofTotalCost2.Left = 10.607!
        Me.SumofTotalCost2.Name = "SumofTotalCost2"
        Me.SumofTotalCost2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalCost2.SummaryGroup = ""
        Me.SumofTotalCost2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotalCost2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalCost2.Text = "Sum ({tblETIMSPurchasesItem.totAmt})"
        Me.SumofTotalCost2.Top = 0.07600001!
        Me.SumofTotalCost2.Width = 0.8129997!
        '
        'Text1
        '
        Me.Text1.Height = 0.2059444!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.1458333!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Purchases:"
        Me.Text1.Top = 0.07600001!
        Me.Text1.Width = 2.208333!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text15, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14})
        Me.Section2.Height = 0.8745833!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.105!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 5.582667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 9.104!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 2.146001!
        '
        'Text15
        '
        Me.Text15.DataField = """Purchases Summary Report """
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.146!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "ETIMS Vendor Purchases Summary"
        Me.Text15.Top = 0.229!
        Me.Text15.Width = 5.864583!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.105!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "vertical-align: bottom"
        Me.Label1.Text = "Item Code"
        Me.Label1.Top = 0.61!
        Me.Label1.Width = 0.844!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.819!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.61!
        Me.Label2.Width = 1.316!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.DataField = ""
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.532001!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label3.Text = "Qty"
        Me.Label3.Top = 0.61!
        Me.Label3.Width = 0.4789996!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.DataField = ""
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 6.084001!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label4.Text = "Price"
        Me.Label4.Top = 0.61!
        Me.Label4.Width = 0.6559997!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.DataField = ""
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 7.625!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label5.Text = "Disc Amount"
        Me.Label5.Top = 0.61!
        Me.Label5.Width = 0.7290001!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.DataField = ""
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 8.427!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "color: Black; text-align: left; vertical-align: bottom"
        Me.Label6.Text = "Tax Code"
        Me.Label6.Top = 0.61!
        Me.Label6.Width = 0.5419998!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.DataField = ""
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 9.021001!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label7.Text = "Taxble Amount"
        Me.Label7.Top = 0.61!
        Me.Label7.Width = 0.7919998!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.DataField = ""
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.918!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label8.Text = "VAT"
        Me.Label8.Top = 0.61!
        Me.Label8.Width = 0.6131659!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.DataField = ""
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.607!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label9.Text = "Total Amount"
        Me.Label9.Top = 0.61!
        Me.Label9.Width = 0.813!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.978!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: left; vertical-align: bottom"
        Me.Label10.Text = "Item Cls Code"
        Me.Label10.Top = 0.61!
        Me.Label10.Width = 0.7880001!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.DataField = ""
        Me.Label11.Height = 0.2!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 3.218!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "color: Black; text-align: left; vertical-align: bottom"
        Me.Label11.Text = "Pkg Unit Code"
        Me.Label11.Top = 0.61!
        Me.Label11.Width = 0.7810001!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.DataField = ""
        Me.Label12.Height = 0.2!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 4.625!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "color: Black; text-align: left; vertical-align: bottom"
        Me.Label12.Text = "Qty Unit Code"
        Me.Label12.Top = 0.61!
        Me.Label12.Width = 0.8430003!
        '
        'Label13
        '
        Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.DataField = ""
        Me.Label13.Height = 0.2!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 4.053!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label13.Text = "PKG"
        Me.Label13.Top = 0.61!
        Me.Label13.Width = 0.4789997!
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label14.DataField = ""
        Me.Label14.Height = 0.2!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 6.844!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "color: Black; text-align: right; vertical-align: bottom"
        Me.Label14.Text = "Disc Rate"
        Me.Label14.Top = 0.61!
        Me.Label14.Width = 0.6560001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text16, Me.ReportInfo2})
        Me.Section5.Height = 0.2729167!
        Me.Section5.Name = "Section5"
        '
        'Text16
        '
        Me.Text16.DataField = "=param:ReportFooter"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 7.333333!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text16.Text = "Powered by Northwind Systems Inc" & Global.Microsoft.VisualBasic.ChrW(174) & " - " & Global.Microsoft.VisualBasic.ChrW(169) & "2017 (www.northwind.example)"
        Me.Text16.Top = 0.08333334!
        Me.Text16.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.105!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "vertical-align: bottom"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 2.667!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1, Me.GroupNameTPIN1})
        Me.GroupHeaderSection1.DataField = "spplrInvcNo"
        Me.GroupHeaderSection1.Height = 0.2159722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "spplrInvcNo"
        Me.GroupNameName1.DistinctField = ""
        Me.GroupNameName1.Height = 0.1597222!
        Me.GroupNameName1.Left = 0.05208333!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: left"
        Me.GroupNameName1.SummaryGroup = ""
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.03888889!
        Me.GroupNameName1.Width = 0.4479166!
        '
        'GroupNameTPIN1
        '
        Me.GroupNameTPIN1.CanGrow = False
        Me.GroupNameTPIN1.DataField = "=spplrTpin + "" "" + spplrNm"
        Me.GroupNameTPIN1.DistinctField = ""
        Me.GroupNameTPIN1.Height = 0.1597222!
        Me.GroupNameTPIN1.Left = 0.7290001!
        Me.GroupNameTPIN1.Name = "GroupNameTPIN1"
        Me.GroupNameTPIN1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: left"
        Me.GroupNameTPIN1.SummaryGroup = ""
        Me.GroupNameTPIN1.Text = "GroupNameTPIN1"
        Me.GroupNameTPIN1.Top = 0.056!
        Me.GroupNameTPIN1.Width = 6.281!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalCost1})
        Me.GroupFooterSection1.Height = 0.3222222!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotalCost1
        '
        Me.SumofTotalCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalCost1.CanGrow = False
        Me.SumofTotalCost1.DataField = "totAmt"
        Me.SumofTotalCost1.DistinctField = ""
        Me.SumofTotalCost1.Height = 0.1766111!
        Me.SumofTotalCost1.Left = 10.607!
        Me.SumofTotalCost1.Name = "SumofTotalCost1"
        Me.SumofTotalCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalCost1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotalCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalCost1.Text = "Sum TotalAmount"
        Me.SumofTotalCost1.Top = 0.061!
        Me.SumofTotalCost1.Width = 0.8127499!
        '
        'DsVendorPurch1
        '
        Me.DsVendorPurch1.DataSetName = "dsETIMSPurchasesSummary"
        Me.DsVendorPurch1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.DecimalPlaces.DefaultValue = ""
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
        'arETIMSVendorPurch
        '
        Me.MasterReport = False
        Me.DataMember = "tblETIMSPurchasesItem"
        Me.DataSource = Me.DsVendorPurch1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.StartDate, Me.FinishDate, Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.48194!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: it" &
            "alic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemClsCd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemNm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pkgUnitCd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.qtyUnitCd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vatCatCd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxbleAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VAT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.totAmt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTPIN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsVendorPurch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents itemClsCd1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents itemNm1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents pkgUnitCd1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents qtyUnitCd1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents prc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DiscAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents vatCatCd1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TaxbleAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VAT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents totAmt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofTotalCost2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofTotalCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents DsVendorPurch1 As dsETIMSPurchasesSummary
    Public WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents GroupNameTPIN1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
