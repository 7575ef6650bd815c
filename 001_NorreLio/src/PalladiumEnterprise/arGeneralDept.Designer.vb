Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arGeneralDept
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Debits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Credits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGroup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofDebits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCredits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsGeneralDept1 As dsGeneralDept
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Department As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents DrCr1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arGeneralDept))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Comment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Debits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Credits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DrCr1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGroup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofDebits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCredits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsGeneralDept1 = New dsGeneralDept()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Department = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DrCr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofDebits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCredits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsGeneralDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Comment1, Me.Source1, Me.Journal1, Me.Debits1, Me.Credits1, Me.DrCr1, Me.Balance1})
        Me.Section3.Height = 0.1598425!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1598425!
        Me.Date1.Left = 0.04166667!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = -0.03149606!
        Me.Date1.Width = 0.6854166!
        '
        'Comment1
        '
        Me.Comment1.DataField = "Comment"
        Me.Comment1.Height = 0.1598425!
        Me.Comment1.Left = 0.75!
        Me.Comment1.Name = "Comment1"
        Me.Comment1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Comment1.Text = "Comment"
        Me.Comment1.Top = -0.03149606!
        Me.Comment1.Width = 1.822917!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.1598425!
        Me.Source1.Left = 2.597222!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = -0.03149606!
        Me.Source1.Width = 0.9548611!
        '
        'Journal1
        '
        Me.Journal1.CanGrow = False
        Me.Journal1.DataField = "Journal"
        Me.Journal1.Height = 0.1598425!
        Me.Journal1.Left = 3.569444!
        Me.Journal1.Name = "Journal1"
        Me.Journal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Journal1.ShrinkToFit = True
        Me.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Journal1.Text = "Journal"
        Me.Journal1.Top = -0.03149606!
        Me.Journal1.Width = 0.4791667!
        '
        'Debits1
        '
        Me.Debits1.DataField = "Debits"
        Me.Debits1.Height = 0.1598425!
        Me.Debits1.Left = 4.09375!
        Me.Debits1.Name = "Debits1"
        Me.Debits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Debits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Debits1.Text = "Debits"
        Me.Debits1.Top = -0.03149606!
        Me.Debits1.Width = 1.131944!
        '
        'Credits1
        '
        Me.Credits1.DataField = "Credits"
        Me.Credits1.Height = 0.1598425!
        Me.Credits1.Left = 5.246!
        Me.Credits1.Name = "Credits1"
        Me.Credits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Credits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Credits1.Text = "Credits"
        Me.Credits1.Top = -0.031!
        Me.Credits1.Width = 1.131944!
        '
        'DrCr1
        '
        Me.DrCr1.CanGrow = False
        Me.DrCr1.DataField = "'= [@DrCr]"
        Me.DrCr1.Height = 0.1598425!
        Me.DrCr1.Left = 7.548611!
        Me.DrCr1.Name = "DrCr1"
        Me.DrCr1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DrCr1.Text = "'= [@DrCr]"
        Me.DrCr1.Top = -0.03149606!
        Me.DrCr1.Width = 0.1770833!
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.Height = 0.1598425!
        Me.Balance1.Left = 6.396!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.ShrinkToFit = True
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = 0!
        Me.Balance1.Width = 1.131944!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.2208333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.Text12, Me.Text1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.9555556!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2501312!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.75!
        '
        'Text10
        '
        Me.Text10.DataField = "=""General Ledger by Department "" + param:StartDate + "" to "" + param:FinishDate + "" "" + param:Currency"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "General Ledger by Department"
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 7.75!
        '
        'Text12
        '
        Me.Text12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 6.395833!
        Me.Text12.Name = "Text12"
        Me.Text12.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Text12.Text = "Balance"
        Me.Text12.Top = 0.7534722!
        Me.Text12.Width = 1.132167!
        '
        'Text1
        '
        Me.Text1.DataField = "=""Department: "" + param:Department"
        Me.Text1.Height = 0.1665355!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Department:"
        Me.Text1.Top = 0.5!
        Me.Text1.Width = 7.75!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 7.75!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1534722!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.04173229!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.7535434!
        Me.Label1.Width = 0.6854331!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1534722!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.7500001!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label2.Text = "Comment"
        Me.Label2.Top = 0.7535434!
        Me.Label2.Width = 1.822835!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1534722!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.597244!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label3.Text = "Source"
        Me.Label3.Top = 0.7535434!
        Me.Label3.Width = 0.9547245!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1534722!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.569292!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.ShrinkToFit = True
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Journal"
        Me.Label4.Top = 0.7535434!
        Me.Label4.Width = 0.4791343!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1534722!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.093701!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Debits"
        Me.Label5.Top = 0.7535434!
        Me.Label5.Width = 1.13189!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1534722!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.246457!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Credits"
        Me.Label6.Top = 0.7535434!
        Me.Label6.Width = 1.13189!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2813812!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Brightfield Data Co® - ©2017 (www.brightfield.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.75!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.75!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGroup1})
        Me.GroupHeaderSection1.DataField = "Account"
        Me.GroupHeaderSection1.Height = 0.2708333!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameGroup1
        '
        Me.GroupNameGroup1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameGroup1.CanGrow = False
        Me.GroupNameGroup1.DataField = "=Account + "" "" + Description"
        Me.GroupNameGroup1.Height = 0.1597222!
        Me.GroupNameGroup1.Left = 0!
        Me.GroupNameGroup1.Name = "GroupNameGroup1"
        Me.GroupNameGroup1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameGroup1.Text = "GroupName Group"
        Me.GroupNameGroup1.Top = 0.08333334!
        Me.GroupNameGroup1.Width = 3.552!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofDebits1, Me.SumofCredits1})
        Me.GroupFooterSection1.Height = 0.2180555!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofDebits1
        '
        Me.SumofDebits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofDebits1.CanGrow = False
        Me.SumofDebits1.DataField = "Debits"
        Me.SumofDebits1.Height = 0.1903325!
        Me.SumofDebits1.Left = 4.09375!
        Me.SumofDebits1.Name = "SumofDebits1"
        Me.SumofDebits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofDebits1.ShrinkToFit = True
        Me.SumofDebits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofDebits1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofDebits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofDebits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofDebits1.Text = "Sum ({tblGeneral.Debits}, {tblGeneral.Group})"
        Me.SumofDebits1.Top = 0.02777778!
        Me.SumofDebits1.Width = 1.131944!
        '
        'SumofCredits1
        '
        Me.SumofCredits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCredits1.CanGrow = False
        Me.SumofCredits1.DataField = "Credits"
        Me.SumofCredits1.Height = 0.1903325!
        Me.SumofCredits1.Left = 5.246!
        Me.SumofCredits1.Name = "SumofCredits1"
        Me.SumofCredits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofCredits1.ShrinkToFit = True
        Me.SumofCredits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofCredits1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCredits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofCredits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCredits1.Text = "Sum ({tblGeneral.Credits}, {tblGeneral.Group})"
        Me.SumofCredits1.Top = 0.028!
        Me.SumofCredits1.Width = 1.131944!
        '
        'DsGeneralDept1
        '
        Me.DsGeneralDept1.DataSetName = "dsGeneralDept"
        Me.DsGeneralDept1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Department
        '
        Me.Department.DefaultValue = ""
        Me.Department.Key = "Department"
        Me.Department.Prompt = Nothing
        Me.Department.PromptUser = False
        Me.Department.QueryCreated = False
        Me.Department.Tag = Nothing
        Me.Department.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'Currency
        '
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = False
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arGeneralDept
        '
        Me.MasterReport = False
        Me.DataMember = "tblGeneral"
        Me.DataSource = Me.DsGeneralDept1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.Department, Me.DecimalPlaces, Me.Footer, Me.Currency})
        Me.PrintWidth = 7.791667!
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
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DrCr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofDebits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCredits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsGeneralDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
