Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arVendorPurch
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VendInv1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents StockQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents StockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Friend WithEvents DsVendorPurch1 As dsVendorPurch
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arVendorPurch))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VendInv1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BuyQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BuyUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.StockQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.StockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumofTotalCost2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofTotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsVendorPurch1 = New dsVendorPurch()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VendInv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StockQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsVendorPurch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.PartNumber1, Me.PartDesc1, Me.DocNumber1, Me.VendInv1, Me.Journal1, Me.BuyQty1, Me.BuyUnit1, Me.StockQty1, Me.StockUnit1, Me.UnitCost1, Me.TotalCost1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.105!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.666!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.823!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.371!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "PartDesc"
        Me.PartDesc1.Height = 0.15!
        Me.PartDesc1.Left = 2.235!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.Text = "PartDesc"
        Me.PartDesc1.Top = 0.0!
        Me.PartDesc1.Width = 1.848!
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 4.135!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0.0!
        Me.DocNumber1.Width = 1.302!
        '
        'VendInv1
        '
        Me.VendInv1.DataField = "VendInv"
        Me.VendInv1.Height = 0.15!
        Me.VendInv1.Left = 5.5!
        Me.VendInv1.Name = "VendInv1"
        Me.VendInv1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.VendInv1.Text = "VendInv"
        Me.VendInv1.Top = 0.0!
        Me.VendInv1.Width = 1.332!
        '
        'Journal1
        '
        Me.Journal1.CanGrow = False
        Me.Journal1.DataField = "Journal"
        Me.Journal1.Height = 0.15!
        Me.Journal1.Left = 6.875!
        Me.Journal1.Name = "Journal1"
        Me.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Journal1.Text = "Journal"
        Me.Journal1.Top = 0.0!
        Me.Journal1.Width = 0.6349998!
        '
        'BuyQty1
        '
        Me.BuyQty1.CanGrow = False
        Me.BuyQty1.DataField = "BuyQty"
        Me.BuyQty1.Height = 0.15!
        Me.BuyQty1.Left = 7.552001!
        Me.BuyQty1.Name = "BuyQty1"
        Me.BuyQty1.OutputFormat = resources.GetString("BuyQty1.OutputFormat")
        Me.BuyQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.BuyQty1.Text = "BuyQty"
        Me.BuyQty1.Top = 0.0!
        Me.BuyQty1.Width = 0.4999995!
        '
        'BuyUnit1
        '
        Me.BuyUnit1.CanGrow = False
        Me.BuyUnit1.DataField = "BuyUnit"
        Me.BuyUnit1.Height = 0.15!
        Me.BuyUnit1.Left = 8.104!
        Me.BuyUnit1.Name = "BuyUnit1"
        Me.BuyUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.BuyUnit1.Text = "BuyUnit"
        Me.BuyUnit1.Top = 0.0!
        Me.BuyUnit1.Width = 0.3439999!
        '
        'StockQty1
        '
        Me.StockQty1.CanGrow = False
        Me.StockQty1.DataField = "StockQty"
        Me.StockQty1.Height = 0.15!
        Me.StockQty1.Left = 8.5!
        Me.StockQty1.Name = "StockQty1"
        Me.StockQty1.OutputFormat = resources.GetString("StockQty1.OutputFormat")
        Me.StockQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.StockQty1.Text = "StockQty"
        Me.StockQty1.Top = 0.0!
        Me.StockQty1.Width = 0.6040001!
        '
        'StockUnit1
        '
        Me.StockUnit1.CanGrow = False
        Me.StockUnit1.DataField = "StockUnit"
        Me.StockUnit1.Height = 0.15!
        Me.StockUnit1.Left = 9.156!
        Me.StockUnit1.Name = "StockUnit1"
        Me.StockUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.StockUnit1.Text = "StockUnit"
        Me.StockUnit1.Top = 0.0!
        Me.StockUnit1.Width = 0.3959999!
        '
        'UnitCost1
        '
        Me.UnitCost1.CanGrow = False
        Me.UnitCost1.DataField = "UnitCost"
        Me.UnitCost1.Height = 0.15!
        Me.UnitCost1.Left = 9.605!
        Me.UnitCost1.Name = "UnitCost1"
        Me.UnitCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.UnitCost1.Text = "UnitCost"
        Me.UnitCost1.Top = 0.0!
        Me.UnitCost1.Width = 0.7910004!
        '
        'TotalCost1
        '
        Me.TotalCost1.CanGrow = False
        Me.TotalCost1.DataField = "TotalCost"
        Me.TotalCost1.Height = 0.15!
        Me.TotalCost1.Left = 10.437!
        Me.TotalCost1.Name = "TotalCost1"
        Me.TotalCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TotalCost1.Text = "TotalCost"
        Me.TotalCost1.Top = 0.0!
        Me.TotalCost1.Width = 0.8650007!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.SumofTotalCost2})
        Me.Section4.Height = 0.3354167!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.2059444!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.104!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Purchases:"
        Me.Text1.Top = 0.07600001!
        Me.Text1.Width = 11.198!
        '
        'SumofTotalCost2
        '
        Me.SumofTotalCost2.Border.BottomStyle = CType(6, GrapeCity.ActiveReports.BorderLineStyle)
        Me.SumofTotalCost2.CanGrow = False
        Me.SumofTotalCost2.DataField = "TotalCost"
        Me.SumofTotalCost2.Height = 0.1809444!
        Me.SumofTotalCost2.Left = 10.437!
        Me.SumofTotalCost2.Name = "SumofTotalCost2"
        Me.SumofTotalCost2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalCost2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotalCost2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalCost2.Text = "Sum ({tblVendorPurch.TotalCost})"
        Me.SumofTotalCost2.Top = 0.07600001!
        Me.SumofTotalCost2.Width = 0.8650007!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text15, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12})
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
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 11.197!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.1049995!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 11.197!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Purchases Detail Report "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.1043333!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Purchases Detail Report {?StartDate} to {?FinishDate}"
        Me.Text15.Top = 0.2593333!
        Me.Text15.Width = 11.19767!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.104!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "vertical-align: bottom"
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.61!
        Me.Label1.Width = 0.6669999!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.235!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.61!
        Me.Label2.Width = 1.848!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 6.875!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; vertical-align: bottom"
        Me.Label3.Text = "Journal"
        Me.Label3.Top = 0.61!
        Me.Label3.Width = 0.6349998!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 7.552001!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; vertical-align: bottom"
        Me.Label4.Text = "Buy Qty"
        Me.Label4.Top = 0.61!
        Me.Label4.Width = 0.4999999!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.104001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: left; vertical-align: bottom"
        Me.Label5.Text = "B Unit"
        Me.Label5.Top = 0.61!
        Me.Label5.Width = 0.3439994!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 8.5!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; vertical-align: bottom"
        Me.Label6.Text = "Stock Qty"
        Me.Label6.Top = 0.61!
        Me.Label6.Width = 0.6040001!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 9.156!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: left; vertical-align: bottom"
        Me.Label7.Text = "S Unit"
        Me.Label7.Top = 0.61!
        Me.Label7.Width = 0.3959999!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.605!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; vertical-align: bottom"
        Me.Label8.Text = "Unit Cost"
        Me.Label8.Top = 0.61!
        Me.Label8.Width = 0.791!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.437!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; vertical-align: bottom"
        Me.Label9.Text = "Total Cost"
        Me.Label9.Top = 0.61!
        Me.Label9.Width = 0.865001!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.823!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: left; vertical-align: bottom"
        Me.Label10.Text = "Number"
        Me.Label10.Top = 0.61!
        Me.Label10.Width = 1.371!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label11.Height = 0.2!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 4.135!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: left; vertical-align: bottom"
        Me.Label11.Text = "Document Number"
        Me.Label11.Top = 0.61!
        Me.Label11.Width = 1.302!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.Label12.Height = 0.2!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 5.5!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "text-align: left; vertical-align: bottom"
        Me.Label12.Text = "Vendor Invoice"
        Me.Label12.Top = 0.61!
        Me.Label12.Width = 1.332!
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
        Me.Text16.Left = 0.105!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text16.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text16.Top = 0.08333334!
        Me.Text16.Width = 11.197!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.105!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "vertical-align: bottom"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 11.197!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.2159722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "Name"
        Me.GroupNameName1.Height = 0.1597222!
        Me.GroupNameName1.Left = 0.05208333!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.03888889!
        Me.GroupNameName1.Width = 11.24992!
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
        Me.SumofTotalCost1.Border.TopStyle = CType(1, GrapeCity.ActiveReports.BorderLineStyle)
        Me.SumofTotalCost1.CanGrow = False
        Me.SumofTotalCost1.DataField = "TotalCost"
        Me.SumofTotalCost1.Height = 0.1766111!
        Me.SumofTotalCost1.Left = 10.437!
        Me.SumofTotalCost1.Name = "SumofTotalCost1"
        Me.SumofTotalCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalCost1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotalCost1.SummaryType = CType(3, GrapeCity.ActiveReports.SectionReportModel.SummaryType)
        Me.SumofTotalCost1.Text = "Sum TotalCost"
        Me.SumofTotalCost1.Top = 0.061!
        Me.SumofTotalCost1.Width = 0.8650007!
        '
        'DsVendorPurch1
        '
        Me.DsVendorPurch1.DataSetName = "dsVendorPurch"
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
        'arVendorPurch
        '
        Me.MasterReport = False
        Me.DataMember = "tblVendorPurch"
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
        Me.PrintWidth = 11.35694!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VendInv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StockQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsVendorPurch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
End Namespace
