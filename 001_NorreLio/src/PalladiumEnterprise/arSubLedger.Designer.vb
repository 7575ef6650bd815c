Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arSubLedger
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arSubLedger))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.EntryDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Comment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Asset1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Debits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Credits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofDebits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCredits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.DsSubLedger1 = New NorreLio.PalladiumEnterprise.dsSubLedger()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Account = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.EntryDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Asset1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofDebits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCredits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.DsSubLedger1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.ColumnSpacing = 0.0!
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.EntryDate1, Me.Source1, Me.Comment1, Me.Description1, Me.Asset1, Me.Debits1, Me.Credits1, Me.Amount1})
        Me.Section3.Height = 0.1875!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'EntryDate1
        '
        Me.EntryDate1.CanGrow = False
        Me.EntryDate1.DataField = "EntryDate"
        Me.EntryDate1.Height = 0.125!
        Me.EntryDate1.Left = 0.08333334!
        Me.EntryDate1.Name = "EntryDate1"
        Me.EntryDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.EntryDate1.Text = "EntryDate"
        Me.EntryDate1.Top = 0!
        Me.EntryDate1.Width = 0.6666667!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.1874016!
        Me.Source1.Left = 0.8020833!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = 0!
        Me.Source1.Width = 1.59375!
        '
        'Comment1
        '
        Me.Comment1.DataField = "Comment"
        Me.Comment1.Height = 0.1874016!
        Me.Comment1.Left = 2.458333!
        Me.Comment1.Name = "Comment1"
        Me.Comment1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Comment1.Text = "Comment"
        Me.Comment1.Top = 0!
        Me.Comment1.Width = 1.947917!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1874016!
        Me.Description1.Left = 4.46875!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.395833!
        '
        'Asset1
        '
        Me.Asset1.DataField = "Asset#"
        Me.Asset1.Height = 0.1874016!
        Me.Asset1.Left = 6.916667!
        Me.Asset1.Name = "Asset1"
        Me.Asset1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Asset1.Text = "Asset#"
        Me.Asset1.Top = 0!
        Me.Asset1.Width = 1.145833!
        '
        'Debits1
        '
        Me.Debits1.CanGrow = False
        Me.Debits1.DataField = "Debits"
        Me.Debits1.Height = 0.1874016!
        Me.Debits1.Left = 8.125!
        Me.Debits1.Name = "Debits1"
        Me.Debits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Debits1.ShrinkToFit = True
        Me.Debits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Debits1.Text = "Debits"
        Me.Debits1.Top = 0!
        Me.Debits1.Width = 0.9583333!
        '
        'Credits1
        '
        Me.Credits1.CanGrow = False
        Me.Credits1.DataField = "Credits"
        Me.Credits1.Height = 0.1874016!
        Me.Credits1.Left = 9.145833!
        Me.Credits1.Name = "Credits1"
        Me.Credits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Credits1.ShrinkToFit = True
        Me.Credits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Credits1.Text = "Credits"
        Me.Credits1.Top = 0!
        Me.Credits1.Width = 0.9583333!
        '
        'Amount1
        '
        Me.Amount1.CanGrow = False
        Me.Amount1.DataField = "Amount"
        Me.Amount1.Height = 0.1874016!
        Me.Amount1.Left = 10.16667!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Amount1.ShrinkToFit = True
        Me.Amount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = 0!
        Me.Amount1.Width = 0.9583333!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofDebits1, Me.SumofCredits1, Me.SumofAmount1})
        Me.Section4.Height = 0.2881944!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofDebits1
        '
        Me.SumofDebits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofDebits1.CanGrow = False
        Me.SumofDebits1.DataField = "Debits"
        Me.SumofDebits1.Height = 0.18049!
        Me.SumofDebits1.Left = 8.125!
        Me.SumofDebits1.Name = "SumofDebits1"
        Me.SumofDebits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofDebits1.ShrinkToFit = True
        Me.SumofDebits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofDebits1.SummaryGroup = "Section1"
        Me.SumofDebits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofDebits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofDebits1.Text = "Sum ({tblSubLedger.Debits})"
        Me.SumofDebits1.Top = 0.02777778!
        Me.SumofDebits1.Width = 0.9583333!
        '
        'SumofCredits1
        '
        Me.SumofCredits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCredits1.CanGrow = False
        Me.SumofCredits1.DataField = "Credits"
        Me.SumofCredits1.Height = 0.18049!
        Me.SumofCredits1.Left = 9.145833!
        Me.SumofCredits1.Name = "SumofCredits1"
        Me.SumofCredits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofCredits1.ShrinkToFit = True
        Me.SumofCredits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofCredits1.SummaryGroup = "Section1"
        Me.SumofCredits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofCredits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCredits1.Text = "Sum ({tblSubLedger.Credits})"
        Me.SumofCredits1.Top = 0.02777778!
        Me.SumofCredits1.Width = 0.9583333!
        '
        'SumofAmount1
        '
        Me.SumofAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount1.CanGrow = False
        Me.SumofAmount1.DataField = "Amount"
        Me.SumofAmount1.Height = 0.18049!
        Me.SumofAmount1.Left = 10.16667!
        Me.SumofAmount1.Name = "SumofAmount1"
        Me.SumofAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmount1.ShrinkToFit = True
        Me.SumofAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmount1.SummaryGroup = "Section1"
        Me.SumofAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmount1.Text = "Sum ({tblSubLedger.Amount})"
        Me.SumofAmount1.Top = 0.02777778!
        Me.SumofAmount1.Width = 0.9583333!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.8749999!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 3.333333!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Subsidiary Ledger:  "" + param:Account"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = vbNullString
        Me.Text15.Left = 0.08333334!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Subsidiary Ledger: "
        Me.Text15.Top = 0.3333333!
        Me.Text15.Width = 5.864583!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.760237!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 2.4063!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1771654!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08346457!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Entry Date"
        Me.Label1.Top = 0.6562992!
        Me.Label1.Width = 0.6665354!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1771653!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.8019686!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Source"
        Me.Label2.Top = 0.6562992!
        Me.Label2.Width = 1.593701!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1771653!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.458268!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Comment"
        Me.Label3.Top = 0.6562992!
        Me.Label3.Width = 1.948032!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1771653!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.468898!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Description"
        Me.Label4.Top = 0.6562992!
        Me.Label4.Width = 2.395669!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1771653!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 6.916536!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Asset#"
        Me.Label5.Top = 0.6562992!
        Me.Label5.Width = 1.146063!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1771653!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 8.124804!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.ShrinkToFit = True
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: " & _
    "nowrap"
        Me.Label6.Text = "Debits"
        Me.Label6.Top = 0.6562992!
        Me.Label6.Width = 0.958662!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1771653!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 9.14567!
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label7.ShrinkToFit = True
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: " & _
    "nowrap"
        Me.Label7.Text = "Credits"
        Me.Label7.Top = 0.6562992!
        Me.Label7.Width = 0.9586611!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1771653!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 10.16654!
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label8.ShrinkToFit = True
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: " & _
    "nowrap"
        Me.Label8.Text = "Amount"
        Me.Label8.Top = 0.6562992!
        Me.Label8.Width = 0.9586611!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2916667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = vbNullString
        Me.Text14.Left = 7.25!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: now" & _
    "rap"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08346457!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 3.333071!
        '
        'DsSubLedger1
        '
        Me.DsSubLedger1.DataSetName = "dsSubLedger"
        Me.DsSubLedger1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Account
        '
        Me.Account.DefaultValue = ""
        Me.Account.Key = "Account"
        Me.Account.Prompt = Nothing
        Me.Account.PromptUser = False
        Me.Account.QueryCreated = False
        Me.Account.Tag = Nothing
        Me.Account.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arSubLedger
        '
        Me.MasterReport = False
        Me.DataMember = "tblSubLedger"
        Me.DataSource = Me.DsSubLedger1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1847222!
        Me.PageSettings.Margins.Left = 0.1986111!
        Me.PageSettings.Margins.Right = 0.1965278!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Account, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 11.29653!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; color: Black; font-size: 8pt; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" & _
            "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.EntryDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Asset1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofDebits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCredits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.DsSubLedger1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents EntryDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Asset1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Debits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Credits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofDebits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCredits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsSubLedger1 As dsSubLedger
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Account As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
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
End Class
End Namespace
