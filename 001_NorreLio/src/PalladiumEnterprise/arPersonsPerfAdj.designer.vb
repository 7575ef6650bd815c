Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arPersonsPerfAdj
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Number1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtySold1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalShort1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalMatched1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AdjustedCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AdjustedGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofRevenue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGP2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAdjustedCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTotalCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAdjustedGP2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAdjustedCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTotalCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAdjustedGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupNameSalesPerson2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents SalesPerson1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsPersonsPerfAdj1 As dsPersonsPerfAdj
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents EndDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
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
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPersonsPerfAdj))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Number1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QtySold1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalShort1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalMatched1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AdjustedCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AdjustedGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofRevenue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGP2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAdjustedCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTotalCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAdjustedGP2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupNameSalesPerson2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAdjustedCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTotalCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAdjustedGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.SalesPerson1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsPersonsPerfAdj1 = New dsPersonsPerfAdj()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Number1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtySold1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalShort1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalMatched1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdjustedCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdjustedGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAdjustedCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAdjustedGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameSalesPerson2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAdjustedCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAdjustedGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SalesPerson1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPersonsPerfAdj1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Number1, Me.QtySold1, Me.OnHand1, Me.TotalShort1, Me.TotalMatched1, Me.Revenue1, Me.COGS1, Me.GP1, Me.AdjustedCOGS1, Me.TotalCOGS1, Me.AdjustedGP1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Number1
        '
        Me.Number1.DataField = "Number"
        Me.Number1.Height = 0.15!
        Me.Number1.Left = 0.1770833!
        Me.Number1.Name = "Number1"
        Me.Number1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Number1.Text = "Number"
        Me.Number1.Top = 0!
        Me.Number1.Width = 1.291667!
        '
        'QtySold1
        '
        Me.QtySold1.CanGrow = False
        Me.QtySold1.DataField = "QtySold"
        Me.QtySold1.Height = 0.15!
        Me.QtySold1.Left = 1.5!
        Me.QtySold1.Name = "QtySold1"
        Me.QtySold1.OutputFormat = resources.GetString("QtySold1.OutputFormat")
        Me.QtySold1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.QtySold1.Text = "QtySold"
        Me.QtySold1.Top = 0!
        Me.QtySold1.Width = 0.75!
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.15!
        Me.OnHand1.Left = 2.302083!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.OutputFormat = resources.GetString("OnHand1.OutputFormat")
        Me.OnHand1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.OnHand1.Text = "OnHand"
        Me.OnHand1.Top = 0!
        Me.OnHand1.Width = 0.75!
        '
        'TotalShort1
        '
        Me.TotalShort1.CanGrow = False
        Me.TotalShort1.DataField = "TotalShort"
        Me.TotalShort1.Height = 0.15!
        Me.TotalShort1.Left = 3.083333!
        Me.TotalShort1.Name = "TotalShort1"
        Me.TotalShort1.OutputFormat = resources.GetString("TotalShort1.OutputFormat")
        Me.TotalShort1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalShort1.Text = "TotalShort"
        Me.TotalShort1.Top = 0!
        Me.TotalShort1.Width = 0.75!
        '
        'TotalMatched1
        '
        Me.TotalMatched1.CanGrow = False
        Me.TotalMatched1.DataField = "TotalMatched"
        Me.TotalMatched1.Height = 0.15!
        Me.TotalMatched1.Left = 3.864583!
        Me.TotalMatched1.Name = "TotalMatched1"
        Me.TotalMatched1.OutputFormat = resources.GetString("TotalMatched1.OutputFormat")
        Me.TotalMatched1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalMatched1.Text = "TotalMatched"
        Me.TotalMatched1.Top = 0!
        Me.TotalMatched1.Width = 0.75!
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.15!
        Me.Revenue1.Left = 4.677083!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0!
        Me.Revenue1.Width = 1.010417!
        '
        'COGS1
        '
        Me.COGS1.CanGrow = False
        Me.COGS1.DataField = "COGS"
        Me.COGS1.Height = 0.15!
        Me.COGS1.Left = 5.75!
        Me.COGS1.Name = "COGS1"
        Me.COGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.COGS1.Text = "COGS"
        Me.COGS1.Top = 0!
        Me.COGS1.Width = 1.010417!
        '
        'GP1
        '
        Me.GP1.CanGrow = False
        Me.GP1.DataField = "GP"
        Me.GP1.Height = 0.15!
        Me.GP1.Left = 6.8125!
        Me.GP1.Name = "GP1"
        Me.GP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.GP1.Text = "GP"
        Me.GP1.Top = 0!
        Me.GP1.Width = 1.010417!
        '
        'AdjustedCOGS1
        '
        Me.AdjustedCOGS1.CanGrow = False
        Me.AdjustedCOGS1.DataField = "AdjustedCOGS"
        Me.AdjustedCOGS1.Height = 0.15!
        Me.AdjustedCOGS1.Left = 7.875!
        Me.AdjustedCOGS1.Name = "AdjustedCOGS1"
        Me.AdjustedCOGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.AdjustedCOGS1.Text = "AdjustedCOGS"
        Me.AdjustedCOGS1.Top = 0!
        Me.AdjustedCOGS1.Width = 1.010417!
        '
        'TotalCOGS1
        '
        Me.TotalCOGS1.CanGrow = False
        Me.TotalCOGS1.DataField = "TotalCOGS"
        Me.TotalCOGS1.Height = 0.15!
        Me.TotalCOGS1.Left = 8.9375!
        Me.TotalCOGS1.Name = "TotalCOGS1"
        Me.TotalCOGS1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalCOGS1.Text = "TotalCOGS"
        Me.TotalCOGS1.Top = 0!
        Me.TotalCOGS1.Width = 1.115501!
        '
        'AdjustedGP1
        '
        Me.AdjustedGP1.CanGrow = False
        Me.AdjustedGP1.DataField = "AdjustedGP"
        Me.AdjustedGP1.Height = 0.15!
        Me.AdjustedGP1.Left = 10.084!
        Me.AdjustedGP1.Name = "AdjustedGP1"
        Me.AdjustedGP1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.AdjustedGP1.Text = "AdjustedGP"
        Me.AdjustedGP1.Top = 0!
        Me.AdjustedGP1.Width = 1.082417!
        '
        'Section1
        '
        Me.Section1.Height = 0.2152778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue2, Me.SumofCOGS2, Me.SumofGP2, Me.SumofAdjustedCOGS2, Me.SumofTotalCOGS2, Me.SumofAdjustedGP2})
        Me.Section4.Height = 0.2201389!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofRevenue2
        '
        Me.SumofRevenue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRevenue2.CanGrow = False
        Me.SumofRevenue2.DataField = "Revenue"
        Me.SumofRevenue2.Height = 0.15!
        Me.SumofRevenue2.Left = 4.677!
        Me.SumofRevenue2.Name = "SumofRevenue2"
        Me.SumofRevenue2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue2.SummaryGroup = "Section1"
        Me.SumofRevenue2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRevenue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRevenue2.Text = "Sum ({tblPersons.Revenue})"
        Me.SumofRevenue2.Top = 0!
        Me.SumofRevenue2.Width = 1.010417!
        '
        'SumofCOGS2
        '
        Me.SumofCOGS2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCOGS2.CanGrow = False
        Me.SumofCOGS2.DataField = "COGS"
        Me.SumofCOGS2.Height = 0.15!
        Me.SumofCOGS2.Left = 5.749917!
        Me.SumofCOGS2.Name = "SumofCOGS2"
        Me.SumofCOGS2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCOGS2.SummaryGroup = "Section1"
        Me.SumofCOGS2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCOGS2.Text = "Sum ({tblPersons.COGS})"
        Me.SumofCOGS2.Top = 0!
        Me.SumofCOGS2.Width = 1.010417!
        '
        'SumofGP2
        '
        Me.SumofGP2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofGP2.CanGrow = False
        Me.SumofGP2.DataField = "GP"
        Me.SumofGP2.Height = 0.15!
        Me.SumofGP2.Left = 6.812417!
        Me.SumofGP2.Name = "SumofGP2"
        Me.SumofGP2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP2.SummaryGroup = "Section1"
        Me.SumofGP2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofGP2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofGP2.Text = "Sum ({tblPersons.GP})"
        Me.SumofGP2.Top = 0!
        Me.SumofGP2.Width = 1.010417!
        '
        'SumofAdjustedCOGS2
        '
        Me.SumofAdjustedCOGS2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofAdjustedCOGS2.CanGrow = False
        Me.SumofAdjustedCOGS2.DataField = "AdjustedCOGS"
        Me.SumofAdjustedCOGS2.Height = 0.15!
        Me.SumofAdjustedCOGS2.Left = 7.874917!
        Me.SumofAdjustedCOGS2.Name = "SumofAdjustedCOGS2"
        Me.SumofAdjustedCOGS2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAdjustedCOGS2.SummaryGroup = "Section1"
        Me.SumofAdjustedCOGS2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAdjustedCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAdjustedCOGS2.Text = "Sum ({tblPersons.AdjustedCOGS})"
        Me.SumofAdjustedCOGS2.Top = 0!
        Me.SumofAdjustedCOGS2.Width = 1.010417!
        '
        'SumofTotalCOGS2
        '
        Me.SumofTotalCOGS2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofTotalCOGS2.CanGrow = False
        Me.SumofTotalCOGS2.DataField = "TotalCOGS"
        Me.SumofTotalCOGS2.Height = 0.15!
        Me.SumofTotalCOGS2.Left = 8.937417!
        Me.SumofTotalCOGS2.Name = "SumofTotalCOGS2"
        Me.SumofTotalCOGS2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofTotalCOGS2.SummaryGroup = "Section1"
        Me.SumofTotalCOGS2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotalCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalCOGS2.Text = "Sum ({tblPersons.TotalCOGS})"
        Me.SumofTotalCOGS2.Top = 0!
        Me.SumofTotalCOGS2.Width = 1.115584!
        '
        'SumofAdjustedGP2
        '
        Me.SumofAdjustedGP2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofAdjustedGP2.CanGrow = False
        Me.SumofAdjustedGP2.DataField = "AdjustedGP"
        Me.SumofAdjustedGP2.Height = 0.15!
        Me.SumofAdjustedGP2.Left = 10.084!
        Me.SumofAdjustedGP2.Name = "SumofAdjustedGP2"
        Me.SumofAdjustedGP2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAdjustedGP2.SummaryGroup = "Section1"
        Me.SumofAdjustedGP2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAdjustedGP2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAdjustedGP2.Text = "Sum ({tblPersons.AdjustedGP})"
        Me.SumofAdjustedGP2.Top = 0!
        Me.SumofAdjustedGP2.Width = 1.082417!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text16, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11})
        Me.Section2.Height = 0.8194444!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2395833!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.084!
        '
        'Text16
        '
        Me.Text16.DataField = "=""Sales Person Performance Detail (Adjusted COGS) "" + param:StartDate + "" to "" + param:EndDate"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "Sales Person Performance Detail (Adjusted COGS) [StartDate] to [EndDate]"
        Me.Text16.Top = 0.323!
        Me.Text16.Width = 11.084!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.084!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.177!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.619!
        Me.Label1.Width = 1.292!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.5!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Qty Sold"
        Me.Label2.Top = 0.619!
        Me.Label2.Width = 0.7500001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.302!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "On Hand"
        Me.Label3.Top = 0.619!
        Me.Label3.Width = 0.7500001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.083!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Total Short"
        Me.Label4.Top = 0.619!
        Me.Label4.Width = 0.7500001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.865!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Total Matched"
        Me.Label5.Top = 0.619!
        Me.Label5.Width = 0.7500001!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.677!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Revenue"
        Me.Label6.Top = 0.619!
        Me.Label6.Width = 1.01!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.75!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "COGS"
        Me.Label7.Top = 0.619!
        Me.Label7.Width = 1.01!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.812!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "GP"
        Me.Label8.Top = 0.619!
        Me.Label8.Width = 1.011!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 7.875!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label9.Text = "Adjusted COGS"
        Me.Label9.Top = 0.619!
        Me.Label9.Width = 1.009999!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.937!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label10.Text = "Total COGS"
        Me.Label10.Top = 0.619!
        Me.Label10.Width = 1.116!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 10.084!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label11.Text = "Adjusted GP"
        Me.Label11.Top = 0.619!
        Me.Label11.Width = 1.083!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.Section5.Height = 0.3020833!
        Me.Section5.Name = "Section5"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08300018!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text1.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text1.Top = 0.08333334!
        Me.Text1.Width = 11.08367!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.084!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.DataField = "SalesPerson"
        Me.GroupHeaderSection1.Height = 0.2444444!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        Me.GroupHeaderSection1.Visible = False
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameSalesPerson2, Me.SumofRevenue1, Me.SumofCOGS1, Me.SumofGP1, Me.SumofAdjustedCOGS1, Me.SumofTotalCOGS1, Me.SumofAdjustedGP1})
        Me.GroupFooterSection1.Height = 0.5013889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupNameSalesPerson2
        '
        Me.GroupNameSalesPerson2.DataField = "SalesPerson"
        Me.GroupNameSalesPerson2.DistinctField = "SalesPerson"
        Me.GroupNameSalesPerson2.Height = 0.15!
        Me.GroupNameSalesPerson2.Left = 0.083!
        Me.GroupNameSalesPerson2.Name = "GroupNameSalesPerson2"
        Me.GroupNameSalesPerson2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameSalesPerson2.Text = "SalesPerson"
        Me.GroupNameSalesPerson2.Top = 0.153!
        Me.GroupNameSalesPerson2.Width = 4.532!
        '
        'SumofRevenue1
        '
        Me.SumofRevenue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRevenue1.CanGrow = False
        Me.SumofRevenue1.DataField = "Revenue"
        Me.SumofRevenue1.Height = 0.15!
        Me.SumofRevenue1.Left = 4.677083!
        Me.SumofRevenue1.Name = "SumofRevenue1"
        Me.SumofRevenue1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRevenue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue1.Text = "Sum ({tblPersons.Revenue}, {tblPersons.SalesPerson})"
        Me.SumofRevenue1.Top = 0.1527778!
        Me.SumofRevenue1.Width = 1.010417!
        '
        'SumofCOGS1
        '
        Me.SumofCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCOGS1.CanGrow = False
        Me.SumofCOGS1.DataField = "COGS"
        Me.SumofCOGS1.Height = 0.15!
        Me.SumofCOGS1.Left = 5.75!
        Me.SumofCOGS1.Name = "SumofCOGS1"
        Me.SumofCOGS1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofCOGS1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCOGS1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCOGS1.Text = "Sum ({tblPersons.COGS}, {tblPersons.SalesPerson})"
        Me.SumofCOGS1.Top = 0.1527778!
        Me.SumofCOGS1.Width = 1.010417!
        '
        'SumofGP1
        '
        Me.SumofGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofGP1.CanGrow = False
        Me.SumofGP1.DataField = "GP"
        Me.SumofGP1.Height = 0.15!
        Me.SumofGP1.Left = 6.8125!
        Me.SumofGP1.Name = "SumofGP1"
        Me.SumofGP1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofGP1.Text = "Sum ({tblPersons.GP}, {tblPersons.SalesPerson})"
        Me.SumofGP1.Top = 0.1527778!
        Me.SumofGP1.Width = 1.010417!
        '
        'SumofAdjustedCOGS1
        '
        Me.SumofAdjustedCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAdjustedCOGS1.CanGrow = False
        Me.SumofAdjustedCOGS1.DataField = "AdjustedCOGS"
        Me.SumofAdjustedCOGS1.Height = 0.15!
        Me.SumofAdjustedCOGS1.Left = 7.875!
        Me.SumofAdjustedCOGS1.Name = "SumofAdjustedCOGS1"
        Me.SumofAdjustedCOGS1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAdjustedCOGS1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAdjustedCOGS1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAdjustedCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAdjustedCOGS1.Text = "Sum ({tblPersons.AdjustedCOGS}, {tblPersons.SalesPerson})"
        Me.SumofAdjustedCOGS1.Top = 0.1527778!
        Me.SumofAdjustedCOGS1.Width = 1.010417!
        '
        'SumofTotalCOGS1
        '
        Me.SumofTotalCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalCOGS1.CanGrow = False
        Me.SumofTotalCOGS1.DataField = "TotalCOGS"
        Me.SumofTotalCOGS1.Height = 0.15!
        Me.SumofTotalCOGS1.Left = 8.9375!
        Me.SumofTotalCOGS1.Name = "SumofTotalCOGS1"
        Me.SumofTotalCOGS1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofTotalCOGS1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalCOGS1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotalCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalCOGS1.Text = "Sum ({tblPersons.TotalCOGS}, {tblPersons.SalesPerson})"
        Me.SumofTotalCOGS1.Top = 0.1527778!
        Me.SumofTotalCOGS1.Width = 1.115501!
        '
        'SumofAdjustedGP1
        '
        Me.SumofAdjustedGP1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAdjustedGP1.CanGrow = False
        Me.SumofAdjustedGP1.DataField = "AdjustedGP"
        Me.SumofAdjustedGP1.Height = 0.15!
        Me.SumofAdjustedGP1.Left = 10.084!
        Me.SumofAdjustedGP1.Name = "SumofAdjustedGP1"
        Me.SumofAdjustedGP1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAdjustedGP1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAdjustedGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAdjustedGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAdjustedGP1.Text = "Sum ({tblPersons.AdjustedGP}, {tblPersons.SalesPerson})"
        Me.SumofAdjustedGP1.Top = 0.153!
        Me.SumofAdjustedGP1.Width = 1.082417!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SalesPerson1, Me.Date1, Me.Document1})
        Me.GroupHeaderSection2.DataField = "Document"
        Me.GroupHeaderSection2.Height = 0.1527778!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'SalesPerson1
        '
        Me.SalesPerson1.DataField = "SalesPerson"
        Me.SalesPerson1.Height = 0.15!
        Me.SalesPerson1.Left = 0.083!
        Me.SalesPerson1.Name = "SalesPerson1"
        Me.SalesPerson1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.SalesPerson1.Text = "SalesPerson"
        Me.SalesPerson1.Top = 0.003!
        Me.SalesPerson1.Width = 1.386!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 1.5!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.003!
        Me.Date1.Width = 1.552!
        '
        'Document1
        '
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.15!
        Me.Document1.Left = 3.083!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0.003!
        Me.Document1.Width = 1.532!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'DsPersonsPerfAdj1
        '
        Me.DsPersonsPerfAdj1.DataSetName = "dsPersonsPerfAdj"
        Me.DsPersonsPerfAdj1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'EndDate
        '
        Me.EndDate.DefaultValue = ""
        Me.EndDate.Key = "EndDate"
        Me.EndDate.Prompt = Nothing
        Me.EndDate.PromptUser = False
        Me.EndDate.QueryCreated = False
        Me.EndDate.Tag = Nothing
        Me.EndDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'arPersonsPerfAdj
        '
        Me.MasterReport = False
        Me.DataMember = "tblPersons"
        Me.DataSource = Me.DsPersonsPerfAdj1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1847222!
        Me.PageSettings.Margins.Left = 0.1986111!
        Me.PageSettings.Margins.Right = 0.1965278!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.EndDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.29653!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Number1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtySold1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalShort1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalMatched1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdjustedCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdjustedGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAdjustedCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAdjustedGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameSalesPerson2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAdjustedCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAdjustedGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SalesPerson1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPersonsPerfAdj1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
