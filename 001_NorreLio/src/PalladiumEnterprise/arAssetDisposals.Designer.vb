Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetDisposals
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAssetDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decPurchasePrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDisposalCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDisposalDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decDisposalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decProfit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsAssetDisposals1 As NorreLio.PalladiumEnterprise.dsAssetDisposals
    Friend WithEvents decAccumulatedDepreciation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalPurchasePrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalAccuDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalDisposalAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalProfitOrLoss As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalPurchasePrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalAccDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalDisposalAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalProfitOrLoss As GrapeCity.ActiveReports.SectionReportModel.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetDisposals))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAssetDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decPurchasePrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDisposalCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDisposalDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decDisposalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decProfit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decAccumulatedDepreciation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalPurchasePrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalAccDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalDisposalAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalProfitOrLoss = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrAssetType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalPurchasePrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalAccuDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalDisposalAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalProfitOrLoss = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsAssetDisposals1 = New NorreLio.PalladiumEnterprise.dsAssetDisposals()
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDisposalCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDisposalDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decDisposalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decProfit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decAccumulatedDepreciation1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalPurchasePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalAccDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalDisposalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalProfitOrLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalPurchasePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalAccuDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalDisposalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalProfitOrLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssetDisposals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strAssetCode1, Me.strAssetDesc1, Me.decQuantity1, Me.decPurchasePrice1, Me.strDisposalCode1, Me.strDisposalDesc1, Me.decDisposalAmount1, Me.decProfit1, Me.decAccumulatedDepreciation1})
        Me.Section3.Height = 0.1534722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strAssetCode1
        '
        Me.strAssetCode1.DataField = "strAssetCode"
        Me.strAssetCode1.Height = 0.153!
        Me.strAssetCode1.Left = 0.0625!
        Me.strAssetCode1.Name = "strAssetCode1"
        Me.strAssetCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetCode1.Text = "strAssetCode"
        Me.strAssetCode1.Top = 0!
        Me.strAssetCode1.Width = 0.7291667!
        '
        'strAssetDesc1
        '
        Me.strAssetDesc1.CanGrow = False
        Me.strAssetDesc1.DataField = "strAssetDesc"
        Me.strAssetDesc1.Height = 0.153!
        Me.strAssetDesc1.Left = 0.8333333!
        Me.strAssetDesc1.Name = "strAssetDesc1"
        Me.strAssetDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetDesc1.Text = "strAssetDesc"
        Me.strAssetDesc1.Top = 0!
        Me.strAssetDesc1.Width = 1.635417!
        '
        'decQuantity1
        '
        Me.decQuantity1.CanGrow = False
        Me.decQuantity1.DataField = "decQuantity"
        Me.decQuantity1.Height = 0.153!
        Me.decQuantity1.Left = 2.5!
        Me.decQuantity1.Name = "decQuantity1"
        Me.decQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decQuantity1.Text = "decQuantity"
        Me.decQuantity1.Top = 0!
        Me.decQuantity1.Width = 0.5388889!
        '
        'decPurchasePrice1
        '
        Me.decPurchasePrice1.CanGrow = False
        Me.decPurchasePrice1.DataField = "decPurchasePrice"
        Me.decPurchasePrice1.Height = 0.153!
        Me.decPurchasePrice1.Left = 3.09375!
        Me.decPurchasePrice1.Name = "decPurchasePrice1"
        Me.decPurchasePrice1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decPurchasePrice1.Text = "decPurchasePrice"
        Me.decPurchasePrice1.Top = 0!
        Me.decPurchasePrice1.Width = 0.8506944!
        '
        'strDisposalCode1
        '
        Me.strDisposalCode1.CanGrow = False
        Me.strDisposalCode1.DataField = "strDisposalCode"
        Me.strDisposalCode1.Height = 0.1534722!
        Me.strDisposalCode1.Left = 3.97875!
        Me.strDisposalCode1.Name = "strDisposalCode1"
        Me.strDisposalCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDisposalCode1.Text = "decAccumulatedDepreciation"
        Me.strDisposalCode1.Top = 0!
        Me.strDisposalCode1.Width = 0.8952501!
        '
        'strDisposalDesc1
        '
        Me.strDisposalDesc1.CanGrow = False
        Me.strDisposalDesc1.DataField = "strDisposalDesc"
        Me.strDisposalDesc1.Height = 0.153!
        Me.strDisposalDesc1.Left = 5.007!
        Me.strDisposalDesc1.Name = "strDisposalDesc1"
        Me.strDisposalDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDisposalDesc1.Text = "strDisposalDesc"
        Me.strDisposalDesc1.Top = 0!
        Me.strDisposalDesc1.Width = 1.294!
        '
        'decDisposalAmount1
        '
        Me.decDisposalAmount1.CanGrow = False
        Me.decDisposalAmount1.DataField = "decDisposalAmount"
        Me.decDisposalAmount1.Height = 0.153!
        Me.decDisposalAmount1.Left = 6.334!
        Me.decDisposalAmount1.Name = "decDisposalAmount1"
        Me.decDisposalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decDisposalAmount1.Text = "decDisposalAmount"
        Me.decDisposalAmount1.Top = 0!
        Me.decDisposalAmount1.Width = 0.8440005!
        '
        'decProfit1
        '
        Me.decProfit1.CanGrow = False
        Me.decProfit1.DataField = "decProfit"
        Me.decProfit1.Height = 0.153!
        Me.decProfit1.Left = 7.198!
        Me.decProfit1.Name = "decProfit1"
        Me.decProfit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decProfit1.Text = "decProfit"
        Me.decProfit1.Top = 0!
        Me.decProfit1.Width = 0.6920004!
        '
        'decAccumulatedDepreciation1
        '
        Me.decAccumulatedDepreciation1.CanGrow = False
        Me.decAccumulatedDepreciation1.DataField = "decAccumulatedDepreciation"
        Me.decAccumulatedDepreciation1.Height = 0.153!
        Me.decAccumulatedDepreciation1.Left = 3.979!
        Me.decAccumulatedDepreciation1.Name = "decAccumulatedDepreciation1"
        Me.decAccumulatedDepreciation1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decAccumulatedDepreciation1.Text = "decAccumulatedDepreciation"
        Me.decAccumulatedDepreciation1.Top = 0!
        Me.decAccumulatedDepreciation1.Width = 0.968!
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
        Me.Section2.Height = 0.8131945!
        Me.Section2.Name = "Section2"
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
        Me.Text6.DataField = "=""Asset   Disposals: Between  "" + param:StartDate + ""  to "" + param:FinishDate "
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Asset   Disposals: Between " & vbLf & "{?StartDate}" & vbLf & " and " & vbLf & "{?EndDate}"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 4.166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.265!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0!
        Me.ReportInfo1.Width = 1.625!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Asset"
        Me.Label1.Top = 0.646!
        Me.Label1.Width = 0.7920001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.904!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.646!
        Me.Label2.Width = 1.565!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.5!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Quantity"
        Me.Label3.Top = 0.646!
        Me.Label3.Width = 0.539!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.094!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Purchase Price"
        Me.Label4.Top = 0.646!
        Me.Label4.Width = 0.8500001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.285!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.979!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label5.Text = "Accumulated Depreciation"
        Me.Label5.Top = 0.511!
        Me.Label5.Width = 0.9679999!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.007!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Disposal Reason"
        Me.Label6.Top = 0.646!
        Me.Label6.Width = 1.294!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.334!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Proceeds"
        Me.Label7.Top = 0.646!
        Me.Label7.Width = 0.8440005!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.198!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Profit / (Loss)"
        Me.Label8.Top = 0.646!
        Me.Label8.Width = 0.6920004!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2, Me.TextBox1, Me.txtGrandTotalPurchasePrice, Me.txtGrandTotalAccDepreciation, Me.txtGrandTotalDisposalAmount, Me.txtGrandTotalProfitOrLoss})
        Me.Section5.Height = 0.6458333!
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
        Me.Text14.Text = "Powered by Northwind Reports Co.® - ©2017 (www.reportvendor.example)"
        Me.Text14.Top = 0.38!
        Me.Text14.Width = 3.854167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.062!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.38!
        Me.ReportInfo2.Width = 2.551969!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox1.Text = "Grand Total"
        Me.TextBox1.Top = 0.04100001!
        Me.TextBox1.Width = 0.74!
        '
        'txtGrandTotalPurchasePrice
        '
        Me.txtGrandTotalPurchasePrice.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalPurchasePrice.DataField = "decPurchasePrice"
        Me.txtGrandTotalPurchasePrice.Height = 0.2!
        Me.txtGrandTotalPurchasePrice.Left = 3.094!
        Me.txtGrandTotalPurchasePrice.Name = "txtGrandTotalPurchasePrice"
        Me.txtGrandTotalPurchasePrice.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalPurchasePrice.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalPurchasePrice.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalPurchasePrice.Text = "GrandTotal(decPurchasePrice)"
        Me.txtGrandTotalPurchasePrice.Top = 0.04100001!
        Me.txtGrandTotalPurchasePrice.Width = 0.8500001!
        '
        'txtGrandTotalAccDepreciation
        '
        Me.txtGrandTotalAccDepreciation.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalAccDepreciation.DataField = "decAccumulatedDepreciation"
        Me.txtGrandTotalAccDepreciation.Height = 0.2!
        Me.txtGrandTotalAccDepreciation.Left = 3.979!
        Me.txtGrandTotalAccDepreciation.Name = "txtGrandTotalAccDepreciation"
        Me.txtGrandTotalAccDepreciation.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalAccDepreciation.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalAccDepreciation.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalAccDepreciation.Text = "GrandTotal(decAccumulatedDepreciation)"
        Me.txtGrandTotalAccDepreciation.Top = 0.04100001!
        Me.txtGrandTotalAccDepreciation.Width = 0.968!
        '
        'txtGrandTotalDisposalAmount
        '
        Me.txtGrandTotalDisposalAmount.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalDisposalAmount.DataField = "decDisposalAmount"
        Me.txtGrandTotalDisposalAmount.Height = 0.2!
        Me.txtGrandTotalDisposalAmount.Left = 6.334!
        Me.txtGrandTotalDisposalAmount.Name = "txtGrandTotalDisposalAmount"
        Me.txtGrandTotalDisposalAmount.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalDisposalAmount.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalDisposalAmount.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalDisposalAmount.Text = "GrandTotal(decDisposalAmount)"
        Me.txtGrandTotalDisposalAmount.Top = 0.04100001!
        Me.txtGrandTotalDisposalAmount.Width = 0.8440005!
        '
        'txtGrandTotalProfitOrLoss
        '
        Me.txtGrandTotalProfitOrLoss.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalProfitOrLoss.DataField = "decProfit"
        Me.txtGrandTotalProfitOrLoss.Height = 0.2!
        Me.txtGrandTotalProfitOrLoss.Left = 7.198!
        Me.txtGrandTotalProfitOrLoss.Name = "txtGrandTotalProfitOrLoss"
        Me.txtGrandTotalProfitOrLoss.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtGrandTotalProfitOrLoss.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalProfitOrLoss.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalProfitOrLoss.Text = "GrandTotal(decProfit)"
        Me.txtGrandTotalProfitOrLoss.Top = 0.04100001!
        Me.txtGrandTotalProfitOrLoss.Width = 0.6920004!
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
        Me.GroupNamestrAssetType1.Width = 1.773611!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2, Me.txtSubTotalPurchasePrice, Me.txtSubTotalAccuDepreciation, Me.txtSubTotalDisposalAmount, Me.txtSubTotalProfitOrLoss})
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
        Me.txtSubTotalPurchasePrice.Left = 3.094!
        Me.txtSubTotalPurchasePrice.Name = "txtSubTotalPurchasePrice"
        Me.txtSubTotalPurchasePrice.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalPurchasePrice.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalPurchasePrice.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalPurchasePrice.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalPurchasePrice.Text = "Sum(decPurchasePrice)"
        Me.txtSubTotalPurchasePrice.Top = 0.06!
        Me.txtSubTotalPurchasePrice.Width = 0.8500001!
        '
        'txtSubTotalAccuDepreciation
        '
        Me.txtSubTotalAccuDepreciation.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalAccuDepreciation.DataField = "decAccumulatedDepreciation"
        Me.txtSubTotalAccuDepreciation.Height = 0.2!
        Me.txtSubTotalAccuDepreciation.Left = 3.979!
        Me.txtSubTotalAccuDepreciation.Name = "txtSubTotalAccuDepreciation"
        Me.txtSubTotalAccuDepreciation.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalAccuDepreciation.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalAccuDepreciation.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalAccuDepreciation.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalAccuDepreciation.Text = "Sum(decAccumulatedDepreciation)"
        Me.txtSubTotalAccuDepreciation.Top = 0.06!
        Me.txtSubTotalAccuDepreciation.Width = 0.968!
        '
        'txtSubTotalDisposalAmount
        '
        Me.txtSubTotalDisposalAmount.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalDisposalAmount.DataField = "decDisposalAmount"
        Me.txtSubTotalDisposalAmount.Height = 0.2!
        Me.txtSubTotalDisposalAmount.Left = 6.334!
        Me.txtSubTotalDisposalAmount.Name = "txtSubTotalDisposalAmount"
        Me.txtSubTotalDisposalAmount.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalDisposalAmount.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalDisposalAmount.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalDisposalAmount.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalDisposalAmount.Text = "Sum(decDisposalAmount)"
        Me.txtSubTotalDisposalAmount.Top = 0.06!
        Me.txtSubTotalDisposalAmount.Width = 0.8440005!
        '
        'txtSubTotalProfitOrLoss
        '
        Me.txtSubTotalProfitOrLoss.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalProfitOrLoss.DataField = "decProfit"
        Me.txtSubTotalProfitOrLoss.Height = 0.2!
        Me.txtSubTotalProfitOrLoss.Left = 7.198!
        Me.txtSubTotalProfitOrLoss.Name = "txtSubTotalProfitOrLoss"
        Me.txtSubTotalProfitOrLoss.Style = "font-size: 8pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.txtSubTotalProfitOrLoss.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalProfitOrLoss.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalProfitOrLoss.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalProfitOrLoss.Text = "Sum(decProfit)"
        Me.txtSubTotalProfitOrLoss.Top = 0.06!
        Me.txtSubTotalProfitOrLoss.Width = 0.6920004!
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
        'DsAssetDisposals1
        '
        Me.DsAssetDisposals1.DataSetName = "dsAssetDisposals"
        Me.DsAssetDisposals1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arAssetDisposals
        '
        Me.MasterReport = False
        Me.DataMember = "tblAssets"
        Me.DataSource = Me.DsAssetDisposals1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.05!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.910001!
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
        CType(Me.strDisposalCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDisposalDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decDisposalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decProfit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decAccumulatedDepreciation1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalPurchasePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalAccDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalDisposalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalProfitOrLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalPurchasePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalAccuDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalDisposalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalProfitOrLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssetDisposals1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
