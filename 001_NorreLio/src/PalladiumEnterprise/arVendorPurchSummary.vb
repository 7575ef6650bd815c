' Lays out vendor purchase rows from the tblVendorPurch table of the bound dataset as an A4
' portrait report, grouped on the Name field, with a TotalCost subtotal per group and a grand
' total at the end. The page header shows the CoName, StartDate and FinishDate parameters, and the
' page footer shows the ReportFooter parameter and the run time. ReportStart picks the cost format
' from DecimalPlaces once. Each detail Format then trims the quantities, puts a dash in zero costs
' and sets a link. The group and report footers put the same dash in zero totals.
Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for arVendorPurchSummary.
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arVendorPurchSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' None of the parameters prompt the user, so CoName, StartDate, FinishDate, DecimalPlaces and
    ''' ReportFooter need values before the report runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds no cleanup of its own; all disposal goes through the base report.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arVendorPurchSummary))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.BuyQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.BuyUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.StockQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.StockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.UnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.NumTrans1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.SumofTotalCost2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofTotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DsVendorPurchSummary1 = New NorreLio.PalladiumEnterprise.dsVendorPurchSummary
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StockQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTrans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsVendorPurchSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDesc1, Me.BuyQty1, Me.BuyUnit1, Me.StockQty1, Me.StockUnit1, Me.UnitCost1, Me.TotalCost1, Me.NumTrans1})
        Me.Section3.Height = 0.1597222!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.16!
        Me.PartNumber1.Left = 0.15625!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.322917!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "PartDesc"
        Me.PartDesc1.Height = 0.16!
        Me.PartDesc1.Left = 1.53125!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.Text = "PartDesc"
        Me.PartDesc1.Top = 0.0!
        Me.PartDesc1.Width = 1.73975!
        '
        'BuyQty1
        '
        Me.BuyQty1.CanGrow = False
        Me.BuyQty1.DataField = "BuyQty"
        Me.BuyQty1.Height = 0.16!
        Me.BuyQty1.Left = 4.0!
        Me.BuyQty1.Name = "BuyQty1"
        Me.BuyQty1.OutputFormat = resources.GetString("BuyQty1.OutputFormat")
        Me.BuyQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.BuyQty1.Text = "BuyQty"
        Me.BuyQty1.Top = 0.0!
        Me.BuyQty1.Width = 0.552!
        '
        'BuyUnit1
        '
        Me.BuyUnit1.CanGrow = False
        Me.BuyUnit1.DataField = "BuyUnit"
        Me.BuyUnit1.Height = 0.16!
        Me.BuyUnit1.Left = 4.615!
        Me.BuyUnit1.Name = "BuyUnit1"
        Me.BuyUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.BuyUnit1.Text = "BuyUnit"
        Me.BuyUnit1.Top = 0.0!
        Me.BuyUnit1.Width = 0.395!
        '
        'StockQty1
        '
        Me.StockQty1.CanGrow = False
        Me.StockQty1.DataField = "StockQty"
        Me.StockQty1.Height = 0.16!
        Me.StockQty1.Left = 5.062!
        Me.StockQty1.Name = "StockQty1"
        Me.StockQty1.OutputFormat = resources.GetString("StockQty1.OutputFormat")
        Me.StockQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.StockQty1.Text = "StockQty"
        Me.StockQty1.Top = 0.0!
        Me.StockQty1.Width = 0.605!
        '
        'StockUnit1
        '
        Me.StockUnit1.CanGrow = False
        Me.StockUnit1.DataField = "StockUnit"
        Me.StockUnit1.Height = 0.16!
        Me.StockUnit1.Left = 5.719!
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
        Me.UnitCost1.Height = 0.16!
        Me.UnitCost1.Left = 6.167!
        Me.UnitCost1.Name = "UnitCost1"
        Me.UnitCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.UnitCost1.Text = "UnitCost"
        Me.UnitCost1.Top = 0.0!
        Me.UnitCost1.Width = 0.7909999!
        '
        'TotalCost1
        '
        Me.TotalCost1.CanGrow = False
        Me.TotalCost1.DataField = "TotalCost"
        Me.TotalCost1.Height = 0.16!
        Me.TotalCost1.Left = 7.0!
        Me.TotalCost1.Name = "TotalCost1"
        Me.TotalCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TotalCost1.Text = "TotalCost"
        Me.TotalCost1.Top = 0.0!
        Me.TotalCost1.Width = 0.8119998!
        '
        'NumTrans1
        '
        Me.NumTrans1.CanGrow = False
        Me.NumTrans1.DataField = "NumTrans"
        Me.NumTrans1.Height = 0.16!
        Me.NumTrans1.Left = 3.312!
        Me.NumTrans1.Name = "NumTrans1"
        Me.NumTrans1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.NumTrans1.Text = "NumTrans"
        Me.NumTrans1.Top = 0.0!
        Me.NumTrans1.Width = 0.635!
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
        Me.SumofTotalCost2.DataField = "TotalCost"
        Me.SumofTotalCost2.Height = 0.1914722!
        Me.SumofTotalCost2.Left = 7.0!
        Me.SumofTotalCost2.Name = "SumofTotalCost2"
        Me.SumofTotalCost2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalCost2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotalCost2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalCost2.Text = "Sum TotalCost"
        Me.SumofTotalCost2.Top = 0.06200001!
        Me.SumofTotalCost2.Width = 0.8124995!
        '
        'Text1
        '
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08400001!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Purchases:"
        Me.Text1.Top = 0.1284722!
        Me.Text1.Width = 2.270166!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text15, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9})
        Me.Section2.Height = 0.8652501!
        Me.Section2.Name = "Section2"
        '
        'Text15
        '
        Me.Text15.DataField = "=""Purchases Summary Report "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.08333334!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Purchases Summary Report {?StartDate} to {?FinishDate}"
        Me.Text15.Top = 0.3333333!
        Me.Text15.Width = 7.729667!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08400001!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" & _
            "-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.074!
        Me.CoName1.Width = 7.728!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08400011!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.074!
        Me.ReportInfo1.Width = 7.728!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.156!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "vertical-align: bottom"
        Me.Label1.Text = "Part Number"
        Me.Label1.Top = 0.609!
        Me.Label1.Width = 1.323!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.531!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.609!
        Me.Label2.Width = 1.74!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.312!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; vertical-align: bottom"
        Me.Label3.Text = "No. Trans"
        Me.Label3.Top = 0.609!
        Me.Label3.Width = 0.6349999!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; vertical-align: bottom"
        Me.Label4.Text = "Buy Qty"
        Me.Label4.Top = 0.609!
        Me.Label4.Width = 0.5519999!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.615!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: left; vertical-align: bottom"
        Me.Label5.Text = "B Unit"
        Me.Label5.Top = 0.609!
        Me.Label5.Width = 0.395!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.062!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; vertical-align: bottom"
        Me.Label6.Text = "Stock Qty"
        Me.Label6.Top = 0.609!
        Me.Label6.Width = 0.6049999!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.719!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: left; vertical-align: bottom"
        Me.Label7.Text = "S Unit"
        Me.Label7.Top = 0.609!
        Me.Label7.Width = 0.3959999!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.167!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; vertical-align: bottom"
        Me.Label8.Text = "Avg Unit Cost"
        Me.Label8.Top = 0.609!
        Me.Label8.Width = 0.7909999!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 7.0!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; vertical-align: bottom"
        Me.Label9.Text = "Total Cost"
        Me.Label9.Top = 0.609!
        Me.Label9.Width = 0.8129997!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text6, Me.ReportInfo2})
        Me.Section5.Height = 0.2729167!
        Me.Section5.Name = "Section5"
        '
        'Text6
        '
        Me.Text6.DataField = "=param:ReportFooter"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08400011!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text6.Text = "Powered by Northwind Reporting Co® - ©2017 (www.northwind.example)"
        Me.Text6.Top = 0.08819444!
        Me.Text6.Width = 7.728!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08400001!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "vertical-align: bottom"
        Me.ReportInfo2.Top = 0.042!
        Me.ReportInfo2.Width = 7.728!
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
        Me.GroupNameName1.Left = 0.08400001!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.03888889!
        Me.GroupNameName1.Width = 7.728001!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalCost1})
        Me.GroupFooterSection1.Height = 0.3326389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotalCost1
        '
        Me.SumofTotalCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalCost1.CanGrow = False
        Me.SumofTotalCost1.DataField = "TotalCost"
        Me.SumofTotalCost1.Height = 0.1810834!
        Me.SumofTotalCost1.Left = 7.0!
        Me.SumofTotalCost1.Name = "SumofTotalCost1"
        Me.SumofTotalCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalCost1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotalCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalCost1.Text = "Sum TotalCost"
        Me.SumofTotalCost1.Top = 0.04791667!
        Me.SumofTotalCost1.Width = 0.812499!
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
        'DsVendorPurchSummary1
        '
        Me.DsVendorPurchSummary1.DataSetName = "dsVendorPurchSummary"
        Me.DsVendorPurchSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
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
        'arVendorPurchSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblVendorPurch"
        Me.DataSource = Me.DsVendorPurchSummary1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1680555!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.864916!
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
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StockQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTrans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsVendorPurchSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Detail band, formatted once per tblVendorPurch row; its Format handler rewrites the quantity
    ''' and cost boxes after binding.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents StockQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents StockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NumTrans1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Grand total of TotalCost over every row; only its format and zero dash are set in code.
    ''' </summary>
    Private WithEvents SumofTotalCost2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Breaks on the Name field, and SumofTotalCost1 names this section by its string name as
    ''' SummaryGroup, so renaming it stops the subtotal from resetting per group.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Subtotal of TotalCost that restarts at each Name group and prints in the group footer.
    ''' </summary>
    Private WithEvents SumofTotalCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Parameters are Friend so the code that runs the report can set them; their keys match the
    ''' "param:" expressions in CoName1, Text15 and Text6.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' The report's DataSource, with DataMember tblVendorPurch; whatever rows that table holds when
    ''' the report runs are what it prints.
    ''' </summary>
    Friend WithEvents DsVendorPurchSummary1 As NorreLio.PalladiumEnterprise.dsVendorPurchSummary
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Read only in ReportStart, where its value is compared with the number 2.
    ''' </summary>
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter

    ''' <summary>
    ''' Value is compared as a number, so a text value of "2" also takes the two-decimal branch.
    ''' </summary>
    Private Sub arVendorPurchSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The format is set once at report start, before any section is formatted. Any value other
        ' than 2 shows costs as whole numbers. All four cost boxes get the same format so the row,
        ' subtotal and grand total line up.
        If DecimalPlaces.Value = 2 Then
            ' With this format 1234.5 shows as 1,234.50; under the other branch it shows as 1,235.
            UnitCost1.OutputFormat = "#,##0.00"
            TotalCost1.OutputFormat = "#,##0.00"
            SumofTotalCost1.OutputFormat = "#,##0.00"
            SumofTotalCost2.OutputFormat = "#,##0.00"
        Else
            UnitCost1.OutputFormat = "#,##0"
            TotalCost1.OutputFormat = "#,##0"
            SumofTotalCost1.OutputFormat = "#,##0"
            SumofTotalCost2.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' This runs once for each detail row, before the row is printed.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Quantities show only as many decimals as they need, up to three. For example, 12.000
        ' shows as 12, 2.50 as 2.5, and 1.23456 is rounded to 1.235.
        If Math.Round(Fields("BuyQty").Value, 0) = Fields("BuyQty").Value Then
            ' Each branch assigns the same rounding it just tested, so in the first three branches
            ' the shown number equals the stored one; only the last branch changes the value.
            BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 0)
        ElseIf Math.Round(Fields("BuyQty").Value, 1) = Fields("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 1)
        ElseIf Math.Round(Fields("BuyQty").Value, 2) = Fields("BuyQty").Value Then
            BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 2)
        Else
            BuyQty1.Value = Math.Round(Fields("BuyQty").Value, 3)
        End If
        ' Stock quantity is trimmed the same way as buy quantity, so the two columns read alike.
        If Math.Round(Fields("StockQty").Value, 0) = Fields("StockQty").Value Then
            ' Math.Round rounds halves to even, so 0.125 rounds to 0.12 at two places, fails that
            ' test, and is shown as 0.125 by the last branch.
            StockQty1.Value = Math.Round(Fields("StockQty").Value, 0)
        ElseIf Math.Round(Fields("StockQty").Value, 1) = Fields("StockQty").Value Then
            StockQty1.Value = Math.Round(Fields("StockQty").Value, 1)
        ElseIf Math.Round(Fields("StockQty").Value, 2) = Fields("StockQty").Value Then
            StockQty1.Value = Math.Round(Fields("StockQty").Value, 2)
        Else
            StockQty1.Value = Math.Round(Fields("StockQty").Value, 3)
        End If

        ' A zero is shown as "-" instead of 0 or 0.00. This runs after the bound value is set, so
        ' it replaces the formatted number.
        If UnitCost1.Value = 0 Then
            UnitCost1.Text = "-"
        End If

        ' Zero-cost rows also get no link below, so a dashed cell never carries a hyperlink.
        If TotalCost1.Value = 0 Then
            TotalCost1.Text = "-"
        End If

        ' Only rows with a nonzero cost get a link. The link text is the vendor name and part
        ' number joined by ";", so a handler reading it must split on that character.
        If IsNumeric(Fields("TotalCost").Value) And Fields("TotalCost").Value <> 0 Then
            ' strVendName is read from the row but bound to no box, so tblVendorPurch must carry
            ' it; vendor V1 and part P-10 give "V1;P-10".
            TotalCost1.HyperLink = Fields("strVendName").Value.ToString + ";" + Fields("PartNumber").Value
        Else
            ' The same TotalCost1 box is reused for every row, so clearing the link keeps one
            ' row's link from staying on the next.
            TotalCost1.HyperLink = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs after a group's last row, when SumofTotalCost1 holds that group's subtotal.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Zero supplier subtotals get the same "-" as detail rows.
        If SumofTotalCost1.Value = 0 Then
            SumofTotalCost1.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Formats once at the end of the data, when SumofTotalCost2 holds the total over all rows.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' A zero grand total gets the same "-" as detail rows.
        If SumofTotalCost2.Value = 0 Then
            SumofTotalCost2.Text = "-"
        End If

    End Sub

End Class
End Namespace
