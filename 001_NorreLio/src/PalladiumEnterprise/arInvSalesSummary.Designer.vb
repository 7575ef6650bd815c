Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSalesSummary

    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Profit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Markup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NoTrans1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofProfit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MarginTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents strDeptName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofProfit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvSalesSummary1 As dsInvSalesSummary
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSalesSummary))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Profit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Markup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NoTrans1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofProfit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MarginTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.strDeptName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofProfit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvSalesSummary1 = New dsInvSalesSummary()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Markup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoTrans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarginTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDeptName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofProfit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSalesSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Qty1, Me.Revenue1, Me.COGS1, Me.Profit1, Me.Markup1, Me.PartNumber1, Me.Description1, Me.NoTrans1})
        Me.Section3.Height = 0.1284722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Qty1
        '
        Me.Qty1.CanGrow = False
        Me.Qty1.DataField = "Qty"
        Me.Qty1.Height = 0.1284722!
        Me.Qty1.Left = 4.219!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0!
        Me.Qty1.Width = 0.5479999!
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.1284722!
        Me.Revenue1.Left = 4.829!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0!
        Me.Revenue1.Width = 0.7196112!
        '
        'COGS1
        '
        Me.COGS1.CanGrow = False
        Me.COGS1.DataField = "COGS"
        Me.COGS1.Height = 0.1284722!
        Me.COGS1.Left = 5.597222!
        Me.COGS1.Name = "COGS1"
        Me.COGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.COGS1.Text = "COGS"
        Me.COGS1.Top = 0!
        Me.COGS1.Width = 0.8287783!
        '
        'Profit1
        '
        Me.Profit1.CanGrow = False
        Me.Profit1.DataField = "Profit"
        Me.Profit1.Height = 0.1284722!
        Me.Profit1.Left = 6.468!
        Me.Profit1.Name = "Profit1"
        Me.Profit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Profit1.Text = "Profit"
        Me.Profit1.Top = 0!
        Me.Profit1.Width = 0.8270001!
        '
        'Markup1
        '
        Me.Markup1.CanGrow = False
        Me.Markup1.DataField = "Markup"
        Me.Markup1.Height = 0.1284722!
        Me.Markup1.Left = 7.323!
        Me.Markup1.Name = "Markup1"
        Me.Markup1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Markup1.Text = "Markup"
        Me.Markup1.Top = 0!
        Me.Markup1.Width = 0.5619998!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1284722!
        Me.PartNumber1.Left = 0.024!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 1.208639!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1284722!
        Me.Description1.Left = 1.263889!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.229111!
        '
        'NoTrans1
        '
        Me.NoTrans1.CanGrow = False
        Me.NoTrans1.DataField = "NoTrans"
        Me.NoTrans1.Height = 0.1284722!
        Me.NoTrans1.Left = 3.535!
        Me.NoTrans1.Name = "NoTrans1"
        Me.NoTrans1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.NoTrans1.Text = "NoTrans"
        Me.NoTrans1.Top = 0!
        Me.NoTrans1.Width = 0.6460001!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue1, Me.SumofCOGS1, Me.SumofProfit1, Me.MarginTotal1, Me.Text15})
        Me.Section4.Height = 0.8041667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofRevenue1
        '
        Me.SumofRevenue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenue1.CanGrow = False
        Me.SumofRevenue1.DataField = "Revenue"
        Me.SumofRevenue1.Height = 0.15!
        Me.SumofRevenue1.Left = 4.829!
        Me.SumofRevenue1.Name = "SumofRevenue1"
        Me.SumofRevenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofRevenue1.SummaryGroup = "Section1"
        Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenue1.Text = "Sum ({tblInvSales.Revenue})"
        Me.SumofRevenue1.Top = 0.1354167!
        Me.SumofRevenue1.Width = 0.7200003!
        '
        'SumofCOGS1
        '
        Me.SumofCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCOGS1.CanGrow = False
        Me.SumofCOGS1.DataField = "COGS"
        Me.SumofCOGS1.Height = 0.15!
        Me.SumofCOGS1.Left = 5.597!
        Me.SumofCOGS1.Name = "SumofCOGS1"
        Me.SumofCOGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCOGS1.SummaryGroup = "Section1"
        Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCOGS1.Text = "Sum ({tblInvSales.COGS})"
        Me.SumofCOGS1.Top = 0.1354167!
        Me.SumofCOGS1.Width = 0.829!
        '
        'SumofProfit1
        '
        Me.SumofProfit1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofProfit1.CanGrow = False
        Me.SumofProfit1.DataField = "Profit"
        Me.SumofProfit1.Height = 0.15!
        Me.SumofProfit1.Left = 6.468!
        Me.SumofProfit1.Name = "SumofProfit1"
        Me.SumofProfit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfit1.SummaryGroup = "Section1"
        Me.SumofProfit1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofProfit1.Text = "Sum ({tblInvSales.Profit})"
        Me.SumofProfit1.Top = 0.135!
        Me.SumofProfit1.Width = 0.8270001!
        '
        'MarginTotal1
        '
        Me.MarginTotal1.CanGrow = False
        Me.MarginTotal1.Height = 0.15!
        Me.MarginTotal1.Left = 7.323!
        Me.MarginTotal1.Name = "MarginTotal1"
        Me.MarginTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.MarginTotal1.Text = "'= [@MarginTotal]"
        Me.MarginTotal1.Top = 0.6215278!
        Me.MarginTotal1.Width = 0.5619998!
        '
        'Text15
        '
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 5.597!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text15.Text = "Total Average Margin:"
        Me.Text15.Top = 0.6215278!
        Me.Text15.Width = 1.698!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text14, Me.Text4, Me.ReportInfo1, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.9722223!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.02399999!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.849!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportPara"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.024!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text14.Text = "Inventory Sales Summary Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text14.Top = 0.333!
        Me.Text14.Width = 7.849!
        '
        'Text4
        '
        Me.Text4.Height = 0.1534722!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 0.024!
        Me.Text4.Name = "Text4"
        Me.Text4.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-align: left"
        Me.Text4.Text = "GP may be incorrect if using negative inventory"
        Me.Text4.Top = 0.5!
        Me.Text4.Width = 7.849!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.02399999!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.849!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.535!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label3.Text = "No. Trans"
        Me.Label3.Top = 0.765!
        Me.Label3.Width = 0.6460001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.219!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label4.Text = "Qty"
        Me.Label4.Top = 0.765!
        Me.Label4.Width = 0.5479999!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.829!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Revenue"
        Me.Label5.Top = 0.765!
        Me.Label5.Width = 0.7199998!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.597222!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label6.Text = "COGS"
        Me.Label6.Top = 0.765!
        Me.Label6.Width = 0.829!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.468!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Profit"
        Me.Label7.Top = 0.765!
        Me.Label7.Width = 0.8269997!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.323!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label8.Text = "Margin%"
        Me.Label8.Top = 0.765!
        Me.Label8.Width = 0.5499997!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text3, Me.ReportInfo2})
        Me.Section5.Height = 0.2625!
        Me.Section5.Name = "Section5"
        '
        'Text3
        '
        Me.Text3.DataField = "param:ReportFooter"
        Me.Text3.Height = 0.2!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.02399993!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text3.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text3.Top = 0.043!
        Me.Text3.Width = 7.849!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.024!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 7.849!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strDeptName1})
        Me.GroupHeaderSection1.DataField = "strDeptName"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'strDeptName1
        '
        Me.strDeptName1.CanGrow = False
        Me.strDeptName1.DataField = "strDeptName"
        Me.strDeptName1.Height = 0.1534722!
        Me.strDeptName1.Left = 0.024!
        Me.strDeptName1.Name = "strDeptName1"
        Me.strDeptName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text-align: left"
        Me.strDeptName1.Text = "strDeptName1"
        Me.strDeptName1.Top = 0!
        Me.strDeptName1.Width = 7.849!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue2, Me.SumofCOGS2, Me.SumofProfit2})
        Me.GroupFooterSection1.Height = 0.15!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofRevenue2
        '
        Me.SumofRevenue2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenue2.CanGrow = False
        Me.SumofRevenue2.DataField = "Revenue"
        Me.SumofRevenue2.Height = 0.15!
        Me.SumofRevenue2.Left = 4.829!
        Me.SumofRevenue2.Name = "SumofRevenue2"
        Me.SumofRevenue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofRevenue2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue2.Text = "Sum ({tblInvSales.Revenue}, {tblInvSales.Grouping})"
        Me.SumofRevenue2.Top = 0.007!
        Me.SumofRevenue2.Width = 0.7200003!
        '
        'SumofCOGS2
        '
        Me.SumofCOGS2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCOGS2.CanGrow = False
        Me.SumofCOGS2.DataField = "COGS"
        Me.SumofCOGS2.Height = 0.15!
        Me.SumofCOGS2.Left = 5.597!
        Me.SumofCOGS2.Name = "SumofCOGS2"
        Me.SumofCOGS2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCOGS2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCOGS2.Text = "Sum ({tblInvSales.COGS}, {tblInvSales.Grouping})"
        Me.SumofCOGS2.Top = 0.007!
        Me.SumofCOGS2.Width = 0.829!
        '
        'SumofProfit2
        '
        Me.SumofProfit2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofProfit2.CanGrow = False
        Me.SumofProfit2.DataField = "Profit"
        Me.SumofProfit2.Height = 0.15!
        Me.SumofProfit2.Left = 6.468!
        Me.SumofProfit2.Name = "SumofProfit2"
        Me.SumofProfit2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofProfit2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofProfit2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofProfit2.Text = "Sum ({tblInvSales.Profit}, {tblInvSales.Grouping})"
        Me.SumofProfit2.Top = 0.007!
        Me.SumofProfit2.Width = 0.8270001!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'DsInvSalesSummary1
        '
        Me.DsInvSalesSummary1.DataSetName = "dsInvSalesSummary"
        Me.DsInvSalesSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arInvSalesSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSales"
        Me.DataSource = Me.DsInvSalesSummary1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.StartDate, Me.FinishDate})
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
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Markup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoTrans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarginTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDeptName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofProfit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSalesSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
