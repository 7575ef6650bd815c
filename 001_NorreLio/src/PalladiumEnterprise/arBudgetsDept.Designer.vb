Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arBudgetsDept
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Account1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period11111 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period61 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period71 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period81 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period91 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period101 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period111 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period121 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period1Header As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period12222 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period42 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period52 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period62 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period72 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period82 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period92 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period102 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period112 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period122 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofPeriod11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod61 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod71 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod81 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod91 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod101 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod111 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriod121 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsBudgets1 As Global.Palladium.Reports.dsBudgets
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period3 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period4 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period5 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period6 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period7 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period8 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period9 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period10 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period11 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period12 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Total As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofPeriodTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBudgetsDept))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Account1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period11111 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period61 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period71 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period81 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period91 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period101 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period111 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period121 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period1Header = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period12222 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period32 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period42 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period52 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period62 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period72 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period82 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period92 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period102 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period112 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period122 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofPeriodTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod61 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod71 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod81 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod91 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod101 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod111 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofPeriod121 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsBudgets1 = New Global.Palladium.Reports.dsBudgets()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period3 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period4 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period5 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period6 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period7 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period8 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period9 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period10 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period11 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period12 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Account1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period11111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period1Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period12222, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriodTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPeriod121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBudgets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Account1, Me.Description1, Me.Period11111, Me.Period21, Me.Period31, Me.Period41, Me.Period51, Me.Period61, Me.Period71, Me.Period81, Me.Period91, Me.Period101, Me.Period111, Me.Period121, Me.Total})
        Me.Section3.Height = 0.1839731!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Account1
        '
        Me.Account1.DataField = "Account"
        Me.Account1.Height = 0.1909449!
        Me.Account1.Left = 0.083!
        Me.Account1.Name = "Account1"
        Me.Account1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Account1.Text = "Account"
        Me.Account1.Top = -0.03149606!
        Me.Account1.Width = 0.5871388!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1909449!
        Me.Description1.Left = 0.6875!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = -0.03149606!
        Me.Description1.Width = 0.9865!
        '
        'Period11111
        '
        Me.Period11111.CanGrow = False
        Me.Period11111.DataField = "Period1"
        Me.Period11111.Height = 0.1909449!
        Me.Period11111.Left = 1.705!
        Me.Period11111.Name = "Period11111"
        Me.Period11111.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period11111.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period11111.Text = "Period1"
        Me.Period11111.Top = 0!
        Me.Period11111.Width = 0.7150001!
        '
        'Period21
        '
        Me.Period21.CanGrow = False
        Me.Period21.DataField = "Period2"
        Me.Period21.Height = 0.1909449!
        Me.Period21.Left = 2.46!
        Me.Period21.Name = "Period21"
        Me.Period21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period21.Text = "Period2"
        Me.Period21.Top = 0!
        Me.Period21.Width = 0.7140002!
        '
        'Period31
        '
        Me.Period31.CanGrow = False
        Me.Period31.DataField = "Period3"
        Me.Period31.Height = 0.1909449!
        Me.Period31.Left = 3.229!
        Me.Period31.Name = "Period31"
        Me.Period31.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period31.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period31.Text = "Period3"
        Me.Period31.Top = 0!
        Me.Period31.Width = 0.724!
        '
        'Period41
        '
        Me.Period41.CanGrow = False
        Me.Period41.DataField = "Period4"
        Me.Period41.Height = 0.1909449!
        Me.Period41.Left = 3.994!
        Me.Period41.Name = "Period41"
        Me.Period41.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period41.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period41.Text = "Period4"
        Me.Period41.Top = 0!
        Me.Period41.Width = 0.5909998!
        '
        'Period51
        '
        Me.Period51.CanGrow = False
        Me.Period51.DataField = "Period5"
        Me.Period51.Height = 0.1909449!
        Me.Period51.Left = 4.615!
        Me.Period51.Name = "Period51"
        Me.Period51.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period51.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period51.Text = "Period5"
        Me.Period51.Top = 0!
        Me.Period51.Width = 0.7750001!
        '
        'Period61
        '
        Me.Period61.CanGrow = False
        Me.Period61.DataField = "Period6"
        Me.Period61.Height = 0.1909449!
        Me.Period61.Left = 5.442!
        Me.Period61.Name = "Period61"
        Me.Period61.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period61.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period61.Text = "Period6"
        Me.Period61.Top = 0!
        Me.Period61.Width = 0.6820002!
        '
        'Period71
        '
        Me.Period71.CanGrow = False
        Me.Period71.DataField = "Period7"
        Me.Period71.Height = 0.1909449!
        Me.Period71.Left = 6.181!
        Me.Period71.Name = "Period71"
        Me.Period71.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period71.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period71.Text = "Period7"
        Me.Period71.Top = 0!
        Me.Period71.Width = 0.6620002!
        '
        'Period81
        '
        Me.Period81.CanGrow = False
        Me.Period81.DataField = "Period8"
        Me.Period81.Height = 0.1909449!
        Me.Period81.Left = 6.89!
        Me.Period81.Name = "Period81"
        Me.Period81.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period81.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period81.Text = "Period8"
        Me.Period81.Top = 0!
        Me.Period81.Width = 0.6820007!
        '
        'Period91
        '
        Me.Period91.CanGrow = False
        Me.Period91.DataField = "Period9"
        Me.Period91.Height = 0.1909449!
        Me.Period91.Left = 7.608!
        Me.Period91.Name = "Period91"
        Me.Period91.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period91.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period91.Text = "Period9"
        Me.Period91.Top = 0!
        Me.Period91.Width = 0.6830001!
        '
        'Period101
        '
        Me.Period101.CanGrow = False
        Me.Period101.DataField = "Period10"
        Me.Period101.Height = 0.1909449!
        Me.Period101.Left = 8.327001!
        Me.Period101.Name = "Period101"
        Me.Period101.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period101.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period101.Text = "Period10"
        Me.Period101.Top = 0!
        Me.Period101.Width = 0.6829996!
        '
        'Period111
        '
        Me.Period111.CanGrow = False
        Me.Period111.DataField = "Period11"
        Me.Period111.Height = 0.1909449!
        Me.Period111.Left = 9.067!
        Me.Period111.Name = "Period111"
        Me.Period111.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period111.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period111.Text = "Period11"
        Me.Period111.Top = 0!
        Me.Period111.Width = 0.6820002!
        '
        'Period121
        '
        Me.Period121.CanGrow = False
        Me.Period121.DataField = "Period12"
        Me.Period121.Height = 0.1909449!
        Me.Period121.Left = 9.796!
        Me.Period121.Name = "Period121"
        Me.Period121.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period121.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period121.Text = "Period12"
        Me.Period121.Top = 0!
        Me.Period121.Width = 0.7140007!
        '
        'Total
        '
        Me.Total.CanGrow = False
        Me.Total.CurrencyCulture = New System.Globalization.CultureInfo("en-US")
        Me.Total.DataField = "=Period1+Period2+Period3+Period4+Period5+Period6+Period7+Period8+Period9+Period10+Period11+Period12"
        Me.Total.Height = 0.159!
        Me.Total.Left = 10.552!
        Me.Total.Name = "Total"
        Me.Total.OutputFormat = resources.GetString("Total.OutputFormat")
        Me.Total.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Total.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Total.Text = "'=Period1+Period2+Period3+Period4+Period5+Period6+Period7+Period8+Period9+Period10+Period11+Period12"
        Me.Total.Top = 0!
        Me.Total.Width = 0.6830006!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1583333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Period1Header, Me.Period12222, Me.Period22, Me.Period32, Me.Period42, Me.Period52, Me.Period62, Me.Period72, Me.Period82, Me.Period92, Me.Period102, Me.Period112, Me.Period122, Me.ReportInfo1, Me.Label1, Me.Label2, Me.TextBox2})
        Me.Section2.Height = 0.8534722!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 11.15167!
        '
        'Period1Header
        '
        Me.Period1Header.CanGrow = False
        Me.Period1Header.DataField = "=param:Period"
        Me.Period1Header.Height = 0.1534722!
        Me.Period1Header.Left = 0.083!
        Me.Period1Header.Name = "Period1Header"
        Me.Period1Header.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Period1Header.Text = "'= rpt.mpPeriod"
        Me.Period1Header.Top = 0.3333333!
        Me.Period1Header.Width = 11.152!
        '
        'Period12222
        '
        Me.Period12222.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period12222.CanGrow = False
        Me.Period12222.DataField = "param:Period1"
        Me.Period12222.Height = 0.1562992!
        Me.Period12222.Left = 1.705!
        Me.Period12222.Name = "Period12222"
        Me.Period12222.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period12222.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period12222.Text = "'= rpt.mpPeriod1"
        Me.Period12222.Top = 0.654!
        Me.Period12222.Width = 0.715!
        '
        'Period22
        '
        Me.Period22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period22.CanGrow = False
        Me.Period22.DataField = "param:Period2"
        Me.Period22.Height = 0.1562992!
        Me.Period22.Left = 2.46!
        Me.Period22.Name = "Period22"
        Me.Period22.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period22.Text = "'= rpt.mpPeriod2"
        Me.Period22.Top = 0.654!
        Me.Period22.Width = 0.7140002!
        '
        'Period32
        '
        Me.Period32.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period32.CanGrow = False
        Me.Period32.DataField = "param:Period3"
        Me.Period32.Height = 0.1562992!
        Me.Period32.Left = 3.229!
        Me.Period32.Name = "Period32"
        Me.Period32.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period32.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period32.Text = "'= rpt.mpPeriod3"
        Me.Period32.Top = 0.654!
        Me.Period32.Width = 0.724!
        '
        'Period42
        '
        Me.Period42.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period42.CanGrow = False
        Me.Period42.DataField = "param:Period4"
        Me.Period42.Height = 0.1562992!
        Me.Period42.Left = 3.994!
        Me.Period42.Name = "Period42"
        Me.Period42.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period42.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period42.Text = "'= rpt.mpPeriod4"
        Me.Period42.Top = 0.654!
        Me.Period42.Width = 0.590667!
        '
        'Period52
        '
        Me.Period52.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period52.CanGrow = False
        Me.Period52.DataField = "param:Period5"
        Me.Period52.Height = 0.1562992!
        Me.Period52.Left = 4.615!
        Me.Period52.Name = "Period52"
        Me.Period52.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period52.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period52.Text = "'= rpt.mpPeriod5"
        Me.Period52.Top = 0.654!
        Me.Period52.Width = 0.7746382!
        '
        'Period62
        '
        Me.Period62.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period62.CanGrow = False
        Me.Period62.DataField = "param:Period6"
        Me.Period62.Height = 0.1562992!
        Me.Period62.Left = 5.441833!
        Me.Period62.Name = "Period62"
        Me.Period62.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period62.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period62.Text = "'= rpt.mpPeriod6"
        Me.Period62.Top = 0.654!
        Me.Period62.Width = 0.6826389!
        '
        'Period72
        '
        Me.Period72.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period72.CanGrow = False
        Me.Period72.DataField = "param:Period7"
        Me.Period72.Height = 0.1562992!
        Me.Period72.Left = 6.181!
        Me.Period72.Name = "Period72"
        Me.Period72.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period72.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period72.Text = "'= rpt.mpPeriod7"
        Me.Period72.Top = 0.654!
        Me.Period72.Width = 0.6622219!
        '
        'Period82
        '
        Me.Period82.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period82.CanGrow = False
        Me.Period82.DataField = "param:Period8"
        Me.Period82.Height = 0.1562992!
        Me.Period82.Left = 6.88975!
        Me.Period82.Name = "Period82"
        Me.Period82.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period82.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period82.Text = "'= rpt.mpPeriod8"
        Me.Period82.Top = 0.654!
        Me.Period82.Width = 0.6826389!
        '
        'Period92
        '
        Me.Period92.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period92.CanGrow = False
        Me.Period92.DataField = "param:Period9"
        Me.Period92.Height = 0.1562992!
        Me.Period92.Left = 7.6085!
        Me.Period92.Name = "Period92"
        Me.Period92.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period92.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period92.Text = "'= rpt.mpPeriod9"
        Me.Period92.Top = 0.654!
        Me.Period92.Width = 0.6826389!
        '
        'Period102
        '
        Me.Period102.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period102.CanGrow = False
        Me.Period102.DataField = "param:Period10"
        Me.Period102.Height = 0.1562992!
        Me.Period102.Left = 8.32725!
        Me.Period102.Name = "Period102"
        Me.Period102.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period102.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period102.Text = "'= rpt.mpPeriod10"
        Me.Period102.Top = 0.654!
        Me.Period102.Width = 0.6826389!
        '
        'Period112
        '
        Me.Period112.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period112.CanGrow = False
        Me.Period112.DataField = "param:Period11"
        Me.Period112.Height = 0.1562992!
        Me.Period112.Left = 9.066834!
        Me.Period112.Name = "Period112"
        Me.Period112.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period112.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period112.Text = "'= rpt.mpPeriod11"
        Me.Period112.Top = 0.654!
        Me.Period112.Width = 0.6826389!
        '
        'Period122
        '
        Me.Period122.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period122.CanGrow = False
        Me.Period122.DataField = "param:Period12"
        Me.Period122.Height = 0.1562992!
        Me.Period122.Left = 9.796!
        Me.Period122.Name = "Period122"
        Me.Period122.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Period122.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period122.Text = "'= rpt.mpPeriod12"
        Me.Period122.Top = 0.654!
        Me.Period122.Width = 0.7140005!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 11.152!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.07283465!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Account"
        Me.Label1.Top = 0.6535434!
        Me.Label1.Width = 0.5972442!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562992!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.687!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.6535434!
        Me.Label2.Width = 0.987!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.CanGrow = False
        Me.TextBox2.CurrencyCulture = New System.Globalization.CultureInfo("en-US")
        Me.TextBox2.Height = 0.1562992!
        Me.TextBox2.Left = 10.552!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.OutputFormat = resources.GetString("TextBox2.OutputFormat")
        Me.TextBox2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TextBox2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox2.Text = "Total"
        Me.TextBox2.Top = 0.654!
        Me.TextBox2.Width = 0.6830006!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.083!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Contoso Ledgers® - ©2017 (www.contoso-ledgers.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 11.152!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 11.152!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2013889!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1597222!
        Me.GroupNameType1.Left = 0.08333334!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0!
        Me.GroupNameType1.Width = 11.15167!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofPeriodTotal, Me.SumofPeriod11, Me.SumofPeriod21, Me.SumofPeriod31, Me.SumofPeriod41, Me.SumofPeriod51, Me.SumofPeriod61, Me.SumofPeriod71, Me.SumofPeriod81, Me.SumofPeriod91, Me.SumofPeriod101, Me.SumofPeriod111, Me.SumofPeriod121})
        Me.GroupFooterSection1.Height = 0.2597221!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofPeriodTotal
        '
        Me.SumofPeriodTotal.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriodTotal.CanGrow = False
        Me.SumofPeriodTotal.CurrencyCulture = New System.Globalization.CultureInfo("en-US")
        Me.SumofPeriodTotal.Height = 0.1804134!
        Me.SumofPeriodTotal.Left = 10.552!
        Me.SumofPeriodTotal.Name = "SumofPeriodTotal"
        Me.SumofPeriodTotal.OutputFormat = resources.GetString("SumofPeriodTotal.OutputFormat")
        Me.SumofPeriodTotal.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriodTotal.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.SumofPeriodTotal.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriodTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriodTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriodTotal.Text = Nothing
        Me.SumofPeriodTotal.Top = 0.062!
        Me.SumofPeriodTotal.Width = 0.6830006!
        '
        'SumofPeriod11
        '
        Me.SumofPeriod11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod11.CanGrow = False
        Me.SumofPeriod11.DataField = "Period1"
        Me.SumofPeriod11.Height = 0.1804134!
        Me.SumofPeriod11.Left = 1.705!
        Me.SumofPeriod11.Name = "SumofPeriod11"
        Me.SumofPeriod11.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod11.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod11.Text = "Sum ({tblBudgets.Period1}, {tblBudgets.Type})"
        Me.SumofPeriod11.Top = 0.062!
        Me.SumofPeriod11.Width = 0.7150001!
        '
        'SumofPeriod21
        '
        Me.SumofPeriod21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod21.CanGrow = False
        Me.SumofPeriod21.DataField = "Period2"
        Me.SumofPeriod21.Height = 0.1804134!
        Me.SumofPeriod21.Left = 2.46!
        Me.SumofPeriod21.Name = "SumofPeriod21"
        Me.SumofPeriod21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod21.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod21.Text = "Sum ({tblBudgets.Period2}, {tblBudgets.Type})"
        Me.SumofPeriod21.Top = 0.062!
        Me.SumofPeriod21.Width = 0.7140002!
        '
        'SumofPeriod31
        '
        Me.SumofPeriod31.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod31.CanGrow = False
        Me.SumofPeriod31.DataField = "Period3"
        Me.SumofPeriod31.Height = 0.1804134!
        Me.SumofPeriod31.Left = 3.229!
        Me.SumofPeriod31.Name = "SumofPeriod31"
        Me.SumofPeriod31.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod31.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod31.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod31.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod31.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod31.Text = "Sum ({tblBudgets.Period3}, {tblBudgets.Type})"
        Me.SumofPeriod31.Top = 0.063!
        Me.SumofPeriod31.Width = 0.724!
        '
        'SumofPeriod41
        '
        Me.SumofPeriod41.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod41.CanGrow = False
        Me.SumofPeriod41.DataField = "Period4"
        Me.SumofPeriod41.Height = 0.1804134!
        Me.SumofPeriod41.Left = 3.994!
        Me.SumofPeriod41.Name = "SumofPeriod41"
        Me.SumofPeriod41.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod41.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod41.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod41.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod41.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod41.Text = "Sum ({tblBudgets.Period4}, {tblBudgets.Type})"
        Me.SumofPeriod41.Top = 0.063!
        Me.SumofPeriod41.Width = 0.5909998!
        '
        'SumofPeriod51
        '
        Me.SumofPeriod51.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod51.CanGrow = False
        Me.SumofPeriod51.DataField = "Period5"
        Me.SumofPeriod51.Height = 0.1804134!
        Me.SumofPeriod51.Left = 4.615!
        Me.SumofPeriod51.Name = "SumofPeriod51"
        Me.SumofPeriod51.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod51.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod51.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod51.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod51.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod51.Text = "Sum ({tblBudgets.Period5}, {tblBudgets.Type})"
        Me.SumofPeriod51.Top = 0.062!
        Me.SumofPeriod51.Width = 0.7750001!
        '
        'SumofPeriod61
        '
        Me.SumofPeriod61.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod61.CanGrow = False
        Me.SumofPeriod61.DataField = "Period6"
        Me.SumofPeriod61.Height = 0.1804134!
        Me.SumofPeriod61.Left = 5.442!
        Me.SumofPeriod61.Name = "SumofPeriod61"
        Me.SumofPeriod61.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod61.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod61.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod61.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod61.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod61.Text = "Sum ({tblBudgets.Period6}, {tblBudgets.Type})"
        Me.SumofPeriod61.Top = 0.063!
        Me.SumofPeriod61.Width = 0.6819999!
        '
        'SumofPeriod71
        '
        Me.SumofPeriod71.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod71.CanGrow = False
        Me.SumofPeriod71.DataField = "Period7"
        Me.SumofPeriod71.Height = 0.1804134!
        Me.SumofPeriod71.Left = 6.181!
        Me.SumofPeriod71.Name = "SumofPeriod71"
        Me.SumofPeriod71.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod71.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod71.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod71.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod71.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod71.Text = "Sum ({tblBudgets.Period7}, {tblBudgets.Type})"
        Me.SumofPeriod71.Top = 0.062!
        Me.SumofPeriod71.Width = 0.6620007!
        '
        'SumofPeriod81
        '
        Me.SumofPeriod81.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod81.CanGrow = False
        Me.SumofPeriod81.DataField = "Period8"
        Me.SumofPeriod81.Height = 0.1804134!
        Me.SumofPeriod81.Left = 6.89!
        Me.SumofPeriod81.Name = "SumofPeriod81"
        Me.SumofPeriod81.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod81.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod81.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod81.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod81.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod81.Text = "Sum ({tblBudgets.Period8}, {tblBudgets.Type})"
        Me.SumofPeriod81.Top = 0.062!
        Me.SumofPeriod81.Width = 0.6820006!
        '
        'SumofPeriod91
        '
        Me.SumofPeriod91.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod91.CanGrow = False
        Me.SumofPeriod91.DataField = "Period9"
        Me.SumofPeriod91.Height = 0.1804134!
        Me.SumofPeriod91.Left = 7.608!
        Me.SumofPeriod91.Name = "SumofPeriod91"
        Me.SumofPeriod91.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod91.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod91.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod91.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod91.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod91.Text = "Sum ({tblBudgets.Period9}, {tblBudgets.Type})"
        Me.SumofPeriod91.Top = 0.063!
        Me.SumofPeriod91.Width = 0.6830001!
        '
        'SumofPeriod101
        '
        Me.SumofPeriod101.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod101.CanGrow = False
        Me.SumofPeriod101.DataField = "Period10"
        Me.SumofPeriod101.Height = 0.1804134!
        Me.SumofPeriod101.Left = 8.327001!
        Me.SumofPeriod101.Name = "SumofPeriod101"
        Me.SumofPeriod101.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod101.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod101.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod101.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod101.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod101.Text = "Sum ({tblBudgets.Period10}, {tblBudgets.Type})"
        Me.SumofPeriod101.Top = 0.062!
        Me.SumofPeriod101.Width = 0.6829996!
        '
        'SumofPeriod111
        '
        Me.SumofPeriod111.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod111.CanGrow = False
        Me.SumofPeriod111.DataField = "Period11"
        Me.SumofPeriod111.Height = 0.1804134!
        Me.SumofPeriod111.Left = 9.067!
        Me.SumofPeriod111.Name = "SumofPeriod111"
        Me.SumofPeriod111.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod111.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofPeriod111.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod111.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod111.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod111.Text = "Sum ({tblBudgets.Period11}, {tblBudgets.Type})"
        Me.SumofPeriod111.Top = 0.063!
        Me.SumofPeriod111.Width = 0.6820002!
        '
        'SumofPeriod121
        '
        Me.SumofPeriod121.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPeriod121.CanGrow = False
        Me.SumofPeriod121.DataField = "Period12"
        Me.SumofPeriod121.Height = 0.1804134!
        Me.SumofPeriod121.Left = 9.796!
        Me.SumofPeriod121.Name = "SumofPeriod121"
        Me.SumofPeriod121.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofPeriod121.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.SumofPeriod121.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPeriod121.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPeriod121.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPeriod121.Text = "Sum ({tblBudgets.Period12}, {tblBudgets.Type})"
        Me.SumofPeriod121.Top = 0.063!
        Me.SumofPeriod121.Width = 0.7140007!
        '
        'DsBudgets1
        '
        Me.DsBudgets1.DataSetName = "dsBudgets"
        Me.DsBudgets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Period
        '
        Me.Period.DefaultValue = ""
        Me.Period.Key = "Period"
        Me.Period.Prompt = Nothing
        Me.Period.PromptUser = False
        Me.Period.QueryCreated = False
        Me.Period.Tag = Nothing
        Me.Period.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period1
        '
        Me.Period1.DefaultValue = ""
        Me.Period1.Key = "Period1"
        Me.Period1.Prompt = Nothing
        Me.Period1.PromptUser = False
        Me.Period1.QueryCreated = False
        Me.Period1.Tag = Nothing
        Me.Period1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period2
        '
        Me.Period2.DefaultValue = ""
        Me.Period2.Key = "Period2"
        Me.Period2.Prompt = Nothing
        Me.Period2.PromptUser = False
        Me.Period2.QueryCreated = False
        Me.Period2.Tag = Nothing
        Me.Period2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period3
        '
        Me.Period3.DefaultValue = ""
        Me.Period3.Key = "Period3"
        Me.Period3.Prompt = Nothing
        Me.Period3.PromptUser = False
        Me.Period3.QueryCreated = False
        Me.Period3.Tag = Nothing
        Me.Period3.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period4
        '
        Me.Period4.DefaultValue = ""
        Me.Period4.Key = "Period4"
        Me.Period4.Prompt = Nothing
        Me.Period4.PromptUser = False
        Me.Period4.QueryCreated = False
        Me.Period4.Tag = Nothing
        Me.Period4.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period5
        '
        Me.Period5.DefaultValue = ""
        Me.Period5.Key = "Period5"
        Me.Period5.Prompt = Nothing
        Me.Period5.PromptUser = False
        Me.Period5.QueryCreated = False
        Me.Period5.Tag = Nothing
        Me.Period5.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period6
        '
        Me.Period6.DefaultValue = ""
        Me.Period6.Key = "Period6"
        Me.Period6.Prompt = Nothing
        Me.Period6.PromptUser = False
        Me.Period6.QueryCreated = False
        Me.Period6.Tag = Nothing
        Me.Period6.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period7
        '
        Me.Period7.DefaultValue = ""
        Me.Period7.Key = "Period7"
        Me.Period7.Prompt = Nothing
        Me.Period7.PromptUser = False
        Me.Period7.QueryCreated = False
        Me.Period7.Tag = Nothing
        Me.Period7.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period8
        '
        Me.Period8.DefaultValue = ""
        Me.Period8.Key = "Period8"
        Me.Period8.Prompt = Nothing
        Me.Period8.PromptUser = False
        Me.Period8.QueryCreated = False
        Me.Period8.Tag = Nothing
        Me.Period8.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period9
        '
        Me.Period9.DefaultValue = ""
        Me.Period9.Key = "Period9"
        Me.Period9.Prompt = Nothing
        Me.Period9.PromptUser = False
        Me.Period9.QueryCreated = False
        Me.Period9.Tag = Nothing
        Me.Period9.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period10
        '
        Me.Period10.DefaultValue = ""
        Me.Period10.Key = "Period10"
        Me.Period10.Prompt = Nothing
        Me.Period10.PromptUser = False
        Me.Period10.QueryCreated = False
        Me.Period10.Tag = Nothing
        Me.Period10.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period11
        '
        Me.Period11.DefaultValue = ""
        Me.Period11.Key = "Period11"
        Me.Period11.Prompt = Nothing
        Me.Period11.PromptUser = False
        Me.Period11.QueryCreated = False
        Me.Period11.Tag = Nothing
        Me.Period11.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period12
        '
        Me.Period12.DefaultValue = ""
        Me.Period12.Key = "Period12"
        Me.Period12.Prompt = Nothing
        Me.Period12.PromptUser = False
        Me.Period12.QueryCreated = False
        Me.Period12.Tag = Nothing
        Me.Period12.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arBudgetsDept
        '
        Me.MasterReport = False
        Me.DataMember = "tblBudgets"
        Me.DataSource = Me.DsBudgets1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Period, Me.Period1, Me.Period2, Me.Period3, Me.Period4, Me.Period5, Me.Period6, Me.Period7, Me.Period8, Me.Period9, Me.Period10, Me.Period11, Me.Period12, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 11.33611!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Account1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period11111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period1Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period12222, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriodTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPeriod121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBudgets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
