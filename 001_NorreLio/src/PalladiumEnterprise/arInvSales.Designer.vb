Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arInvSales
    Inherits GrapeCity.ActiveReports.SectionReport

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'Required method for Designer support - do not modify 
  'the contents of this method with the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSales))
    Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
    Me.JournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Profit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Markup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.SumofProfit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.AvgMarginTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Me.txtstrDeptName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Me.SumofQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.SumofProfit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.AvgMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
    Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter
    Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
    Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
    Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
    Me.DsInvSales1 = New dsInvSales
    Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Profit1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Markup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofProfit2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.AvgMarginTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtstrDeptName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofQty1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofProfit1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.AvgMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DsInvSales1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Section3
    '
    Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.JournalDate1, Me.Source1, Me.Journal1, Me.Qty1, Me.Revenue1, Me.COGS1, Me.Profit1, Me.Markup1})
    Me.Section3.Height = 0.1284722!
    Me.Section3.KeepTogether = True
    Me.Section3.Name = "Section3"
    '
    'JournalDate1
    '
    Me.JournalDate1.CanGrow = False
    Me.JournalDate1.DataField = "JournalDate"
    Me.JournalDate1.Height = 0.1284722!
    Me.JournalDate1.Left = 0.075!
    Me.JournalDate1.Name = "JournalDate1"
    Me.JournalDate1.OutputFormat = resources.GetString("JournalDate1.OutputFormat")
    Me.JournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.JournalDate1.Text = "JournalDate"
    Me.JournalDate1.Top = 0!
    Me.JournalDate1.Width = 0.6993056!
    '
    'Source1
    '
    Me.Source1.DataField = "Source"
    Me.Source1.Height = 0.1284722!
    Me.Source1.Left = 0.8055556!
    Me.Source1.Name = "Source1"
    Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Source1.Text = "Source"
    Me.Source1.Top = 0!
    Me.Source1.Width = 1.854167!
    '
    'Journal1
    '
    Me.Journal1.CanGrow = False
    Me.Journal1.DataField = "Journal"
    Me.Journal1.Height = 0.1284722!
    Me.Journal1.Left = 2.722!
    Me.Journal1.Name = "Journal1"
    Me.Journal1.OutputFormat = resources.GetString("Journal1.OutputFormat")
    Me.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
        "-space: nowrap; ddo-wrap-mode: nowrap"
    Me.Journal1.Text = "Journal"
    Me.Journal1.Top = 0!
    Me.Journal1.Width = 0.5835552!
    '
    'Qty1
    '
    Me.Qty1.CanGrow = False
    Me.Qty1.DataField = "Qty"
    Me.Qty1.Height = 0.1284722!
    Me.Qty1.Left = 3.347222!
    Me.Qty1.Name = "Qty1"
    Me.Qty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Qty1.Text = "Qty"
    Me.Qty1.Top = 0!
    Me.Qty1.Width = 0.8577785!
    '
    'Revenue1
    '
    Me.Revenue1.CanGrow = False
    Me.Revenue1.DataField = "Revenue"
    Me.Revenue1.Height = 0.1284722!
    Me.Revenue1.Left = 4.253!
    Me.Revenue1.Name = "Revenue1"
    Me.Revenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Revenue1.Text = "Revenue"
    Me.Revenue1.Top = 0!
    Me.Revenue1.Width = 0.9689999!
    '
    'COGS1
    '
    Me.COGS1.CanGrow = False
    Me.COGS1.DataField = "COGS"
    Me.COGS1.Height = 0.1284722!
    Me.COGS1.Left = 5.274!
    Me.COGS1.Name = "COGS1"
    Me.COGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.COGS1.Text = "COGS"
    Me.COGS1.Top = 0!
    Me.COGS1.Width = 0.9070001!
    '
    'Profit1
    '
    Me.Profit1.CanGrow = False
    Me.Profit1.DataField = "Profit"
    Me.Profit1.Height = 0.1284722!
    Me.Profit1.Left = 6.233!
    Me.Profit1.Name = "Profit1"
    Me.Profit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Profit1.Text = "Profit"
    Me.Profit1.Top = 0!
    Me.Profit1.Width = 0.9590001!
    '
    'Markup1
    '
    Me.Markup1.CanGrow = False
    Me.Markup1.DataField = "Markup"
    Me.Markup1.Height = 0.1284722!
    Me.Markup1.Left = 7.253!
    Me.Markup1.Name = "Markup1"
    Me.Markup1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Markup1.Text = "Markup"
    Me.Markup1.Top = 0!
    Me.Markup1.Width = 0.5350003!
    '
    'Section1
    '
    Me.Section1.Height = 0.1527778!
    Me.Section1.Name = "Section1"
    Me.Section1.Visible = False
    '
    'Section4
    '
    Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue2, Me.SumofCOGS2, Me.SumofProfit2, Me.AvgMarginTotal1, Me.Text5})
    Me.Section4.Height = 0.5645834!
    Me.Section4.KeepTogether = True
    Me.Section4.Name = "Section4"
    '
    'SumofRevenue2
    '
    Me.SumofRevenue2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.SumofRevenue2.CanGrow = False
    Me.SumofRevenue2.DataField = "Revenue"
    Me.SumofRevenue2.Height = 0.1298611!
    Me.SumofRevenue2.Left = 4.253!
    Me.SumofRevenue2.Name = "SumofRevenue2"
    Me.SumofRevenue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofRevenue2.SummaryGroup = "Section1"
    Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofRevenue2.Text = "Sum ({tblInvSales.Revenue})"
    Me.SumofRevenue2.Top = 0.05555556!
    Me.SumofRevenue2.Width = 0.9689999!
    '
    'SumofCOGS2
    '
    Me.SumofCOGS2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.SumofCOGS2.CanGrow = False
    Me.SumofCOGS2.DataField = "COGS"
    Me.SumofCOGS2.Height = 0.1298611!
    Me.SumofCOGS2.Left = 5.274305!
    Me.SumofCOGS2.Name = "SumofCOGS2"
    Me.SumofCOGS2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofCOGS2.SummaryGroup = "Section1"
    Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofCOGS2.Text = "Sum ({tblInvSales.COGS})"
    Me.SumofCOGS2.Top = 0.05555556!
    Me.SumofCOGS2.Width = 0.9066954!
    '
    'SumofProfit2
    '
    Me.SumofProfit2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.SumofProfit2.CanGrow = False
    Me.SumofProfit2.DataField = "Profit"
    Me.SumofProfit2.Height = 0.1298611!
    Me.SumofProfit2.Left = 6.232639!
    Me.SumofProfit2.Name = "SumofProfit2"
    Me.SumofProfit2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofProfit2.SummaryGroup = "Section1"
    Me.SumofProfit2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofProfit2.Text = "Sum ({tblInvSales.Profit})"
    Me.SumofProfit2.Top = 0.05555556!
    Me.SumofProfit2.Width = 0.9593616!
    '
    'AvgMarginTotal1
    '
    Me.AvgMarginTotal1.CanGrow = False
    Me.AvgMarginTotal1.Height = 0.125!
    Me.AvgMarginTotal1.Left = 7.253!
    Me.AvgMarginTotal1.Name = "AvgMarginTotal1"
    Me.AvgMarginTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.AvgMarginTotal1.Text = "'= [@AvgMarginTotal]"
    Me.AvgMarginTotal1.Top = 0.375!
    Me.AvgMarginTotal1.Width = 0.5350003!
    '
    'Text5
    '
    Me.Text5.Height = 0.1534722!
    Me.Text5.HyperLink = Nothing
    Me.Text5.Left = 5.274!
    Me.Text5.Name = "Text5"
    Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Text5.Text = "Total Average Margin:"
    Me.Text5.Top = 0.3541667!
    Me.Text5.Width = 1.918!
    '
    'Section2
    '
    Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text14, Me.Text3, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
    Me.Section2.Height = 0.7900001!
    Me.Section2.Name = "Section2"
    '
    'CoName1
    '
    Me.CoName1.CanGrow = False
    Me.CoName1.DataField = "=param:CoName"
    Me.CoName1.Height = 0.2291667!
    Me.CoName1.Left = 0.075!
    Me.CoName1.Name = "CoName1"
    Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
        "align: left"
    Me.CoName1.Text = "'= rpt.mpCoName"
    Me.CoName1.Top = 0.07600001!
    Me.CoName1.Width = 7.713001!
    '
    'Text14
    '
    Me.Text14.DataField = "=param:ReportPara"
    Me.Text14.Height = 0.1534722!
    Me.Text14.HyperLink = Nothing
    Me.Text14.Left = 0.075!
    Me.Text14.Name = "Text14"
    Me.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Text14.Text = "Inventory Sales Detail Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
    Me.Text14.Top = 0.333!
    Me.Text14.Width = 7.713001!
    '
    'Text3
    '
    Me.Text3.Height = 0.1534722!
    Me.Text3.HyperLink = Nothing
    Me.Text3.Left = 4.253!
    Me.Text3.Name = "Text3"
    Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-a" & _
        "lign: left"
    Me.Text3.Text = "GP may be incorrect if using negative inventory"
    Me.Text3.Top = 0.333!
    Me.Text3.Width = 3.535!
    '
    'ReportInfo1
    '
    Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
    Me.ReportInfo1.Height = 0.2!
    Me.ReportInfo1.Left = 0.075!
    Me.ReportInfo1.Name = "ReportInfo1"
    Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
    Me.ReportInfo1.Top = 0.07600001!
    Me.ReportInfo1.Width = 7.713001!
    '
    'Label1
    '
    Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label1.Height = 0.15!
    Me.Label1.HyperLink = Nothing
    Me.Label1.Left = 0.075!
    Me.Label1.Name = "Label1"
    Me.Label1.Style = "font-size: 8.25pt; ddo-char-set: 0"
    Me.Label1.Text = "Date"
    Me.Label1.Top = 0.578!
    Me.Label1.Width = 0.6990001!
    '
    'Label2
    '
    Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label2.Height = 0.15!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 0.806!
    Me.Label2.Name = "Label2"
    Me.Label2.Style = "font-size: 8.25pt; ddo-char-set: 0"
    Me.Label2.Text = "Source"
    Me.Label2.Top = 0.578!
    Me.Label2.Width = 1.854!
    '
    'Label3
    '
    Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label3.Height = 0.15!
    Me.Label3.HyperLink = Nothing
    Me.Label3.Left = 2.722!
    Me.Label3.Name = "Label3"
    Me.Label3.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-char-set: 0; ddo-w" & _
        "rap-mode: nowrap"
    Me.Label3.Text = "Journal"
    Me.Label3.Top = 0.578!
    Me.Label3.Width = 0.5840001!
    '
    'Label4
    '
    Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label4.Height = 0.15!
    Me.Label4.HyperLink = Nothing
    Me.Label4.Left = 3.347!
    Me.Label4.Name = "Label4"
    Me.Label4.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
    Me.Label4.Text = "Qty"
    Me.Label4.Top = 0.578!
    Me.Label4.Width = 0.8580005!
    '
    'Label5
    '
    Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label5.Height = 0.15!
    Me.Label5.HyperLink = Nothing
    Me.Label5.Left = 4.253!
    Me.Label5.Name = "Label5"
    Me.Label5.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-char-set: 0; ddo-w" & _
        "rap-mode: nowrap"
    Me.Label5.Text = "Revenue"
    Me.Label5.Top = 0.578!
    Me.Label5.Width = 0.9690001!
    '
    'Label6
    '
    Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label6.Height = 0.15!
    Me.Label6.HyperLink = Nothing
    Me.Label6.Left = 5.274!
    Me.Label6.Name = "Label6"
    Me.Label6.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
    Me.Label6.Text = "COGS"
    Me.Label6.Top = 0.578!
    Me.Label6.Width = 0.9070001!
    '
    'Label7
    '
    Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label7.Height = 0.15!
    Me.Label7.HyperLink = Nothing
    Me.Label7.Left = 6.233!
    Me.Label7.Name = "Label7"
    Me.Label7.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-char-set: 0; ddo-w" & _
        "rap-mode: nowrap"
    Me.Label7.Text = "Profit"
    Me.Label7.Top = 0.578!
    Me.Label7.Width = 0.9590001!
    '
    'Label8
    '
    Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label8.Height = 0.15!
    Me.Label8.HyperLink = Nothing
    Me.Label8.Left = 7.253!
    Me.Label8.Name = "Label8"
    Me.Label8.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
    Me.Label8.Text = "Margin%"
    Me.Label8.Top = 0.578!
    Me.Label8.Width = 0.5350008!
    '
    'Section5
    '
    Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text2, Me.ReportInfo2})
    Me.Section5.Height = 0.2625!
    Me.Section5.Name = "Section5"
    '
    'Text2
    '
    Me.Text2.DataField = "param:ReportFooter"
    Me.Text2.Height = 0.2!
    Me.Text2.HyperLink = Nothing
    Me.Text2.Left = 0.075!
    Me.Text2.Name = "Text2"
    Me.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
        "-align: right"
    Me.Text2.Text = "Powered by Northwind Systems - ©2017 (www.northwind.example)"
    Me.Text2.Top = 0.01!
    Me.Text2.Width = 7.713001!
    '
    'ReportInfo2
    '
    Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
    Me.ReportInfo2.Height = 0.2!
    Me.ReportInfo2.Left = 0.075!
    Me.ReportInfo2.Name = "ReportInfo2"
    Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
    Me.ReportInfo2.Top = 0!
    Me.ReportInfo2.Width = 7.713001!
    '
    'GroupHeaderSection2
    '
    Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
    Me.GroupHeaderSection2.DataField = "Grouping"
    Me.GroupHeaderSection2.Height = 0.1534722!
    Me.GroupHeaderSection2.KeepTogether = True
    Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
    '
    'GroupNameGrouping1
    '
    Me.GroupNameGrouping1.CanGrow = False
    Me.GroupNameGrouping1.DataField = "Grouping"
    Me.GroupNameGrouping1.Height = 0.1534722!
    Me.GroupNameGrouping1.Left = 0.075!
    Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
    Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
    Me.GroupNameGrouping1.Text = "GroupName Grouping"
    Me.GroupNameGrouping1.Top = 0!
    Me.GroupNameGrouping1.Width = 7.713001!
    '
    'GroupFooterSection2
    '
    Me.GroupFooterSection2.Height = 0.1527778!
    Me.GroupFooterSection2.KeepTogether = True
    Me.GroupFooterSection2.Name = "GroupFooterSection2"
    '
    'GroupHeaderSection1
    '
    Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrDeptName1})
    Me.GroupHeaderSection1.DataField = "strDeptName"
    Me.GroupHeaderSection1.Height = 0.2263889!
    Me.GroupHeaderSection1.KeepTogether = True
    Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
    '
    'txtstrDeptName1
    '
    Me.txtstrDeptName1.DataField = "strDeptName"
    Me.txtstrDeptName1.Height = 0.2!
    Me.txtstrDeptName1.Left = 0.075!
    Me.txtstrDeptName1.Name = "txtstrDeptName1"
    Me.txtstrDeptName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.txtstrDeptName1.Text = "txtstrDeptName1"
    Me.txtstrDeptName1.Top = 0.01319445!
    Me.txtstrDeptName1.Width = 7.713001!
    '
    'GroupFooterSection1
    '
    Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQty1, Me.SumofRevenue1, Me.SumofCOGS1, Me.SumofProfit1, Me.Text15, Me.AvgMargin1})
    Me.GroupFooterSection1.Height = 0.6555555!
    Me.GroupFooterSection1.KeepTogether = True
    Me.GroupFooterSection1.Name = "GroupFooterSection1"
    '
    'SumofQty1
    '
    Me.SumofQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofQty1.CanGrow = False
    Me.SumofQty1.DataField = "Qty"
    Me.SumofQty1.Height = 0.1388889!
    Me.SumofQty1.Left = 3.347!
    Me.SumofQty1.Name = "SumofQty1"
    Me.SumofQty1.OutputFormat = resources.GetString("SumofQty1.OutputFormat")
    Me.SumofQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofQty1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofQty1.Text = "Sum ({tblInvSales.Qty}, {tblInvSales.PartNumber})"
    Me.SumofQty1.Top = 0.04097222!
    Me.SumofQty1.Width = 0.8580003!
    '
    'SumofRevenue1
    '
    Me.SumofRevenue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofRevenue1.CanGrow = False
    Me.SumofRevenue1.DataField = "Revenue"
    Me.SumofRevenue1.Height = 0.1388889!
    Me.SumofRevenue1.Left = 4.253!
    Me.SumofRevenue1.Name = "SumofRevenue1"
    Me.SumofRevenue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofRevenue1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofRevenue1.Text = "Sum ({tblInvSales.Revenue}, {tblInvSales.PartNumber})"
    Me.SumofRevenue1.Top = 0.04097222!
    Me.SumofRevenue1.Width = 0.9689999!
    '
    'SumofCOGS1
    '
    Me.SumofCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofCOGS1.CanGrow = False
    Me.SumofCOGS1.DataField = "COGS"
    Me.SumofCOGS1.Height = 0.1388889!
    Me.SumofCOGS1.Left = 5.274!
    Me.SumofCOGS1.Name = "SumofCOGS1"
    Me.SumofCOGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofCOGS1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofCOGS1.Text = "Sum ({tblInvSales.COGS}, {tblInvSales.PartNumber})"
    Me.SumofCOGS1.Top = 0.04097222!
    Me.SumofCOGS1.Width = 0.9070001!
    '
    'SumofProfit1
    '
    Me.SumofProfit1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofProfit1.CanGrow = False
    Me.SumofProfit1.DataField = "Profit"
    Me.SumofProfit1.Height = 0.1388889!
    Me.SumofProfit1.Left = 6.233!
    Me.SumofProfit1.Name = "SumofProfit1"
    Me.SumofProfit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.SumofProfit1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofProfit1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofProfit1.Text = "Sum ({tblInvSales.Profit}, {tblInvSales.PartNumber})"
    Me.SumofProfit1.Top = 0.04097222!
    Me.SumofProfit1.Width = 0.9590001!
    '
    'Text15
    '
    Me.Text15.Height = 0.1534722!
    Me.Text15.HyperLink = Nothing
    Me.Text15.Left = 6.233!
    Me.Text15.Name = "Text15"
    Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Text15.Text = "Average Margin:"
    Me.Text15.Top = 0.3118055!
    Me.Text15.Width = 0.9590001!
    '
    'AvgMargin1
    '
    Me.AvgMargin1.CanGrow = False
    Me.AvgMargin1.DataField = "AvgMargin"
    Me.AvgMargin1.Height = 0.125!
    Me.AvgMargin1.Left = 7.253!
    Me.AvgMargin1.Name = "AvgMargin1"
    Me.AvgMargin1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.AvgMargin1.Text = "'= [@AvgMargin]"
    Me.AvgMargin1.Top = 0.3222222!
    Me.AvgMargin1.Width = 0.5350003!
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
    'ReportPara
    '
    Me.ReportPara.DefaultValue = ""
    Me.ReportPara.Key = "ReportPara"
    Me.ReportPara.Prompt = Nothing
    Me.ReportPara.PromptUser = False
    Me.ReportPara.QueryCreated = False
    Me.ReportPara.Tag = Nothing
    Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
    'DsInvSales1
    '
    Me.DsInvSales1.DataSetName = "dsInvSales"
    Me.DsInvSales1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    '
    'GroupHeader1
    '
    Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.PartNumber1})
    Me.GroupHeader1.DataField = "PartNumber"
    Me.GroupHeader1.Height = 0.15625!
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'Description1
    '
    Me.Description1.CanGrow = False
    Me.Description1.DataField = "Description"
    Me.Description1.Height = 0.1534722!
    Me.Description1.Left = 2.722!
    Me.Description1.Name = "Description1"
    Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Description1.Text = "Description"
    Me.Description1.Top = 0!
    Me.Description1.Width = 5.066001!
    '
    'PartNumber1
    '
    Me.PartNumber1.CanGrow = False
    Me.PartNumber1.DataField = "PartNumber"
    Me.PartNumber1.Height = 0.1534722!
    Me.PartNumber1.Left = 0.075!
    Me.PartNumber1.Name = "PartNumber1"
    Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.PartNumber1.Text = "PartNumber"
    Me.PartNumber1.Top = 0!
    Me.PartNumber1.Width = 2.585!
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Name = "GroupFooter1"
    '
    'arInvSales
    '
    Me.MasterReport = False
    Me.DataMember = "tblInvSales"
    Me.DataSource = Me.DsInvSales1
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
    Me.PrintWidth = 7.858334!
    Me.Sections.Add(Me.Section1)
    Me.Sections.Add(Me.Section2)
    Me.Sections.Add(Me.GroupHeaderSection2)
    Me.Sections.Add(Me.GroupHeaderSection1)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.Section3)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.GroupFooterSection1)
    Me.Sections.Add(Me.GroupFooterSection2)
    Me.Sections.Add(Me.Section5)
    Me.Sections.Add(Me.Section4)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
                "al; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-ch" & _
                "ar-set: 1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "H" & _
                "eading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: b" & _
                "old", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "H" & _
                "eading3", "Normal"))
    CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Profit1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Markup1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofProfit2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.AvgMarginTotal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtstrDeptName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofQty1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofProfit1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.AvgMargin1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DsInvSales1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Private WithEvents JournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Profit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Markup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
  Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofProfit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents AvgMarginTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
  Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
  Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents SumofQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofProfit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents AvgMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents DsInvSales1 As dsInvSales
  Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents txtstrDeptName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
